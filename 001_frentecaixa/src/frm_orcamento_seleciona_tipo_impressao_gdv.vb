' Lets the user choose a laser or thermal print of a quote. The id and status given to the
' constructor are stored in fields for both buttons, and each choice closes this form when it
' finishes.
Option Compare Text

Public Class frm_orcamento_seleciona_tipo_impressao_gdv

    Private idOrcamento As Integer
    Private status As String

    Public Sub New(pIdOrcamento As Integer, pStatus As String)

        ' This call is required by the designer.
        InitializeComponent()

        idOrcamento = pIdOrcamento
        status = pStatus


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btImprimePedidoLaser_Click(sender As Object, e As EventArgs) Handles btImprimePedidoLaser.Click
        ' Using disposes the report form once its modal dialog returns.
        Using form_laser As New frm_orcamento_imprime_laser(idOrcamento, status)
            form_laser.ShowDialog()
        End Using
        Me.Close()
    End Sub
    Private Sub btImprimePedidoTermica_Click(sender As Object, e As EventArgs) Handles btImprimePedidoTermica.Click
        configuracoesPDV.AtivaFocuApp(Me)
        Dim banco As New BancoDadosOrcamento
        ' Applies the same status-to-filter rule as the laser report.
        Dim listOrcamento As List(Of Orcamentos) = banco.listaOrcamentos(idOrcamento, 0, "", "", "", 0, False, IIf(status = "False", 1, 0))

        ' Thermal printing runs only when exactly one quote matches; otherwise the form just
        ' closes.
        If listOrcamento.Count = 1 Then
            banco.imprimeTermica(listOrcamento(0), 1)
        End If
        configuracoesPDV.AtivaFocuApp(Me)
        Me.Close()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
End Class
