<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_manutencao_nfce
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

        Me.Name = "frm_manutencao_nfce"
    End Sub

End Class
