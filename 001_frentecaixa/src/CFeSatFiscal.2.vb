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

            ' The whole document tree is built in this in-memory XmlDocument, and nothing here
            ' writes to disk or to the database. On every error branch below, the partly built
            ' tree is dropped and only the message string leaves the function.
            Dim xmlDoc As New Xml.XmlDocument
            ' A reprint list that is not Nothing is used as given, even when it is empty. Only a
            ' missing list is read from the database. So with a number above zero and just one
            ' reprint list, the other list is loaded for that number, and the two sources are
            ' mixed.
            Dim finalizadores As New List(Of formasPagamentoCupom)
            If finalizadorasReimprimir IsNot Nothing Then
                finalizadores = finalizadorasReimprimir
            Else
                ' Payments for this control number are read for the register given by caixa, which
                ' defaults to 1. When a reprint payment list is passed, caixa plays no part in the
                ' payments.
                finalizadores = New BancoDeDados().listaPagamentosCupom(0, "FF", numeroControleCupomSat, caixa)
            End If
            Dim itens As New List(Of cupomFiscal)
            If itensCupomReimprimir IsNot Nothing Then
                itens = itensCupomReimprimir
            Else
                ' Items are read with the same control number and register as the payments above,
                ' so both lists describe the same receipt. An empty result here leads to the items
                ' error further down, after the payment check has passed.
                itens = New BancoDeDados().listaItensCupom(0, "FF", numeroControleCupomSat, caixa)
            End If
            ' Payments are checked before items, so when both lists are empty the payment error is
            ' the one returned.
            If finalizadores.Count > 0 Then
                ' From here on, itens.Item(0) and finalizadores.Item(0) are read without further
                ' checks. These two Count tests are what make that indexing valid.
                If itens.Count > 0 Then
                    ' Needs the form named "principal" to be open. Otherwise frmPrincipal is
                    ' Nothing and the next line throws.
                    Dim frmPrincipal As principal = Application.OpenForms.Item("principal")
                    ' Every setting the document needs is read from this one configPDV instance,
                    ' from the data-entry version and software house signature to the Simples flag
                    ' and the PIS/COFINS switch. The output therefore depends on the state of the
                    ' open form at call time.
                    Dim configPDV As configuracoesPDV = frmPrincipal.configPDV
                    ' This variable is reused for every leaf element. Each CreateElement returns a
                    ' new node, so reassigning it never changes a node that has already been
                    ' appended.
                    Dim xmlElemento As System.Xml.XmlElement
                    'inicio da construção do xml
                    'CFe
                    Dim CFe As System.Xml.XmlElement = xmlDoc.CreateElement("CFe")
                    ' Append order is output order. Moving one of these blocks reorders the
                    ' elements in the document.
                    xmlDoc.AppendChild(CFe)
                    'infCFe
                    Dim infCFe As System.Xml.XmlElement = xmlDoc.CreateElement("infCFe")
                    ' Children of infCFe come out in the order they are appended: ide, emit, dest,
                    ' one det per item, total, pgto, and infAdic last.
                    CFe.AppendChild(infCFe)
                    'infCFe attr
                    Dim versaoDadosEnt As System.Xml.XmlAttribute = infCFe.Attributes.Append(xmlDoc.CreateAttribute("versaoDadosEnt"))
                    ' The version attribute is copied from configuration as text, with no check of
                    ' its format.
                    versaoDadosEnt.InnerText = configPDV.SatFiscalVersaoDadosEnt
                    'ide
                    Dim ide As XmlElement = xmlDoc.CreateElement("ide")
                    infCFe.AppendChild(ide)
                    'CNPJ
                    xmlElemento = xmlDoc.CreateElement("CNPJ")
                    ' The software house CNPJ passes through configSistema.ExtractNumbers before
                    ' it is written, while the emitter CNPJ further down is written exactly as
                    ' stored.
                    xmlElemento.InnerText = configSistema.ExtractNumbers(configPDV.SatFiscalCNPJSoftwareHouse)
                    ide.AppendChild(xmlElemento)
                    'signAC
                    xmlElemento = xmlDoc.CreateElement("signAC")
                    ' Only leading and trailing spaces are removed from the signature. Its inner
                    ' content is copied unchanged.
                    xmlElemento.InnerText = Trim(configPDV.SatFiscalSignACSoftwareHouse)
                    ide.AppendChild(xmlElemento)
                    'numeroCaixa
                    xmlElemento = xmlDoc.CreateElement("numeroCaixa")
                    ' Pads to at least three digits: 7 becomes "007". A value of 1234 is written
                    ' "1234" without truncation.
                    xmlElemento.InnerText = configPDV.NumeroCaixa.ToString("000")
                    ' The register number written above comes from configPDV.NumeroCaixa, not from
                    ' the caixa parameter. That parameter only selects rows in the database
                    ' queries, so the two can differ.
                    ide.AppendChild(xmlElemento)
                    'emit
                    Dim emit As XmlElement = xmlDoc.CreateElement("emit")
                    infCFe.AppendChild(emit)
                    'emit CNPJ
                    xmlElemento = xmlDoc.CreateElement("CNPJ")
                    ' Emitter CNPJ and IE are copied from configuration as stored, without the
                    ' number extraction or Trim used for the software house fields above.
                    xmlElemento.InnerText = configPDV.SatFiscalEmitenteCNPJ
                    emit.AppendChild(xmlElemento)
                    'emit IE
                    xmlElemento = xmlDoc.CreateElement("IE")
                    xmlElemento.InnerText = configPDV.SatFiscalEmitenteIE
                    emit.AppendChild(xmlElemento)
                    'emit indRatISSQN
                    xmlElemento = xmlDoc.CreateElement("indRatISSQN")
                    ' The ISSQN indicator is always the fixed text "N", and no setting changes it.
                    xmlElemento.InnerText = "N"
                    emit.AppendChild(xmlElemento)
                    'dest
                    Dim dest As XmlElement = xmlDoc.CreateElement("dest")
                    infCFe.AppendChild(dest)
                    'dest CNPJ cpf
                    If configSistema.ExtractNumbers(itens.Item(0).CnpjCpf).Length = 11 Then
                        xmlElemento = xmlDoc.CreateElement("CPF")
                        xmlElemento.InnerText = configSistema.ExtractNumbers(itens.Item(0).CnpjCpf)
                        dest.AppendChild(xmlElemento)
                    ElseIf configSistema.ExtractNumbers(itens.Item(0).CnpjCpf).Length > 11 Then
                        xmlElemento = xmlDoc.CreateElement("CNPJ")
                        xmlElemento.InnerText = configSistema.ExtractNumbers(itens.Item(0).CnpjCpf)
                        dest.AppendChild(xmlElemento)
                    End If
                    ' Item number for the nItem attribute, starting at 1.
                    Dim MultiPlicador As Integer = 1
                    'detalhe
                    'det
                    Dim vlrRateioTotalIBPTEstadual As Decimal = 0
                    ' Both totals accumulate over every item written to the document. They are
                    ' read only after the loop, for vCFeLei12741 and for the infCpl text.
                    Dim vlrRateioTotalIBPTFederal As Decimal = 0

                    ' Items are written in list order. Each one triggers its own product query, so
                    ' a receipt with n items makes n more database calls.
                    For Each item As cupomFiscal In itens
                        ' The empty list created here is replaced at once by the query result on
                        ' the next line.
                        Dim produtosBanco As New List(Of produtoPDV)
                        ' The product is looked up by CodigoProdutoRetaguarda. Only the first row
                        ' returned is used for name, CFOP, unit, tax codes and rates, so if
                        ' several rows match, the first one decides.
                        produtosBanco = New BancoDeDados().listaProdutos("",
                                                                         item.CodigoProdutoRetaguarda,
                                                                         0, -1, 0)
                        ' When the product lookup returns nothing, an error message is returned
                        ' instead of the document.
                        If produtosBanco.Count > 0 Then
                            ' Each det goes straight into infCFe, after dest or after the previous
                            ' det.
                            Dim det As XmlElement = xmlDoc.CreateElement("det")
                            infCFe.AppendChild(det)
                            'det attr
                            det.Attributes.Append(xmlDoc.CreateAttribute("nItem")).InnerText = MultiPlicador
                            'prod
                            Dim prod As XmlElement = xmlDoc.CreateElement("prod")
                            det.AppendChild(prod)
                            'cProd
                            xmlElemento = xmlDoc.CreateElement("cProd")
                            ' cProd carries the item's back-office code as it is, with no padding
                            ' or cleanup.
                            xmlElemento.InnerText = item.CodigoProdutoRetaguarda
                            prod.AppendChild(xmlElemento)
                            'cEAN 
                            If GTINInvalido Then
                                Dim eanEnviar As Boolean = True
                                ' For example, a 13-character code passes and is written, while a
                                ' 7-character or empty code sets eanEnviar to False and cEAN is
                                ' left out.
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
                                    xmlElemento = xmlDoc.CreateElement("cEAN")
                                    ' The EAN is written exactly as stored on the sale item, not
                                    ' taken from the product row.
                                    xmlElemento.InnerText = item.ItemCodigoEAN
                                    prod.AppendChild(xmlElemento)
                                End If
                            End If
                            'xProd
                            xmlElemento = xmlDoc.CreateElement("xProd")
                            ' Uses NomeCupomTicket when it is not empty, otherwise NomeProduto.
                            ' The cut to 120 characters happens before trimming and cleaning, so
                            ' the result can be shorter than 120.
                            xmlElemento.InnerText = configuracoesPDV.limpaStringTotalAcentosEspacos(Trim(Mid(IIf(produtosBanco.Item(0).NomeCupomTicket <> "", produtosBanco.Item(0).NomeCupomTicket, produtosBanco.Item(0).NomeProduto), 1, 120)))
                            prod.AppendChild(xmlElemento)

                            'ncm
                            If item.NCM <> "" Then
                                If IsNumeric(item.NCM) Then
                                    If CDbl(item.NCM) > 0 Then
                                        ' CInt converts the text and the "00000000" format pads it
                                        ' to eight digits, so "4011000" becomes "04011000". A
                                        ' numeric value beyond the Integer range makes CInt throw
                                        ' an OverflowException instead of producing an error
                                        ' message.
                                        Dim ncm As Integer = CInt(item.NCM)
                                        xmlElemento = xmlDoc.CreateElement("NCM")
                                        xmlElemento.InnerText = ncm.ToString("00000000")
                                        prod.AppendChild(xmlElemento)
                                    End If
                                End If
                            End If
                            'CFOP
                            xmlElemento = xmlDoc.CreateElement("CFOP")
                            ' CFOP and unit come from the product row, not from the sale item, so
                            ' the current product record decides them even when reprinting.
                            xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCFOP
                            prod.AppendChild(xmlElemento)
                            'uCom
                            xmlElemento = xmlDoc.CreateElement("uCom")
                            xmlElemento.InnerText = produtosBanco.Item(0).UndProduto
                            prod.AppendChild(xmlElemento)
                            'qCom 
                            xmlElemento = xmlDoc.CreateElement("qCom")
                            ' The en-us culture forces a dot as decimal separator whatever the
                            ' machine culture is. A quantity of 1.5 is written "1.5000".
                            xmlElemento.InnerText = Convert.ToDecimal(item.ItemQtd).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                            prod.AppendChild(xmlElemento)
                            'vUnCom
                            xmlElemento = xmlDoc.CreateElement("vUnCom")
                            ' The format rounds the unit price to two decimals, so a stored 4.999
                            ' is written "5.00", while qCom above keeps four decimals.
                            xmlElemento.InnerText = Convert.ToDecimal(item.ItemValor).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us")) 'precisa ser com ponto ou erro na conexão SAT
                            prod.AppendChild(xmlElemento)

                            'indRegra
                            xmlElemento = xmlDoc.CreateElement("indRegra")
                            ' indRegra is copied from configuration, the same for every item.
                            xmlElemento.InnerText = configPDV.SatFiscalRegraCalculoValorBrutoDosProdutos
                            prod.AppendChild(xmlElemento)

                            'imposto
                            Dim imposto As XmlElement = xmlDoc.CreateElement("imposto")
                            ' Inside imposto the order is vItem12741, ICMS, then PIS and COFINS.
                            ' The PIS and COFINS blocks below append to this element, so it must
                            ' already be in det.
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

                            xmlElemento = xmlDoc.CreateElement("vItem12741")
                            ' The per-item value is rounded here only for output. The running
                            ' totals above keep full precision.
                            xmlElemento.InnerText = Convert.ToDecimal(vlrRateioIBPTEstadual + vlrRateioIBPTFederal).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                            imposto.AppendChild(xmlElemento)
                            'ICMS
                            Dim ICMS As XmlElement = xmlDoc.CreateElement("ICMS")
                            imposto.AppendChild(ICMS)
                            ' ICMS is always appended. Under Simples, CSOSN 102/300/400/500 gives
                            ' ICMSSN102 and 900 gives ICMSSN900. Otherwise CST 00/20/90 gives
                            ' ICMS00 and 40/41/50/60 gives ICMS40. Any other code leaves ICMS
                            ' empty. Codes are compared as strings, so "0" does not match "00" and
                            ' leading zeros must be stored.
                            If configPDV.SatFiscalEmpresaOptantePeloSimples = 1 Then
                                ' The CSOSN text itself is written back into the element, so
                                ' ICMSSN102 can hold any of 102, 300, 400 or 500. It carries just
                                ' origin and CSOSN, with no rate.
                                If produtosBanco.Item(0).ImpostoCodigoCSOSN = "102" Or produtosBanco.Item(0).ImpostoCodigoCSOSN = "300" Or produtosBanco.Item(0).ImpostoCodigoCSOSN = "400" Or produtosBanco.Item(0).ImpostoCodigoCSOSN = "500" Then
                                    'ICMSSN102
                                    Dim ICMSSN102 As XmlElement = xmlDoc.CreateElement("ICMSSN102")
                                    ICMS.AppendChild(ICMSSN102)
                                    'ICMSSN102 Orig
                                    xmlElemento = xmlDoc.CreateElement("Orig")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMSSN102.AppendChild(xmlElemento)
                                    'ICMSSN102 CSOSN
                                    xmlElemento = xmlDoc.CreateElement("CSOSN")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCSOSN
                                    ICMSSN102.AppendChild(xmlElemento)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCSOSN = "900" Then
                                    'ICMSSN900
                                    Dim ICMSSN900 As XmlElement = xmlDoc.CreateElement("ICMSSN900")
                                    ICMS.AppendChild(ICMSSN900)
                                    'ICMSSN900 Orig
                                    xmlElemento = xmlDoc.CreateElement("Orig")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMSSN900.AppendChild(xmlElemento)
                                    'ICMSSN900 CSOSN
                                    xmlElemento = xmlDoc.CreateElement("CSOSN")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCSOSN
                                    ICMSSN900.AppendChild(xmlElemento)
                                    'ICMSSN900 pICMS
                                    xmlElemento = xmlDoc.CreateElement("pICMS")
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).ValorAliquota).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    ICMSSN900.AppendChild(xmlElemento)
                                End If
                            Else
                                ' CST 20 and 90 share the ICMS00 layout with 00: origin, the
                                ' stored CST and pICMS. A ValorAliquota of 12 is written "12.00".
                                If produtosBanco.Item(0).ImpostoCodigoCST = "00" Or produtosBanco.Item(0).ImpostoCodigoCST = "20" Or produtosBanco.Item(0).ImpostoCodigoCST = "90" Then
                                    'ICMS00
                                    Dim ICMS00 As XmlElement = xmlDoc.CreateElement("ICMS00")
                                    ICMS.AppendChild(ICMS00)
                                    'ICMS00 Orig
                                    xmlElemento = xmlDoc.CreateElement("Orig")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMS00.AppendChild(xmlElemento)
                                    'ICMS00 CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCST
                                    ICMS00.AppendChild(xmlElemento)
                                    'ICMS00 pICMS
                                    xmlElemento = xmlDoc.CreateElement("pICMS")
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).ValorAliquota).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    ICMS00.AppendChild(xmlElemento)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCST = "40" Or produtosBanco.Item(0).ImpostoCodigoCST = "41" Or produtosBanco.Item(0).ImpostoCodigoCST = "50" Or produtosBanco.Item(0).ImpostoCodigoCST = "60" Then
                                    'ICMS40
                                    Dim ICMS40 As XmlElement = xmlDoc.CreateElement("ICMS40")
                                    ' CST 40, 41, 50 and 60 go into ICMS40 with origin and CST
                                    ' only, and no rate.
                                    ICMS.AppendChild(ICMS40)
                                    'ICMS40 Orig
                                    xmlElemento = xmlDoc.CreateElement("Orig")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoOrigem
                                    ICMS40.AppendChild(xmlElemento)
                                    'ICMS40 CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCST
                                    ICMS40.AppendChild(xmlElemento)
                                End If
                            End If

                            'impostos PIS e COFINS simples nacional
                            If configPDV.SatFiscalEmpresaOptantePeloSimples = 1 And (configPDV.AtivaPIS_COFINS_SimplesNacional = "" Or configPDV.AtivaPIS_COFINS_SimplesNacional = "0") Then '49
                                'PIS
                                Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                ' This branch runs when the company is under Simples and the
                                ' PIS/COFINS switch is empty or "0". PIS and COFINS both get CST
                                ' 49 whatever codes the product holds. A Simples company whose
                                ' switch is anything other than "", "0" or "1" falls to the final
                                ' Else branch, the one used for companies outside Simples.
                                imposto.AppendChild(PIS)
                                'PIS PISSN
                                Dim PISSN As XmlElement = xmlDoc.CreateElement("PISSN")
                                PIS.AppendChild(PISSN)
                                'PISSN CST
                                xmlElemento = xmlDoc.CreateElement("CST")
                                xmlElemento.InnerText = "49"
                                PISSN.AppendChild(xmlElemento)
                                'COFINS
                                Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                imposto.AppendChild(COFINS)
                                'COFINS COFINSSN
                                Dim COFINSSN As XmlElement = xmlDoc.CreateElement("COFINSSN")
                                COFINS.AppendChild(COFINSSN)
                                'COFINSSN CST
                                xmlElemento = xmlDoc.CreateElement("CST")
                                xmlElemento.InnerText = "49"
                                COFINSSN.AppendChild(xmlElemento)
                            ElseIf configPDV.SatFiscalEmpresaOptantePeloSimples = 1 And configPDV.AtivaPIS_COFINS_SimplesNacional = "1" Then
                                ' The PIS/COFINS base is quantity times unit price, not TotalItem
                                ' as used for IBPT. For example, 3 × 4.99 gives vBC "14.97". It is
                                ' computed as Double and converted to Decimal for formatting.
                                Dim baseCalculoPIS As Double
                                baseCalculoPIS = (item.ItemQtd) * (item.ItemValor)
                                Dim baseCalculoCOFINS As Double
                                ' Both bases hold the same product, so 3 × 4.99 gives 14.97 for
                                ' PIS and COFINS alike. Convert.ToDecimal turns the Double into
                                ' that value before formatting.
                                baseCalculoCOFINS = (item.ItemQtd) * (item.ItemValor)

                                'PIS
                                If produtosBanco.Item(0).ImpostoCodigoPIS = "49" Then
                                    Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                    imposto.AppendChild(PIS)
                                    Dim PISSN As XmlElement = xmlDoc.CreateElement("PISSN")
                                    PIS.AppendChild(PISSN)
                                    'PISSN CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISSN.AppendChild(xmlElemento)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "01" Or produtosBanco.Item(0).ImpostoCodigoPIS = "02" Or produtosBanco.Item(0).ImpostoCodigoPIS = "05" Then
                                    Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                    imposto.AppendChild(PIS)
                                    'PIS AliquotaEspecifica
                                    Dim PISAliq As XmlElement = xmlDoc.CreateElement("PISAliq")
                                    PIS.AppendChild(PISAliq)
                                    'PISAliq CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISAliq.AppendChild(xmlElemento)
                                    'PISAliq vBC
                                    xmlElemento = xmlDoc.CreateElement("vBC")
                                    ' vBC is the quantity-times-price base, rounded to two
                                    ' decimals by the format.
                                    xmlElemento.InnerText = Convert.ToDecimal(baseCalculoPIS).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlElemento)
                                    'PISAliq pPIS
                                    xmlElemento = xmlDoc.CreateElement("pPIS")
                                    ' The stored rate is a percentage written as a fraction with
                                    ' four decimals: AliquotaPIS 1.65 becomes "0.0165", and 0.65
                                    ' becomes "0.0065".
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaPIS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlElemento)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "04" Then
                                    Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                    imposto.AppendChild(PIS)
                                    Dim PISNT As XmlElement = xmlDoc.CreateElement("PISNT")
                                    PIS.AppendChild(PISNT)
                                    'PISNT CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISNT.AppendChild(xmlElemento)
                                End If


                                'COFINS
                                If produtosBanco.Item(0).ImpostoCodigoCOFINS = "49" Then
                                    Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                    imposto.AppendChild(COFINS)
                                    Dim COFINSSN As XmlElement = xmlDoc.CreateElement("COFINSSN")
                                    COFINS.AppendChild(COFINSSN)
                                    'COFINSSN CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSSN.AppendChild(xmlElemento)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "01" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "02" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "05" Then
                                    Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                    imposto.AppendChild(COFINS)
                                    'COFINS AliquotaEspecifica
                                    Dim COFINSAliq As XmlElement = xmlDoc.CreateElement("COFINSAliq")
                                    COFINS.AppendChild(COFINSAliq)
                                    'COFINSAliq CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSAliq.AppendChild(xmlElemento)
                                    'COFINSAliq vBC
                                    xmlElemento = xmlDoc.CreateElement("vBC")
                                    ' This is the same base as PIS, so 3 × 4.99 writes "14.97".
                                    xmlElemento.InnerText = Convert.ToDecimal(baseCalculoCOFINS).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlElemento)
                                    'COFINSAliq pCOFINS
                                    xmlElemento = xmlDoc.CreateElement("pCOFINS")
                                    ' AliquotaCOFINS 7.6 is written "0.0760".
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaCOFINS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlElemento)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "04" Then
                                    Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                    imposto.AppendChild(COFINS)
                                    Dim COFINSNT As XmlElement = xmlDoc.CreateElement("COFINSNT")
                                    COFINS.AppendChild(COFINSNT)
                                    'COFINSNT CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSNT.AppendChild(xmlElemento)
                                End If


                            Else
                                ' This branch serves companies outside Simples and Simples
                                ' companies with an unrecognised switch value. Unlike the branch
                                ' above, PIS and COFINS are appended before the code is checked,
                                ' so an unmatched code leaves an empty PIS or COFINS element in
                                ' the output.
                                Dim baseCalculoPIS As Double
                                baseCalculoPIS = (item.ItemQtd) * (item.ItemValor)
                                'PIS
                                Dim PIS As XmlElement = xmlDoc.CreateElement("PIS")
                                imposto.AppendChild(PIS)
                                ' Here each group element is filled first and attached to PIS
                                ' last. The output is the same as attaching it first, since the
                                ' tree is serialized only at the end. Codes 01, 02 and 05 get CST,
                                ' vBC and pPIS, so a base of 10.00 with AliquotaPIS 2.1 writes
                                ' "10.00" and "0.0210".
                                If produtosBanco.Item(0).ImpostoCodigoPIS = "01" Or produtosBanco.Item(0).ImpostoCodigoPIS = "02" Or produtosBanco.Item(0).ImpostoCodigoPIS = "05" Then
                                    'PIS AliquotaEspecifica
                                    Dim PISAliq As XmlElement = xmlDoc.CreateElement("PISAliq")
                                    'PISAliq CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISAliq.AppendChild(xmlElemento)
                                    'PISAliq vBC
                                    xmlElemento = xmlDoc.CreateElement("vBC")
                                    xmlElemento.InnerText = Convert.ToDecimal(baseCalculoPIS).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlElemento)
                                    'PISAliq pPIS
                                    xmlElemento = xmlDoc.CreateElement("pPIS")
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaPIS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISAliq.AppendChild(xmlElemento)
                                    PIS.AppendChild(PISAliq)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "03" Then
                                    ' PISQtde carries only the CST, with no base or rate.
                                    Dim PISQtde As XmlElement = xmlDoc.CreateElement("PISQtde")
                                    'PISQtde CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISQtde.AppendChild(xmlElemento)
                                    PIS.AppendChild(PISQtde)

                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "04" Or produtosBanco.Item(0).ImpostoCodigoPIS = "06" Or produtosBanco.Item(0).ImpostoCodigoPIS = "07" Or produtosBanco.Item(0).ImpostoCodigoPIS = "08" Or produtosBanco.Item(0).ImpostoCodigoPIS = "09" Then
                                    Dim PISNT As XmlElement = xmlDoc.CreateElement("PISNT")
                                    'PISNT Cst
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISNT.AppendChild(xmlElemento)
                                    PIS.AppendChild(PISNT)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoPIS = "99" Then
                                    ' Code 99 uses the same three fields as PISAliq, but inside
                                    ' PISOutr.
                                    Dim PISOutr As XmlElement = xmlDoc.CreateElement("PISOutr")
                                    'PISOutr CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoPIS
                                    PISOutr.AppendChild(xmlElemento)
                                    'PISOutr vBC
                                    xmlElemento = xmlDoc.CreateElement("vBC")
                                    xmlElemento.InnerText = Convert.ToDecimal(baseCalculoPIS).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISOutr.AppendChild(xmlElemento)
                                    'PISOutr pPIS
                                    xmlElemento = xmlDoc.CreateElement("pPIS")
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaPIS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    PISOutr.AppendChild(xmlElemento)
                                    PIS.AppendChild(PISOutr)
                                End If

                                ' This is recomputed from the same inputs as the PIS base, so both
                                ' vBC values match for an item.
                                Dim baseCalculoCOFINS As Double
                                baseCalculoCOFINS = (item.ItemQtd) * (item.ItemValor)
                                'COFINS
                                Dim COFINS As XmlElement = xmlDoc.CreateElement("COFINS")
                                ' The COFINS mapping mirrors the PIS one. Codes 01, 02 and 05 give
                                ' COFINSAliq, 03 gives COFINSQtde, 04 and 06 to 09 give COFINSNT,
                                ' and 99 gives COFINSOutr. Any other code leaves COFINS empty.
                                imposto.AppendChild(COFINS)
                                If produtosBanco.Item(0).ImpostoCodigoCOFINS = "01" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "02" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "05" Then
                                    'COFINS AliquotaEspecifica
                                    Dim COFINSAliq As XmlElement = xmlDoc.CreateElement("COFINSAliq")
                                    'COFINSAliq CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSAliq.AppendChild(xmlElemento)
                                    'COFINSAliq vBC
                                    xmlElemento = xmlDoc.CreateElement("vBC")
                                    xmlElemento.InnerText = Convert.ToDecimal(baseCalculoCOFINS).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlElemento)
                                    'COFINSAliq pCOFINS
                                    xmlElemento = xmlDoc.CreateElement("pCOFINS")
                                    ' As with PIS, the stored percentage is divided by 100, so
                                    ' AliquotaCOFINS 3 becomes "0.0300".
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaCOFINS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSAliq.AppendChild(xmlElemento)
                                    COFINS.AppendChild(COFINSAliq)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "03" Then
                                    Dim COFINSQtde As XmlElement = xmlDoc.CreateElement("COFINSQtde")
                                    'COFINSQtde CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSQtde.AppendChild(xmlElemento)
                                    COFINS.AppendChild(COFINSQtde)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "04" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "06" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "07" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "08" Or produtosBanco.Item(0).ImpostoCodigoCOFINS = "09" Then
                                    Dim COFINSNT As XmlElement = xmlDoc.CreateElement("COFINSNT")
                                    'COFINSNT CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSNT.AppendChild(xmlElemento)
                                    COFINS.AppendChild(COFINSNT)
                                ElseIf produtosBanco.Item(0).ImpostoCodigoCOFINS = "99" Then
                                    Dim COFINSOutr As XmlElement = xmlDoc.CreateElement("COFINSOutr")
                                    'COFINSOutr CST
                                    xmlElemento = xmlDoc.CreateElement("CST")
                                    xmlElemento.InnerText = produtosBanco.Item(0).ImpostoCodigoCOFINS
                                    COFINSOutr.AppendChild(xmlElemento)
                                    'COFINSOutr vBC
                                    xmlElemento = xmlDoc.CreateElement("vBC")
                                    xmlElemento.InnerText = Convert.ToDecimal(baseCalculoCOFINS).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSOutr.AppendChild(xmlElemento)
                                    'COFINSOutr pCOFINS
                                    xmlElemento = xmlDoc.CreateElement("pCOFINS")
                                    xmlElemento.InnerText = Convert.ToDecimal(produtosBanco.Item(0).AliquotaCOFINS / 100).ToString("0.0000", CultureInfo.CreateSpecificCulture("en-us"))
                                    COFINSOutr.AppendChild(xmlElemento)
                                    COFINS.AppendChild(COFINSOutr)
                                End If
                            End If
                            ' Only items written to the document use up a number.
                            MultiPlicador += 1
                        Else
                            ' Returning here stops the loop at the first missing product. Items
                            ' before it were built for nothing, and items after it are never
                            ' checked. The message names the failing code.
                            Return "ERROXMLSAT-PRODUTO NÃO ENCONTRADO: " & item.CodigoProdutoRetaguarda
                        End If
                    Next
                    ' total comes after every det. Only the optional discount group and
                    ' vCFeLei12741 go into it, and no item or payment sums are computed here.
                    Dim total As XmlElement = xmlDoc.CreateElement("total")
                    infCFe.AppendChild(total)
                    ' The discount is read from the first payment only. DescAcrEntr is written
                    ' only when that value is numeric and above zero. The total element itself is
                    ' always present.
                    If IsNumeric(finalizadores.Item(0).Desconto) Then
                        ' CDbl converts the same value that IsNumeric accepted. A discount of zero
                        ' or less writes nothing, and a discount of 5 is written "5.00".
                        If CDbl(finalizadores.Item(0).Desconto) > 0 Then
                            Dim DescAcrEntr As XmlElement = xmlDoc.CreateElement("DescAcrEntr")
                            total.AppendChild(DescAcrEntr)
                            'vDescSubtot
                            xmlElemento = xmlDoc.CreateElement("vDescSubtot")
                            xmlElemento.InnerText = Convert.ToDecimal(finalizadores.Item(0).Desconto).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                            DescAcrEntr.AppendChild(xmlElemento)
                        End If
                    End If
                    'vCFeLei12741
                    xmlElemento = xmlDoc.CreateElement("vCFeLei12741")
                    ' This is the sum of the unrounded per-item shares, rounded once to two
                    ' decimals.
                    xmlElemento.InnerText = Convert.ToDecimal(vlrRateioTotalIBPTFederal + vlrRateioTotalIBPTEstadual).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                    total.AppendChild(xmlElemento)

                    'pgto
                    Dim pgto As XmlElement = xmlDoc.CreateElement("pgto")
                    ' pgto follows total, with one MP per payment in list order. Payment values
                    ' are not summed or compared with the items here.
                    infCFe.AppendChild(pgto)
                    For Each pagamento As formasPagamentoCupom In finalizadores
                        Dim MP As XmlElement = xmlDoc.CreateElement("MP")
                        pgto.AppendChild(MP)
                        'MP cMP
                        Select Case pagamento.NomeFormaPagamento
                            Case "DINHEIRO"
                                xmlElemento = xmlDoc.CreateElement("cMP")
                                xmlElemento.InnerText = "01"
                                MP.AppendChild(xmlElemento)
                            Case "CARTAO CREDITO"
                                xmlElemento = xmlDoc.CreateElement("cMP")
                                xmlElemento.InnerText = "03"
                                MP.AppendChild(xmlElemento)
                            Case "CARTAO DEBITO"
                                xmlElemento = xmlDoc.CreateElement("cMP")
                                xmlElemento.InnerText = "04"
                                MP.AppendChild(xmlElemento)
                            Case "FIDELIDADE"
                                xmlElemento = xmlDoc.CreateElement("cMP")
                                xmlElemento.InnerText = "05"
                                MP.AppendChild(xmlElemento)
                            Case "PIX"
                                xmlElemento = xmlDoc.CreateElement("cMP")
                                xmlElemento.InnerText = "99"
                                MP.AppendChild(xmlElemento)
                            Case Else
                                ' A name that contains "CARTAO" but neither "CREDITO" nor "DEBITO"
                                ' gets "99", as does any other unmatched name.
                                If pagamento.NomeFormaPagamento.IndexOf("CARTAO") >= 0 Then
                                    ' CREDITO is tested before DEBITO, so a name that holds both
                                    ' words gets "03".
                                    If pagamento.NomeFormaPagamento.IndexOf("CREDITO") >= 0 Then
                                        xmlElemento = xmlDoc.CreateElement("cMP")
                                        xmlElemento.InnerText = "03"
                                        MP.AppendChild(xmlElemento)
                                    ElseIf pagamento.NomeFormaPagamento.IndexOf("DEBITO") >= 0 Then
                                        xmlElemento = xmlDoc.CreateElement("cMP")
                                        xmlElemento.InnerText = "04"
                                        MP.AppendChild(xmlElemento)
                                    Else
                                        xmlElemento = xmlDoc.CreateElement("cMP")
                                        xmlElemento.InnerText = "99"
                                        MP.AppendChild(xmlElemento)
                                    End If
                                Else
                                    xmlElemento = xmlDoc.CreateElement("cMP")
                                    xmlElemento.InnerText = "99"
                                    MP.AppendChild(xmlElemento)
                                End If
                        End Select
                        'MP vMP
                        xmlElemento = xmlDoc.CreateElement("vMP")
                        ' vMP is ValorPago with two decimals and a dot separator, so 50 is written
                        ' "50.00".
                        xmlElemento.InnerText = Convert.ToDecimal(pagamento.ValorPago).ToString("0.00", CultureInfo.CreateSpecificCulture("en-us"))
                        MP.AppendChild(xmlElemento)

                        'cAdmc apenas para cartão
                        Select Case pagamento.CodigoBandeiraCartao
                            ' cAdmC is added only for codes "1" to "7", "9", "10" and "11",
                            ' compared as text, so "8", "01" or an empty code add nothing. The
                            ' choice depends only on this code, not on the payment name. Several
                            ' codes share a value: "1" and "5" give "012", "2" and "3" give "025",
                            ' and "10" and "11" give "999". It follows cMP and vMP inside MP.
                            Case "1" 'visa[\cAdmc]               
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "012" 'visa
                                MP.AppendChild(xmlElemento)
                            Case "2" 'maestro[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "025" 'maestro
                                MP.AppendChild(xmlElemento)
                            Case "3" 'master[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "025" 'master
                                MP.AppendChild(xmlElemento)
                            Case "4" 'american[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "003" 'amex
                                MP.AppendChild(xmlElemento)
                            Case "5" 'elo[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "012" 'VISA
                                MP.AppendChild(xmlElemento)
                            Case "6" 'hipercard[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "019" 'diners
                                MP.AppendChild(xmlElemento)
                            Case "7" 'redeshop[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "030" 'losango
                                MP.AppendChild(xmlElemento)
                            Case "9" 'cabal[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "011" 'Cabal
                                MP.AppendChild(xmlElemento)
                            Case "10" 'banescard[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "999" 'outras[\cAdmc]
                                MP.AppendChild(xmlElemento)
                            Case "11" 'sorocred[\cAdmc]
                                xmlElemento = xmlDoc.CreateElement("cAdmC")
                                xmlElemento.InnerText = "999" 'outras[\cAdmc]
                                MP.AppendChild(xmlElemento)
                        End Select
                    Next
                    'infAdic
                    Dim infAdic As XmlElement = xmlDoc.CreateElement("infAdic")
                    ' infAdic is the last child of infCFe and holds only infCpl.
                    infCFe.AppendChild(infAdic)
                    Dim infAdicinfcpl As XmlElement = xmlDoc.CreateElement("infCpl")
                    'infCpl
                    Dim textoControleInterno = "CONTROLE-INTERNO-" & finalizadores.Item(0).SatFiscalAtualizacaoNumeroCupom
                    Dim msg1 = ""
                    ' FormatNumber follows the machine culture, unlike the en-us formats used in
                    ' the elements, so on a Brazilian Portuguese machine 2.69 prints "2,69". With
                    ' totals of 2.69 and 3.60, the text reads "CONTROLE-INTERNO-57-Tributos Aprox.
                    ' FEDERAL R$ 2,69", then a CR LF, then " ESTADUAL R$ 3,60 Fonte: IBPT".
                    msg1 &= "-" & "Tributos Aprox. FEDERAL R$ " & FormatNumber(vlrRateioTotalIBPTFederal, 2) & vbNewLine & " ESTADUAL R$ " & FormatNumber(vlrRateioTotalIBPTEstadual, 2) & " Fonte: IBPT"
                    textoControleInterno &= msg1
                    ' The extra message is appended after one space, and only when it is not
                    ' empty. Nothing compares equal to "" in VB, so it is skipped the same way.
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
                    ' OuterXml returns the whole document as one string without indentation. Text
                    ' such as a product name containing "&" comes out escaped as "&amp;". A
                    ' successful result begins with the declaration, never with "ERROXMLSAT-".
                    Return xmlDoc.OuterXml
                Else
                    ' This is reached with payments present but no items, whether the empty list
                    ' came from the database or from a reprint list.
                    Return "ERROXMLSAT-NÃO FOI CARREGADO OS ITENS DO CUPOM"
                End If
            Else
                ' This is reached when the payment list is empty, whether loaded or passed in.
                ' Items are not checked in that case.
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
