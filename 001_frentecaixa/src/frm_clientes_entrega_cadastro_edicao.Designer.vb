<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_clientes_entrega_cadastro_edicao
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTelefone = New System.Windows.Forms.Label()
        Me.textTelefone = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.textNome = New System.Windows.Forms.TextBox()
        Me.lblDocumento = New System.Windows.Forms.Label()
        Me.textDocumento = New System.Windows.Forms.TextBox()
        Me.lblEndereco = New System.Windows.Forms.Label()
        Me.textEndereco = New System.Windows.Forms.TextBox()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.textNumero = New System.Windows.Forms.TextBox()
        Me.lblBairro = New System.Windows.Forms.Label()
        Me.textBairro = New System.Windows.Forms.TextBox()
        Me.lblCidade = New System.Windows.Forms.Label()
        Me.textCidade = New System.Windows.Forms.TextBox()
        Me.lblUF = New System.Windows.Forms.Label()
        Me.textUF = New System.Windows.Forms.TextBox()
        Me.lblObs = New System.Windows.Forms.Label()
        Me.textObs = New System.Windows.Forms.TextBox()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.btGravar = New System.Windows.Forms.Button()
        Me.btSemCliente = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblTelefone.AutoSize = True
        Me.lblTelefone.Location = New System.Drawing.Point(12, 15)
        Me.lblTelefone.Name = "lblTelefone"
        Me.lblTelefone.TabIndex = 0
        Me.lblTelefone.Text = "Telefone"
        Me.textTelefone.Location = New System.Drawing.Point(90, 12)
        Me.textTelefone.MaxLength = 20
        Me.textTelefone.Name = "textTelefone"
        Me.textTelefone.Size = New System.Drawing.Size(140, 20)
        Me.textTelefone.TabIndex = 1
        Me.lblNome.AutoSize = True
        Me.lblNome.Location = New System.Drawing.Point(12, 43)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.TabIndex = 2
        Me.lblNome.Text = "Nome"
        Me.textNome.Location = New System.Drawing.Point(90, 40)
        Me.textNome.MaxLength = 100
        Me.textNome.Name = "textNome"
        Me.textNome.Size = New System.Drawing.Size(360, 20)
        Me.textNome.TabIndex = 3
        Me.lblDocumento.AutoSize = True
        Me.lblDocumento.Location = New System.Drawing.Point(12, 71)
        Me.lblDocumento.Name = "lblDocumento"
        Me.lblDocumento.TabIndex = 4
        Me.lblDocumento.Text = "CPF/CNPJ"
        Me.textDocumento.Location = New System.Drawing.Point(90, 68)
        Me.textDocumento.MaxLength = 20
        Me.textDocumento.Name = "textDocumento"
        Me.textDocumento.Size = New System.Drawing.Size(180, 20)
        Me.textDocumento.TabIndex = 5
        Me.lblEndereco.AutoSize = True
        Me.lblEndereco.Location = New System.Drawing.Point(12, 99)
        Me.lblEndereco.Name = "lblEndereco"
        Me.lblEndereco.TabIndex = 6
        Me.lblEndereco.Text = "Endereço"
        Me.textEndereco.Location = New System.Drawing.Point(90, 96)
        Me.textEndereco.MaxLength = 200
        Me.textEndereco.Name = "textEndereco"
        Me.textEndereco.Size = New System.Drawing.Size(360, 20)
        Me.textEndereco.TabIndex = 7
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Location = New System.Drawing.Point(12, 127)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.TabIndex = 8
        Me.lblNumero.Text = "N."
        Me.textNumero.Location = New System.Drawing.Point(90, 124)
        Me.textNumero.MaxLength = 20
        Me.textNumero.Name = "textNumero"
        Me.textNumero.Size = New System.Drawing.Size(80, 20)
        Me.textNumero.TabIndex = 9
        Me.lblBairro.AutoSize = True
        Me.lblBairro.Location = New System.Drawing.Point(12, 155)
        Me.lblBairro.Name = "lblBairro"
        Me.lblBairro.TabIndex = 10
        Me.lblBairro.Text = "Bairro"
        Me.textBairro.Location = New System.Drawing.Point(90, 152)
        Me.textBairro.MaxLength = 100
        Me.textBairro.Name = "textBairro"
        Me.textBairro.Size = New System.Drawing.Size(240, 20)
        Me.textBairro.TabIndex = 11
        Me.lblCidade.AutoSize = True
        Me.lblCidade.Location = New System.Drawing.Point(12, 183)
        Me.lblCidade.Name = "lblCidade"
        Me.lblCidade.TabIndex = 12
        Me.lblCidade.Text = "Cidade"
        Me.textCidade.Location = New System.Drawing.Point(90, 180)
        Me.textCidade.MaxLength = 100
        Me.textCidade.Name = "textCidade"
        Me.textCidade.Size = New System.Drawing.Size(240, 20)
        Me.textCidade.TabIndex = 13
        Me.lblUF.AutoSize = True
        Me.lblUF.Location = New System.Drawing.Point(12, 211)
        Me.lblUF.Name = "lblUF"
        Me.lblUF.TabIndex = 14
        Me.lblUF.Text = "UF"
        Me.textUF.Location = New System.Drawing.Point(90, 208)
        Me.textUF.MaxLength = 2
        Me.textUF.Name = "textUF"
        Me.textUF.Size = New System.Drawing.Size(40, 20)
        Me.textUF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.textUF.TabIndex = 15
        Me.lblObs.AutoSize = True
        Me.lblObs.Location = New System.Drawing.Point(12, 239)
        Me.lblObs.Name = "lblObs"
        Me.lblObs.TabIndex = 16
        Me.lblObs.Text = "Obs"
        Me.textObs.Location = New System.Drawing.Point(90, 236)
        Me.textObs.MaxLength = 500
        Me.textObs.Name = "textObs"
        Me.textObs.Size = New System.Drawing.Size(360, 20)
        Me.textObs.TabIndex = 17
        Me.btBuscar.Image = Global.frente_caixa.My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(240, 9)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(110, 32)
        Me.btBuscar.TabIndex = 18
        Me.btBuscar.Text = "F2 - Buscar"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        Me.btGravar.Image = Global.frente_caixa.My.Resources.Resources.ok
        Me.btGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btGravar.Location = New System.Drawing.Point(12, 274)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(120, 32)
        Me.btGravar.TabIndex = 19
        Me.btGravar.Text = "F5 - Confirmar"
        Me.btGravar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btGravar.UseVisualStyleBackColor = True
        Me.btSemCliente.Location = New System.Drawing.Point(152, 274)
        Me.btSemCliente.Name = "btSemCliente"
        Me.btSemCliente.Size = New System.Drawing.Size(120, 32)
        Me.btSemCliente.TabIndex = 20
        Me.btSemCliente.Text = "F4 - Sem Cliente"
        Me.btSemCliente.UseVisualStyleBackColor = True
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close_frm
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(292, 274)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(120, 32)
        Me.btFechar.TabIndex = 21
        Me.btFechar.Text = "ESC - Cancelar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 318)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTelefone)
        Me.Controls.Add(Me.textTelefone)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.textNome)
        Me.Controls.Add(Me.lblDocumento)
        Me.Controls.Add(Me.textDocumento)
        Me.Controls.Add(Me.lblEndereco)
        Me.Controls.Add(Me.textEndereco)
        Me.Controls.Add(Me.lblNumero)
        Me.Controls.Add(Me.textNumero)
        Me.Controls.Add(Me.lblBairro)
        Me.Controls.Add(Me.textBairro)
        Me.Controls.Add(Me.lblCidade)
        Me.Controls.Add(Me.textCidade)
        Me.Controls.Add(Me.lblUF)
        Me.Controls.Add(Me.textUF)
        Me.Controls.Add(Me.lblObs)
        Me.Controls.Add(Me.textObs)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.btSemCliente)
        Me.Controls.Add(Me.btFechar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_clientes_entrega_cadastro_edicao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CLIENTE PARA ENTREGA"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTelefone As Label
    Friend WithEvents textTelefone As TextBox
    Friend WithEvents lblNome As Label
    Friend WithEvents textNome As TextBox
    Friend WithEvents lblDocumento As Label
    Friend WithEvents textDocumento As TextBox
    Friend WithEvents lblEndereco As Label
    Friend WithEvents textEndereco As TextBox
    Friend WithEvents lblNumero As Label
    Friend WithEvents textNumero As TextBox
    Friend WithEvents lblBairro As Label
    Friend WithEvents textBairro As TextBox
    Friend WithEvents lblCidade As Label
    Friend WithEvents textCidade As TextBox
    Friend WithEvents lblUF As Label
    Friend WithEvents textUF As TextBox
    Friend WithEvents lblObs As Label
    Friend WithEvents textObs As TextBox
    Friend WithEvents btBuscar As Button
    Friend WithEvents btGravar As Button
    Friend WithEvents btSemCliente As Button
    Friend WithEvents btFechar As Button
End Class
