<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_paga_conta_receber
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
        Me.lblTT3 = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btConfirmar = New System.Windows.Forms.Button()
        Me.textValor = New System.Windows.Forms.TextBox()
        Me.lblDescricaoConta = New System.Windows.Forms.Label()
        Me.dropFormaPagamento = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.textJuros = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.textMulta = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTT3
        '
        Me.lblTT3.AutoSize = True
        Me.lblTT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTT3.Location = New System.Drawing.Point(6, 253)
        Me.lblTT3.Name = "lblTT3"
        Me.lblTT3.Size = New System.Drawing.Size(49, 20)
        Me.lblTT3.TabIndex = 2
        Me.lblTT3.Text = "Total"
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.Location = New System.Drawing.Point(209, 294)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(151, 38)
        Me.btFechar.TabIndex = 2
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btConfirmar
        '
        Me.btConfirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfirmar.Image = My.Resources.Resources.ok
        Me.btConfirmar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btConfirmar.Location = New System.Drawing.Point(10, 294)
        Me.btConfirmar.Name = "btConfirmar"
        Me.btConfirmar.Size = New System.Drawing.Size(152, 38)
        Me.btConfirmar.TabIndex = 1
        Me.btConfirmar.Text = "F5 - Pagar"
        Me.btConfirmar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btConfirmar.UseVisualStyleBackColor = True
        '
        'textValor
        '
        Me.textValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textValor.Location = New System.Drawing.Point(111, 244)
        Me.textValor.Name = "textValor"
        Me.textValor.Size = New System.Drawing.Size(249, 38)
        Me.textValor.TabIndex = 0
        '
        'lblDescricaoConta
        '
        Me.lblDescricaoConta.AutoSize = True
        Me.lblDescricaoConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricaoConta.Location = New System.Drawing.Point(6, 9)
        Me.lblDescricaoConta.Name = "lblDescricaoConta"
        Me.lblDescricaoConta.Size = New System.Drawing.Size(171, 25)
        Me.lblDescricaoConta.TabIndex = 7
        Me.lblDescricaoConta.Text = "lblDescricaoConta"
        '
        'dropFormaPagamento
        '
        Me.dropFormaPagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropFormaPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropFormaPagamento.FormattingEnabled = True
        Me.dropFormaPagamento.Location = New System.Drawing.Point(111, 98)
        Me.dropFormaPagamento.Name = "dropFormaPagamento"
        Me.dropFormaPagamento.Size = New System.Drawing.Size(249, 39)
        Me.dropFormaPagamento.TabIndex = 1000
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 20)
        Me.Label1.TabIndex = 1001
        Me.Label1.Text = "Pago por"
        '
        'textJuros
        '
        Me.textJuros.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textJuros.Location = New System.Drawing.Point(111, 147)
        Me.textJuros.Name = "textJuros"
        Me.textJuros.Size = New System.Drawing.Size(249, 38)
        Me.textJuros.TabIndex = 1002
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 20)
        Me.Label2.TabIndex = 1003
        Me.Label2.Text = "Juros"
        '
        'textMulta
        '
        Me.textMulta.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textMulta.Location = New System.Drawing.Point(111, 194)
        Me.textMulta.Name = "textMulta"
        Me.textMulta.Size = New System.Drawing.Size(249, 38)
        Me.textMulta.TabIndex = 1004
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 20)
        Me.Label3.TabIndex = 1005
        Me.Label3.Text = "Multa"
        '
        'frm_paga_conta_receber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 342)
        Me.ControlBox = False
        Me.Controls.Add(Me.textMulta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.textJuros)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dropFormaPagamento)
        Me.Controls.Add(Me.lblDescricaoConta)
        Me.Controls.Add(Me.textValor)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btConfirmar)
        Me.Controls.Add(Me.lblTT3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_paga_conta_receber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTT3 As Label
    Friend WithEvents btFechar As Button
    Friend WithEvents btConfirmar As Button
    Friend WithEvents textValor As TextBox
    Friend WithEvents lblDescricaoConta As Label
    Friend WithEvents dropFormaPagamento As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents textJuros As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents textMulta As TextBox
    Friend WithEvents Label3 As Label
End Class
