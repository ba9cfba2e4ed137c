<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_cadastra_cliente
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.textEndereco = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.textNome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.textBairro = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.textNumero = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dropUF = New System.Windows.Forms.ComboBox()
        Me.dropCidade = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btSalvar = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btBuscarCliente = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btBuscaClienteNome = New System.Windows.Forms.Button()
        Me.textCPF = New System.Windows.Forms.MaskedTextBox()
        Me.lblMsgRetorno = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.textEmail = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.textCEP = New System.Windows.Forms.MaskedTextBox()
        Me.textCelular = New System.Windows.Forms.MaskedTextBox()
        Me.textDataNascimento = New System.Windows.Forms.MaskedTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btBuscarCEP = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "CPF"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 25)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Endereço"
        '
        'textEndereco
        '
        Me.textEndereco.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textEndereco.Location = New System.Drawing.Point(104, 252)
        Me.textEndereco.MaxLength = 250
        Me.textEndereco.Name = "textEndereco"
        Me.textEndereco.Size = New System.Drawing.Size(214, 30)
        Me.textEndereco.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 25)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Nome"
        '
        'textNome
        '
        Me.textNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNome.Location = New System.Drawing.Point(104, 106)
        Me.textNome.MaxLength = 250
        Me.textNome.Name = "textNome"
        Me.textNome.Size = New System.Drawing.Size(321, 30)
        Me.textNome.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(319, 252)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 25)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "N."
        '
        'textBairro
        '
        Me.textBairro.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBairro.Location = New System.Drawing.Point(104, 290)
        Me.textBairro.MaxLength = 50
        Me.textBairro.Name = "textBairro"
        Me.textBairro.Size = New System.Drawing.Size(321, 30)
        Me.textBairro.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 293)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 25)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Bairro"
        '
        'textNumero
        '
        Me.textNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumero.Location = New System.Drawing.Point(363, 252)
        Me.textNumero.MaxLength = 50
        Me.textNumero.Name = "textNumero"
        Me.textNumero.Size = New System.Drawing.Size(62, 30)
        Me.textNumero.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 219)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 25)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "CEP"
        '
        'dropUF
        '
        Me.dropUF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropUF.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropUF.FormattingEnabled = True
        Me.dropUF.Location = New System.Drawing.Point(363, 215)
        Me.dropUF.Name = "dropUF"
        Me.dropUF.Size = New System.Drawing.Size(62, 33)
        Me.dropUF.TabIndex = 8
        '
        'dropCidade
        '
        Me.dropCidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropCidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropCidade.FormattingEnabled = True
        Me.dropCidade.Location = New System.Drawing.Point(104, 330)
        Me.dropCidade.Name = "dropCidade"
        Me.dropCidade.Size = New System.Drawing.Size(321, 33)
        Me.dropCidade.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 333)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 25)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Cidade"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(321, 219)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 25)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "UF"
        '
        'btSalvar
        '
        Me.btSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSalvar.Image = My.Resources.Resources.ok
        Me.btSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSalvar.Location = New System.Drawing.Point(7, 370)
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(418, 40)
        Me.btSalvar.TabIndex = 13
        Me.btSalvar.Text = "F5 - Confirmar Cliente"
        Me.btSalvar.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(80, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(256, 25)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Cadastro / Busca de Cliente"
        '
        'btBuscarCliente
        '
        Me.btBuscarCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btBuscarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscarCliente.Image = My.Resources.Resources.ok
        Me.btBuscarCliente.Location = New System.Drawing.Point(328, 2)
        Me.btBuscarCliente.Name = "btBuscarCliente"
        Me.btBuscarCliente.Size = New System.Drawing.Size(37, 41)
        Me.btBuscarCliente.TabIndex = 1
        Me.btBuscarCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscarCliente.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btBuscaClienteNome)
        Me.Panel1.Controls.Add(Me.textCPF)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btBuscarCliente)
        Me.Panel1.Location = New System.Drawing.Point(2, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 48)
        Me.Panel1.TabIndex = 0
        '
        'btBuscaClienteNome
        '
        Me.btBuscaClienteNome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btBuscaClienteNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscaClienteNome.Image = My.Resources.Resources.orcamento_busca_prod
        Me.btBuscaClienteNome.Location = New System.Drawing.Point(380, 2)
        Me.btBuscaClienteNome.Name = "btBuscaClienteNome"
        Me.btBuscaClienteNome.Size = New System.Drawing.Size(37, 41)
        Me.btBuscaClienteNome.TabIndex = 1
        Me.btBuscaClienteNome.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscaClienteNome.UseVisualStyleBackColor = True
        '
        'textCPF
        '
        Me.textCPF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCPF.Location = New System.Drawing.Point(105, 4)
        Me.textCPF.Mask = "000,000,000-00"
        Me.textCPF.Name = "textCPF"
        Me.textCPF.Size = New System.Drawing.Size(214, 38)
        Me.textCPF.TabIndex = 0
        '
        'lblMsgRetorno
        '
        Me.lblMsgRetorno.AutoSize = True
        Me.lblMsgRetorno.Location = New System.Drawing.Point(104, 85)
        Me.lblMsgRetorno.Name = "lblMsgRetorno"
        Me.lblMsgRetorno.Size = New System.Drawing.Size(75, 13)
        Me.lblMsgRetorno.TabIndex = 23
        Me.lblMsgRetorno.Text = "lblMsgRetorno"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, 145)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 25)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "E-mail"
        '
        'textEmail
        '
        Me.textEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textEmail.Location = New System.Drawing.Point(104, 142)
        Me.textEmail.MaxLength = 400
        Me.textEmail.Name = "textEmail"
        Me.textEmail.Size = New System.Drawing.Size(321, 30)
        Me.textEmail.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(2, 182)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 25)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Celular"
        '
        'textCEP
        '
        Me.textCEP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCEP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCEP.Location = New System.Drawing.Point(104, 216)
        Me.textCEP.Mask = "00000-000"
        Me.textCEP.Name = "textCEP"
        Me.textCEP.Size = New System.Drawing.Size(119, 30)
        Me.textCEP.TabIndex = 6
        '
        'textCelular
        '
        Me.textCelular.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCelular.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCelular.Location = New System.Drawing.Point(104, 180)
        Me.textCelular.Mask = "(00)0000-00009"
        Me.textCelular.Name = "textCelular"
        Me.textCelular.Size = New System.Drawing.Size(150, 30)
        Me.textCelular.TabIndex = 4
        '
        'textDataNascimento
        '
        Me.textDataNascimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textDataNascimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDataNascimento.Location = New System.Drawing.Point(316, 178)
        Me.textDataNascimento.Mask = "00/00/0000"
        Me.textDataNascimento.Name = "textDataNascimento"
        Me.textDataNascimento.Size = New System.Drawing.Size(109, 30)
        Me.textDataNascimento.TabIndex = 5
        Me.textDataNascimento.ValidatingType = GetType(Date)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(258, 182)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 25)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Nasc."
        '
        'btFechar
        '
        Me.btFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(6, 417)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(419, 40)
        Me.btFechar.TabIndex = 14
        Me.btFechar.Text = "F4 - Não Informar Cliente"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btBuscarCEP
        '
        Me.btBuscarCEP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btBuscarCEP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscarCEP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscarCEP.Location = New System.Drawing.Point(229, 215)
        Me.btBuscarCEP.Name = "btBuscarCEP"
        Me.btBuscarCEP.Size = New System.Drawing.Size(86, 33)
        Me.btBuscarCEP.TabIndex = 7
        Me.btBuscarCEP.Text = "Buscar CEP"
        Me.btBuscarCEP.UseVisualStyleBackColor = True
        '
        'frm_cadastra_cliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.btBuscarCEP)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.textDataNascimento)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.textCelular)
        Me.Controls.Add(Me.textCEP)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.textEmail)
        Me.Controls.Add(Me.lblMsgRetorno)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btSalvar)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dropCidade)
        Me.Controls.Add(Me.dropUF)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.textNumero)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.textBairro)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.textNome)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.textEndereco)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_cadastra_cliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents textEndereco As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents textNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents textBairro As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents textNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dropUF As System.Windows.Forms.ComboBox
    Friend WithEvents dropCidade As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btSalvar As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btBuscarCliente As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMsgRetorno As System.Windows.Forms.Label
    Public WithEvents textCPF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents textEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents textCEP As System.Windows.Forms.MaskedTextBox
    Public WithEvents textCelular As System.Windows.Forms.MaskedTextBox
    Public WithEvents textDataNascimento As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents btBuscaClienteNome As Button
    Friend WithEvents btBuscarCEP As Button
End Class
