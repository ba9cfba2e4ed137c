' Shows the ERP integration log held by the open principal form, or a fixed notice when that log
' is empty. The text is loaded once, in the constructor.
Option Compare Text

Public Class frm_exibe_log_integracao_erp

    Sub New()
        InitializeComponent()
        textLog.Text = ""
        exibeLog()
    End Sub
    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Me.Close()
    End Sub

    Public Sub exibeLog()
        Dim frmPrincipal As principal = Application.OpenForms("principal")
        Dim log As String = frmPrincipal.logIntegracaoERP
        If log = "" Then
            textLog.Text = "Não extem erros na integração com o WS"
        Else
            textLog.Text = log
        End If
    End Sub

End Class
