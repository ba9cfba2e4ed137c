<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_clientes_entrega_cadastro_edicao
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.textTelefone = New System.Windows.Forms.TextBox()
        Me.Name = "frm_clientes_entrega_cadastro_edicao"
    End Sub
    Friend WithEvents textTelefone As System.Windows.Forms.TextBox
End Class
