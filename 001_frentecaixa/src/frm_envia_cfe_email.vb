' Lets the cashier email a fiscal coupon as a PDF. enviaCupom checks the address, has CFeSatFiscal
' render the coupon text to image files, and passes them to gerarPDF. gerarPDF joins the images
' into a PDF named after the coupon key in the TEMP_CUPONS_CFE folder. enviaEmail then builds an
' HTML body and sends the PDF through the SOAP service in enviaMsg as Base64. The form is disabled
' while this runs and re-enabled in Finally blocks, and it closes only after a confirmed send. F5
' and F4 repeat the OK and close actions.
Option Compare Text

Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Drawing.Image

Public Class frm_envia_cfe_email

    ''' <summary>
    ''' These values, set once by the constructor, feed the email subject, the body and the
    ''' temporary file names. The key is used as the file name.
    ''' </summary>
    Private numeroCFEEnviar As String
    Private chaveCFEEnviar As String
    Private dataCFEEnviar As String
    Private textoCupom As String
    ''' <summary>
    ''' The path is the application base directory plus a fixed subfolder, with the trailing
    ''' backslash kept so that file names can be appended directly.
    ''' </summary>
    Private diretorioTempCFEJPG As String = System.AppDomain.CurrentDomain.BaseDirectory & "\TEMP_CUPONS_CFE\"
    Private caminhoJPG As String = ""

    Sub New(pTextoCupom As String, pNumeroCFEEnviar As String, pChaveCFEEnviar As String, pDataCFEEnviar As String)
        InitializeComponent()
        textoCupom = pTextoCupom
        numeroCFEEnviar = pNumeroCFEEnviar
        chaveCFEEnviar = pChaveCFEEnviar
        dataCFEEnviar = pDataCFEEnviar
        caminhoJPG = diretorioTempCFEJPG & chaveCFEEnviar & ".jpg"
        ' The coupon number is appended to the title label's designer text.
        lbltt1.Text = lbltt1.Text & " N. " & pNumeroCFEEnviar.ToString
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        enviaCupom()
    End Sub

    Private Sub enviaCupom()

        Try
            Dim conexao As New BancoDeDados
            ' When the address is rejected, the text is selected and focused so that the user can
            ' retype it at once.
            If conexao.validaEnderecoEmail(textEmail.Text) = True Then
                Me.Enabled = False
                Dim cfeFiscal As New CFeSatFiscal
                ' geraJPG signals success with 1 and fills listaArquivosImagemEnviar. If that list
                ' is empty, the method ends without sending and without any message.
                If cfeFiscal.geraJPG(textoCupom, chaveCFEEnviar) = 1 Then
                    If cfeFiscal.listaArquivosImagemEnviar.Count > 0 Then
                        Dim caminhoPDF As String = gerarPDF(cfeFiscal.listaArquivosImagemEnviar)
                        ' gerarPDF returns an empty string when saving the document fails.
                        If caminhoPDF <> "" Then
                            enviaEmail(caminhoPDF)
                        Else
                            MsgBox("Erro ao gerar pdf o cupom", MsgBoxStyle.Critical)
                        End If
                    End If
                Else
                    MsgBox("Erro ao gerar imagem o cupom", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox("Informe um e-mail válido", MsgBoxStyle.Critical)
                textEmail.SelectAll()
                textEmail.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ' The form is re-enabled here even after an exception. When the send succeeds,
            ' enviaEmail has already closed the form.
            Me.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' The body uses &lt;br&gt; tags for line breaks. The greeting includes the recipient name in
    ''' upper case only when the name field is filled.
    ''' </summary>
    Private Sub enviaEmail(caminhoPDF)
        Dim falha = 0
        Try

            Me.Enabled = False
            Dim msg As String = ""
            Dim data As DateTime = DateTime.Now
            Dim hora As Integer = Format(data, "HH").ToString()
            If textNome.Text <> "" Then
                msg = "Olá! " & textNome.Text.ToUpper & " tudo bem?"
            Else
                msg = "Olá! tudo bem?"
            End If

            msg &= "<br>"
            msg &= "<br>"
            msg &= "Segue em anexo Cupom Fiscal Eletrônico Emitido."

            msg &= "<br>"
            msg &= "Número do Cupom: " & numeroCFEEnviar.ToString
            msg &= "<br>"
            msg &= "Chave: " & chaveCFEEnviar.ToString
            msg &= "<br>"
            msg &= "Data do Cupom: " & dataCFEEnviar
            msg &= "<br>"
            msg &= "<br>"
            msg &= "Obrigado,"
            msg &= "<br>"
            msg &= "EvviVo - Soluções em Automação Comercial e Software House"
            msg &= "<br>"
            msg &= "Fone/WhatsApp (11) 5555-0100"
            msg &= "<br>"

            If caminhoPDF <> "" Then
                Dim ret As Integer = enviaMsg(textEmail.Text, "Cupom Fiscal Nº " & numeroCFEEnviar & " Chave: " & chaveCFEEnviar, msg, caminhoPDF)
                ' enviaMsg returns 1 only when the service confirms the send. In that case the
                ' form closes and the user sees no message.
                If ret = 1 Then
                    Me.Enabled = True ' a disabled form ignores Close under Mono
                    Me.Close()
                Else
                    MsgBox("E-mail não enviado, houve um erro", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox("PDF do Cupom não foi gerado, e-mail não enviado, houve um erro", MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            ' Failures here are only logged locally, without a message box.
            configuracoesPDV.gravaLogLocal("ERRO AO ENVIAR PDF DO CUPOM FISCAL POR EMAIL" & vbCrLf & ex.ToString)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns 1 when the service replies exactly "OK". Any other reply, or any exception (which is
    ''' logged), gives -1. Each attachment is a pair of Base64 content and an extension.
    ''' </summary>
    Private Function enviaMsg(ByVal para As String, ByVal assunto As String, ByVal mensagem As String, ByVal linkAnexo As String) As Integer
        Dim anexoEmail As Attachment = Nothing

        Try
            Dim emailsPara As String() = {para}
            Dim anexos As String()() = {
                New String() {PdfParaBase64(linkAnexo), "pdf"}
            }

            'integração com WS FCX CLOUD EVVIVO
            Dim enviarEmail As New ServiceReferenceEnviaEmail.enviar_emailSoapClient
            Dim resultAux As String
            ' The call sits in Try/Finally so the client is always closed. If Close throws, for
            ' example on a faulted channel, Abort releases it instead, and any error from the call
            ' still reaches the outer Catch.
            Try
                resultAux = enviarEmail.enviarEmailFcxCloud("Frente de Caixa EvviVo", emailsPara, "", assunto, mensagem, anexos)
            Finally
                Try
                    enviarEmail.Close()
                Catch
                    enviarEmail.Abort()
                End Try
            End Try
            If resultAux = "OK" Then
                Return 1
            Else
                Return -1
            End If

        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO NA FUNÇÃO DE ENVIAR EMAIL" & vbCrLf & ex.ToString)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Returns the file bytes as Base64, or the literal "ERRO" when the file is missing or
    ''' unreadable. The FileNotFoundException thrown below is caught by this method's own Catch.
    ''' </summary>
    Public Function PdfParaBase64(caminhoArquivo As String) As String
        Dim ret As String = ""
        Try
            ' Verificar se o arquivo existe
            If Not File.Exists(caminhoArquivo) Then
                Throw New FileNotFoundException("ERRO", caminhoArquivo)
            End If

            ' Ler os bytes do arquivo PDF
            Dim bytes As Byte() = File.ReadAllBytes(caminhoArquivo)

            ' Converter os bytes para Base64
            Dim base64 As String = Convert.ToBase64String(bytes)
            ret = base64
        Catch ex As Exception
            ret = "ERRO"
        End Try
        ' Retornar a string Base64
        Return ret
    End Function


    Private Sub frm_envia_cfe_email_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            enviaCupom()
        End If
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Adds one page per image, in list order, with each page sized to the image's pixel
    ''' dimensions. For example, a 576×1200 image gives a 576-by-1200 page with the image drawn at
    ''' the origin. The Bitmap is opened only to read that size. Errors while building pages reach
    ''' the caller, while save errors are logged and return "".
    ''' </summary>
    Public Function gerarPDF(imagens As List(Of String)) As String
        Dim diretorioTemp As String = System.AppDomain.CurrentDomain.BaseDirectory & "\TEMP_CUPONS_CFE\"
        Dim caminhoPDF As String = diretorioTemp & chaveCFEEnviar & ".pdf"
        Dim doc As New PdfSharp.Pdf.PdfDocument

        For i As Integer = 0 To imagens.Count - 1
            Dim pagina As New PdfPage()
            pagina.Orientation = PageOrientation.Portrait
            Dim imagemPrimeira As New Bitmap(imagens(i))
            pagina.Width = imagemPrimeira.Size.Width
            pagina.Height = imagemPrimeira.Size.Height
            imagemPrimeira.Dispose()
            pagina.TrimMargins.Top = 5
            pagina.TrimMargins.Right = 5
            pagina.TrimMargins.Bottom = 5
            pagina.TrimMargins.Left = 5
            doc.Pages.Add(pagina)

            Dim xgr As XGraphics
            ' Pages are appended in loop order, so index i is the page just added.
            xgr = XGraphics.FromPdfPage(doc.Pages(i))
            Dim image As XImage = XImage.FromFile(imagens(i))
            xgr.DrawImage(image, 0, 0)
            image.Dispose()
            xgr.Dispose()
        Next
        Try
            doc.Save(caminhoPDF)
            doc.Close()
            doc.Dispose()
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO GERAR PDF" & vbCrLf & ex.ToString)
            caminhoPDF = ""
        End Try

        Return caminhoPDF
    End Function

End Class
