Option Compare Text

''' <summary>
''' The SAT coupons this till still holds in CuponsSatFiscal (the ones not yet taken by the back
''' office): reprint, e-mail, cancel on the SAT and resend to the back office.
''' </summary>
Public Class frm_lista_cupons_sat_fiscal

    Private Sub frm_lista_cupons_sat_fiscal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gdvCupons.AutoGenerateColumns = False
        busca()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_lista_cupons_sat_fiscal_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            busca()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    Private Sub busca()
        Dim lista As List(Of CFeSatFiscal) = New CFeSatFiscal().listaCuponsIntegrarERPWEB()
        gdvCupons.DataSource = lista
        lblCountRegistros.Text = lista.Count & IIf(lista.Count > 1, " registros", " registro")
    End Sub

    Private Function cupomSelecionado() As CFeSatFiscal
        If gdvCupons.CurrentRow Is Nothing Then
            MsgBox("Selecione um cupom!", MsgBoxStyle.Information, "")
            Return Nothing
        End If
        Return gdvCupons.CurrentRow.DataBoundItem
    End Function

    Private Sub btReimprimir_Click(sender As Object, e As EventArgs) Handles btReimprimir.Click
        extrato(0)
    End Sub

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        extrato(1)
    End Sub

    ''' <summary>
    ''' Only an authorized coupon (status 06000) keeps its XML and QR code signature for the extract.
    ''' With enviaEmail = 1 the extract goes to frm_envia_cfe_email instead of the printer.
    ''' </summary>
    Private Sub extrato(enviaEmail As Integer)
        Dim c As CFeSatFiscal = cupomSelecionado()
        If c Is Nothing Then Exit Sub
        If c.CupomDecriptografado = "" Then
            MsgBox("Cupom sem XML autorizado: " & c.LiteralStatus, MsgBoxStyle.Information, "")
            Exit Sub
        End If
        Try
            c.imprimeExtratoVenda(c.CupomDecriptografado, c.AssinaturaQRCodeCriptografado, c.EntregaLocalIdCliente, enviaEmail, c.IdOrcamentoLocal, c.IdPedidoERP)
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal(IIf(enviaEmail = 1, "AO ENVIAR CUPOM SAT POR E-MAIL", "AO REIMPRIMIR CUPOM SAT") & vbNewLine & ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same approval as the coupon cancel of principal: with AtivaSenhaExclusaoVenda = "1" the
    ''' manager's id is the cancelling operator, otherwise the operator of the till.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Dim c As CFeSatFiscal = cupomSelecionado()
        If c Is Nothing Then Exit Sub
        If MsgBox("Confirma cancelamento do cupom SAT " & c.IdCupom & "?", vbYesNo, "") <> MsgBoxResult.Yes Then Exit Sub
        Dim principal As principal = Application.OpenForms("principal")
        Dim idOperador As Integer = principal.objOperador.IdOperador
        If principal.configPDV.AtivaSenhaExclusaoVenda = "1" Then
            Dim p As New frm_senha_gerencial(False)
            p.ShowDialog()
            If p.retornoInt <= 0 Then Exit Sub
            idOperador = p.retornoInt
        End If
        Try
            Me.Enabled = False
            Dim ret As String = c.cancelaCupomFiscalSAT(CInt(c.IdCupom), c.Chave, c.NumeroCaixa, c.CPFCNPJ, c.ValorTotal, idOperador)
            If ret = "1" Then
                MsgBox("Cupom SAT Fiscal cancelado com sucesso!", MsgBoxStyle.Information, "")
            Else
                MsgBox(ret, MsgBoxStyle.Exclamation, "")
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("AO CANCELAR CUPOM SAT" & vbNewLine & ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "")
        Finally
            Me.Enabled = True
        End Try
        busca()
    End Sub

    ''' <summary>
    ''' Sends every held coupon, as the integration timer does; the ones taken leave the list.
    ''' </summary>
    Private Sub btReenviar_Click(sender As Object, e As EventArgs) Handles btReenviar.Click
        Me.Enabled = False
        Dim ret As Integer = New CFeSatFiscal().enviaCuponsServidor()
        Me.Enabled = True
        If ret < 0 Then
            MsgBox("Erro ao enviar cupons, veja o log de integração", MsgBoxStyle.Exclamation, "")
        Else
            MsgBox("Cupons enviados: " & ret, MsgBoxStyle.Information, "")
        End If
        busca()
    End Sub
End Class
