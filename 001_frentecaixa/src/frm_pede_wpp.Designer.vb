<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_pede_wpp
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
        Me.btOK = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.textWpp = New System.Windows.Forms.MaskedTextBox()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.Image = My.Resources.Resources.ok
        Me.btOK.Location = New System.Drawing.Point(438, 40)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 38)
        Me.btOK.TabIndex = 1
        Me.btOK.UseVisualStyleBackColor = True
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(115, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(262, 31)
        Me.lblTitulo.TabIndex = 6
        Me.lblTitulo.Text = "Whatsapp (opcional)"
        '
        'textWpp
        '
        Me.textWpp.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textWpp.Location = New System.Drawing.Point(8, 40)
        Me.textWpp.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.textWpp.Mask = "(00)0000-00009"
        Me.textWpp.Name = "textWpp"
        Me.textWpp.Size = New System.Drawing.Size(427, 41)
        Me.textWpp.TabIndex = 0
        '
        'frm_pede_wpp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 86)
        Me.ControlBox = False
        Me.Controls.Add(Me.textWpp)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "frm_pede_wpp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btOK As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents textWpp As MaskedTextBox
End Class
