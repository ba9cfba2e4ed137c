<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_cencela_item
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
        Me.lblTituloInfo = New System.Windows.Forms.Label()
        Me.textNumeroItem = New System.Windows.Forms.TextBox()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTituloInfo
        '
        Me.lblTituloInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTituloInfo.AutoSize = True
        Me.lblTituloInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloInfo.ForeColor = System.Drawing.Color.Black
        Me.lblTituloInfo.Location = New System.Drawing.Point(-2, 9)
        Me.lblTituloInfo.Name = "lblTituloInfo"
        Me.lblTituloInfo.Size = New System.Drawing.Size(105, 24)
        Me.lblTituloInfo.TabIndex = 1
        Me.lblTituloInfo.Text = "lblTituloInfo"
        '
        'textNumeroItem
        '
        Me.textNumeroItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNumeroItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroItem.Location = New System.Drawing.Point(9, 66)
        Me.textNumeroItem.Name = "textNumeroItem"
        Me.textNumeroItem.Size = New System.Drawing.Size(108, 38)
        Me.textNumeroItem.TabIndex = 0
        '
        'btFechar
        '
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(123, 66)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(108, 38)
        Me.btFechar.TabIndex = 2
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'frm_cencela_item
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(332, 111)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.textNumeroItem)
        Me.Controls.Add(Me.lblTituloInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_cencela_item"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTituloInfo As System.Windows.Forms.Label
    Public WithEvents textNumeroItem As System.Windows.Forms.TextBox
    Friend WithEvents btFechar As System.Windows.Forms.Button
End Class
