<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_desconto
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
        Me.btDescontoPer = New System.Windows.Forms.Button()
        Me.textValorDesconto = New System.Windows.Forms.TextBox()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btDescontoValor = New System.Windows.Forms.Button()
        Me.lblInfoDesconto = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btDescontoPer
        '
        Me.btDescontoPer.Location = New System.Drawing.Point(3, 40)
        Me.btDescontoPer.Name = "btDescontoPer"
        Me.btDescontoPer.Size = New System.Drawing.Size(214, 28)
        Me.btDescontoPer.TabIndex = 1
        Me.btDescontoPer.Text = "F1 - Desconto em %"
        Me.btDescontoPer.UseVisualStyleBackColor = True
        '
        'textValorDesconto
        '
        Me.textValorDesconto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textValorDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textValorDesconto.Location = New System.Drawing.Point(3, 6)
        Me.textValorDesconto.Name = "textValorDesconto"
        Me.textValorDesconto.Size = New System.Drawing.Size(214, 30)
        Me.textValorDesconto.TabIndex = 0
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(3, 151)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(214, 41)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btDescontoValor
        '
        Me.btDescontoValor.Location = New System.Drawing.Point(3, 74)
        Me.btDescontoValor.Name = "btDescontoValor"
        Me.btDescontoValor.Size = New System.Drawing.Size(214, 28)
        Me.btDescontoValor.TabIndex = 2
        Me.btDescontoValor.Text = "F2 - Desconto em $"
        Me.btDescontoValor.UseVisualStyleBackColor = True
        '
        'lblInfoDesconto
        '
        Me.lblInfoDesconto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoDesconto.AutoSize = True
        Me.lblInfoDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoDesconto.Location = New System.Drawing.Point(1, 105)
        Me.lblInfoDesconto.Name = "lblInfoDesconto"
        Me.lblInfoDesconto.Size = New System.Drawing.Size(107, 15)
        Me.lblInfoDesconto.TabIndex = 4
        Me.lblInfoDesconto.Text = "lblInfoDesconto"
        Me.lblInfoDesconto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_desconto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(223, 195)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInfoDesconto)
        Me.Controls.Add(Me.btDescontoValor)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.textValorDesconto)
        Me.Controls.Add(Me.btDescontoPer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_desconto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Desconto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btDescontoPer As System.Windows.Forms.Button
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents btDescontoValor As System.Windows.Forms.Button
    Public WithEvents textValorDesconto As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoDesconto As System.Windows.Forms.Label
End Class
