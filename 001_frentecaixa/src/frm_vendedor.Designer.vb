<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_vendedor
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.textCodigoVendedor = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNomeVendedor = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'textCodigoVendedor
        '
        Me.textCodigoVendedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCodigoVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCodigoVendedor.Location = New System.Drawing.Point(184, 3)
        Me.textCodigoVendedor.Name = "textCodigoVendedor"
        Me.textCodigoVendedor.Size = New System.Drawing.Size(100, 38)
        Me.textCodigoVendedor.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Código do Vendedor"
        '
        'lblNomeVendedor
        '
        Me.lblNomeVendedor.AutoSize = True
        Me.lblNomeVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeVendedor.Location = New System.Drawing.Point(13, 45)
        Me.lblNomeVendedor.Name = "lblNomeVendedor"
        Me.lblNomeVendedor.Size = New System.Drawing.Size(151, 20)
        Me.lblNomeVendedor.TabIndex = 2
        Me.lblNomeVendedor.Text = "lblNomeVendedor"
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(16, 67)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(268, 36)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'frm_vendedor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 115)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.lblNomeVendedor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.textCodigoVendedor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_vendedor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selecionar Vendedor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents textCodigoVendedor As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNomeVendedor As System.Windows.Forms.Label
    Friend WithEvents btFechar As System.Windows.Forms.Button
End Class
