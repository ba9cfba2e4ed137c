<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_pagamento_cupom
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTotalCompra = New System.Windows.Forms.Label()
        Me.lblDesconto = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.lblNomeCliente = New System.Windows.Forms.Label()
        Me.textCartaoFidelidade = New System.Windows.Forms.TextBox()
        Me.Name = "frm_pagamento_cupom"
    End Sub
    Friend WithEvents lblTotalCompra As System.Windows.Forms.Label
    Friend WithEvents lblDesconto As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents lblNomeCliente As System.Windows.Forms.Label
    Friend WithEvents textCartaoFidelidade As System.Windows.Forms.TextBox
End Class
