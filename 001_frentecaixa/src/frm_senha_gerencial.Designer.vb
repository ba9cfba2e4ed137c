<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_senha_gerencial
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
        Me.btFechar = New System.Windows.Forms.Button()
        Me.textSenhaGerente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btFechar
        '
        Me.btFechar.Image = My.Resources.Resources.close_frm
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(117, 75)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(83, 23)
        Me.btFechar.TabIndex = 2
        Me.btFechar.Text = "Fechar F4"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'textSenhaGerente
        '
        Me.textSenhaGerente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textSenhaGerente.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textSenhaGerente.Location = New System.Drawing.Point(5, 31)
        Me.textSenhaGerente.MaxLength = 14
        Me.textSenhaGerente.Name = "textSenhaGerente"
        Me.textSenhaGerente.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.textSenhaGerente.Size = New System.Drawing.Size(195, 38)
        Me.textSenhaGerente.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 25)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Senha"
        '
        'btOK
        '
        Me.btOK.Image = My.Resources.Resources.ok
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(4, 75)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(83, 23)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "Ok F5"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOK.UseVisualStyleBackColor = True
        '
        'frm_senha_gerencial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(206, 106)
        Me.ControlBox = False
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.textSenhaGerente)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btFechar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_senha_gerencial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents textSenhaGerente As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btOK As Button
End Class
