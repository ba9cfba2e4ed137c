Option Compare Text

''' <summary>
''' NFC-e of this company through the NFC-e API (003 Integracao_NFCe): the API's master token is
''' ClientKeyErp, the company is SatFiscalEmitenteCNPJ and the address URLApiErp. Every action works
''' on the selected row; the PDF goes to IMPRESSAO_NFCE, where the print timer takes it.
''' </summary>
Public Class frm_manutencao_nfce

    Private Sub frm_manutencao_nfce_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim principal As principal = Application.OpenForms("principal")
        ' The till number is prefilled, so the first search only brings this till's NFC-e;
        ' clearing the box, or typing anything non-numeric, drops that filter (see busca).
        textNumeroCaixa.Text = principal.configPDV.NumeroCaixa
        lblCountRegistros.Text = ""
        ' Only the designer's columns are shown, and uuidSelecionado depends on one of them being
        ' named Uuid.
        gdvNFCe.AutoGenerateColumns = False
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_manutencao_nfce_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            busca()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Nothing when the settings are missing or the API refuses the token; the reason is shown.
    ''' </summary>
    Private Function conectaApi() As IntegracaoNFCe.Integracao_NFCe
        ' Settings are read again and a new API object is built on every call, so no connection or
        ' token is kept between actions.
        Dim configPdv As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
        If configPdv.URLApiErp = "" Or configPdv.ClientKeyErp = "" Then
            MsgBox("Falta Token e URL da Api Erp", MsgBoxStyle.Exclamation, "")
            Return Nothing
        End If
        ' Only the digits of the emitter CNPJ are sent, so a masked value in the settings still
        ' identifies the company.
        Dim api As New IntegracaoNFCe.Integracao_NFCe(configPdv.ClientKeyErp, configSistema.ExtractNumbers(configPdv.SatFiscalEmitenteCNPJ), configPdv.URLApiErp)
        ' A zero RetornoSucesso means the API refused the token; RetornoMsg then holds the reason.
        If api.RetornoSucesso = 0 Then
            MsgBox(api.RetornoMsg, MsgBoxStyle.Exclamation, "")
            Return Nothing
        End If
        Return api
    End Function

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        busca()
    End Sub

    Private Sub busca()
        lblCountRegistros.Text = ""
        Try
            ' The form is disabled while the request runs; the Finally below re-enables it on
            ' every path, including the early Exit Sub when conectaApi gives Nothing.
            Me.Enabled = False
            Dim api = conectaApi()
            If api Is Nothing Then Exit Sub
            Dim principal As principal = Application.OpenForms("principal")
            ' Empty or non-numeric till and number boxes become Nothing, meaning no filter: till
            ' "3" filters by 3, while an empty box searches every till. The key keeps only its
            ' digits and both dates lose their time part.
            Dim ret As IntegracaoNFCe.RetornoApi = api.BuscarNFCes(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial,
                                                                   If(IsNumeric(textNumeroCaixa.Text), CInt(textNumeroCaixa.Text), CType(Nothing, Integer?)), configSistema.ExtractNumbers(textChave.Text),
                                                                   If(IsNumeric(textNumeroNFCe.Text), CInt(textNumeroNFCe.Text), CType(Nothing, Integer?)), dataDe.Value.Date, dataAte.Value.Date)
            ' A nonzero Code empties the grid, so no row from an earlier search can be acted on,
            ' and shows the API's message.
            If ret.Code <> 0 Then
                gdvNFCe.DataSource = Nothing
                MsgBox(ret.Msg, MsgBoxStyle.Information, "")
            Else
                gdvNFCe.DataSource = ret.Content
                ' Clearing the current cell leaves no row selected, so an action needs an explicit
                ' click before uuidSelecionado returns a key.
                gdvNFCe.CurrentCell = Nothing
                lblCountRegistros.Text = IIf(gdvNFCe.Rows.Count > 1, gdvNFCe.Rows.Count & " registros retornados", gdvNFCe.Rows.Count & " registro retornado")
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("AO BUSCAR NFCE NA MANUTENÇÃO DE NFCE" & vbNewLine & ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "")
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Function uuidSelecionado() As Guid
        If gdvNFCe.CurrentRow Is Nothing OrElse gdvNFCe.CurrentRow.Cells("Uuid").Value Is Nothing Then
            MsgBox("Selecione uma NFCe!", MsgBoxStyle.Information, "")
            ' Guid.Empty is the no-selection value that each caller tests before going on.
            Return Guid.Empty
        End If
        Return gdvNFCe.CurrentRow.Cells("Uuid").Value
    End Function

    Private Sub btPDF_Click(sender As Object, e As EventArgs) Handles btPDF.Click
        Dim uuid As Guid = uuidSelecionado()
        If uuid = Guid.Empty Then Exit Sub
        Dim api = conectaApi()
        If api Is Nothing Then Exit Sub
        Dim ret As IntegracaoNFCe.RetornoApi = api.BuscarPDFNFCe(uuid)
        If ret.Code = 0 Then
            Dim cupom As New cupomNaoFiscalImpressoraGenerica
            ' The PDF comes under the content key pdf and is saved under the NFC-e's UUID; any
            ' return other than OK is an error text and is shown.
            Dim ret_impressao As String = cupom.salvaNFCeParaImpressao(ret.Content("pdf"), uuid.ToString)
            If ret_impressao <> "OK" Then MsgBox(ret_impressao, MsgBoxStyle.Critical, "")
        Else
            MsgBox("Erro ao buscar PDF da NFCe: " & ret.Msg, MsgBoxStyle.Exclamation, "")
        End If
    End Sub

    ''' <summary>
    ''' An empty reason means the reason form was closed; SEFAZ takes at least 15 characters.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Dim uuid As Guid = uuidSelecionado()
        If uuid = Guid.Empty Then Exit Sub
        Dim frm As New frm_nfce_motivo_cancelamento
        frm.ShowDialog()
        ' The reason is read from the dialog's box after it closes and is trimmed, so spaces alone
        ' count as no reason.
        Dim motivo As String = frm.textMotivoCancelamento.Text.Trim
        If motivo = "" Then Exit Sub
        ' Length is counted after trimming: "Cliente desistiu" has 16 characters and passes, while
        ' "Desistiu" has 8 and is refused.
        If motivo.Length < 15 Then
            MsgBox("O motivo do cancelamento deve ter no mínimo 15 caracteres!", MsgBoxStyle.Information, "")
            Exit Sub
        End If
        ' The API is reached only after the reason is accepted, so a closed dialog or a short
        ' reason makes no request.
        Dim api = conectaApi()
        If api Is Nothing Then Exit Sub
        Dim ret As IntegracaoNFCe.RetornoApi = api.CancelarNFCes(uuid, motivo)
        If ret.Code = 0 Then
            MsgBox("NFCe cancelada com sucesso!", MsgBoxStyle.Information, "")
            ' The list is searched again only on success, so the grid reflects the cancel.
            busca()
        Else
            MsgBox("Erro ao cancelar NFCe: " & ret.Msg, MsgBoxStyle.Exclamation, "")
        End If
    End Sub

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        Dim uuid As Guid = uuidSelecionado()
        If uuid = Guid.Empty Then Exit Sub
        Dim frm As New frm_pede_email_reenvio
        frm.ShowDialog()
        ' An empty address, as left by closing the dialog, sends nothing and makes no API call.
        If frm.textEmail.Text.Trim = "" Then Exit Sub
        Dim api = conectaApi()
        If api Is Nothing Then Exit Sub
        mostraRetornoEnvio(api.enviarNotaPorEmail(uuid, frm.textEmail.Text.Trim))
    End Sub

    Private Sub btWpp_Click(sender As Object, e As EventArgs) Handles btWpp.Click
        Dim uuid As Guid = uuidSelecionado()
        If uuid = Guid.Empty Then Exit Sub
        Dim frm As New frm_pede_wpp
        frm.ShowDialog()
        ' An empty number sends nothing; as with e-mail, the API is reached only after a number is
        ' given.
        If frm.numWpp = "" Then Exit Sub
        Dim api = conectaApi()
        If api Is Nothing Then Exit Sub
        mostraRetornoEnvio(api.enviarNotaPorWpp(uuid, frm.numWpp))
    End Sub

    ''' <summary>
    ''' The e-mail and WhatsApp calls give Nothing when the request itself failed.
    ''' </summary>
    Private Sub mostraRetornoEnvio(ret As IntegracaoNFCe.RetornoApi)
        If ret Is Nothing Then
            MsgBox("Erro ao enviar NFCe", MsgBoxStyle.Exclamation, "")
        ElseIf ret.Code = 0 Then
            MsgBox("NFCe enviada com sucesso!", MsgBoxStyle.Information, "")
        Else
            MsgBox("Erro ao enviar NFCe: " & ret.Msg, MsgBoxStyle.Exclamation, "")
        End If
    End Sub
End Class
