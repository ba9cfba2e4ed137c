' Persists the outcome of a SAT fiscal sale and hands printing on to a private routine. The sent
' and returned CFe XML documents are each saved under a folder in the application directory, and
' the raw sale-return text goes to a text file. gravaRetornoEnviaVenda parses the pipe-separated
' return string and inserts one CuponsSatFiscal row. When the status field is "06000", it also
' reads the number, key, emission date and time, buyer document and total from the decrypted XML,
' and stores the coupon number on the open "principal" form. imprimeExtratoVenda forwards its
' arguments unchanged to imprimeExtratoVendaPrivate.
Option Compare Text

Imports System.Security.Cryptography
Imports System.IO
Imports System.Data.SqlClient
Imports BiblioteSAT
Imports system.windows.forms
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports frente_caixa.suporte

Partial Public Class CFeSatFiscal
    Inherits acessaBancos

    ''' <summary>
    ''' LoadXml throws on malformed text, so nothing is written unless the string parses. The file
    ''' lands in a subfolder of SAT_FISCAL_XML_AUTORIZACAO_RETORNADO named by the four-digit year
    ''' followed by the two-digit month, and Save replaces any earlier file with the same key.
    ''' </summary>
    Private Sub gravaXmlLocalRetornoSEFAZ(xml As String, chave As String)

        Dim doc As New System.Xml.XmlDocument
        doc.LoadXml(xml)

        Dim diretorioSalvarXml As String = AppDomain.CurrentDomain.BaseDirectory & "SAT_FISCAL_XML_AUTORIZACAO_RETORNADO\" & Date.Now.ToString("yyyy") & Date.Now.ToString("MM") & "\"
        ' CreateDirectory also creates the SAT_FISCAL_XML_AUTORIZACAO_RETORNADO root if it is
        ' missing, so the first call of the month needs no setup.
        If Directory.Exists(diretorioSalvarXml) = False Then
            Directory.CreateDirectory(diretorioSalvarXml)
        End If
        doc.Save(diretorioSalvarXml & chave & ".xml")

    End Sub

    ''' <summary>
    ''' Returns the ExecuteNonQuery count, 1 for a stored row, or -1 when opening or executing
    ''' fails. Failures earlier, while splitting, parsing XML or decoding Base64, are not caught
    ''' here and reach the caller.
    ''' </summary>
    Private Function gravaRetornoEnviaVenda(numeroCupomReenvio As Integer, cupomCriptografado As String, cupomDecritografado As String, retornoCompleto As String, idOs As Integer, idClienteEntrega As Integer, idPedidoERP As Integer, idPedidoFilial As Integer, dadosOrcamento As String, dadosEntrega As String, idOrcamentoLocal As Integer, numeroCupomReenvioTipo As String, numeroCupomReenvioData As String) As Integer
        Dim retorno As Integer

        ' On the "06000" path the generated coupon number is written to this form, so that form
        ' must be open for that path to complete.
        Dim p = CType(Application.OpenForms("principal"), principal)

        Using con As New SqlConnection(stringConSQL)

            Dim insert As String = "INSERT INTO CuponsSatFiscal (Cupom, Sessao, Status, LiteralStatus, CupomCriptografado, Chave, ValorTotal, CPFCNPJ, Equipamento, NumeroSerieEquipamentoSat, CupomDecriptografado, DataHoraTimeStamp, DataRegistro, DataCFeFormatada, QRCodeCriptografado, RetornoEnviaVenda, IdOrganizacao, IdFilial, NumeroCaixa, IdOs, IdClienteEntrega, IdPedidoERP, idPedidoFilial, DadosEntrega, DadosOrcamento, IdOrcamentoLocal, NumeroCupomReenvio, NumeroCupomReenvioTipo, NumeroCupomReenvioData)values("
            insert &= "@Cupom, @Sessao, @Status, @LiteralStatus, @CupomCriptografado, @Chave, @ValorTotal, @CPFCNPJ, @Equipamento, @NumeroSerieEquipamentoSat, @CupomDecriptografado, @DataHoraTimeStamp, @DataRegistro, @DataCFeFormatada, @QRCodeCriptografado, @RetornoEnviaVenda, @IdOrganizacao, @IdFilial, @NumeroCaixa, @idOs, @idClienteEntrega, @idPedidoERP, @idPedidoFilial, @dadosEntrega, @dadosOrcamento, @idOrcamentoLocal, @numeroCupomReenvio, @numeroCupomReenvioTipo, @numeroCupomReenvioData)"

            Dim cmd As New SqlCommand(insert, con)
            Using cmd

                Dim configuracao As New configuracoesPDV
                ' Supplies the equipment name, SAT serial number, organization, branch and
                ' register number bound below.
                configuracao = configuracao.listaConfiguracoesPDV

                ' retornoCompleto fields are split on "|". Index 0 is the session, 1 the status
                ' code, 3 the literal status and 11 the QR code signature, so a full record needs
                ' at least twelve fields.
                If retornoCompleto.Split("|")(1) = "06000" Then
                    Dim xml As New System.Xml.XmlDocument
                    xml.LoadXml(cupomDecritografado)

                    cmd.Parameters.AddWithValue("@Cupom", xml.SelectSingleNode("/CFe/infCFe/ide/nCFe").InnerText)
                    p.numeroCupomFiscalSATGerado = Convert.ToInt64(xml.SelectSingleNode("/CFe/infCFe/ide/nCFe").InnerText)

                    cmd.Parameters.AddWithValue("@Sessao", retornoCompleto.Split("|")(0))
                    cmd.Parameters.AddWithValue("@Status", retornoCompleto.Split("|")(1))
                    cmd.Parameters.AddWithValue("@LiteralStatus", retornoCompleto.Split("|")(3))
                    cmd.Parameters.AddWithValue("@CupomCriptografado", cupomCriptografado)

                    ' dEmi and hEmi are joined with no separator, so an eight-digit date and a
                    ' six-digit time give a fourteen-character stamp. These relative paths resolve
                    ' from the document node to the same CFe root as the absolute ones.
                    Dim timeStamp As String = xml.SelectSingleNode("CFe/infCFe/ide/dEmi").InnerText & xml.SelectSingleNode("CFe/infCFe/ide/hEmi").InnerText
                    ' The access key is the Id attribute of the first infCFe element.
                    Dim chave As String = xml.GetElementsByTagName("infCFe").Item(0).Attributes("Id").InnerText

                    Dim cpfCnpjNota As String = String.Empty
                    Dim valor As String

                    ' CNPJ wins over CPF when both are present. With no dest element, or neither
                    ' child, the empty string is stored.
                    If xml.GetElementsByTagName("dest").Count > 0 Then
                        If xml.GetElementsByTagName("dest").Item(0).Item("CNPJ") Is Nothing = False Then
                            cpfCnpjNota = xml.GetElementsByTagName("dest")(0).Item("CNPJ").InnerText
                        ElseIf xml.GetElementsByTagName("dest").Item(0).Item("CPF") Is Nothing = False Then
                            cpfCnpjNota = xml.GetElementsByTagName("dest")(0).Item("CPF").InnerText
                        End If
                    End If

                    valor = xml.GetElementsByTagName("total")(0).Item("vCFe").InnerText

                    cmd.Parameters.AddWithValue("@Chave", chave)
                    cmd.Parameters.AddWithValue("@ValorTotal", configSistema.formataDoubleToDecimalPTBR(valor, 3))
                    cmd.Parameters.AddWithValue("@CPFCNPJ", cpfCnpjNota)

                    Dim principal As principal
                    principal = Application.OpenForms("principal")

                    cmd.Parameters.AddWithValue("@Equipamento", configuracao.NomeImpressoraFiscal)
                    cmd.Parameters.AddWithValue("@NumeroSerieEquipamentoSat", configuracao.SatFiscalNumeroSerieEquipamento)
                    cmd.Parameters.AddWithValue("@CupomDecriptografado", cupomDecritografado)
                    cmd.Parameters.AddWithValue("@DataHoraTimeStamp", timeStamp)
                    cmd.Parameters.AddWithValue("@DataRegistro", Date.Now)

                    Dim dataA As String = xml.SelectSingleNode("/CFe/infCFe/ide/dEmi").InnerText
                    Dim dataAFormatada As String = ""
                    Dim dataHora As String = xml.SelectSingleNode("/CFe/infCFe/ide/hEmi").InnerText
                    Dim dataHoraFormatada As String = ""

                    ' Mid is 1-based, so a dEmi of "12345678" becomes "78/56/1234" and an hEmi of
                    ' "123456" becomes "12:34:56", giving day/month/year and hour:minute:second.
                    dataAFormatada = Mid(dataA, 7, 2) & "/" & Mid(dataA, 5, 2) & "/" & Mid(dataA, 1, 4)
                    dataHoraFormatada = Mid(dataHora, 1, 2) & ":" & Mid(dataHora, 3, 2) & ":" & Mid(dataHora, 5, 2)

                    cmd.Parameters.AddWithValue("@DataCFeFormatada", dataAFormatada & " " & dataHoraFormatada)

                    cmd.Parameters.AddWithValue("@QRCodeCriptografado", retornoCompleto.Split("|")(11))

                    Dim assinaturaQRCode As String = retornoCompleto.Split("|")(11)
                    ' FromBase64String throws FormatException for a value that is not Base64. That
                    ' happens before the Try, so no insert runs and the exception propagates.
                    Dim arrayQRCode As Byte() = Convert.FromBase64String(assinaturaQRCode)

                    cmd.Parameters.AddWithValue("@RetornoEnviaVenda", retornoCompleto)
                    cmd.Parameters.AddWithValue("@IdOrganizacao", configuracao.IdOrganizacao)
                    cmd.Parameters.AddWithValue("@IdFilial", configuracao.IdFilial)
                    cmd.Parameters.AddWithValue("@NumeroCaixa", configuracao.NumeroCaixa)
                    cmd.Parameters.AddWithValue("@idOs", idOs)
                    cmd.Parameters.AddWithValue("@idClienteEntrega", idClienteEntrega)
                    cmd.Parameters.AddWithValue("@idPedidoERP", idPedidoERP)
                    cmd.Parameters.AddWithValue("@idPedidoFilial", idPedidoFilial)
                    cmd.Parameters.AddWithValue("@dadosEntrega", dadosEntrega)
                    cmd.Parameters.AddWithValue("@dadosOrcamento", dadosOrcamento)
                    cmd.Parameters.AddWithValue("@idOrcamentoLocal", idOrcamentoLocal)
                    cmd.Parameters.AddWithValue("@numeroCupomReenvio", numeroCupomReenvio)
                    cmd.Parameters.AddWithValue("@numeroCupomReenvioTipo", numeroCupomReenvioTipo)
                    cmd.Parameters.AddWithValue("@numeroCupomReenvioData", numeroCupomReenvioData)


                Else
                    ' For any other status only Cupom (0), Sessao, Status and LiteralStatus are
                    ' bound; the XML is not read and the form is not updated.
                    cmd.Parameters.AddWithValue("@Cupom", 0)
                    cmd.Parameters.AddWithValue("@Sessao", retornoCompleto.Split("|")(0))
                    cmd.Parameters.AddWithValue("@Status", retornoCompleto.Split("|")(1))
                    cmd.Parameters.AddWithValue("@LiteralStatus", retornoCompleto.Split("|")(3))
                End If

                Try

                    con.Open()

                    cmd.CommandText = insert

                    retorno = cmd.ExecuteNonQuery()

                Catch ex As Exception
                    ' The full exception text is logged locally and -1 signals the failure to the
                    ' caller.
                    configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR CFE NO BANCO LOCAL: " & ex.ToString)
                    retorno = -1
                Finally
                    con.Close()
                    con.Dispose()
                End Try

            End Using

        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Mirror of gravaXmlLocalRetornoSEFAZ for the document sent, using the
    ''' SAT_FISCAL_XML_AUTORIZACAO_ENVIADO root with the same year-month subfolder and key-named
    ''' file.
    ''' </summary>
    Private Sub gravaXmlLocalEnviadoSEFAZ(xml As String, chave As String)

        Dim doc As New System.Xml.XmlDocument
        doc.LoadXml(xml)

        Dim diretorioSalvarXml As String = AppDomain.CurrentDomain.BaseDirectory & "SAT_FISCAL_XML_AUTORIZACAO_ENVIADO\" & Date.Now.ToString("yyyy") & Date.Now.ToString("MM") & "\"
        If Directory.Exists(diretorioSalvarXml) = False Then
            Directory.CreateDirectory(diretorioSalvarXml)
        End If
        doc.Save(diretorioSalvarXml & chave & ".xml")

    End Sub

    ''' <summary>
    ''' Returns "1" after writing, since the Integer 1 is converted to String, or the exception text
    ''' on failure. The initial "0" is replaced on both paths.
    ''' </summary>
    Private Function gravaTXTRetornoEnviaVenda(chave As String, str As String) As String
        Dim resultado As String = "0"
        Try

            ' Unlike the XML folders, this path has no trailing backslash, so one is added when
            ' building the file name.
            Dim diretorio As String = AppDomain.CurrentDomain.BaseDirectory & "SAT_FISCAL_RETORNO_TXT_ENVIA_VENDA\" & Date.Now.ToString("yyyy") & Date.Now.ToString("MM")
            If Directory.Exists(diretorio) = False Then
                Directory.CreateDirectory(diretorio)
            End If

            If Directory.Exists(diretorio) Then
                ' StreamWriter with only a path creates or overwrites the file, so resending the
                ' same key replaces the earlier text.
                Dim sr As New StreamWriter(diretorio & "\" & chave.ToString & ".txt")
                sr.Write(str)
                sr.Close()
                sr.Dispose()
            End If

            resultado = 1

        Catch ex As Exception
            resultado = ex.ToString
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Public entry point that passes every argument unchanged to imprimeExtratoVendaPrivate.
    ''' </summary>
    Public Sub imprimeExtratoVenda(xmlCFEAutorizado As String, assinturaQRCODE As String, idCliente As Integer, enviaEmail As Integer, idOrcamento As Integer, idPedidoVenda As Integer)
        imprimeExtratoVendaPrivate(xmlCFEAutorizado, assinturaQRCODE, idCliente, enviaEmail, idOrcamento, idPedidoVenda)
    End Sub

End Class
