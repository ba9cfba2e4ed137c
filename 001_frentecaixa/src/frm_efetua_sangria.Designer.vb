<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_efetua_sangria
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
        Me.textValorSangria = New System.Windows.Forms.TextBox()
        Me.lblTT = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.textObs = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'textValorSangria
        '
        Me.textValorSangria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textValorSangria.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textValorSangria.Location = New System.Drawing.Point(11, 36)
        Me.textValorSangria.Name = "textValorSangria"
        Me.textValorSangria.Size = New System.Drawing.Size(152, 45)
        Me.textValorSangria.TabIndex = 0
        '
        'lblTT
        '
        Me.lblTT.AutoSize = True
        Me.lblTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTT.Location = New System.Drawing.Point(6, 10)
        Me.lblTT.Name = "lblTT"
        Me.lblTT.Size = New System.Drawing.Size(244, 20)
        Me.lblTT.TabIndex = 1
        Me.lblTT.Text = "Digite o valor e pressione ENTER"
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(10, 158)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(232, 37)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btOk
        '
        Me.btOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOk.Image = My.Resources.Resources.ok
        Me.btOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOk.Location = New System.Drawing.Point(169, 36)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(75, 47)
        Me.btOk.TabIndex = 2
        Me.btOk.Text = "OK"
        Me.btOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOk.UseVisualStyleBackColor = True
        '
        'textObs
        '
        Me.textObs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textObs.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textObs.Location = New System.Drawing.Point(11, 107)
        Me.textObs.Name = "textObs"
        Me.textObs.Size = New System.Drawing.Size(231, 45)
        Me.textObs.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Observações"
        '
        'frm_efetua_sangria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 207)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.textObs)
        Me.Controls.Add(Me.btOk)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.lblTT)
        Me.Controls.Add(Me.textValorSangria)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_efetua_sangria"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Efetua Sangria (RETIRADA DE VALOR DO CAIXA)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents textValorSangria As TextBox
    Friend WithEvents lblTT As Label
    Friend WithEvents btFechar As Button
    Friend WithEvents btOk As Button
    Friend WithEvents textObs As TextBox
    Friend WithEvents Label1 As Label
End Class
