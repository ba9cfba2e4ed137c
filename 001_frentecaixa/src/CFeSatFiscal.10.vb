' Handles SAT fiscal coupons: it deletes rows of a temporary coupon, renumbers its items, prints a
' cancellation receipt from the cancellation XML, and passes sales and cancellations between tills
' and a SAT server through a shared folder named SAT-SERVER. A till writes a sale XML to ENVIAR as
' caixa_sequencia.xml. The server's enviaSatRedeSatServer sends it with EnviaVendaSAT and deletes
' it on "OK". Replies go to RETORNO as caixa_chave.txt, where recebeSatRedeSatServer picks up its
' own till's files and hands them to trataCupomRetornoadoSatEmRede. Cancellations go through a
' per-till folder under CANCELAMENTO_ENVIA_RECEBE, and most methods read settings from the open
' "principal" form. Option Compare Text makes every string comparison here case-insensitive, so
' "ok" also matches "OK".
Option Compare Text

Imports frente_caixa.ModuloIntegracaoECF
Imports System.Data.SqlClient
Imports System.Xml
Imports frente_caixa.MFD
Imports System.Text
Imports System.Dynamic
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.IO
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports Microsoft.Reporting.WinForms
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text.Json
Imports System.Text.Json.Serialization
Imports System.Data.SqlTypes

Partial Public Class CFeSatFiscal
    Inherits acessaBancos

    ''' <summary>
    ''' Deletes the loyalty installment rows (carnes_parcelas) of one temporary coupon on one till,
    ''' but only rows still marked liberado_integracao = 0. Returns the number of rows deleted, 0
    ''' when nothing matched, or -1 when opening or executing throws. The integer arguments are
    ''' concatenated into the statement as quoted text.
    ''' </summary>
    Private Function cancelaPagamentoFidelidadeCupomTemporarioSat(ByVal controleAtualizacaoCupomSat As Integer, ByVal caixa As Integer) As Integer

        Using conSQL As New SqlConnection(stringConSQL)
            Dim deleteSQL As String = "DELETE FROM carnes_parcelas WHERE controle_atualizacao_numero_cupom ='" & controleAtualizacaoCupomSat & "' AND liberado_integracao =0 AND numero_caixa ='" & caixa & "'"
            Dim cmdSQL As New SqlClient.SqlCommand(deleteSQL, conSQL)

            Using cmdSQL
                Try

                    conSQL.Open()
                    Return cmdSQL.ExecuteNonQuery()

                Catch ex As Exception
                    Return -1
                Finally
                    ' The Finally closes the connection on both the success and the exception path
                    ' before the value is returned, ahead of the enclosing Using blocks.
                    conSQL.Close()
                    conSQL.Dispose()
                End Try
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Public entry point that only forwards to the private implementation.
    ''' </summary>
    Public Function cancelaItemUnicoCupomTemporario(ByVal controleAtualizacaoCupomSat As Integer, ByVal sequencia As Integer, ByVal caixa As Integer) As Integer

        Return cancelaItemUnicoCupomTemporarioPrivate(controleAtualizacaoCupomSat, sequencia, caixa)

    End Function
    ''' <summary>
    ''' Deletes one item row, identified by coupon control number, sequence and till, only while
    ''' liberado_integracao = 0, so an item already released returns 0. It returns -1 on any
    ''' exception. Removing a middle item leaves a gap in the sequence numbers, which
    ''' refazSequenciaCupomTemporario can close.
    ''' </summary>
    Private Function cancelaItemUnicoCupomTemporarioPrivate(ByVal controleAtualizacaoCupomSat As Integer, ByVal sequencia As Integer, ByVal caixa As Integer) As Integer


        Using conSQL As New SqlConnection(stringConSQL)
            Dim deleteSQL As String = "DELETE FROM vendas_itens WHERE controle_atualizacao_numero_cupom ='" & controleAtualizacaoCupomSat & "' AND liberado_integracao =0 AND sequencia ='" & sequencia & "' AND numero_caixa = '" & caixa & "'"
            Dim cmdSQL As New SqlClient.SqlCommand(deleteSQL, conSQL)

            Using cmdSQL
                Try

                    conSQL.Open()
                    Return cmdSQL.ExecuteNonQuery()

                Catch ex As Exception
                    Return -1
                Finally
                    conSQL.Close()
                    conSQL.Dispose()
                End Try
            End Using
        End Using

    End Function
    ''' <summary>
    ''' Renumbers the remaining items of a temporary coupon from 1 upward, in order of their
    ''' registration time. Example: items left with sequences 1, 3 and 4, sorted by
    ''' DataCadastroItem, are updated 1→1, 3→2 and 4→3. Returns "" when every update matched a row,
    ''' otherwise the warning text.
    ''' </summary>
    Private Function refazSequenciaCupomTemporario(ByVal numeroControleAtualizacaoCupom As Integer, ByVal caixa As Integer) As String

        Dim msg As String = ""

        Dim revisaItensCupom As New List(Of cupomFiscal)
        Dim TempGet As New BancoDeDados
        Dim itensCupomAtual As List(Of cupomFiscal) = TempGet.listaItensCupom(0, "FF", numeroControleAtualizacaoCupom, caixa).ToList
        ' Sorting by DataCadastroItem, not by the current sequence, makes the new numbers follow
        ' the order in which items were added.
        revisaItensCupom = itensCupomAtual.OrderBy(Function(i) i.DataCadastroItem).ToList

        Dim sequencia As Integer = 1

        For Each itemSequencia As cupomFiscal In revisaItensCupom

            ' gravaSequenciaNova matches the row by its old sequence number. Only a result of 0
            ' (no row with that old sequence) sets the warning; otherwise the in-memory item takes
            ' the new number.
            Dim gravou As Integer = gravaSequenciaNova(numeroControleAtualizacaoCupom, itemSequencia.ItemSquencia, sequencia, caixa)
            If gravou <> 0 Then
                itemSequencia.ItemSquencia = sequencia
            Else
                msg = "Não foi possivel gravar nova sequencia, houve itens cancelados!"
            End If
            ' The counter advances even when an update fails, so each new number stays tied to the
            ' item's position in the sorted list.
            sequencia += 1
        Next

        Return msg

    End Function
    ''' <summary>
    ''' Parameterized UPDATE that moves one item of the coupon and till from sequenciaAntiga to
    ''' sequenciaNova. Returns the rows affected (normally 1), 0 when no row had the old sequence,
    ''' or -1 on an exception.
    ''' </summary>
    Private Function gravaSequenciaNova(ByVal numeroControleAtualizacaoCupom As Integer, ByVal sequenciaAntiga As Integer, ByVal sequenciaNova As Integer, ByVal caixa As Integer) As Integer

        Using conSQL As New SqlConnection(stringConSQL)
            Dim deleteSQL As String = "UPDATE vendas_itens SET sequencia =@sequenciaNova WHERE controle_atualizacao_numero_cupom =@numeroControleAtualizacaoCupom AND sequencia =@sequenciaAntiga AND numero_caixa =@caixa"
            Dim cmdSQL As New SqlClient.SqlCommand(deleteSQL, conSQL)

            Using cmdSQL

                cmdSQL.Parameters.AddWithValue("@sequenciaNova", sequenciaNova)
                cmdSQL.Parameters.AddWithValue("@numeroControleAtualizacaoCupom", numeroControleAtualizacaoCupom)
                cmdSQL.Parameters.AddWithValue("@sequenciaAntiga", sequenciaAntiga)
                cmdSQL.Parameters.AddWithValue("@caixa", caixa)

                Try

                    conSQL.Open()
                    Return cmdSQL.ExecuteNonQuery()

                Catch ex As Exception
                    Return -1
                Finally
                    conSQL.Close()
                    conSQL.Dispose()
                End Try
            End Using
        End Using

    End Function
    ''' <summary>
    ''' Public entry point that forwards to the private receipt builder.
    ''' </summary>
    Public Sub imprimeExtratoCancelamento(ByVal idCupom As String, ByVal xmlCancelamento As String, ByVal assinturaQRCODECancelamento As String)

        imprimeExtratoCancelamentoPrivate(idCupom, xmlCancelamento, assinturaQRCODECancelamento)

    End Sub
    ''' <summary>
    ''' Builds the cancellation receipt as text lines. Each line starts with a tag prefix such as
    ''' CABECALHO1-, RETANGULOCENTRALNEGRITO-, TEXTONEGRITO-, IMGBARRAS- or IMGQRCODE-, and the text
    ''' is handed to ImprimeExtratoCupomSat. The "principal" form must be open for its configPDV. A
    ''' missing node in the CFeCanc XML throws and is not caught here.
    ''' </summary>
    Private Sub imprimeExtratoCancelamentoPrivate(ByVal idCupom As String, ByVal xmlCancelamento As String, ByVal assinturaQRCODECancelamento As String)

        Dim extratoStr As String = ""
        Dim xmlDoc As New XmlDocument
        Dim configPDV As configuracoesPDV
        Dim principal As principal = CType(Application.OpenForms("principal"), principal)
        configPDV = principal.configPDV

        xmlDoc.LoadXml(xmlCancelamento)

        'pega dados do cabeçalho
        Dim numeroCupom As Integer = CInt(xmlDoc.SelectSingleNode("/CFeCanc/infCFe/ide/nCFe").InnerText)
        Dim cabecalhoIDCFe As String = xmlDoc.SelectSingleNode("/CFeCanc/infCFe").Attributes("Id").InnerText
        Dim cabecalhoNodeEmit As XmlElement = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/emit")
        Dim cabecalhoNomeEmpresa As String = cabecalhoNodeEmit("xNome").InnerText
        Dim cabecalhoNumeroCNPJEmit As Int64 = CLng(cabecalhoNodeEmit("CNPJ").InnerText)
        ' CLng drops leading zeros, and the 14-digit pattern restores them. Example:
        ' "01234567000189" becomes 1234567000189 and is printed as "01.234.567/0001-89".
        Dim cabecalhoNumeroCNPJEmitFormatado As String = String.Format("{0:00\.000\.000\/0000\-00}", cabecalhoNumeroCNPJEmit)
        Dim cabecalhoIEEmit As Int64 = CLng(cabecalhoNodeEmit("IE").InnerText)
        Dim cabecalhoIEEmitFormatado As String = ""

        If cabecalhoNodeEmit("IE").InnerText <> "" Then
            cabecalhoIEEmitFormatado = String.Format("{0:000\.000\.000\.000}", cabecalhoIEEmit)
        End If

        Dim cabecalhoFantasiaEmpresa As String = configPDV.SatFiscalEmitenteFantasia

        Dim cabecalhoNodeEnderecoEmit As XmlElement = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/emit/enderEmit")
        Dim cabecalhoLogradouro As String = cabecalhoNodeEnderecoEmit("xLgr").InnerText
        Dim cabecalhoNumero As String = cabecalhoNodeEnderecoEmit("nro").InnerText
        Dim cabecalhoBairro As String = cabecalhoNodeEnderecoEmit("xBairro").InnerText
        Dim cabecalhoCidade As String = cabecalhoNodeEnderecoEmit("xMun").InnerText

        extratoStr = extratoStr & "CABECALHO1-" & cabecalhoFantasiaEmpresa & vbCrLf
        extratoStr = extratoStr & "CABECALHO2-" & cabecalhoNomeEmpresa & vbCrLf
        extratoStr = extratoStr & "CABECALHO3-" & cabecalhoLogradouro & ", " & cabecalhoNumero & vbCrLf
        extratoStr = extratoStr & "CABECALHO4-" & cabecalhoCidade & vbCrLf
        extratoStr = extratoStr & cabecalhoNumeroCNPJEmitFormatado & " | " & cabecalhoIEEmitFormatado & vbCrLf
        extratoStr = extratoStr & "-------------------------------------------------" & vbCrLf
        extratoStr = extratoStr & "RETANGULOCENTRALNEGRITO-Extrato No. " & idCupom.ToString & vbCrLf
        extratoStr = extratoStr & "RETANGULOCENTRALNEGRITO-CUPOM FISCAL ELETRÔNICO - SAT" & vbCrLf
        extratoStr = extratoStr & "RETANGULOCENTRALNEGRITO-CANCELAMENTO" & vbCrLf
        extratoStr = extratoStr & "-------------------------------------------------" & vbCrLf
        extratoStr = extratoStr & "TEXTONEGRITO-DADOS DO CUPOM FISCAL ELETRÔNICO CANCELADO" & vbCrLf

        'dados do cliente
        Dim NodeDEST As XmlElement = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/dest")
        Dim destCPF As String = ""
        ' A CPF takes precedence over a CNPJ, and each is used only when exactly one such element
        ' exists and its text is numeric. The CPF pattern turns 12345678901 into "123.456.789-01".
        ' If neither is usable, destCPF stays "" and the consumer line is left out.
        If NodeDEST.GetElementsByTagName("CPF").Count = 1 Then
            If IsNumeric(NodeDEST.GetElementsByTagName("CPF")(0).InnerText) = True Then
                destCPF = String.Format("{0:000\.000\.000\-00}", Convert.ToInt64(configSistema.ExtractNumbers(NodeDEST.GetElementsByTagName("CPF")(0).InnerText)))
            End If
        ElseIf NodeDEST.GetElementsByTagName("CNPJ").Count = 1 Then
            If IsNumeric(NodeDEST.GetElementsByTagName("CNPJ")(0).InnerText) = True Then
                destCPF = String.Format("{0:00\.000\.000\/0000\-00}", Convert.ToInt64(configSistema.ExtractNumbers(NodeDEST.GetElementsByTagName("CNPJ")(0).InnerText)))
            End If
        End If
        ' Select Case with Case <> "" works as a plain non-empty test on destCPF.
        Select Case destCPF
            Case <> ""

                extratoStr = extratoStr & "CPF/CNPJ do Consumidor: " & destCPF & vbCrLf

        End Select

        ' The total is vCFe formatted by the configSistema helper with two decimals. The QR code
        ' further down uses the raw vCFe text instead.
        Dim dadosDoCupomValorTotalItens As String = configSistema.formataDoubleToDecimalPTBR(xmlDoc.SelectSingleNode("/CFeCanc/infCFe/total/vCFe").InnerText, 2)
        extratoStr = extratoStr & "TEXTONEGRITO-TOTAL R$ " & dadosDoCupomValorTotalItens & vbCrLf & vbCrLf

        'TRATA DADOS DE EMISSÃO
        Dim NumeroSerieEquipamento As String = configPDV.SatFiscalNumeroSerieEquipamento
        Dim dadosDoCupomDataEmissao As String = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/ide/dEmi").InnerText
        Dim dadosDoCupomHoraEmissao As String = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/ide/hEmi").InnerText


        ' dEmi is read by position, with characters 7-8 as the day, 5-6 as the month and 1-4 as
        ' the year, giving dd/MM/yyyy. hEmi characters 1-2, 3-4 and 5-6 give HH:mm:ss.
        Dim dataStr As String = Mid(dadosDoCupomDataEmissao, 7, 2) & "/" & Mid(dadosDoCupomDataEmissao, 5, 2) & "/" & Mid(dadosDoCupomDataEmissao, 1, 4)
        Dim tempoStr As String = Mid(dadosDoCupomHoraEmissao, 1, 2) & ":" & Mid(dadosDoCupomHoraEmissao, 3, 2) & ":" & Mid(dadosDoCupomHoraEmissao, 5, 2)

        extratoStr = extratoStr & "RETANGULOCENTRALNEGRITO-SAT No. " & configPDV.SatFiscalNumeroSerieEquipamento & vbCrLf
        extratoStr = extratoStr & "RETANGULOCENTRALSEMNEGRITO-" & dataStr & " - " & tempoStr & vbCrLf & vbCrLf

        ' converte a chave sem o "CFe"
        Dim chaveEspacoStr As String = ""

        ' Mid(…, 4) drops the three-character prefix of the Id attribute. The loop adds a space
        ' after every 4 characters and, after the 6th group, a line break plus a new centered-bold
        ' tag. A 44-digit key becomes 11 groups: 24 digits on the first line and 20 on the second,
        ' with a trailing space.
        Dim chaveAcessoArray = Mid(cabecalhoIDCFe, 4).ToCharArray()
        Dim contToGetFour As Integer = 0
        Dim contToGetSix As Integer = 1

        For Each elemento As Char In chaveAcessoArray

            chaveEspacoStr = chaveEspacoStr & elemento
            contToGetFour += 1
            If contToGetFour = 4 Then
                chaveEspacoStr = chaveEspacoStr & " "
                contToGetFour = 0
                If contToGetSix = 6 Then
                    chaveEspacoStr = chaveEspacoStr & vbCrLf & "RETANGULOCENTRALNEGRITO-"
                End If
                contToGetSix += 1
            End If

        Next

        extratoStr = extratoStr & "RETANGULOCENTRALNEGRITO-" & chaveEspacoStr & vbCrLf

        'gera codigo de barras
        Dim cod_barras As String = geraBarraChave(Mid(cabecalhoIDCFe, 4, 44), cabecalhoIDCFe, DestinoGeracaoIMAGESQRCODEEBAR.CANCELAMENTO)
        If cod_barras <> "" Then
            extratoStr = extratoStr & "IMGBARRAS-" & cod_barras & vbCrLf & vbCrLf
        End If

        Dim dadosValorTotalCupom As String = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/total/vCFe").InnerText
        ' The QR code gets the full Id, emission date and time joined as one string, the raw
        ' total, the formatted consumer document (possibly "") and the cancellation signature.
        Dim codigoQRCODE As String = geraQRCode(cabecalhoIDCFe, (dadosDoCupomDataEmissao & dadosDoCupomHoraEmissao), dadosValorTotalCupom, destCPF, assinturaQRCODECancelamento, DestinoGeracaoIMAGESQRCODEEBAR.CANCELAMENTO)
        If codigoQRCODE <> "" Then
            extratoStr = extratoStr & "IMGQRCODE-" & codigoQRCODE & vbCrLf
        End If

        ' The receipt is sent to the non-fiscal printer from the configuration, with a job title
        ' that carries the coupon id.
        ImprimeExtratoCupomSat(extratoStr, configPDV.NomeImpressoraNAOFiscal, "CANCELAMENTO CUPOM FISCAL " & idCupom)

    End Sub
    ''' <summary>
    ''' LoadXml throws on malformed input before anything is written. The document is then saved to
    ''' a fixed file under the application folder, which holds only the most recent XML.
    ''' </summary>
    Private Sub gravaXmlUltimoXMLEnviado(ByVal xml As String)

        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xml)

        ' The folder is created on first use, so later saves need only the Save call.
        Dim dirPath As String = AppDomain.CurrentDomain.BaseDirectory & "SAT_FISCAL_ULTIMO_XML_ENVIADO\"

        If System.IO.Directory.Exists(dirPath) = False Then
            System.IO.Directory.CreateDirectory(dirPath)
        End If

        Dim filePath As String = dirPath & "ULTIMO_XML_ENVIADO.xml"

        If System.IO.File.Exists(filePath) = False Then
            System.IO.File.Delete(filePath)
        End If

        ' XmlDocument.Save replaces an existing file with the same name.
        xmlDoc.Save(dirPath & "ULTIMO_XML_ENVIADO.xml")

    End Sub
    ''' <summary>
    ''' Public entry point that forwards to the private implementation.
    ''' </summary>
    Public Function salvaXmlSatRedeEnviar(ByVal xml As String, ByVal numeroCaixa As String, ByVal sequencia As Integer) As String
        Return salvaXmlSatRedeEnviarPrivate(xml, numeroCaixa, sequencia)
    End Function
    ''' <summary>
    ''' Drops a sale XML into the server's ENVIAR folder as numeroCaixa_sequencia.xml, which is the
    ''' name enviaSatRedeSatServer later reads. Returns "" on success, a message when the folder
    ''' cannot be found, or the exception text after logging it locally.
    ''' </summary>
    Private Function salvaXmlSatRedeEnviarPrivate(ByVal xml As String, ByVal numeroCaixa As String, ByVal sequencia As Integer) As String
        Dim result As String = ""
        Try

            Dim principal As principal = CType(Application.OpenForms("principal"), principal)
            Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\\ENVIAR\"

            ' Creating the folder is attempted only when a network path is configured. With an
            ' empty path the existence check below decides the result.
            If principal.configPDV.SatServerCaminhoRede <> "" AndAlso System.IO.Directory.Exists(dirPath) = False Then
                System.IO.Directory.CreateDirectory(dirPath)
            End If

            If IO.Directory.Exists(dirPath) Then

                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(xml)
                xmlDoc.Save(dirPath & numeroCaixa & "_" & sequencia.ToString() & ".xml")
                result = ""

            Else

                result = "Diretório do SAT SERVER não encontrado"

            End If

        Catch ex As Exception
            configuracoesPDV.gravaLogLocal(ex.ToString())
            result = ex.ToString()
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Server side: writes the text of a SAT reply into RETORNO as caixa_chave.txt, with the till
    ''' number taken from the coupon XML. recebeSatRedeSatServer relies on the part before the first
    ''' "_" to find its own files. Returns "OK" when no exception occurs, otherwise the exception
    ''' text.
    ''' </summary>
    Private Function salvaXmlSatRedeRetorno(ByVal str As String, ByVal xmlCupom As String, ByVal chave As String) As String
        Dim result As String = "ERRO"

        Dim principal As principal = CType(Application.OpenForms("principal"), principal)

        Try


            Dim numeroCaixa As Integer = retornaNumeroCaixaCupom(xmlCupom)

            Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\\RETORNO\"

            If System.IO.Directory.Exists(dirPath) = False Then
                System.IO.Directory.CreateDirectory(dirPath)
            End If

            If IO.Directory.Exists(dirPath) Then

                Dim txtWrt As New IO.StreamWriter(dirPath & numeroCaixa & "_" & chave.ToString() & ".txt")
                txtWrt.Write(str)
                txtWrt.Close()
                txtWrt.Dispose()

            End If

            result = "OK"

        Catch ex As Exception
            result = ex.ToString()
            configuracoesPDV.gravaLogLocal(ex.ToString())
        End Try

        Return result


    End Function
    ''' <summary>
    ''' Public entry point that forwards to the private handler.
    ''' </summary>
    Public Function trataCupomRetornoadoSatEmRede(ByVal str As String) As Integer
        Return trataCupomRetornoadoSatEmRedePrivate(str)
    End Function
    ''' <summary>
    ''' Processes one reply line made of pipe-separated fields (zero-based). Field 6 is a Base64
    ''' UTF-8 coupon XML, field 8 names the local saves, and field 11 goes to the receipt print.
    ''' Returns 1 when the reply was recorded, so the caller can delete the file; 0 leaves it for
    ''' the next poll. Fewer than 12 fields or invalid Base64 throws.
    ''' </summary>
    Private Function trataCupomRetornoadoSatEmRedePrivate(ByVal str As String) As Integer

        Dim result As Integer = 0
        Dim retornoCupom As String = str.Split("|")(6)

        Dim bytes() As Byte
        bytes = System.Convert.FromBase64String(retornoCupom)
        Dim retornoCupomDECODE = System.Text.Encoding.UTF8.GetString(bytes)

        ' Or, unlike OrElse, evaluates both sides, so the TXT save and the database record are
        ' both attempted. Either one succeeding is enough to continue with the local XML copies,
        ' the integration release and the receipt.
        If gravaTXTRetornoEnviaVenda(str.Split("|")(8), str) = "1" Or gravaRetornoEnviaVenda(0, retornoCupom, retornoCupomDECODE, str, 0, 0, 0, 0, "", "", 0, "", "") > 0 Then
            gravaXmlLocalRetornoSEFAZ(retornoCupomDECODE, str.Split("|")(8))
            gravaXmlLocalEnviadoSEFAZ(retornoCupomDECODE, str.Split("|")(8))
            liberaIntegracaoAtualizacaNumeroCupom(retornoCupomDECODE, 0)
            imprimeExtratoVenda(retornoCupomDECODE, str.Split("|")(11), 0, 0, 0, 0)
            result = 1
        End If

        Return result

    End Function
    ''' <summary>
    ''' Public entry point that forwards to the private sender.
    ''' </summary>
    Public Function enviaSatRedeSatServer() As Integer
        Return enviaSatRedeSatServerPrivate()
    End Function
    ''' <summary>
    ''' Runs on the SAT server and sends every pending XML in ENVIAR to the SAT. It returns 1 when
    ''' the folder has no XML files, 0 when the folder is missing or an exception occurs (both
    ''' logged), and otherwise the result of the last deletion attempt.
    ''' </summary>
    Private Function enviaSatRedeSatServerPrivate() As Integer

        Dim result As Integer = 0
        Dim principal As principal

        Try

            principal = CType(Application.OpenForms("principal"), principal)

            Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\ENVIAR\"

            If System.IO.Directory.Exists(dirPath) = True Then

                If IO.Directory.Exists(dirPath) Then

                    Dim dirInfo = New IO.DirectoryInfo(dirPath)
                    Dim fileInfo = dirInfo.GetFiles("*.xml")

                    If fileInfo.Length > 0 Then

                        For Each ArquivoEnviar As IO.FileInfo In fileInfo

                            ' principal.arquivosSATRede records one entry per failed attempt, so a
                            ' file already recorded three times is skipped. The list belongs to
                            ' the form, so the counts last as long as the form is open.
                            If principal.arquivosSATRede.FindAll(Function(a) a.NomeArquivo = ArquivoEnviar.Name).Count < 3 Then

                                Dim xmlDoc As New XmlDocument
                                xmlDoc.Load(ArquivoEnviar.FullName)

                                Dim SatFiscal As New CFeSatFiscal
                                ' The till number comes from the sale XML itself, not from the
                                ' file name, and is converted implicitly from text.
                                Dim nuCaixa As Integer = xmlDoc.SelectSingleNode("/CFe/infCFe/ide/numeroCaixa").InnerText
                                Dim retornoCupom As String = SatFiscal.EnviaVendaSAT(principal.configPDV.geraNumeroSessaoSatFiscal(), principal.configPDV.SatFiscalCodigoAtivacao, xmlDoc.OuterXml, 0, 1, ArquivoEnviar.Name, 1, 0, nuCaixa, "", "", 0, 0, 0, 0, "", "")

                                ' "OK" from EnviaVendaSAT means the reply was left in RETORNO for the
                                ' client till, and the file is deleted so it is not sent again.
                                If retornoCupom = "OK" Then
                                    result = excluiTXT_OU_XML_SatRedeRetornadoTratado(ArquivoEnviar.FullName)
                                ElseIf retornoCupom <> "" Then

                                    ' The reply is pipe-separated. When its third field is "1460",
                                    ' every cEAN element is removed from each det/prod and the
                                    ' same sale is sent once more under the same file name.
                                    If retornoCupom.Split("|").Length >= 3 Then
                                        If retornoCupom.Split("|")(2) = "1460" Then

                                            Dim listaNodeDet As XmlNodeList = xmlDoc.GetElementsByTagName("det")
                                            For Each nodeDet As XmlNode In listaNodeDet
                                                For Each teste As XmlNode In nodeDet("prod").ChildNodes
                                                    If teste.Name = "cEAN" Then
                                                        nodeDet("prod").RemoveChild(teste)
                                                    End If
                                                Next
                                            Next

                                            retornoCupom = SatFiscal.EnviaVendaSAT(principal.configPDV.geraNumeroSessaoSatFiscal(), principal.configPDV.SatFiscalCodigoAtivacao, xmlDoc.OuterXml, 0, 1, ArquivoEnviar.Name, 1, 0, nuCaixa, "", "", 0, 0, 0, 0, "", "")

                                        End If
                                    End If

                                    ' Only an "OK" from the retry deletes the file. Any other
                                    ' reply leaves it in ENVIAR for a later pass.
                                    If retornoCupom = "OK" Then
                                        result = excluiTXT_OU_XML_SatRedeRetornadoTratado(ArquivoEnviar.FullName)
                                    End If


                                End If

                                ' A failed attempt is counted (the file is still there); every sale of
                                ' the till comes under the same file name, so sent ones are not.
                                Dim contEnvios As CFeSatFiscal.contaEnviosSATRede = New contaEnviosSATRede
                                contEnvios.NomeArquivo = ArquivoEnviar.Name
                                If IO.File.Exists(ArquivoEnviar.FullName) Then principal.arquivosSATRede.Add(contEnvios)

                            End If

                        Next

                    Else

                        result = 1

                    End If

                Else

                    result = 1

                End If

            Else

                result = 0
                configuracoesPDV.gravaLogLocal("CAMINHO BASE DO SAT SERVER INVÁLIDO NO COMPUTADOR DO SAT SERVER")

            End If

        Catch ex As Exception
            result = 0
            configuracoesPDV.gravaLogLocal("ERRO NO MÉTODO QUE ENVIA OS CUPONS DO SAT SAT SERVER: " & vbCrLf & ex.ToString())
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Public entry point that forwards to the private receiver.
    ''' </summary>
    Public Function recebeSatRedeSatServer() As Integer
        Return recebeSatRedeSatServerPrivate()
    End Function
    ''' <summary>
    ''' Runs on a till and handles the reply files in RETORNO that belong to it. It returns 1 when
    ''' there are no .txt files, 0 when the folder is missing, and otherwise the last deletion
    ''' result. This method has no Try, so an unreadable file or a name whose prefix is not numeric
    ''' throws to the caller.
    ''' </summary>
    Private Function recebeSatRedeSatServerPrivate() As Integer

        Dim result As Integer = 0

        Dim principal As principal = CType(Application.OpenForms("principal"), principal)

        Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\\RETORNO\"

        If System.IO.Directory.Exists(dirPath) = True Then

            Dim dirInfo = New IO.DirectoryInfo(dirPath)
            Dim fileInfo = dirInfo.GetFiles("*.txt")

            If fileInfo.Length > 0 Then

                For Each ArquivoRetorno As IO.FileInfo In fileInfo

                    ' Example: for till 3, the file "3_<key>.txt" is taken, while "12_<key>.txt"
                    ' is left for till 12.
                    If CDbl(ArquivoRetorno.Name.Split("_")(0)) = principal.configPDV.NumeroCaixa Then

                        Dim txtReader As New IO.StreamReader(ArquivoRetorno.FullName)
                        Dim conteudoTxt As String = txtReader.ReadToEnd()
                        txtReader.Close()
                        txtReader.Dispose()

                        Dim SatFiscal As New CFeSatFiscal
                        Dim retorno As Integer = SatFiscal.trataCupomRetornoadoSatEmRede(conteudoTxt)

                        ' The file is deleted only after the reply was handled (1). Otherwise it
                        ' stays and is tried again on the next call.
                        If retorno = "1" Then
                            result = excluiTXT_OU_XML_SatRedeRetornadoTratado(ArquivoRetorno.FullName)
                        End If

                    End If

                Next

            Else

                result = 1

            End If

        Else

            result = 0
            configuracoesPDV.gravaLogLocal("DIRETÓRIO DE RETORNO DOS CUPONS DO CAIXA NO SAT SERVER INVÁLIDO")

        End If

        Return result

    End Function
    ''' <summary>
    ''' Returns 1 when the file was deleted, 0 when it no longer exists, or -1 after logging an
    ''' exception.
    ''' </summary>
    Private Function excluiTXT_OU_XML_SatRedeRetornadoTratado(ByVal caminhoStr As String) As Integer

        Dim retorno As Integer = 0

        Try

            If System.IO.File.Exists(caminhoStr) Then
                System.IO.File.Delete(caminhoStr)
                retorno = 1
            End If

        Catch ex As Exception
            configuracoesPDV.gravaLogLocal(ex.ToString())
            retorno = -1
        End Try

        Return retorno

    End Function
    ''' <summary>
    ''' Public entry point that forwards to the private implementation.
    ''' </summary>
    Public Function enviaXMLCancelamentoParaSATSERVER(ByVal chave As String, ByVal xmlEnviar As String, ByVal idCupom As Integer) As Integer
        Return enviaXMLCancelamentoParaSATSERVERPrivate(chave, xmlEnviar, idCupom)
    End Function
    ''' <summary>
    ''' Till side: saves a cancellation XML under CANCELAMENTO_ENVIA_RECEBE\&lt;this till's
    ''' number&gt;\ as chave-idCupom.xml. Returns 1 when saved, -1 after a logged failure, or 0 when
    ''' the folder does not exist and no error was raised.
    ''' </summary>
    Private Function enviaXMLCancelamentoParaSATSERVERPrivate(ByVal chave As String, ByVal xmlEnviar As String, ByVal idCupom As Integer) As Integer

        Dim result As Integer = 0

        Dim principal As principal = CType(Application.OpenForms("principal"), principal)

        Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\\CANCELAMENTO_ENVIA_RECEBE\" & principal.configPDV.NumeroCaixa & "\"

        ' When creation fails, result is set to -1, and the existence check below skips the save.
        If principal.configPDV.SatServerCaminhoRede <> "" AndAlso System.IO.Directory.Exists(dirPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(dirPath)
            Catch ex As Exception
                result = -1
                configuracoesPDV.gravaLogLocal(ex.ToString())
            End Try
        End If

        If System.IO.Directory.Exists(dirPath) Then

            Try

                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(xmlEnviar)
                xmlDoc.Save(dirPath & chave & "-" & idCupom & ".xml")
                result = 1

            Catch ex As Exception

                result = -1
                configuracoesPDV.gravaLogLocal(ex.ToString())

            End Try

        End If

        Return result

    End Function
    ''' <summary>
    ''' Public entry point that forwards to the private implementation.
    ''' </summary>
    Public Function enviaCancelamentoSatRede()
        Return enviaCancelamentoSatRedePrivate()
    End Function
    ''' <summary>
    ''' Runs on the SAT server and walks every till subfolder under CANCELLATION_ENVIA_RECEBE,
    ''' sending each XML file found as a cancellation. The result is 1 only when some subfolder is
    ''' empty or missing, 0 when the base folder is missing, and it does not reflect whether sends
    ''' succeeded. This method has no Try, so exceptions reach the caller.
    ''' </summary>
    Private Function enviaCancelamentoSatRedePrivate()

        Dim result As Integer = 0
        Dim principal As principal = CType(Application.OpenForms("principal"), principal)

        Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\CANCELAMENTO_ENVIA_RECEBE\"

        If System.IO.Directory.Exists(dirPath) Then

            Dim getDirectories() As String = System.IO.Directory.GetDirectories(dirPath)

            For Each strPath As String In getDirectories

                If System.IO.Directory.Exists(strPath) Then

                    Dim dirInfo As New System.IO.DirectoryInfo(strPath)
                    Dim fileInfo As System.IO.FileInfo() = dirInfo.GetFiles("*.xml")

                    If fileInfo.Length > 0 Then
                        For Each ArquivoEnviar As System.IO.FileInfo In fileInfo

                            Dim xmlDoc As New XmlDocument
                            xmlDoc.Load(ArquivoEnviar.FullName)

                            Dim nuCaixa As Integer = xmlDoc.SelectSingleNode("/CFeCanc/infCFe/ide/numeroCaixa").InnerText
                            ' idCupom is the text between the first "-" and the first "." of the
                            ' file name. Example: "KEY-57.xml" gives "KEY-57" and then 57,
                            ' matching the name written by enviaXMLCancelamentoParaSATSERVER.
                            Dim idCupom As Integer = ArquivoEnviar.Name.Split(".")(0).Split("-")(1)
                            Dim xmlCancelamentoChave As String = xmlDoc.SelectSingleNode("/CFeCanc/infCFe").Attributes("chCanc").InnerText

                            Dim SatFiscal As New CFeSatFiscal
                            ' The file is deleted only when the cancellation call returns "1",
                            ' after a 500 ms pause. Any other result leaves it for the next pass.
                            If SatFiscal.enviaCancelamentoPrivate(idCupom, principal.configPDV.geraNumeroSessaoSatFiscal(), xmlCancelamentoChave, xmlDoc.OuterXml, nuCaixa, 1, ArquivoEnviar.Name) = "1" Then
                                System.Threading.Thread.Sleep(500)
                                excluiTXT_OU_XML_SatRedeRetornadoTratado(ArquivoEnviar.FullName)
                            End If

                        Next
                    Else
                        result = 1
                    End If

                Else
                    result = 1
                End If

            Next

        Else

            result = 0
            configuracoesPDV.gravaLogLocal("DIRETÓRIO DE ENVIO DE CANCELAMENTO DO SAT SERVER INVÁLIDO NO COMPUTADOR DO SAT SERVER")

        End If

        Return result

    End Function
    ''' <summary>
    ''' Writes a cancellation reply as chave-idCupom.txt in the till's own subfolder, next to the
    ''' requests. The Integer result becomes the returned String, so the function gives "1" when no
    ''' exception occurs and "-1" after logging one.
    ''' </summary>
    Private Function salvaTXTCancelamentoSatRedeRetorno(ByVal str As String, ByVal numeroCaixa As Integer, ByVal chave As String, ByVal idCupom As Integer) As String

        Dim result As Integer = 0

        Dim principal As principal = CType(Application.OpenForms("principal"), principal)

        Try

            Dim dirPath As String = principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\\CANCELAMENTO_ENVIA_RECEBE\" & numeroCaixa.ToString & "\"
            If System.IO.Directory.Exists(dirPath) = False Then
                System.IO.Directory.CreateDirectory(dirPath)
            End If

            If IO.Directory.Exists(dirPath) Then

                Dim txtWrt As New IO.StreamWriter(dirPath & chave.ToString() & "-" & idCupom & ".txt")
                txtWrt.Write(str)
                txtWrt.Close()
                txtWrt.Dispose()

            End If

            result = 1

        Catch ex As Exception
            result = -1
            configuracoesPDV.gravaLogLocal(ex.ToString())
        End Try

        Return result


    End Function
    ''' <summary>
    ''' Public entry point that forwards to trataRetornoCancelamentoSATRedePrivate.
    ''' </summary>
    Public Function trataRetornoCancelamentoSATRede()
        Return trataRetornoCancelamentoSATRedePrivate()
    End Function

End Class
