''' <summary>
''' Collects a cancellation reason: btOK closes and keeps the typed text, while btFechar empties
''' textMotivoCancelamento before it closes.
''' </summary>
Public Class frm_nfce_motivo_cancelamento
    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.Close()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        textMotivoCancelamento.Text = ""
        Me.Close()
    End Sub
End Class
