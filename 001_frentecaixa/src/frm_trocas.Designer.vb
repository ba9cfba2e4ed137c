<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_trocas
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dataDe = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dataAte = New System.Windows.Forms.DateTimePicker()
        Me.btBuscarTrocas = New System.Windows.Forms.Button()
        Me.gdvTrocas = New System.Windows.Forms.DataGridView()
        Me.btComprovante = New System.Windows.Forms.Button()
        Me.btExcluir = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.textNumeroCupom = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.textNumeroCaixa = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dropTipoCupom = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dataVenda = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.textChaveCupom = New System.Windows.Forms.TextBox()
        Me.btBuscarCupom = New System.Windows.Forms.Button()
        Me.gdvItensCupom = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.textCodigoSubstituto = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.textQtdSubstituto = New System.Windows.Forms.TextBox()
        Me.btAdicionarSubstituto = New System.Windows.Forms.Button()
        Me.btRemoverSubstituto = New System.Windows.Forms.Button()
        Me.gdvSubstitutos = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.textMotivo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.textCodigoCliente = New System.Windows.Forms.TextBox()
        Me.btConsultarCliente = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dropFormaPagamentoSaldo = New System.Windows.Forms.ComboBox()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.btGravar = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        CType(Me.gdvTrocas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdvItensCupom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdvSubstitutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Text = "Trocas de"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'dataDe
        '
        Me.dataDe.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dataDe.Location = New System.Drawing.Point(70, 8)
        Me.dataDe.Size = New System.Drawing.Size(95, 20)
        Me.dataDe.Name = "dataDe"
        Me.dataDe.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 12)
        Me.Label2.Text = "até"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'dataAte
        '
        Me.dataAte.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dataAte.Location = New System.Drawing.Point(195, 8)
        Me.dataAte.Size = New System.Drawing.Size(95, 20)
        Me.dataAte.Name = "dataAte"
        Me.dataAte.TabIndex = 3
        '
        'btBuscarTrocas
        '
        Me.btBuscarTrocas.Location = New System.Drawing.Point(300, 6)
        Me.btBuscarTrocas.Size = New System.Drawing.Size(90, 26)
        Me.btBuscarTrocas.Text = "Buscar"
        Me.btBuscarTrocas.UseVisualStyleBackColor = True
        Me.btBuscarTrocas.Name = "btBuscarTrocas"
        Me.btBuscarTrocas.TabIndex = 4
        '
        'gdvTrocas
        '
        Me.gdvTrocas.AllowUserToAddRows = False
        Me.gdvTrocas.AllowUserToDeleteRows = False
        Me.gdvTrocas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvTrocas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.gdvTrocas.Location = New System.Drawing.Point(8, 36)
        Me.gdvTrocas.MultiSelect = False
        Me.gdvTrocas.ReadOnly = True
        Me.gdvTrocas.RowHeadersVisible = False
        Me.gdvTrocas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvTrocas.Size = New System.Drawing.Size(760, 130)
        Me.gdvTrocas.Name = "gdvTrocas"
        Me.gdvTrocas.TabIndex = 5
        '
        'btComprovante
        '
        Me.btComprovante.Location = New System.Drawing.Point(776, 36)
        Me.btComprovante.Size = New System.Drawing.Size(110, 26)
        Me.btComprovante.Text = "Comprovante"
        Me.btComprovante.UseVisualStyleBackColor = True
        Me.btComprovante.Name = "btComprovante"
        Me.btComprovante.TabIndex = 6
        '
        'btExcluir
        '
        Me.btExcluir.Location = New System.Drawing.Point(776, 68)
        Me.btExcluir.Size = New System.Drawing.Size(110, 26)
        Me.btExcluir.Text = "Excluir troca"
        Me.btExcluir.UseVisualStyleBackColor = True
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 180)
        Me.Label3.Text = "Cupom"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 8
        '
        'textNumeroCupom
        '
        Me.textNumeroCupom.Location = New System.Drawing.Point(50, 176)
        Me.textNumeroCupom.Size = New System.Drawing.Size(70, 20)
        Me.textNumeroCupom.Name = "textNumeroCupom"
        Me.textNumeroCupom.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(126, 180)
        Me.Label4.Text = "Caixa"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 10
        '
        'textNumeroCaixa
        '
        Me.textNumeroCaixa.Location = New System.Drawing.Point(166, 176)
        Me.textNumeroCaixa.Size = New System.Drawing.Size(40, 20)
        Me.textNumeroCaixa.Name = "textNumeroCaixa"
        Me.textNumeroCaixa.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(212, 180)
        Me.Label5.Text = "Tipo"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 12
        '
        'dropTipoCupom
        '
        Me.dropTipoCupom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropTipoCupom.Location = New System.Drawing.Point(244, 176)
        Me.dropTipoCupom.Size = New System.Drawing.Size(50, 21)
        Me.dropTipoCupom.Name = "dropTipoCupom"
        Me.dropTipoCupom.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(300, 180)
        Me.Label6.Text = "Data"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 14
        '
        'dataVenda
        '
        Me.dataVenda.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dataVenda.Location = New System.Drawing.Point(334, 176)
        Me.dataVenda.Size = New System.Drawing.Size(95, 20)
        Me.dataVenda.Name = "dataVenda"
        Me.dataVenda.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(436, 180)
        Me.Label7.Text = "Chave SAT"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 16
        '
        'textChaveCupom
        '
        Me.textChaveCupom.Location = New System.Drawing.Point(496, 176)
        Me.textChaveCupom.Size = New System.Drawing.Size(270, 20)
        Me.textChaveCupom.Name = "textChaveCupom"
        Me.textChaveCupom.TabIndex = 17
        '
        'btBuscarCupom
        '
        Me.btBuscarCupom.Location = New System.Drawing.Point(776, 174)
        Me.btBuscarCupom.Size = New System.Drawing.Size(110, 26)
        Me.btBuscarCupom.Text = "Buscar cupom"
        Me.btBuscarCupom.UseVisualStyleBackColor = True
        Me.btBuscarCupom.Name = "btBuscarCupom"
        Me.btBuscarCupom.TabIndex = 18
        '
        'gdvItensCupom
        '
        Me.gdvItensCupom.AllowUserToAddRows = False
        Me.gdvItensCupom.AllowUserToDeleteRows = False
        Me.gdvItensCupom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvItensCupom.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.gdvItensCupom.Location = New System.Drawing.Point(8, 204)
        Me.gdvItensCupom.MultiSelect = False
        Me.gdvItensCupom.ReadOnly = False
        Me.gdvItensCupom.RowHeadersVisible = False
        Me.gdvItensCupom.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvItensCupom.Size = New System.Drawing.Size(878, 170)
        Me.gdvItensCupom.Name = "gdvItensCupom"
        Me.gdvItensCupom.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 388)
        Me.Label8.Text = "Substituto (código)"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 20
        '
        'textCodigoSubstituto
        '
        Me.textCodigoSubstituto.Location = New System.Drawing.Point(112, 384)
        Me.textCodigoSubstituto.Size = New System.Drawing.Size(150, 20)
        Me.textCodigoSubstituto.Name = "textCodigoSubstituto"
        Me.textCodigoSubstituto.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(270, 388)
        Me.Label9.Text = "Qtd"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 22
        '
        'textQtdSubstituto
        '
        Me.textQtdSubstituto.Location = New System.Drawing.Point(296, 384)
        Me.textQtdSubstituto.Size = New System.Drawing.Size(60, 20)
        Me.textQtdSubstituto.Text = "1"
        Me.textQtdSubstituto.Name = "textQtdSubstituto"
        Me.textQtdSubstituto.TabIndex = 23
        '
        'btAdicionarSubstituto
        '
        Me.btAdicionarSubstituto.Location = New System.Drawing.Point(364, 382)
        Me.btAdicionarSubstituto.Size = New System.Drawing.Size(90, 26)
        Me.btAdicionarSubstituto.Text = "Adicionar"
        Me.btAdicionarSubstituto.UseVisualStyleBackColor = True
        Me.btAdicionarSubstituto.Name = "btAdicionarSubstituto"
        Me.btAdicionarSubstituto.TabIndex = 24
        '
        'btRemoverSubstituto
        '
        Me.btRemoverSubstituto.Location = New System.Drawing.Point(460, 382)
        Me.btRemoverSubstituto.Size = New System.Drawing.Size(90, 26)
        Me.btRemoverSubstituto.Text = "Remover"
        Me.btRemoverSubstituto.UseVisualStyleBackColor = True
        Me.btRemoverSubstituto.Name = "btRemoverSubstituto"
        Me.btRemoverSubstituto.TabIndex = 25
        '
        'gdvSubstitutos
        '
        Me.gdvSubstitutos.AllowUserToAddRows = False
        Me.gdvSubstitutos.AllowUserToDeleteRows = False
        Me.gdvSubstitutos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvSubstitutos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.gdvSubstitutos.Location = New System.Drawing.Point(8, 412)
        Me.gdvSubstitutos.MultiSelect = False
        Me.gdvSubstitutos.ReadOnly = True
        Me.gdvSubstitutos.RowHeadersVisible = False
        Me.gdvSubstitutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvSubstitutos.Size = New System.Drawing.Size(878, 110)
        Me.gdvSubstitutos.Name = "gdvSubstitutos"
        Me.gdvSubstitutos.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 536)
        Me.Label10.Text = "Motivo"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 27
        '
        'textMotivo
        '
        Me.textMotivo.Location = New System.Drawing.Point(56, 532)
        Me.textMotivo.Size = New System.Drawing.Size(420, 20)
        Me.textMotivo.Name = "textMotivo"
        Me.textMotivo.TabIndex = 28
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(486, 536)
        Me.Label11.Text = "Cliente"
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 29
        '
        'textCodigoCliente
        '
        Me.textCodigoCliente.Location = New System.Drawing.Point(530, 532)
        Me.textCodigoCliente.Size = New System.Drawing.Size(70, 20)
        Me.textCodigoCliente.Name = "textCodigoCliente"
        Me.textCodigoCliente.TabIndex = 30
        '
        'btConsultarCliente
        '
        Me.btConsultarCliente.Location = New System.Drawing.Point(606, 530)
        Me.btConsultarCliente.Size = New System.Drawing.Size(90, 26)
        Me.btConsultarCliente.Text = "Consultar"
        Me.btConsultarCliente.UseVisualStyleBackColor = True
        Me.btConsultarCliente.Name = "btConsultarCliente"
        Me.btConsultarCliente.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 570)
        Me.Label12.Text = "Forma do saldo"
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 32
        '
        'dropFormaPagamentoSaldo
        '
        Me.dropFormaPagamentoSaldo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropFormaPagamentoSaldo.Location = New System.Drawing.Point(92, 566)
        Me.dropFormaPagamentoSaldo.Size = New System.Drawing.Size(180, 21)
        Me.dropFormaPagamentoSaldo.Name = "dropFormaPagamentoSaldo"
        Me.dropFormaPagamentoSaldo.TabIndex = 33
        '
        'lblSaldo
        '
        Me.lblSaldo.AutoSize = True
        Me.lblSaldo.Location = New System.Drawing.Point(290, 570)
        Me.lblSaldo.Text = "Saldo"
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.TabIndex = 34
        '
        'btGravar
        '
        Me.btGravar.Location = New System.Drawing.Point(666, 564)
        Me.btGravar.Size = New System.Drawing.Size(110, 26)
        Me.btGravar.Text = "Gravar troca"
        Me.btGravar.UseVisualStyleBackColor = True
        Me.btGravar.Name = "btGravar"
        Me.btGravar.TabIndex = 35
        '
        'btFechar
        '
        Me.btFechar.Location = New System.Drawing.Point(782, 564)
        Me.btFechar.Size = New System.Drawing.Size(104, 26)
        Me.btFechar.Text = "Fechar (F4)"
        Me.btFechar.UseVisualStyleBackColor = True
        Me.btFechar.Name = "btFechar"
        Me.btFechar.TabIndex = 36
        '
        'frm_trocas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 600)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.lblSaldo)
        Me.Controls.Add(Me.dropFormaPagamentoSaldo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.btConsultarCliente)
        Me.Controls.Add(Me.textCodigoCliente)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.textMotivo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.gdvSubstitutos)
        Me.Controls.Add(Me.btRemoverSubstituto)
        Me.Controls.Add(Me.btAdicionarSubstituto)
        Me.Controls.Add(Me.textQtdSubstituto)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.textCodigoSubstituto)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.gdvItensCupom)
        Me.Controls.Add(Me.btBuscarCupom)
        Me.Controls.Add(Me.textChaveCupom)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dataVenda)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dropTipoCupom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.textNumeroCaixa)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.textNumeroCupom)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btExcluir)
        Me.Controls.Add(Me.btComprovante)
        Me.Controls.Add(Me.gdvTrocas)
        Me.Controls.Add(Me.btBuscarTrocas)
        Me.Controls.Add(Me.dataAte)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dataDe)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_trocas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trocas"
        CType(Me.gdvTrocas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdvItensCupom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdvSubstitutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents dataDe As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents dataAte As DateTimePicker
    Friend WithEvents btBuscarTrocas As Button
    Friend WithEvents gdvTrocas As DataGridView
    Friend WithEvents btComprovante As Button
    Friend WithEvents btExcluir As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents textNumeroCupom As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents textNumeroCaixa As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents dropTipoCupom As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents dataVenda As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents textChaveCupom As TextBox
    Friend WithEvents btBuscarCupom As Button
    Friend WithEvents gdvItensCupom As DataGridView
    Friend WithEvents Label8 As Label
    Friend WithEvents textCodigoSubstituto As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents textQtdSubstituto As TextBox
    Friend WithEvents btAdicionarSubstituto As Button
    Friend WithEvents btRemoverSubstituto As Button
    Friend WithEvents gdvSubstitutos As DataGridView
    Friend WithEvents Label10 As Label
    Friend WithEvents textMotivo As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents textCodigoCliente As TextBox
    Friend WithEvents btConsultarCliente As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents dropFormaPagamentoSaldo As ComboBox
    Friend WithEvents lblSaldo As Label
    Friend WithEvents btGravar As Button
    Friend WithEvents btFechar As Button
End Class
