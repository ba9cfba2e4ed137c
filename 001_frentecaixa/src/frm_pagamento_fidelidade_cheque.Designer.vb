<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_pagamento_fidelidade_cheque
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.textNumero = New System.Windows.Forms.TextBox()
        Me.textEmitente = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dropNumeroBanco = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.textDataVencimento = New System.Windows.Forms.DateTimePicker()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btADD = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btOMesmo = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Número"
        '
        'textNumero
        '
        Me.textNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumero.Location = New System.Drawing.Point(119, 47)
        Me.textNumero.MaxLength = 50
        Me.textNumero.Name = "textNumero"
        Me.textNumero.Size = New System.Drawing.Size(143, 30)
        Me.textNumero.TabIndex = 0
        '
        'textEmitente
        '
        Me.textEmitente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textEmitente.Location = New System.Drawing.Point(119, 83)
        Me.textEmitente.MaxLength = 250
        Me.textEmitente.Name = "textEmitente"
        Me.textEmitente.Size = New System.Drawing.Size(370, 30)
        Me.textEmitente.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Emitente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Banco"
        '
        'dropNumeroBanco
        '
        Me.dropNumeroBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropNumeroBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropNumeroBanco.FormattingEnabled = True
        Me.dropNumeroBanco.Location = New System.Drawing.Point(119, 119)
        Me.dropNumeroBanco.Name = "dropNumeroBanco"
        Me.dropNumeroBanco.Size = New System.Drawing.Size(514, 33)
        Me.dropNumeroBanco.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(27, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(589, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "INFORME OS DADOS CHEQUE (INFORMAÇÕES OPCIONAIS)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 158)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 25)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Vencimento"
        '
        'textDataVencimento
        '
        Me.textDataVencimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDataVencimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.textDataVencimento.Location = New System.Drawing.Point(119, 158)
        Me.textDataVencimento.Name = "textDataVencimento"
        Me.textDataVencimento.Size = New System.Drawing.Size(143, 30)
        Me.textDataVencimento.TabIndex = 4
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(9, 207)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(138, 50)
        Me.btFechar.TabIndex = 5
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btADD
        '
        Me.btADD.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btADD.Image = My.Resources.Resources.ok
        Me.btADD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btADD.Location = New System.Drawing.Point(495, 207)
        Me.btADD.Name = "btADD"
        Me.btADD.Size = New System.Drawing.Size(138, 50)
        Me.btADD.TabIndex = 6
        Me.btADD.Text = "Ok"
        Me.btADD.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(268, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(357, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "O vencimento que informar aqui será considerado o mesmo para a parcela"
        '
        'btOMesmo
        '
        Me.btOMesmo.Location = New System.Drawing.Point(495, 83)
        Me.btOMesmo.Name = "btOMesmo"
        Me.btOMesmo.Size = New System.Drawing.Size(138, 30)
        Me.btOMesmo.TabIndex = 2
        Me.btOMesmo.Text = "O MESMO"
        Me.btOMesmo.UseVisualStyleBackColor = True
        '
        'frm_pagamento_fidelidade_cheque
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 265)
        Me.ControlBox = False
        Me.Controls.Add(Me.btOMesmo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btADD)
        Me.Controls.Add(Me.textDataVencimento)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dropNumeroBanco)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.textEmitente)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.textNumero)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_pagamento_fidelidade_cheque"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dados do Cheque"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents textNumero As TextBox
    Friend WithEvents textEmitente As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents dropNumeroBanco As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents textDataVencimento As DateTimePicker
    Friend WithEvents btADD As Button
    Friend WithEvents btFechar As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents btOMesmo As Button
End Class
