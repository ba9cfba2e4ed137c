<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_cancela_cupom_no_erp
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
        Me.textMotivoCancelamento = New System.Windows.Forms.TextBox()
        Me.btOk = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.lblTT = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'textMotivoCancelamento
        '
        Me.textMotivoCancelamento.Location = New System.Drawing.Point(6, 38)
        Me.textMotivoCancelamento.Multiline = True
        Me.textMotivoCancelamento.Name = "textMotivoCancelamento"
        Me.textMotivoCancelamento.Size = New System.Drawing.Size(403, 104)
        Me.textMotivoCancelamento.TabIndex = 1
        '
        'btOk
        '
        Me.btOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOk.Image = Global.frente_caixa.My.Resources.Resources.ok
        Me.btOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOk.Location = New System.Drawing.Point(6, 148)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(187, 38)
        Me.btOk.TabIndex = 3
        Me.btOk.Text = "CANCELAR F5"
        Me.btOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOk.UseVisualStyleBackColor = True
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(287, 148)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(122, 38)
        Me.btFechar.TabIndex = 4
        Me.btFechar.Text = "Fechar F4"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'lblTT
        '
        Me.lblTT.AutoSize = True
        Me.lblTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTT.Location = New System.Drawing.Point(0, 3)
        Me.lblTT.Name = "lblTT"
        Me.lblTT.Size = New System.Drawing.Size(215, 31)
        Me.lblTT.TabIndex = 5
        Me.lblTT.Text = "Informe o Motivo"
        '
        'frm_cancela_cupom_no_erp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 193)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTT)
        Me.Controls.Add(Me.btOk)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.textMotivoCancelamento)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_cancela_cupom_no_erp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cancelar Cupom no ERP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents textMotivoCancelamento As System.Windows.Forms.TextBox
    Friend WithEvents btOk As System.Windows.Forms.Button
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents lblTT As System.Windows.Forms.Label
End Class
