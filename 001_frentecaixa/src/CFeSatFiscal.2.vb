Option Compare Text
Imports System.Data.SqlClient
Imports System.Text
Imports System.Xml
Imports System.Globalization
Partial Public Class CFeSatFiscal
    Inherits acessaBancos

#Region "INFRAESTRUTURA ERP ZENRODOR - XML, RETORNOS, ASSINATURAS"


    ''' <summary>
    ''' Returns the CF-e XML as a string. Failures return a message starting with "ERROXMLSAT-"
    ''' instead, so callers must check for that prefix. A number above zero loads data from the
    ''' database. Reprint lists take precedence when given, and only when both are given can the
    ''' number be zero.
    ''' </summary>
    Private Function geraXmlPrivate(numeroControleCupomSat As Integer, GTINInvalido As Boolean, Optional itensCupomReimprimir As List(Of cupomFiscal) = Nothing, Optional finalizadorasReimprimir As List(Of formasPagamentoCupom) = Nothing, Optional msgInfoAdicionais As String = "", Optional caixa As Integer = 1) As String
        'funçao apenas com retorno em string CFE para preenchimento do XML base - versão oficial 0.07
        If numeroControleCupomSat > 0 Or (itensCupomReimprimir IsNot Nothing And finalizadorasReimprimir IsNot Nothing) Then

            Dim xmlDoc As New Xml.XmlDocument
            Dim finalizadores As New List(Of formasPagamentoCupom)
            If finalizadorasReimprimir IsNot Nothing Then
                finalizadores = finalizadorasReimprimir
            Else
                finalizadores = New BancoDeDados().listaPagamentosCupom(0, "FF", numeroControleCupomSat, caixa)
            End If
            Dim itens As New List(Of cupomFiscal)
            If itensCupomReimprimir IsNot Nothing Then
                itens = itensCupomReimprimir
            Else
                itens = New BancoDeDados().listaItensCupom(0, "FF", numeroControleCupomSat, caixa)
            End If
            ' Payments are checked before items, so when both lists are empty the payment error is
            ' the one returned.
            If finalizadores.Count > 0 Then
                If itens.Count > 0 Then
                    ' Needs the form named "principal" to be open. Otherwise frmPrincipal is
                    ' Nothing and the next line throws.
                    Dim frmPrincipal As principal = Application.OpenForms.Item("principal")
                    Dim configPDV As configuracoesPDV = frmPrincipal.configPDV
                    Dim xmlEndereco As System.Xml.XmlElement
                    'inicio da construção do xml
                    'CFe
                    Dim CFe As System.Xml.XmlElement = xmlDoc.CreateElement("CFe")
                    ' Append order is output order. Moving one of these blocks reorders the
                    ' elements in the document.
                    xmlDoc.AppendChild(CFe)
                    'infCFe
                    Dim infCFe As System.Xml.XmlElement = xmlDoc.CreateElement("infCFe")
                    CFe.AppendChild(infCFe)
                    'infCFe attr
                    Dim versaoDadosEnt As System.Xml.XmlAttribute = infCFe.Attributes.Append(xmlDoc.CreateAttribute("versaoDadosEnt"))
                    versaoDadosEnt.InnerText = configPDV.SatFiscalVersaoDadosEnt
                    'ide
                    Dim ide As XmlElement = xmlDoc.CreateElement("ide")
                    infCFe.AppendChild(ide)
                    'CNPJ
                    xmlEndereco = xmlDoc.CreateElement("CNPJ")
                    xmlEndereco.InnerText = configSistema.ExtractNumbers(configPDV.SatFiscalCNPJSoftwareHouse)
                    ide.AppendChild(xmlEndereco)
                    'signAC
                    xmlEndereco = xmlDoc.CreateElement("signAC")
                    xmlEndereco.InnerText = Trim(configPDV.SatFiscalSignACSoftwareHouse)
                    ide.AppendChild(xmlEndereco)
                    'numeroCaixa
                    xmlEndereco = xmlDoc.CreateElement("numeroCaixa")
                    ' Pads to at least three digits: 7 becomes "007". A value of 1234 is written
                    ' "1234" without truncation.
                    xmlEndereco.InnerText = configPDV.NumeroCaixa.ToString("000")
                    ide.AppendChild(xmlEndereco)
                    'emit
                    Dim emit As XmlElement = xmlDoc.CreateElement("emit")
                    infCFe.AppendChild(emit)
                    'emit CNPJ
                    xmlEndereco = xmlDoc.CreateElement("CNPJ")
                    xmlEndereco.InnerText = configPDV.SatFiscalEmitenteCNPJ
                    emit.AppendChild(xmlEndereco)
                    'emit IE
                    xmlEndereco = xmlDoc.CreateElement("IE")
                    xmlEndereco.InnerText = configPDV.SatFiscalEmitenteIE
                    emit.AppendChild(xmlEndereco)
                    'emit indRatISSQN
                    xmlEndereco = xmlDoc.CreateElement("indRatISSQN")
                    xmlEndereco.InnerText = "N"
                    emit.AppendChild(xmlEndereco)
                    'dest
                    Dim dest As XmlElement = xmlDoc.CreateElement("dest")
                    infCFe.AppendChild(dest)
                    'dest CNPJ cpf
                    If configSistema.ExtractNumbers(itens.Item(0).CnpjCpf).Length = 11 Then
                        xmlEndereco = xmlDoc.CreateElement("CPF")
                        xmlEndereco.InnerText = configSistema.ExtractNumbers(itens.Item(0).CnpjCpf)
                        dest.AppendChild(xmlEndereco)
                    ElseIf configSistema.ExtractNumbers(itens.Item(0).CnpjCpf).Length > 11 Then
                        xmlEndereco = xmlDoc.CreateElement("CNPJ")
                        xmlEndereco.InnerText = configSistema.ExtractNumbers(itens.Item(0).CnpjCpf)
                        dest.AppendChild(xmlEndereco)
                    End If
                    ' Item number for the nItem attribute, starting at 1.
                    Dim MultiPlicador As Integer = 1
                    'detalhe
                    'det
                    Dim vlrRateioTotalIBPTEstadual As Decimal = 0
                    Dim vlrRateioTotalIBPTFederal As Decimal = 0

                    For Each item As cupomFiscal In itens
                        Dim produtosBanco As New List(Of produtoPDV)
                        produtosBanco = New BancoDeDados().listaProdutos("",
                                                                         item.CodigoProdutoRetaguarda,
                                                                         0, -1, 0)
                        ' When the product lookup returns nothing, an error message is returned
                        ' instead of the document.
                        If produtosBanco.Count > 0 Then
                            Dim det As XmlElement = xmlDoc.CreateElement("det")
                            infCFe.AppendChild(det)
                            'det attr
                            det.Attributes.Append(xmlDoc.CreateAttribute("nItem")).InnerText = MultiPlicador
                            'prod
                            Dim prod As XmlElement = xmlDoc.CreateElement("prod")
                            det.AppendChild(prod)
                            'cProd
                            xmlEndereco = xmlDoc.CreateElement("cProd")
                            xmlEndereco.InnerText = item.CodigoProdutoRetaguarda
                            prod.AppendChild(xmlEndereco)
                            'cEAN 
                            If GTINInvalido Then
                                Dim eanEnviar As Boolean = True
                                Select Case item.ItemCodigoEAN.Length
                                    Case 8
                                        eanEnviar = True
                                    Case 12
                                        eanEnviar = True
                                    Case 13
                                        eanEnviar = True
                                    Case 14
                                        eanEnviar = True
                                    Case Else
                                        eanEnviar = False
                                End Select
                                If eanEnviar Then
                                    xmlEndereco = xmlDoc.CreateElement("cEAN")
                                    xmlEndereco.InnerText = item.ItemCodigoEAN
                                    prod.AppendChild(xmlEndereco)
                                End If
                            End If
                            'xProd
                            xmlEndereco = xmlDoc.CreateElement("xProd")
                            ' Uses NomeCupomTicket when it is not empty, otherwise NomeProduto.
                            ' The cut to 120 characters happens before trimming and cleaning, so
                            ' the result can be shorter than 120.
                            xmlEndereco.InnerText = configuracoesPDV.limpaStringTotalAcentosEspacos(Trim(Mid(IIf(produtosBanco.Item(0).NomeCupomTicket <> "", produtosBanco.Item(0).NomeCupomTicket, produtosBanco.Item(0).NomeProduto), 1, 120)))
                            prod.AppendChild(xmlEndereco)

                            'ncm
                            If item.NCM <> "" Then
                                If IsNumeric(item.NCM) Then
                                    If CDbl(item.NCM) > 0 Then
                                        Dim ncm As Integer = CInt(item.NCM)
                                        xmlEndereco = xmlDoc.CreateElement("NCM")
                                        xmlEndereco.InnerText = ncm.ToString("00000000")
                                        prod.AppendChild(xmlEndereco)
                                    End If
                                End If
                            End If
                            'CFOP
                            xmlEndereco = xmlDoc.CreateElement("CFOP")
                            xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCFOP
                            prod.AppendChild(xmlEndereco)
                            'uCom
                            xmlEndereco = xmlDoc.CreateElement("uCom")
                            xmlEndereco.InnerText = produtosBanco.Item(0).UndProduto
                            prod.AppendChild(xmlEndereco)
                            'qCom 
                            xmlEndereco = xmlDoc.CreateElement("qCom")
                            ' The en-us culture forces a dot as decimal separator whatever the
                            ' machine culture is. A quantity of 1.5 is written "1.5000".
                            xmlEndereco.InnerText = Convert.ToDecimal(item.ItemQtd).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                            prod.AppendChild(xmlEndereco)
                            'vUnCom
                            xmlEndereco = xmlDoc.CreateElement("vUnCom")
                            xmlEndereco.InnerText = Convert.ToDecimal(item.ItemValor).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us")) 'precisa ser com ponto ou erro na conexão SAT
                            prod.AppendChild(xmlEndereco)

                            'indRegra
                            xmlEndereco = xmlDoc.CreateElement("indRegra")
                            xmlEndereco.InnerText = configPDV.SatFiscalRegraCalculoValorBrutoDosProdutos
                            prod.AppendChild(xmlEndereco)

                            'imposto
                            Dim imposto As XmlElement = xmlDoc.CreateElement("imposto")
                            det.AppendChild(imposto)
                            'imposto vItem12741
                            Dim vlrRateioIBPTEstadual As Decimal = 0
                            ' IBPT rates are percentages applied to TotalItem. For example, with
                            ' IBPTFederal 13.45, IBPTEstadual 18 and TotalItem 20.00, the federal
                            ' share is 2.69, the state share is 3.60, and vItem12741 is "6.29".
                            ' The running totals collect the unrounded shares, so the document
                            ' total can differ by a cent from the sum of the rounded per-item
                            ' values.
                            vlrRateioIBPTEstadual = produtosBanco.Item(0).IBPTEstadual * item.TotalItem / 100
                            vlrRateioTotalIBPTEstadual += vlrRateioIBPTEstadual

                            Dim vlrRateioIBPTFederal As Decimal = 0
                            vlrRateioIBPTFederal = produtosBanco.Item(0).IBPTFederal * item.TotalItem / 100
                            vlrRateioTotalIBPTFederal += vlrRateioIBPTFederal

                            xmlEndereco = xmlDoc.CreateElement("vItem12741")
                            xmlEndereco.InnerText = Convert.ToDecimal(vlrRateioIBPTEstadual + vlrRateioIBPTFederal).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                            imposto.AppendChild(xmlEndereco)
                            'ICMS
                            Dim ICMS As XmlElement = xmlDoc.CreateElement("ICMS")
                            imposto.AppendChild(ICMS)
                            ' ICMS is always appended. Under Simples, CSOSN 102/300/400/500 gives
                            ' ICMSSN102 and 900 gives ICMSSN900. Otherwise CST 00/20/90 gives
                            ' ICMS00 and 40/41/50/60 gives ICMS40. Any other code leaves ICMS
                            ' empty. Codes are compared as strings, so "0" does not match "00" and
                            ' leading zeros must be stored.
                            If configPDV.SatFiscalEmpresaOptantePeloSimples = 1 Then
                                If produtosBanco.Item(0).ImpostoCodigoCSOSN = "102" Or produtosBanco.Item(0).ImpostoCodigoCSOSN = "300" Or produtosBanco.Item(0).ImpostoCodigoCSOSN = "400" Or produtosBanco.Item(0).ImpostoCodigoCSOSN = "500" Then
                                    'ICMSSN102
                                    Dim ICMSSN102 As XmlElement = xmlDoc.CreateElement("ICMSSN102")
                                    ICMS.AppendChild(ICMSSN102)
                                    'ICMSSN102 Orig
                                    xmlEndereco = xmlDoc.CreateElement("Orig")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMSSN102.AppendChild(xmlEndereco)
                                    'ICMSSN102 CSOSN
                                    xmlEndereco = xmlDoc.CreateElement("CSOSN")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCSOSN
                                    ICMSSN102.AppendChild(xmlEndereco)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCSOSN = "900" Then
                                    'ICMSSN900
                                    Dim ICMSSN900 As XmlElement = xmlDoc.CreateElement("ICMSSN900")
                                    ICMS.AppendChild(ICMSSN900)
                                    'ICMSSN900 Orig
                                    xmlEndereco = xmlDoc.CreateElement("Orig")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMSSN900.AppendChild(xmlEndereco)
                                    'ICMSSN900 CSOSN
                                    xmlEndereco = xmlDoc.CreateElement("CSOSN")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCSOSN
                                    ICMSSN900.AppendChild(xmlEndereco)
                                    'ICMSSN900 pICMS
                                    xmlEndereco = xmlDoc.CreateElement("pICMS")
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).ValorAliquota).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    ICMSSN900.AppendChild(xmlEndereco)
                                End If
                            Else
                                If produtosBanco.Item(0).ImpostoCodigoCST = "00" Or produtosBanco.Item(0).ImpostoCodigoCST = "20" Or produtosBanco.Item(0).ImpostoCodigoCST = "90" Then
                                    'ICMS00
                                    Dim ICMS00 As XmlElement = xmlDoc.CreateElement("ICMS00")
                                    ICMS.AppendChild(ICMS00)
                                    'ICMS00 Orig
                                    xmlEndereco = xmlDoc.CreateElement("Orig")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMS00.AppendChild(xmlEndereco)
                                    'ICMS00 CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCST
                                    ICMS00.AppendChild(xmlEndereco)
                                    'ICMS00 pICMS
                                    xmlEndereco = xmlDoc.CreateElement("pICMS")
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).ValorAliquota).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    ICMS00.AppendChild(xmlEndereco)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCST = "40" Or produtosBanco.Item(0).ImpostoCodigoCST = "41" Or produtosBanco.Item(0).ImpostoCodigoCST = "50" Or produtosBanco.Item(0).ImpostoCodigoCST = "60" Then
                                    'ICMS40
                                    Dim ICMS40 As XmlElement = xmlDoc.CreateElement("ICMS40")
                                    ICMS.AppendChild(ICMS40)
                                    'ICMS40 Orig
                                    xmlEndereco = xmlDoc.CreateElement("Orig")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMS40.AppendChild(xmlEndereco)
                                    'ICMS40 CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCST
                                    ICMS40.AppendChild(xmlEndereco)
                                End If
                            End If

                            'impostos PIS e COFINS simples nacional
                            If configPDV.SatFiscalEmpresaOptantePeloSimples = 1 And (configPDV.AtivaPIS_COFINS_SimplesNacional = "" Or configPDV.AtivaPIS_COFINS_SimplesNacional = "0") Then '49
                                'PIS
                                Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                imposto.AppendChild(PIS)
                                'PIS PISSN
                                Dim PISSN As XmlElement = xmlDoc.CreateElement("PISSN")
                                PIS.AppendChild(PISSN)
                                'PISSN CST
                                xmlEndereco = xmlDoc.CreateElement("CST")
                                xmlEndereco.InnerText = "49"
                                PISSN.AppendChild(xmlEndereco)
                                'COFINS
                                Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                imposto.AppendChild(COFINS)
                                'COFINS COFINSSN
                                Dim COFINSSN As XmlElement = xmlDoc.CreateElement("COFINSSN")
                                COFINS.AppendChild(COFINSSN)
                                'COFINSSN CST
                                xmlEndereco = xmlDoc.CreateElement("CST")
                                xmlEndereco.InnerText = "49"
                                COFINSSN.AppendChild(xmlEndereco)
                            ElseIf configPDV.SatFiscalEmpresaOptantePeloSimples = 1 And configPDV.AtivaPIS_COFINS_SimplesNacional = "1" Then
                                ' The PIS/COFINS base is quantity times unit price, not TotalItem
                                ' as used for IBPT. For example, 3 × 4.99 gives vBC "14.97". It is
                                ' computed as Double and converted to Decimal for formatting.
                                Dim PertenceV As Double
                                PertenceV = (item.ItemQtd) * (item.ItemValor)
                                Dim PertenceV2 As Double
                                PertenceV2 = (item.ItemQtd) * (item.ItemValor)

                                'PIS
                                If produtosBanco.Item(0).ImpostoCodigoPIS = "49" Then
                                    Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                    imposto.AppendChild(PIS)
                                    Dim PISSN As XmlElement = xmlDoc.CreateElement("PISSN")
                                    PIS.AppendChild(PISSN)
                                    'PISSN CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISSN.AppendChild(xmlEndereco)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "01" Or produtosBanco.Item(0).ImpostoCodigoPIS = "02" Or produtosBanco.Item(0).ImpostoCodigoPIS = "05" Then
                                    Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                    imposto.AppendChild(PIS)
                                    'PIS AliquotaEspecifica
                                    Dim PISAliq As XmlElement = xmlDoc.CreateElement("PISAliq")
                                    PIS.AppendChild(PISAliq)
                                    'PISAliq CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISAliq.AppendChild(xmlEndereco)
                                    'PISAliq vBC
                                    xmlEndereco = xmlDoc.CreateElement("vBC")
                                    xmlEndereco.InnerText = Convert.ToDecimal(PertenceV).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlEndereco)
                                    'PISAliq pPIS
                                    xmlEndereco = xmlDoc.CreateElement("pPIS")
                                    ' The stored rate is a percentage written as a fraction with
                                    ' four decimals: AliquotaPIS 1.65 becomes "0.0165", and 0.65
                                    ' becomes "0.0065".
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaPIS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlEndereco)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "04" Then
                                    Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                    imposto.AppendChild(PIS)
                                    Dim PISNT As XmlElement = xmlDoc.CreateElement("PISNT")
                                    PIS.AppendChild(PISNT)
                                    'PISNT CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISNT.AppendChild(xmlEndereco)
                                End If


                                'COFINS
                                If produtosBanco.Item(0).ImpostoCodigoCOFINS = "49" Then
                                    Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                    imposto.AppendChild(COFINS)
                                    Dim COFINSSN As XmlElement = xmlDoc.CreateElement("COFINSSN")
                                    COFINS.AppendChild(COFINSSN)
                                    'COFINSSN CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSSN.AppendChild(xmlEndereco)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "01" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "02" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "05" Then
                                    Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                    imposto.AppendChild(COFINS)
                                    'COFINS AliquotaEspecifica
                                    Dim COFINSAliq As XmlElement = xmlDoc.CreateElement("COFINSAliq")
                                    COFINS.AppendChild(COFINSAliq)
                                    'COFINSAliq CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSAliq.AppendChild(xmlEndereco)
                                    'COFINSAliq vBC
                                    xmlEndereco = xmlDoc.CreateElement("vBC")
                                    xmlEndereco.InnerText = Convert.ToDecimal(PertenceV2).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlEndereco)
                                    'COFINSAliq pCOFINS
                                    xmlEndereco = xmlDoc.CreateElement("pCOFINS")
                                    ' AliquotaCOFINS 7.6 is written "0.0760".
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaCOFINS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlEndereco)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "04" Then
                                    Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                    imposto.AppendChild(COFINS)
                                    Dim COFINSNT As XmlElement = xmlDoc.CreateElement("COFINSNT")
                                    COFINS.AppendChild(COFINSNT)
                                    'COFINSNT CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSNT.AppendChild(xmlEndereco)
                                End If


                            Else
                                Dim PertenceV As Double
                                PertenceV = (item.ItemQtd) * (item.ItemValor)
                                'PIS
                                Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                imposto.AppendChild(PIS)
                                If produtosBanco.Item(0).ImpostoCodigoPIS = "01" Or produtosBanco.Item(0).ImpostoCodigoPIS = "02" Or produtosBanco.Item(0).ImpostoCodigoPIS = "05" Then
                                    'PIS AliquotaEspecifica
                                    Dim PISAliq As XmlElement = xmlDoc.CreateElement("PISAliq")
                                    'PISAliq CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISAliq.AppendChild(xmlEndereco)
                                    'PISAliq vBC
                                    xmlEndereco = xmlDoc.CreateElement("vBC")
                                    xmlEndereco.InnerText = Convert.ToDecimal(PertenceV).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlEndereco)
                                    'PISAliq pPIS
                                    xmlEndereco = xmlDoc.CreateElement("pPIS")
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaPIS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlEndereco)
                                    PIS.AppendChild(PISAliq)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "03" Then
                                    ' PISQtde carries only the CST, with no base or rate.
                                    Dim PISQtde As XmlElement = xmlDoc.CreateElement("PISQtde")
                                    'PISQtde CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISQtde.AppendChild(xmlEndereco)
                                    PIS.AppendChild(PISQtde)

                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "04" Or produtosBanco.Item(0).ImpostoCodigoPIS = "06" Or produtosBanco.Item(0).ImpostoCodigoPIS = "07" Or produtosBanco.Item(0).ImpostoCodigoPIS = "08" Or produtosBanco.Item(0).ImpostoCodigoPIS = "09" Then
                                    Dim PISNT As XmlElement = xmlDoc.CreateElement("PISNT")
                                    'PISNT Cst
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISNT.AppendChild(xmlEndereco)
                                    PIS.AppendChild(PISNT)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "99" Then
                                    Dim PISOutr As XmlElement = xmlDoc.CreateElement("PISOutr")
                                    'PISOutr CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISOutr.AppendChild(xmlEndereco)
                                    'PISOutr vBC
                                    xmlEndereco = xmlDoc.CreateElement("vBC")
                                    xmlEndereco.InnerText = Convert.ToDecimal(PertenceV).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISOutr.AppendChild(xmlEndereco)
                                    'PISOutr pPIS
                                    xmlEndereco = xmlDoc.CreateElement("pPIS")
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaPIS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISOutr.AppendChild(xmlEndereco)
                                    PIS.AppendChild(PISOutr)
                                End If

                                Dim PertenceV2 As Double
                                PertenceV2 = (item.ItemQtd) * (item.ItemValor)
                                'COFINS
                                Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                imposto.AppendChild(COFINS)
                                If produtosBanco.Item(0).ImpostoCodigoCOFINS = "01" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "02" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "05" Then
                                    'COFINS AliquotaEspecifica
                                    Dim COFINSAliq As XmlElement = xmlDoc.CreateElement("COFINSAliq")
                                    'COFINSAliq CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSAliq.AppendChild(xmlEndereco)
                                    'COFINSAliq vBC
                                    xmlEndereco = xmlDoc.CreateElement("vBC")
                                    xmlEndereco.InnerText = Convert.ToDecimal(PertenceV2).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlEndereco)
                                    'COFINSAliq pCOFINS
                                    xmlEndereco = xmlDoc.CreateElement("pCOFINS")
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaCOFINS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlEndereco)
                                    COFINS.AppendChild(COFINSAliq)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "03" Then
                                    Dim COFINSQtde As XmlElement = xmlDoc.CreateElement("COFINSQtde")
                                    'COFINSQtde CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSQtde.AppendChild(xmlEndereco)
                                    COFINS.AppendChild(COFINSQtde)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "04" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "06" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "07" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "08" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "09" Then
                                    Dim COFINSNT As XmlElement = xmlDoc.CreateElement("COFINSNT")
                                    'COFINSNT CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSNT.AppendChild(xmlEndereco)
                                    COFINS.AppendChild(COFINSNT)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "99" Then
                                    Dim COFINSOutr As XmlElement = xmlDoc.CreateElement("COFINSOutr")
                                    'COFINSOutr CST
                                    xmlEndereco = xmlDoc.CreateElement("CST")
                                    xmlEndereco.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSOutr.AppendChild(xmlEndereco)
                                    'COFINSOutr vBC
                                    xmlEndereco = xmlDoc.CreateElement("vBC")
                                    xmlEndereco.InnerText = Convert.ToDecimal(PertenceV2).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSOutr.AppendChild(xmlEndereco)
                                    'COFINSOutr pCOFINS
                                    xmlEndereco = xmlDoc.CreateElement("pCOFINS")
                                    xmlEndereco.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaCOFINS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSOutr.AppendChild(xmlEndereco)
                                    COFINS.AppendChild(COFINSOutr)
                                End If
                            End If
                            ' Only items written to the document use up a number.
                            MultiPlicador += 1
                        Else
                            Return "ERROXMLSAT-PRODUTO NÃO ENCONTRADO: " & item.CodigoProdutoRetaguarda
                        End If
                    Next
                    Dim total As XmlElement = xmlDoc.CreateElement("total")
                    infCFe.AppendChild(total)
                    ' The discount is read from the first payment only. DescAcrEntr is written
                    ' only when that value is numeric and above zero. The total element itself is
                    ' always present.
                    If IsNumeric(finalizadores.Item(0).Desconto) Then
                        If CDbl(finalizadores.Item(0).Desconto) > 0 Then
                            Dim DescAcrEntr As XmlElement = xmlDoc.CreateElement("DescAcrEntr")
                            total.AppendChild(DescAcrEntr)
                            'vDescSubtot
                            xmlEndereco = xmlDoc.CreateElement("vDescSubtot")
                            xmlEndereco.InnerText = Convert.ToDecimal(finalizadores.Item(0).Desconto).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                            DescAcrEntr.AppendChild(xmlEndereco)
                        End If
                    End If
                    'vCFeLei12741
                    xmlEndereco = xmlDoc.CreateElement("vCFeLei12741")
                    ' This is the sum of the unrounded per-item shares, rounded once to two
                    ' decimals.
                    xmlEndereco.InnerText = Convert.ToDecimal(vlrRateioTotalIBPTFederal + vlrRateioTotalIBPTEstadual).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                    total.AppendChild(xmlEndereco)

                    'pgto
                    Dim pgto As XmlElement = xmlDoc.CreateElement("pgto")
                    infCFe.AppendChild(pgto)
                    For Each pagamento As formasPagamentoCupom In finalizadores
                        Dim MP As XmlElement = xmlDoc.CreateElement("MP")
                        pgto.AppendChild(MP)
                        'MP cMP
                        Select Case pagamento.NomeFormaPagamento
                            Case "DINHEIRO"
                                xmlEndereco = xmlDoc.CreateElement("cMP")
                                xmlEndereco.InnerText = "01"
                                MP.AppendChild(xmlEndereco)
                            Case "CARTAO CREDITO"
                                xmlEndereco = xmlDoc.CreateElement("cMP")
                                xmlEndereco.InnerText = "03"
                                MP.AppendChild(xmlEndereco)
                            Case "CARTAO DEBITO"
                                xmlEndereco = xmlDoc.CreateElement("cMP")
                                xmlEndereco.InnerText = "04"
                                MP.AppendChild(xmlEndereco)
                            Case "FIDELIDADE"
                                xmlEndereco = xmlDoc.CreateElement("cMP")
                                xmlEndereco.InnerText = "05"
                                MP.AppendChild(xmlEndereco)
                            Case "PIX"
                                xmlEndereco = xmlDoc.CreateElement("cMP")
                                xmlEndereco.InnerText = "99"
                                MP.AppendChild(xmlEndereco)
                            Case Else
                                ' A name that contains "CARTAO" but neither "CREDITO" nor "DEBITO"
                                ' gets "99", as does any other unmatched name.
                                If pagamento.NomeFormaPagamento.IndexOf("CARTAO") >= 0 Then
                                    If pagamento.NomeFormaPagamento.IndexOf("CREDITO") >= 0 Then
                                        xmlEndereco = xmlDoc.CreateElement("cMP")
                                        xmlEndereco.InnerText = "03"
                                        MP.AppendChild(xmlEndereco)
                                    ElseIf pagamento.NomeFormaPagamento.IndexOf("DEBITO") >= 0 Then
                                        xmlEndereco = xmlDoc.CreateElement("cMP")
                                        xmlEndereco.InnerText = "04"
                                        MP.AppendChild(xmlEndereco)
                                    Else
                                        xmlEndereco = xmlDoc.CreateElement("cMP")
                                        xmlEndereco.InnerText = "99"
                                        MP.AppendChild(xmlEndereco)
                                    End If
                                Else
                                    xmlEndereco = xmlDoc.CreateElement("cMP")
                                    xmlEndereco.InnerText = "99"
                                    MP.AppendChild(xmlEndereco)
                                End If
                        End Select
                        'MP vMP
                        xmlEndereco = xmlDoc.CreateElement("vMP")
                        xmlEndereco.InnerText = Convert.ToDecimal(pagamento.ValorPago).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                        MP.AppendChild(xmlEndereco)

                        'cAdmc apenas para cartão
                        Select Case pagamento.CodigoBandeiraCartao
                            Case "1" 'visa[\cAdmc]               
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "012" 'visa
                                MP.AppendChild(xmlEndereco)
                            Case "2" 'maestro[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "025" 'maestro
                                MP.AppendChild(xmlEndereco)
                            Case "3" 'master[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "025" 'master
                                MP.AppendChild(xmlEndereco)
                            Case "4" 'american[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "003" 'amex
                                MP.AppendChild(xmlEndereco)
                            Case "5" 'elo[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "012" 'VISA
                                MP.AppendChild(xmlEndereco)
                            Case "6" 'hipercard[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "019" 'diners
                                MP.AppendChild(xmlEndereco)
                            Case "7" 'redeshop[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "030" 'losango
                                MP.AppendChild(xmlEndereco)
                            Case "9" 'cabal[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "011" 'Cabal
                                MP.AppendChild(xmlEndereco)
                            Case "10" 'banescard[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "999" 'outras[\cAdmc]
                                MP.AppendChild(xmlEndereco)
                            Case "11" 'sorocred[\cAdmc]
                                xmlEndereco = xmlDoc.CreateElement("cAdmC")
                                xmlEndereco.InnerText = "999" 'outras[\cAdmc]
                                MP.AppendChild(xmlEndereco)
                        End Select
                    Next
                    'infAdic
                    Dim infAdic As XmlElement = xmlDoc.CreateElement("infAdic")
                    infCFe.AppendChild(infAdic)
                    Dim infAdicinfcpl As XmlElement = xmlDoc.CreateElement("infCpl")
                    'infCpl
                    Dim textoControleInterno = "CONTROLE-INTERNO-" & finalizadores.Item(0).SatFiscalAtualizacaoNumeroCupom
                    Dim msg1 = ""
                    msg1 &= "-" & "Tributos Aprox. FEDERAL R$ " & FormatNumber(vlrRateioTotalIBPTFederal, 2) & vbNewLine & " ESTADUAL R$ " & FormatNumber(vlrRateioTotalIBPTEstadual, 2) & " Fonte: IBPT"
                    textoControleInterno &= msg1
                    If msgInfoAdicionais <> "" Then
                        textoControleInterno &= " " & msgInfoAdicionais
                    End If
                    ' Trim removes only leading and trailing spaces. The CR LF inside the tax text
                    ' remains.
                    infAdicinfcpl.InnerText = Trim(textoControleInterno)
                    infAdic.AppendChild(infAdicinfcpl)

                    ' The declaration is added after the tree is built and placed before the root,
                    ' so OuterXml starts with it. The encoding attribute is text only; the result
                    ' is a .NET string.
                    Dim declaration As XmlProcessingInstruction = xmlDoc.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""utf-8""")
                    xmlDoc.InsertBefore(declaration, CFe)
                    Return xmlDoc.OuterXml
                Else
                    Return "ERROXMLSAT-NÃO FOI CARREGADO OS ITENS DO CUPOM"
                End If
            Else
                Return "ERROXMLSAT-NÃO FOI CARREGADO AS FORMAS DE PAGAMENTO"
            End If
        Else
            ' Reached when the number is zero or negative and at least one reprint list is
            ' missing.
            Return "ERROXMLSAT-FALTA NUMERO DE CONTROLE DE ATUALIZAÇÃO DO CUPOM SAT, ESTÁ ZERADO!"
        End If
    End Function 'gera xml base a enviar para envio e venda infCFe versao 0.07

#End Region

End Class
