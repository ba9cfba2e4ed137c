''' <summary>
''' Closes when btOK is clicked or Enter is pressed in textEmail, and leaves the typed text on the
''' form.
''' </summary>
Public Class frm_pede_email_reenvio
    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.Close()
    End Sub
    Private Sub textCPFCNPJ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textEmail.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            Me.Close()
        End If
    End Sub
End Class
