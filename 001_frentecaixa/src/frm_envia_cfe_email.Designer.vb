<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_envia_cfe_email
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbltt2 = New System.Windows.Forms.Label()
        Me.textNome = New System.Windows.Forms.TextBox()
        Me.textEmail = New System.Windows.Forms.TextBox()
        Me.lbltt3 = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.lbltt1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbltt2
        '
        Me.lbltt2.AutoSize = True
        Me.lbltt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltt2.Location = New System.Drawing.Point(5, 46)
        Me.lbltt2.Name = "lbltt2"
        Me.lbltt2.Size = New System.Drawing.Size(222, 25)
        Me.lbltt2.TabIndex = 0
        Me.lbltt2.Text = "Nome Cliente (opcional)"
        '
        'textNome
        '
        Me.textNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNome.Location = New System.Drawing.Point(10, 74)
        Me.textNome.MaxLength = 250
        Me.textNome.Name = "textNome"
        Me.textNome.Size = New System.Drawing.Size(377, 30)
        Me.textNome.TabIndex = 2
        '
        'textEmail
        '
        Me.textEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textEmail.Location = New System.Drawing.Point(10, 133)
        Me.textEmail.MaxLength = 250
        Me.textEmail.Name = "textEmail"
        Me.textEmail.Size = New System.Drawing.Size(377, 30)
        Me.textEmail.TabIndex = 4
        '
        'lbltt3
        '
        Me.lbltt3.AutoSize = True
        Me.lbltt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltt3.Location = New System.Drawing.Point(5, 105)
        Me.lbltt3.Name = "lbltt3"
        Me.lbltt3.Size = New System.Drawing.Size(67, 25)
        Me.lbltt3.TabIndex = 3
        Me.lbltt3.Text = "E-mail"
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(10, 169)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(125, 50)
        Me.btFechar.TabIndex = 5
        Me.btFechar.Text = "F4 Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOK.Image = My.Resources.Resources.ok
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(262, 169)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(125, 50)
        Me.btOK.TabIndex = 6
        Me.btOK.Text = "F5 Enviar"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOK.UseVisualStyleBackColor = True
        '
        'lbltt1
        '
        Me.lbltt1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbltt1.AutoSize = True
        Me.lbltt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltt1.Location = New System.Drawing.Point(86, 9)
        Me.lbltt1.Name = "lbltt1"
        Me.lbltt1.Size = New System.Drawing.Size(205, 25)
        Me.lbltt1.TabIndex = 7
        Me.lbltt1.Text = "Enviar CFE por E-mail"
        '
        'frm_envia_cfe_email
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 225)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbltt1)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.textEmail)
        Me.Controls.Add(Me.lbltt3)
        Me.Controls.Add(Me.textNome)
        Me.Controls.Add(Me.lbltt2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_envia_cfe_email"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbltt2 As Label
    Friend WithEvents textNome As TextBox
    Friend WithEvents textEmail As TextBox
    Friend WithEvents lbltt3 As Label
    Friend WithEvents btFechar As Button
    Friend WithEvents btOK As Button
    Friend WithEvents lbltt1 As Label
End Class
