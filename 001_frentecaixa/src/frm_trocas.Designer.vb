<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_trocas
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

        Me.Name = "frm_trocas"
    End Sub

End Class
