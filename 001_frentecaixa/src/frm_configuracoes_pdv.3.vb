' Handles the buttons of the PDV configuration form: a test read from the scale through the main
' form, choosing or removing the SAT receipt logo kept beside the executable, testing the SQL
' Server connection, creating or updating the database, running a typed SQL statement, and
' enabling the SAT fields according to the chosen printer type. salvaImg writes the logo file and
' carregaLogos reloads it into the preview, and removal also reloads, so the picture box always
' matches what is on disk.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class frm_configuracoes_pdv
    Inherits System.Windows.Forms.Form

    Private Sub btLeDadosParaTratarCheckOut_Click(sender As Object, e As EventArgs) Handles btLeDadosParaTratarCheckOut.Click

        ' This needs the form named "principal" to be open, because the next lines use it with no
        ' check for Nothing.
        Dim f_principal As frente_caixa.principal = CType(Application.OpenForms("principal"), frente_caixa.principal)
        f_principal.msgBoxDadosRetornadoBalanca = 1
        ' Port, baud rate and bit count go to the main form's reader as trimmed text, with no
        ' conversion or validation here.
        f_principal.leBalanca(textPortaBalancaCheckOut.Text.Trim, textBoudRateBalancaCheckOut.Text.Trim, textQtdBitsBalancaCheckOut.Text.Trim)

    End Sub

    ''' <summary>
    ''' Only "SAT" writes a file; any other value just reloads the preview. The chosen image is
    ''' decoded and saved again under one fixed name in the base directory, replacing any earlier
    ''' logo.
    ''' </summary>
    Private Sub salvaImg(ByVal tipologo As String)

        'uso de caminho absoluto foi abandonado devido a erros de permissão do Windows 10

        Dim path As String

        Dim fdlgAbrir As FileDialog = New OpenFileDialog()
        fdlgAbrir.Filter = "Image File (*.jpg*)|*.jpg"

        Try

            If (fdlgAbrir.ShowDialog() = DialogResult.OK) Then

                path = fdlgAbrir.FileName.ToString()

                If tipologo = "SAT" Then
                    Dim sFilePath As String = System.AppDomain.CurrentDomain.BaseDirectory + "logo_cupom_sat.jpg"
                    ' Using releases the source file as soon as the copy is saved.
                    Using bmp As Bitmap = New Bitmap(path)
                        bmp.Save(sFilePath)
                    End Using
                End If

                'chamo novamente o carregamento da imagem e ele mesmo se preocupa em como carrega ele busca no local absoluto
                carregaLogos()

            End If

        Catch ex As ArgumentException
            ' ArgumentException is what Bitmap raises when the chosen file is not a readable
            ' image; other exceptions are not caught here.
            MessageBox.Show(ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Shows the saved logo if the file exists, otherwise empties the preview, so it can be called
    ''' after saving, after removing, or at any time.
    ''' </summary>
    Private Sub carregaLogos()

        'uso de caminho absoluto foi abandonado devido a erros de permissão do Windows 10

        Dim fileWithPath As String

        fileWithPath = System.AppDomain.CurrentDomain.BaseDirectory + "logo_cupom_sat.jpg"

        If File.Exists(fileWithPath) Then

            Dim bmpTemp As New Bitmap(fileWithPath)
            ' Copying into a second bitmap and disposing the first frees the lock on the file, so
            ' salvaImg can overwrite it and the remove button can delete it while the preview is
            ' showing.
            Dim bmpNew As New Bitmap(bmpTemp)

            bmpTemp.Dispose()

            PictureBoxLOGO.Image = bmpNew
            PictureBoxLOGO.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            PictureBoxLOGO.Image = Nothing

        End If

    End Sub

    Private Sub btSelecionaLogoCFESat_Click(sender As Object, e As EventArgs) Handles btSelecionaLogoCFESat.Click
        salvaImg("SAT")

    End Sub

    Private Sub btRemoverLogoCFESat_Click(sender As Object, e As EventArgs) Handles btRemoverLogoCFESat.Click

        Dim fileWithPath As String

        fileWithPath = System.AppDomain.CurrentDomain.BaseDirectory + "logo_cupom_sat.jpg"

        If File.Exists(fileWithPath) Then
            File.Delete(fileWithPath)
        End If
        ' Reloading after the delete leaves the preview empty.
        carregaLogos()

    End Sub

    Private Sub btFecharSemSalvar_Click(sender As Object, e As EventArgs) Handles btFecharSemSalvar.Click
        Me.Close()
    End Sub

    Private Sub btTestaConexaoBD_Click(sender As Object, e As EventArgs) Handles btTestaConexaoBD.Click

        Dim c As New BancoDeDados
        Dim resp As String = c.testaConexaoBanco(dropBancoLocalOuRede.SelectedItem, textMSSQLServerServidor.Text.Trim, textMSSQLInstanciaServerServidor.Text.Trim, textMSSQLServerUsuario.Text.Trim, textMSSQLServerSenha.Text.Trim, textMSSQLPortaServerServidor.Text.Trim)
        ' testaConexaoBanco answers "OK" on success, and any other text is shown as the error.
        If resp = "OK" Then
            MsgBox("Conexão Bem Sucedida", MsgBoxStyle.OkOnly, "")
        Else
            MsgBox("ERRO NA CONEXÃO:" + vbCrLf + resp, MsgBoxStyle.Critical, "")
        End If

    End Sub

    Private Sub btAtualizaBancoDados_Click(sender As Object, e As EventArgs) Handles btAtualizaBancoDados.Click
        ' The form stays disabled while the synchronous create or update runs, so no other button
        ' can start work at the same time.
        Me.Enabled = False
        Dim configDBPDV As New configuracoesPDV
        Dim tabelascriadas As String = configDBPDV.atualizaCriaBD(dropBancoLocalOuRede.SelectedItem, textMSSQLServerServidor.Text.Trim, textMSSQLInstanciaServerServidor.Text.Trim, textMSSQLServerUsuario.Text.Trim, textMSSQLServerSenha.Text.Trim, textMSSQLPortaServerServidor.Text.Trim)
        Me.Enabled = True

    End Sub


    Private Sub btExecutaSQL_Click(sender As Object, e As EventArgs) Handles btExecutaSQL.Click

        ' A blank box sends nothing, and the untrimmed text is what gets executed.
        If textQuery.Text.Trim <> "" Then

            Dim c As New BancoDeDados
            Dim resultadoSQL As String = c.executaSQL(textQuery.Text)

            MsgBox(resultadoSQL.ToString, MsgBoxStyle.Information, "")

        End If


    End Sub

    Private Sub dropImpressoraFiscal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dropImpressoraFiscal.SelectedIndexChanged

        ' With Option Compare Text this comparison ignores case. Choosing NFCE clears and locks
        ' the SAT fields, and any other choice only unlocks them, so values that were cleared stay
        ' empty.
        If dropImpressoraFiscal.SelectedItem = "NFCE" Then
            textSATClienteIE.Text = ""
            textSATClienteFantasia.Text = ""
            textSATCNPJAC.Text = ""
            textSATSerieEquipamento.Text = ""
            textSATCodigoAtivacao.Text = ""
            textSATSINGAC.Text = ""

            textSATClienteIE.Enabled = False
            textSATClienteFantasia.Enabled = False
            textSATCNPJAC.Enabled = False
            textSATSerieEquipamento.Enabled = False
            textSATCodigoAtivacao.Enabled = False
            textSATSINGAC.Enabled = False
        Else
            textSATClienteIE.Enabled = True
            textSATClienteFantasia.Enabled = True
            textSATCNPJAC.Enabled = True
            textSATSerieEquipamento.Enabled = True
            textSATCodigoAtivacao.Enabled = True
            textSATSINGAC.Enabled = True
        End If




    End Sub

End Class
