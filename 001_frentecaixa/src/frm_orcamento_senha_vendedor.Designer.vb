<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_orcamento_senha_vendedor
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTTVendedor = New System.Windows.Forms.Label()
        Me.textSenhaVendedor = New System.Windows.Forms.TextBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTTVendedor
        '
        Me.lblTTVendedor.AutoSize = True
        Me.lblTTVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTTVendedor.Location = New System.Drawing.Point(19, 9)
        Me.lblTTVendedor.Name = "lblTTVendedor"
        Me.lblTTVendedor.Size = New System.Drawing.Size(205, 25)
        Me.lblTTVendedor.TabIndex = 0
        Me.lblTTVendedor.Text = "Senha do Vendedor"
        '
        'textSenhaVendedor
        '
        Me.textSenhaVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textSenhaVendedor.Location = New System.Drawing.Point(24, 37)
        Me.textSenhaVendedor.MaxLength = 50
        Me.textSenhaVendedor.Name = "textSenhaVendedor"
        Me.textSenhaVendedor.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.textSenhaVendedor.Size = New System.Drawing.Size(143, 38)
        Me.textSenhaVendedor.TabIndex = 1
        '
        'btOK
        '
        Me.btOK.Image = Global.frente_caixa.My.Resources.Resources.ok
        Me.btOK.Location = New System.Drawing.Point(173, 37)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(45, 38)
        Me.btOK.TabIndex = 2
        Me.btOK.UseVisualStyleBackColor = True
        '
        'frm_orcamento_senha_vendedor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 87)
        Me.ControlBox = False
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.textSenhaVendedor)
        Me.Controls.Add(Me.lblTTVendedor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_orcamento_senha_vendedor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTTVendedor As Label
    Friend WithEvents textSenhaVendedor As TextBox
    Friend WithEvents btOK As Button
End Class
