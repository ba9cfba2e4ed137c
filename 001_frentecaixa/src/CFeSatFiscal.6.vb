' Builds the printable extract of an authorized SAT fiscal coupon from its CFe XML, then either
' prints it or passes it to an email dialog. It also turns the same XML into a list of items,
' renders text into JPG page images, and writes the QR-code and Code 128 images that the extract
' points to. The extract is one string whose lines may start with layout tags such as CABECALHO1-,
' RETANGULOCENTRALNEGRITO-, TEXTONEGRITO-, IMGBARRAS- and IMGQRCODE-; the two image tags carry
' file paths returned by geraBarraChave and geraQRCode. geraJPG and salvaJPG share the class
' fields streamToPrint, chaveCFEEnviar, ppc and listaArquivosImagemEnviar, and salvaJPG runs as
' the EndPrint handler of the job geraJPG starts. Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Text
Imports System.Xml
Imports System.Drawing.Imaging
Imports ZXing
Imports System.IO
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class CFeSatFiscal

    Inherits acessaBancos

    ''' <summary>
    ''' Builds the extract section by section in a fixed order: header, items, totals, payments,
    ''' notes, tax totals, SAT number and time, key, images, then reference numbers. enviaEmail = 1
    ''' sends the result to the email dialog; any other value prints it. Positive idOrcamento,
    ''' idPedidoVenda or principal.importaIdOS each add a reference line, and a positive idCliente
    ''' may add delivery data.
    ''' </summary>
    Private Sub imprimeExtratoVendaPrivate(xmlCFEAutorizado As String, assinturaQRCODE As String, idCliente As Integer, enviaEmail As Integer, idOrcamento As Integer, idPedidoVenda As Integer)
        Dim extratoVenda As String
        extratoVenda = ""
        Dim configPDV As configuracoesPDV
        ' The form named "principal" must be open, because configPDV is read from it on the next
        ' line.
        Dim objPrincipal As principal = CType(Application.OpenForms().Item("principal"), principal)
        configPDV = objPrincipal.configPDV
        Dim docConsultaCFe As New XmlDocument()

        ' Malformed XML makes LoadXml throw, and nothing in this method catches it, so the
        ' exception reaches the caller.
        docConsultaCFe.LoadXml(xmlCFEAutorizado)

        Dim dest As XmlElement
        Dim emit As XmlElement
        Dim enderEmit As XmlElement
        Dim docPago As XmlElement

        Dim nCFe As Long = CLng(docConsultaCFe.SelectSingleNode("/CFe/infCFe/ide/nCFe").InnerText)

        Dim idCupom As String
        Dim cnpjEmitente As Long
        Dim cnpjEmitenteMascara As String
        Dim inscricaoEstadualEmitente As Long
        Dim inscricaoEstadualEmitenteMascara As String
        Dim razaoSocialEmitente As String
        Dim nomeFantasiaEmitente As String
        Dim logradouroEmitente As String
        Dim numeroEmitente As String
        Dim bairroEmitente As String
        Dim municipioEmitente As String
        Dim cepEmitente As String

        ' The Id attribute is used three ways later: its part after the first three characters is
        ' split into groups, its 44 characters from position 4 become the barcode, and the whole
        ' value names the image folders and goes into the QR code.
        idCupom = docConsultaCFe.SelectSingleNode("/CFe/infCFe").Attributes("Id").InnerText

        emit = docConsultaCFe.SelectSingleNode("/CFe/infCFe/emit")
        razaoSocialEmitente = emit("xNome").InnerText
        cnpjEmitente = CLng(emit("CNPJ").InnerText)
        ' The zero placeholders restore digits a leading zero would lose in the Long, so
        ' 12345678000195 prints as 12.345.678/0001-95.
        cnpjEmitenteMascara = String.Format("{0:00\.000\.000\/0000\-00}", cnpjEmitente)
        inscricaoEstadualEmitente = CLng(emit("IE").InnerText)
        inscricaoEstadualEmitenteMascara = ""
        If emit("IE").InnerText <> "" Then
            ' Twelve-digit pattern, so 123456789012 prints as 123.456.789.012.
            inscricaoEstadualEmitenteMascara = String.Format("{0:000\.000\.000\.000}", inscricaoEstadualEmitente)
        End If
        ' The trade name comes from PDV configuration, not from the XML.
        nomeFantasiaEmitente = configPDV.SatFiscalEmitenteFantasia

        enderEmit = docConsultaCFe.SelectSingleNode("/CFe/infCFe/emit/enderEmit")
        logradouroEmitente = enderEmit("xLgr").InnerText
        numeroEmitente = enderEmit("nro").InnerText
        bairroEmitente = enderEmit("xBairro").InnerText
        municipioEmitente = enderEmit("xMun").InnerText
        cepEmitente = enderEmit("CEP").InnerText

        extratoVenda = extratoVenda & "CABECALHO1-" & nomeFantasiaEmitente & vbNewLine
        extratoVenda = extratoVenda & "CABECALHO2-" & razaoSocialEmitente & vbNewLine
        extratoVenda = extratoVenda & "CABECALHO3-" & logradouroEmitente & vbNewLine
        extratoVenda = extratoVenda & "CABECALHO4-" & "N. " & numeroEmitente & " CEP " & cepEmitente & vbNewLine
        extratoVenda = extratoVenda & "CABECALHO5-" & "Bairro " & bairroEmitente & vbNewLine
        extratoVenda = extratoVenda & "CABECALHO6-" & municipioEmitente & vbNewLine
        extratoVenda = extratoVenda & "CNPJIE-" & cnpjEmitenteMascara & " | " & inscricaoEstadualEmitenteMascara & vbNewLine
        extratoVenda = extratoVenda + "---------------------------------------------" & vbNewLine
        extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & "Extrato No. " & nCFe.ToString & vbNewLine
        extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & "CUPOM FISCAL ELETRÔNICO - SAT" & vbNewLine
        extratoVenda = extratoVenda + "---------------------------------------------" & vbNewLine

        dest = docConsultaCFe.SelectSingleNode("/CFe/infCFe/dest")

        Dim cpfcnpjDestinatario As String
        cpfcnpjDestinatario = ""

        ' CPF is checked first, and CNPJ only when there is not exactly one CPF element. Either
        ' one is masked only when IsNumeric accepts it, and the masked text is also what later
        ' goes into the QR-code payload.
        If dest.GetElementsByTagName("CPF").Count = 1 Then
            If IsNumeric(dest.GetElementsByTagName("CPF")(0).InnerText) Then
                cpfcnpjDestinatario = String.Format("{0:000\.000\.000\-00}", Convert.ToInt64(configSistema.ExtractNumbers(dest.GetElementsByTagName("CPF")(0).InnerText)))
            End If
        ElseIf dest.GetElementsByTagName("CNPJ").Count = 1 Then
            If IsNumeric(dest.GetElementsByTagName("CNPJ")(0).InnerText) Then
                cpfcnpjDestinatario = String.Format("{0:00\.000\.000\/0000\-00}", Convert.ToInt64(configSistema.ExtractNumbers(dest.GetElementsByTagName("CNPJ")(0).InnerText)))
            End If
        End If

        ' With no usable consumer document, neither the line nor its separator is written.
        Select Case cpfcnpjDestinatario
            Case ""
            Case Else
                extratoVenda = extratoVenda & "CPF/CNPJ do Consumidor: " & cpfcnpjDestinatario & vbNewLine
                extratoVenda = extratoVenda + "---------------------------------------------" & vbNewLine
        End Select

        Dim listadet As XmlNodeList
        ' GetElementsByTagName finds det elements at any depth in the document, in document order.
        listadet = docConsultaCFe.GetElementsByTagName("det")

        extratoVenda = extratoVenda & "#|COD|DESC|QTD|UN|VL UN|(VLTR R$)*|VL ITEM R$" & vbNewLine
        extratoVenda = extratoVenda + "---------------------------------------------" & vbNewLine

        Dim numero As Integer
        Dim codigoProdutoNF As String
        Dim codigoEAN As String
        Dim codigoEANNF As String
        Dim nomeProduto As String
        Dim qtd As String
        Dim un As String
        Dim unitario As String
        Dim cupomProdutoTamanho As Integer
        Dim qtdLinhasNomeItem As Integer
        Dim PosicaoComecoItemSegundaLinha As Integer
        Dim numLinha As Integer
        Dim nomeProdutoQuebraLinha As String

        Dim valor_total_itens As Decimal = 0


        For Each det As XmlNode In listadet
            ' nItem is converted to Integer by VB's implicit conversion and is printed as three
            ' digits, so item 7 shows as 007.
            numero = det.Attributes("nItem").InnerText
            codigoProdutoNF = det.SelectSingleNode("prod/cProd").InnerText
            codigoEANNF = ""
            If det.SelectSingleNode("prod/cEAN") IsNot Nothing Then
                codigoEANNF = det.SelectSingleNode("prod/cEAN").InnerText
            End If

            ' The EAN is preferred, and the product code is used when cEAN is missing or empty.
            If codigoEANNF <> "" Then
                codigoEAN = codigoEANNF
            Else
                codigoEAN = codigoProdutoNF
            End If

            nomeProduto = det.SelectSingleNode("prod/xProd").InnerText
            qtd = configSistema.formataDoubleToDecimalPTBR(det.SelectSingleNode("prod/qCom").InnerText, 3)
            un = det.SelectSingleNode("prod/uCom").InnerText
            unitario = configSistema.formataDoubleToDecimalPTBR(det.SelectSingleNode("prod/vUnCom").InnerText, 2)

            Dim valorItem As String

            ' The item value is recomputed from the formatted quantity and unit price rather than
            ' read from the XML; the strings are converted using the current culture. For example,
            ' 2,000 × 3,50 gives 7, which also adds to the gross total.
            valorItem = FormatNumber(qtd, 3) * FormatNumber(unitario, 2)
            valor_total_itens = valor_total_itens + valorItem

            Dim imposto_shopping_create As Double = 0

            ' The per-item approximate tax is optional, defaults to 0, and is printed in
            ' parentheses on the quantity line.
            If det.SelectSingleNode("imposto/vItem12741") IsNot Nothing Then
                imposto_shopping_create = configSistema.formataDoubleToDecimalPTBR(det.SelectSingleNode("imposto/vItem12741").InnerText, 2)
            End If

            cupomProdutoTamanho = 24

            ' Number of 24-character chunks in the name; a 50-character name gives Ceiling(50/24)
            ' = 3. An empty name gives 0, which falls into the Else branch, where the loop never
            ' runs, so no name line is printed.
            qtdLinhasNomeItem = Math.Ceiling(((nomeProduto.Length / cupomProdutoTamanho)))

            If qtdLinhasNomeItem = 1 Then
                ' A one-chunk name is cut by Mid to 21 characters, so a name of 22 to 24
                ' characters loses its tail on this line.
                extratoVenda = extratoVenda + String.Format("{0,-3} {1,-17} {2,-27}", numero.ToString("000"), codigoEAN, Mid(nomeProduto, 1, 21))
                extratoVenda = extratoVenda + vbNewLine
            Else
                PosicaoComecoItemSegundaLinha = 1
                ' For a 50-character name the chunks start at positions 1, 25 and 49, and the last
                ' chunk holds two characters. Only the first line carries the item number and
                ' code; the others pad those columns with blanks.
                For numLinha = 1 To qtdLinhasNomeItem
                    nomeProdutoQuebraLinha = Mid(nomeProduto, PosicaoComecoItemSegundaLinha, cupomProdutoTamanho)
                    If numLinha = 1 Then
                        extratoVenda = extratoVenda + String.Format("{0,-3} {1,-17} {2,-17}", numero.ToString("000"), codigoEAN, nomeProdutoQuebraLinha)
                    Else
                        extratoVenda = extratoVenda + String.Format("{0,-3} {1,-17} {2,-17}", "", "", nomeProdutoQuebraLinha)
                    End If
                    PosicaoComecoItemSegundaLinha = PosicaoComecoItemSegundaLinha + cupomProdutoTamanho
                    extratoVenda = extratoVenda + vbNewLine
                Next
            End If

            ' Second line of each item: quantity, unit, "x" unit price, approximate tax in
            ' parentheses, and item value, in fixed-width columns.
            extratoVenda = extratoVenda & String.Format("{0,-8} {1,-2} x{2,9} {3,9} {4,12}", FormatNumber(qtd, 3), un, FormatNumber(unitario, 2), "(" & FormatNumber(imposto_shopping_create, 2) & ")", FormatNumber(valorItem, 2))

            extratoVenda = extratoVenda + vbNewLine
        Next


        extratoVenda = extratoVenda + vbNewLine
        ' Sum of the recomputed item values, not a value read from the XML totals.
        extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", "Total bruto de itens", FormatNumber(valor_total_itens, 2))
        extratoVenda = extratoVenda + vbNewLine


        ' The discount line appears only when DescAcrEntr/vDescSubtot exists, and its value is
        ' printed with a leading minus.
        If docConsultaCFe.SelectNodes("/CFe/infCFe/total/DescAcrEntr/vDescSubtot").Count > 0 Then
            Dim total_descontos As String
            total_descontos = configSistema.formataDoubleToDecimalPTBR(docConsultaCFe.SelectSingleNode("/CFe/infCFe/total/DescAcrEntr/vDescSubtot").InnerText, 2)
            extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", "Total de descontos", "-" & FormatNumber(total_descontos, 2))
            extratoVenda = extratoVenda + vbNewLine
        End If


        ' The bold tag is part of the first padded field, and its width of 38 counts the tag
        ' characters too. The amount is the vCFe total from the XML.
        extratoVenda = extratoVenda & String.Format("{0,-38} {1,18}", "TEXTONEGRITO-TOTAL R$", FormatNumber(configSistema.formataDoubleToDecimalPTBR(docConsultaCFe.SelectSingleNode("/CFe/infCFe/total/vCFe").InnerText, 2), 2))
        extratoVenda = extratoVenda + vbNewLine


        extratoVenda = extratoVenda + vbNewLine

        Dim docsPago As XmlNodeList
        ' Each MP element gives at most one payment line.
        docsPago = docConsultaCFe.SelectNodes("/CFe/infCFe/pgto/MP")


        For Each docPago In docsPago
            Dim tipoPagtoString As String
            Dim metodoPagtoString As String

            Dim tipoPagto As String
            Dim metodoPagto As String

            tipoPagtoString = ""
            metodoPagtoString = ""

            tipoPagto = docPago("cMP").InnerText

            ' Only cMP codes 01, 03, 04 and 99 get a label and a line; any other code writes
            ' nothing for that payment.
            Select Case tipoPagto
                Case "01"
                    tipoPagtoString = "DINHEIRO"
                    metodoPagto = configSistema.formataDoubleToDecimalPTBR(docPago("vMP").InnerText, 2)

                    extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", tipoPagtoString, FormatNumber(metodoPagto, 2))
                    extratoVenda = extratoVenda + vbNewLine

                Case "03"
                    tipoPagtoString = "CARTAO CREDITO"
                    metodoPagto = configSistema.formataDoubleToDecimalPTBR(docPago("vMP").InnerText, 2)

                    extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", tipoPagtoString, FormatNumber(metodoPagto, 2))
                    extratoVenda = extratoVenda + vbNewLine

                Case "04"
                    tipoPagtoString = "CARTAO DEBITO"
                    metodoPagto = configSistema.formataDoubleToDecimalPTBR(docPago("vMP").InnerText, 2)

                    extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", tipoPagtoString, FormatNumber(metodoPagto, 2))
                    extratoVenda = extratoVenda + vbNewLine

                Case "99"
                    tipoPagtoString = "OUTROS"
                    metodoPagto = configSistema.formataDoubleToDecimalPTBR(docPago("vMP").InnerText, 2)

                    extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", tipoPagtoString, FormatNumber(metodoPagto, 2))
                    extratoVenda = extratoVenda + vbNewLine

            End Select
        Next

        ' vTroco must be present, or InnerText is read on Nothing.
        extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", "Troco", configSistema.formataDoubleToDecimalPTBR(docConsultaCFe.SelectSingleNode("/CFe/infCFe/pgto/vTroco").InnerText, 2))
        extratoVenda = extratoVenda + vbNewLine

        Dim strobsFisco As String
        ' obsFisco must be present. Line breaks become spaces so the wrap below works on a single
        ' line, and "xTexto1" is matched without regard to case.
        strobsFisco = docConsultaCFe.SelectSingleNode("/CFe/infCFe/infAdic/obsFisco").InnerText.Replace(vbNewLine, " ").Replace(vbLf, " ")

        If strobsFisco <> "" And strobsFisco <> "xTexto1" Then
            extratoVenda = extratoVenda + vbNewLine
            Dim strMensagemFinal As String
            strMensagemFinal = ""
            ' Greedy wrap at 45 characters. Each word is added with a trailing space, and a line
            ' breaks when its length plus the next word would pass 45; for example, 40 characters
            ' plus a 6-letter word gives 46, so that word starts a new line. The non-empty check
            ' keeps a first word longer than 45 from producing an empty first line.
            If strobsFisco.Length > 45 Then
                Dim arrPalavras As String()
                Dim numCaracterLinha As String
                numCaracterLinha = ""
                arrPalavras = strobsFisco.Split(" ")
                For Each palavra In arrPalavras
                    If numCaracterLinha <> "" AndAlso numCaracterLinha.Length + palavra.Length > 45 Then
                        strMensagemFinal = strMensagemFinal & vbNewLine
                        numCaracterLinha = ""
                    End If
                    strMensagemFinal = strMensagemFinal & palavra & " "
                    numCaracterLinha = numCaracterLinha & palavra & " "
                Next
            Else
                strMensagemFinal = strobsFisco
            End If
            extratoVenda = extratoVenda & Trim(strMensagemFinal)
            extratoVenda = extratoVenda + vbNewLine

        End If

        ' A value of 1 adds the fixed Simples Nacional note and a separator.
        If configPDV.SatFiscalEmpresaOptantePeloSimples = 1 Then
            extratoVenda = extratoVenda + vbNewLine
            extratoVenda = extratoVenda & """ICMS a ser recolhido conforme LC 123/2006"
            extratoVenda = extratoVenda + vbNewLine
            extratoVenda = extratoVenda & "Simples Nacional"""
            extratoVenda = extratoVenda + vbNewLine
            extratoVenda = extratoVenda & "---------------------------------------------"
            extratoVenda = extratoVenda + vbNewLine
        End If

        extratoVenda = extratoVenda & "OBSERVAÇÕES DO CONTRIBUINTE"
        extratoVenda = extratoVenda + vbNewLine


        ' infCpl is optional. Without it, only the heading above is printed.
        If docConsultaCFe.SelectSingleNode("/CFe/infCFe/infAdic/infCpl") IsNot Nothing Then
            Dim obsContribuinteBruto As String
            obsContribuinteBruto = docConsultaCFe.SelectSingleNode("/CFe/infCFe/infAdic/infCpl").InnerText.Replace(vbNewLine, " ").Replace(vbLf, " ")

            Dim obsContribuinte As String
            obsContribuinte = ""
            Try
                ' A value starting with "|" gives the third pipe-separated field, so "|a|texto|b"
                ' gives "texto". Otherwise the text after the first "-" found from index 18 is
                ' used, and the whole text when there is none. Strings shorter than 18 characters,
                ' or with too few pipes, throw; the exception is caught and the note stays empty.
                If Mid$(obsContribuinteBruto, 1, 1) = "|" Then
                    obsContribuinte = obsContribuinteBruto.Split("|")(2)
                Else
                    Dim p As Integer
                    p = obsContribuinteBruto.IndexOf("-", 18)
                    obsContribuinte = obsContribuinteBruto.Substring(p + 1)
                End If
            Catch ex As Exception
            End Try

            If Trim(obsContribuinte) <> "" Then
                Dim strMensagemFinal As String
                strMensagemFinal = ""
                If obsContribuinte.Length > 45 Then
                    Dim arrPalavras As String()
                    Dim numCaracterLinha As String
                    numCaracterLinha = ""
                    arrPalavras = obsContribuinte.Split(" ")
                    For Each palavra In arrPalavras
                        ' This wrap differs from the fiscal note: it breaks at 45 or more, with no
                        ' check that the line is empty, so a first word of 45 or more characters
                        ' starts with a line break.
                        If numCaracterLinha.Length + palavra.Length >= 45 Then
                            strMensagemFinal = strMensagemFinal & vbNewLine
                            numCaracterLinha = ""
                        End If
                        strMensagemFinal = strMensagemFinal & palavra & " "
                        numCaracterLinha = numCaracterLinha & palavra & " "
                    Next
                Else
                    strMensagemFinal = obsContribuinte
                End If
                extratoVenda = extratoVenda & Trim(strMensagemFinal)
                extratoVenda = extratoVenda + vbNewLine
            End If

            ' A blank line follows whenever infCpl exists, even if no note text was printed.
            extratoVenda = extratoVenda + vbNewLine

        End If

        extratoVenda = extratoVenda & "*Valor aproximado dos tributos do item"
        extratoVenda = extratoVenda + vbNewLine


        extratoVenda = extratoVenda & "Valor aproximado dos tributos deste"
        extratoVenda = extratoVenda + vbNewLine
        ' vCFeLei12741 must be present; it is the coupon-wide approximate tax behind the asterisk
        ' note on each item.
        extratoVenda = extratoVenda & String.Format("{0,-26} {1,18}", "cupom R$ ", configSistema.formataDoubleToDecimalPTBR(docConsultaCFe.SelectSingleNode("/CFe/infCFe/total/vCFeLei12741").InnerText, 2))
        extratoVenda = extratoVenda + vbNewLine

        extratoVenda = extratoVenda & "(conforme LEI Fed. 12.741/2012)"
        extratoVenda = extratoVenda + vbNewLine


        Dim serieSAT As String
        serieSAT = configPDV.SatFiscalNumeroSerieEquipamento

        Dim dEmi As String
        Dim hEmi As String

        Dim dEmiFormatada As String
        Dim hEmiFormatada As String


        dEmi = docConsultaCFe.SelectSingleNode("/CFe/infCFe/ide/dEmi").InnerText
        hEmi = docConsultaCFe.SelectSingleNode("/CFe/infCFe/ide/hEmi").InnerText

        ' dEmi is read as yyyyMMdd and rearranged to dd/MM/yyyy; hEmi is read as HHmmss and
        ' becomes HH:mm:ss. The raw values are joined later for the QR code.
        dEmiFormatada = Mid$(dEmi, 7, 2) & "/" & Mid$(dEmi, 5, 2) & "/" & Mid$(dEmi, 1, 4)
        hEmiFormatada = Mid$(hEmi, 1, 2) & ":" & Mid$(hEmi, 3, 2) & ":" & Mid$(hEmi, 5, 2)

        extratoVenda = extratoVenda + "---------------------------------------------" & vbNewLine
        extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & "SAT No. " & configPDV.SatFiscalNumeroSerieEquipamento & vbNewLine
        extratoVenda = extratoVenda & "RETANGULOCENTRALSEMNEGRITO-" & dEmiFormatada & " - " & hEmiFormatada & vbNewLine + vbNewLine

        Dim aChars As Char()
        Dim chaveCupomMontada As String

        ' The characters after the first three are grouped in fours, with a space after each
        ' group, and a new tagged line starts after the sixth group. A 44-character key therefore
        ' prints as 6 groups, then 5.
        aChars = Mid$(idCupom, 4).ToCharArray()

        Dim i As Integer
        Dim j As Integer
        i = 0
        chaveCupomMontada = ""
        j = 1

        Dim charCupom As Char

        For Each charCupom In aChars
            chaveCupomMontada = chaveCupomMontada & CStr(charCupom)
            i = i + 1
            If i = 4 Then
                chaveCupomMontada = chaveCupomMontada & " "
                i = 0
                If j = 6 Then
                    chaveCupomMontada = chaveCupomMontada & vbNewLine & "RETANGULOCENTRALNEGRITO-"
                End If
                j = j + 1
            End If
        Next

        extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & chaveCupomMontada & vbNewLine

        Dim nomeArquivoBarra As String
        ' An empty return means the image failed and was logged, so the IMGBARRAS line is left
        ' out.
        nomeArquivoBarra = geraBarraChave(Mid$(idCupom, 4, 44), idCupom, DestinoGeracaoIMAGESQRCODEEBAR.CUPOMATIVO)

        If nomeArquivoBarra <> "" Then
            extratoVenda = extratoVenda & "IMGBARRAS-" & nomeArquivoBarra & vbNewLine
        End If

        Dim nomeArquivoQRCODE As String
        Dim totalCupomQRCode As String


        totalCupomQRCode = docConsultaCFe.SelectSingleNode("/CFe/infCFe/total/vCFe").InnerText
        ' QR payload, joined with "|": full Id, dEmi and hEmi together, raw vCFe text, masked
        ' consumer CPF/CNPJ or empty, and the signature passed in.
        nomeArquivoQRCODE = geraQRCode(idCupom, dEmi & hEmi, totalCupomQRCode, cpfcnpjDestinatario, assinturaQRCODE, DestinoGeracaoIMAGESQRCODEEBAR.CUPOMATIVO)

        If nomeArquivoQRCODE <> "" Then
            extratoVenda = extratoVenda & "IMGQRCODE-" & nomeArquivoQRCODE & vbNewLine
        End If


        If idOrcamento > 0 Then
            extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & "Orçamento " & idOrcamento.ToString & vbNewLine
        End If
        If idPedidoVenda > 0 Then
            extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & "Pedido ERP " & idPedidoVenda.ToString & vbNewLine
        End If

        If principal.importaIdOS > 0 Then
            extratoVenda = extratoVenda & "RETANGULOCENTRALNEGRITO-" & "OS ERP " & principal.importaIdOS.ToString & vbNewLine
        End If


        'carrega dados de entrega
        If idCliente > 0 Then
            ' Delivery data is appended only when exactly one delivery record exists; zero or
            ' several add nothing.
            Dim dbClientesEntrega As BancoDadosClientesEntrega = New BancoDadosClientesEntrega
            Dim clienteEntrega As List(Of ClienteEntrega) = dbClientesEntrega.listaClienteEntrega(idCliente, "", "")
            If clienteEntrega.Count = 1 Then
                Dim objcupomNaoFiscalImpressoraGenerica As New cupomNaoFiscalImpressoraGenerica
                extratoVenda = extratoVenda & objcupomNaoFiscalImpressoraGenerica.imprimeClienteEntrega(clienteEntrega(0))
            End If
        End If

        ' The email dialog gets the finished extract plus the coupon number, Id and formatted
        ' issue time. Otherwise the extract goes to the configured non-fiscal printer under the
        ' title "CUPOM FISCAL <nCFe>".
        If enviaEmail = 1 Then
            Dim dataEmissaoDocumento As String = ""
            dataEmissaoDocumento = dEmiFormatada + " - " + hEmiFormatada
            Dim fEnviaCFeEMail As New frm_envia_cfe_email(extratoVenda, CStr(nCFe), idCupom, dataEmissaoDocumento)
            fEnviaCFeEMail.ShowDialog()
        Else
            ImprimeExtratoCupomSat(extratoVenda, configPDV.NomeImpressoraNAOFiscal, "CUPOM FISCAL " & CStr(nCFe))
        End If

    End Sub

    ''' <summary>
    ''' Reads the same det elements as the extract and returns one cupomFiscal per item, with name,
    ''' quantity, product code and code. It uses the same rule of EAN first, then product code. The
    ''' parameter is untyped, and the principal form must be open because configPDV is read from it.
    ''' </summary>
    Public Function retornaItensCupomDeXmlCFEAutorizado(xmlCFEAutorizado) As List(Of cupomFiscal)
        Dim extratoVenda As String
        extratoVenda = ""
        Dim configPDV As configuracoesPDV
        Dim objPrincipal As principal = CType(Application.OpenForms().Item("principal"), principal)
        configPDV = objPrincipal.configPDV
        Dim docConsultaCFe As New XmlDocument()

        docConsultaCFe.LoadXml(xmlCFEAutorizado)

        Dim listadet As XmlNodeList
        listadet = docConsultaCFe.GetElementsByTagName("det")

        Dim numero As Integer
        Dim codigoProdutoNF As String
        Dim codigoEAN As String
        Dim codigoEANNF As String
        Dim nomeProduto As String
        Dim qtd As String

        Dim listaItens As New List(Of cupomFiscal)
        For Each det As XmlNode In listadet
            numero = det.Attributes("nItem").InnerText
            codigoProdutoNF = det.SelectSingleNode("prod/cProd").InnerText
            codigoEANNF = ""
            If det.SelectSingleNode("prod/cEAN") IsNot Nothing Then
                codigoEANNF = det.SelectSingleNode("prod/cEAN").InnerText
            End If
            If codigoEANNF <> "" Then
                codigoEAN = codigoEANNF
            Else
                codigoEAN = codigoProdutoNF
            End If

            nomeProduto = det.SelectSingleNode("prod/xProd").InnerText
            qtd = configSistema.formataDoubleToDecimalPTBR(det.SelectSingleNode("prod/qCom").InnerText, 3)
            Dim itemCupom As New cupomFiscal
            itemCupom.ItemDescricao = nomeProduto
            itemCupom.ItemQtd = qtd
            itemCupom.CodigoProdutoRetaguarda = codigoProdutoNF
            itemCupom.ItemCodigoEAN = codigoEAN
            listaItens.Add(itemCupom)
        Next
        Return listaItens
    End Function
    Public Function geraJPG(ByVal texto As String, chave As String) As Integer
        ' The result is 1 unless an exception is caught, which makes it -1. When the printer
        ' settings are invalid, nothing is printed and 1 is still returned.
        geraJPG = 1
        Dim pd As PrintDocument = New PrintDocument()
        Try
            Dim bytes = Encoding.UTF8.GetBytes(texto)
            Dim ms As MemoryStream = New MemoryStream(bytes)
            ' The stream and key are kept in class fields rather than locals; salvaJPG reads
            ' chaveCFEEnviar to name the image files.
            streamToPrint = New System.IO.StreamReader(ms)
            chaveCFEEnviar = chave
            pd.DocumentName = chave
            ' Pages are rendered through ppc; when the job ends, salvaJPG reads their images back
            ' from it.
            pd.PrintController = ppc
            AddHandler pd.PrintPage, AddressOf pd_PrintPage
            ' Handlers are attached to a new PrintDocument on each call, and it is disposed in
            ' Finally, so earlier calls leave no handlers behind.
            AddHandler pd.EndPrint, AddressOf salvaJPG
            If pd.PrinterSettings.IsValid Then

                pd.Print()

            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO GERAR IMAGEM DO CUPOM" & vbNewLine & ex.ToString)
            Return -1
        Finally
            pd.Dispose()
            streamToPrint.Close()
        End Try
    End Function


    Private Sub salvaJPG(sender As Object, e As PrintEventArgs)
        ' The list is replaced on each print job, so after a job it holds only that job's files,
        ' and only those saved before any error.
        listaArquivosImagemEnviar = New List(Of String)

        Try
            Dim caminhoImagemCupom As String
            caminhoImagemCupom = AppDomain.CurrentDomain.BaseDirectory + "\TEMP_CUPONS_CFE\"
            If Not Directory.Exists(caminhoImagemCupom) Then Directory.CreateDirectory(caminhoImagemCupom)

            Dim pages() As PreviewPageInfo
            pages = ppc.GetPreviewPageInfo()

            For i As Integer = 0 To pages.Length - 1
                ' One file per preview page, named <key>-<index>.jpg starting at 0; for example, a
                ' two-page coupon gives key-0.jpg and key-1.jpg under TEMP_CUPONS_CFE.
                Dim nomeArquivoImagemPage = caminhoImagemCupom & chaveCFEEnviar & "-" & i.ToString + ".jpg"
                ' GDI+ takes the path as it is, without the runtime's mapping of "\" to the system's separator.
                nomeArquivoImagemPage = nomeArquivoImagemPage.Replace("\"c, Path.DirectorySeparatorChar)
                pages(i).Image.Save(nomeArquivoImagemPage)
                listaArquivosImagemEnviar.Add(nomeArquivoImagemPage)
                ' Each page image is disposed right after it is saved and listed.
                pages(i).Image.Dispose()

            Next
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO SALVAR IMAGEM DO CUPOM" & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Encodes the payload with QRCoder at error-correction level Q and 5 pixels per module. It
    ''' saves the image under BarCodes\&lt;chave&gt;\CUPOM or \CANCELAMENTO and returns its path, or
    ''' returns an empty string after logging any failure. Because the folder is keyed by the coupon
    ''' Id, generating the image again overwrites the earlier file.
    ''' </summary>
    Private Function geraQRCode(chave As String, timeStamp As String, valorTotal As String, cpfcnpj As String, assinaturaQRCODE As String, caminho As CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR) As String
        geraQRCode = ""
        Try
            Dim qrGenerator = New QRCoder.QRCodeGenerator()
            Dim CodQRCode As String
            CodQRCode = chave & "|" & timeStamp & "|" & valorTotal & "|" & cpfcnpj & "|" & assinaturaQRCODE
            Dim qrCodeData As QRCoder.QRCodeData = qrGenerator.CreateQrCode(CodQRCode, QRCoder.QRCodeGenerator.ECCLevel.Q)
            Dim qrCode As QRCoder.QRCode = New QRCoder.QRCode(qrCodeData)
            Dim qrCodeImage As Bitmap = qrCode.GetGraphic(5)
            Dim nomeArquivo As String
            nomeArquivo = AppDomain.CurrentDomain.BaseDirectory + "BarCodes\" + chave
            ' A destination other than these two adds no subfolder, so the file goes straight into
            ' the key folder.
            If caminho = CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR.CUPOMATIVO Then
                nomeArquivo = nomeArquivo + "\CUPOM\"
            ElseIf caminho = CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR.CANCELAMENTO Then
                nomeArquivo = nomeArquivo + "\CANCELAMENTO\"
            End If
            If Not Directory.Exists(nomeArquivo) Then Directory.CreateDirectory(nomeArquivo)
            ' The extra backslash yields a doubled separator after the subfolder; the replace
            ' below maps every backslash to the system separator before saving.
            nomeArquivo = nomeArquivo + "\" + chave + "_QRCode.jpg"
            nomeArquivo = nomeArquivo.Replace("\"c, Path.DirectorySeparatorChar)
            qrCodeImage.Save(nomeArquivo)
            qrCodeImage.Dispose()
            qrCode.Dispose()
            qrCodeData.Dispose()
            qrGenerator.Dispose()
            geraQRCode = nomeArquivo
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO GERAR QRCODE DO CFE SAT FISCAL" & vbNewLine & ex.ToString)
            geraQRCode = ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the string as a ZXing Code 128 image under the same BarCodes\&lt;chave&gt; folder
    ''' scheme as geraQRCode and returns its path, or an empty string after logging. PureBarcode
    ''' makes the image hold only the bars, without the encoded text beneath them.
    ''' </summary>
    Private Function geraBarraChave(strGerar As String, chave As String, caminho As CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR) As String
        geraBarraChave = ""
        Try
            Dim qrcode = New BarcodeWriter()
            qrcode.Format = BarcodeFormat.CODE_128
            qrcode.Options.NoPadding = False
            qrcode.Options.PureBarcode = True
            Dim bitMapbarras = qrcode.Write(strGerar)

            Dim nomeArquivo As String
            nomeArquivo = AppDomain.CurrentDomain.BaseDirectory + "BarCodes\" + chave
            If caminho = CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR.CUPOMATIVO Then
                nomeArquivo = nomeArquivo + "\CUPOM\"
            ElseIf caminho = CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR.CANCELAMENTO Then
                nomeArquivo = nomeArquivo + "\CANCELAMENTO\"
            End If
            If Not Directory.Exists(nomeArquivo) Then Directory.CreateDirectory(nomeArquivo)
            ' The subfolder already ends in a backslash for both listed destinations, so the file
            ' name is appended without another one.
            nomeArquivo = nomeArquivo + chave & "_BARRA.jpg"
            nomeArquivo = nomeArquivo.Replace("\"c, Path.DirectorySeparatorChar)
            bitMapbarras.Save(nomeArquivo)
            bitMapbarras.Dispose()
            geraBarraChave = nomeArquivo
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO GERAR CODIGO DE BARRAS DA CHAVE DO CFE SAT FISCAL" & vbNewLine & ex.ToString)
            geraBarraChave = ""
        End Try
    End Function

End Class
