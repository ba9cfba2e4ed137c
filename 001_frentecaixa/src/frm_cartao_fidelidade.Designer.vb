<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_cartao_fidelidade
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_cartao_fidelidade))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dataGridClientes = New System.Windows.Forms.DataGridView()
        Me.IdCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiaFechamentoFidelidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LimiteCredito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dropParcelamento = New System.Windows.Forms.ComboBox()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btSelecionarCliente = New System.Windows.Forms.Button()
        Me.btBuscarCliente = New System.Windows.Forms.Button()
        Me.btTipoCliente = New System.Windows.Forms.Button()
        Me.textDocCPFCNPJ = New System.Windows.Forms.MaskedTextBox()
        Me.gdvParcelamento = New System.Windows.Forms.DataGridView()
        Me.btConsultarCliente = New System.Windows.Forms.Button()
        Me.NumeroParcela = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vencimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHEQUEADD = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.CHEQUENUMERO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHEQUEEMITENTE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHEQUENUMEROBANCO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHEQUEVENCIMENTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dataGridClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdvParcelamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataGridClientes
        '
        Me.dataGridClientes.AllowUserToAddRows = False
        Me.dataGridClientes.AllowUserToDeleteRows = False
        Me.dataGridClientes.AllowUserToResizeColumns = False
        Me.dataGridClientes.AllowUserToResizeRows = False
        Me.dataGridClientes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dataGridClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdCliente, Me.nomeCliente, Me.Documento, Me.DiaFechamentoFidelidade, Me.LimiteCredito})
        Me.dataGridClientes.EnableHeadersVisualStyles = False
        Me.dataGridClientes.Location = New System.Drawing.Point(6, 87)
        Me.dataGridClientes.MultiSelect = False
        Me.dataGridClientes.Name = "dataGridClientes"
        Me.dataGridClientes.ReadOnly = True
        Me.dataGridClientes.RowHeadersVisible = False
        Me.dataGridClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataGridClientes.Size = New System.Drawing.Size(371, 141)
        Me.dataGridClientes.TabIndex = 2
        Me.dataGridClientes.TabStop = False
        '
        'IdCliente
        '
        Me.IdCliente.DataPropertyName = "idCliente"
        Me.IdCliente.HeaderText = "Código"
        Me.IdCliente.Name = "IdCliente"
        Me.IdCliente.ReadOnly = True
        '
        'nomeCliente
        '
        Me.nomeCliente.DataPropertyName = "nomeCliente"
        Me.nomeCliente.HeaderText = "Nome do Cliente"
        Me.nomeCliente.Name = "nomeCliente"
        Me.nomeCliente.ReadOnly = True
        '
        'Documento
        '
        Me.Documento.DataPropertyName = "Documento"
        Me.Documento.HeaderText = "Documento"
        Me.Documento.Name = "Documento"
        Me.Documento.ReadOnly = True
        '
        'DiaFechamentoFidelidade
        '
        Me.DiaFechamentoFidelidade.DataPropertyName = "DiaFechamentoFidelidade"
        Me.DiaFechamentoFidelidade.HeaderText = "DiaFechamentoFidelidade"
        Me.DiaFechamentoFidelidade.Name = "DiaFechamentoFidelidade"
        Me.DiaFechamentoFidelidade.ReadOnly = True
        Me.DiaFechamentoFidelidade.Visible = False
        '
        'LimiteCredito
        '
        Me.LimiteCredito.DataPropertyName = "LimiteCredito"
        Me.LimiteCredito.HeaderText = "LimiteCredito"
        Me.LimiteCredito.Name = "LimiteCredito"
        Me.LimiteCredito.ReadOnly = True
        Me.LimiteCredito.Visible = False
        '
        'dropParcelamento
        '
        Me.dropParcelamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropParcelamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropParcelamento.FormattingEnabled = True
        Me.dropParcelamento.Location = New System.Drawing.Point(191, 234)
        Me.dropParcelamento.Name = "dropParcelamento"
        Me.dropParcelamento.Size = New System.Drawing.Size(186, 39)
        Me.dropParcelamento.TabIndex = 5
        '
        'btFechar
        '
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(6, 277)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(173, 37)
        Me.btFechar.TabIndex = 4
        Me.btFechar.Text = "F4 ou ESC - FECHAR"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btSelecionarCliente
        '
        Me.btSelecionarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelecionarCliente.Image = CType(resources.GetObject("btSelecionarCliente.Image"), System.Drawing.Image)
        Me.btSelecionarCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSelecionarCliente.Location = New System.Drawing.Point(6, 234)
        Me.btSelecionarCliente.Name = "btSelecionarCliente"
        Me.btSelecionarCliente.Size = New System.Drawing.Size(173, 37)
        Me.btSelecionarCliente.TabIndex = 3
        Me.btSelecionarCliente.Text = "F2 - Selecionar Cliente"
        Me.btSelecionarCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSelecionarCliente.UseVisualStyleBackColor = True
        '
        'btBuscarCliente
        '
        Me.btBuscarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscarCliente.Location = New System.Drawing.Point(271, 40)
        Me.btBuscarCliente.Name = "btBuscarCliente"
        Me.btBuscarCliente.Size = New System.Drawing.Size(106, 38)
        Me.btBuscarCliente.TabIndex = 1
        Me.btBuscarCliente.Text = "F5 - Buscar"
        Me.btBuscarCliente.UseVisualStyleBackColor = True
        '
        'btTipoCliente
        '
        Me.btTipoCliente.Location = New System.Drawing.Point(6, 2)
        Me.btTipoCliente.Name = "btTipoCliente"
        Me.btTipoCliente.Size = New System.Drawing.Size(371, 32)
        Me.btTipoCliente.TabIndex = 0
        Me.btTipoCliente.TabStop = False
        Me.btTipoCliente.UseVisualStyleBackColor = True
        '
        'textDocCPFCNPJ
        '
        Me.textDocCPFCNPJ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textDocCPFCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDocCPFCNPJ.Location = New System.Drawing.Point(6, 40)
        Me.textDocCPFCNPJ.Name = "textDocCPFCNPJ"
        Me.textDocCPFCNPJ.Size = New System.Drawing.Size(259, 38)
        Me.textDocCPFCNPJ.TabIndex = 0
        '
        'gdvParcelamento
        '
        Me.gdvParcelamento.AllowUserToAddRows = False
        Me.gdvParcelamento.AllowUserToDeleteRows = False
        Me.gdvParcelamento.AllowUserToResizeColumns = False
        Me.gdvParcelamento.AllowUserToResizeRows = False
        Me.gdvParcelamento.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvParcelamento.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumeroParcela, Me.Valor, Me.Vencimento, Me.CHEQUEADD, Me.CHEQUENUMERO, Me.CHEQUEEMITENTE, Me.CHEQUENUMEROBANCO, Me.CHEQUEVENCIMENTO})
        Me.gdvParcelamento.Location = New System.Drawing.Point(383, 2)
        Me.gdvParcelamento.Name = "gdvParcelamento"
        Me.gdvParcelamento.RowHeadersVisible = False
        Me.gdvParcelamento.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' Tall enough for a line of its 15 pt font: Mono draws no text in a cell the line doesn't fit (25 showed the instalments blank).
        Me.gdvParcelamento.RowTemplate.Height = 30
        Me.gdvParcelamento.Size = New System.Drawing.Size(465, 312)
        Me.gdvParcelamento.TabIndex = 7
        Me.gdvParcelamento.TabStop = False
        '
        'btConsultarCliente
        '
        Me.btConsultarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConsultarCliente.Location = New System.Drawing.Point(191, 279)
        Me.btConsultarCliente.Name = "btConsultarCliente"
        Me.btConsultarCliente.Size = New System.Drawing.Size(186, 35)
        Me.btConsultarCliente.TabIndex = 6
        Me.btConsultarCliente.TabStop = False
        Me.btConsultarCliente.Text = "F7 - Consultar Cliente"
        Me.btConsultarCliente.UseVisualStyleBackColor = True
        '
        'NumeroParcela
        '
        Me.NumeroParcela.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.NumeroParcela.DataPropertyName = "NumeroParcela"
        Me.NumeroParcela.HeaderText = "N.º"
        Me.NumeroParcela.Name = "NumeroParcela"
        Me.NumeroParcela.ReadOnly = True
        Me.NumeroParcela.Width = 47
        '
        'Valor
        '
        Me.Valor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Valor.DataPropertyName = "Valor"
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Valor.DefaultCellStyle = DataGridViewCellStyle1
        Me.Valor.HeaderText = "Valor"
        Me.Valor.Name = "Valor"
        '
        'Vencimento
        '
        Me.Vencimento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Vencimento.DataPropertyName = "Vencimento"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.Vencimento.DefaultCellStyle = DataGridViewCellStyle2
        Me.Vencimento.HeaderText = "Vencimento"
        Me.Vencimento.Name = "Vencimento"
        Me.Vencimento.Width = 88
        '
        'CHEQUEADD
        '
        Me.CHEQUEADD.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        Me.CHEQUEADD.DefaultCellStyle = DataGridViewCellStyle3
        Me.CHEQUEADD.HeaderText = "Cheque"
        Me.CHEQUEADD.Name = "CHEQUEADD"
        Me.CHEQUEADD.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CHEQUEADD.Text = ""
        Me.CHEQUEADD.Width = 50
        '
        'CHEQUENUMERO
        '
        Me.CHEQUENUMERO.HeaderText = "CHEQUENUMERO"
        Me.CHEQUENUMERO.Name = "CHEQUENUMERO"
        Me.CHEQUENUMERO.ReadOnly = True
        Me.CHEQUENUMERO.Visible = False
        '
        'CHEQUEEMITENTE
        '
        Me.CHEQUEEMITENTE.HeaderText = "CHEQUEEMITENTE"
        Me.CHEQUEEMITENTE.Name = "CHEQUEEMITENTE"
        Me.CHEQUEEMITENTE.ReadOnly = True
        Me.CHEQUEEMITENTE.Visible = False
        '
        'CHEQUENUMEROBANCO
        '
        Me.CHEQUENUMEROBANCO.HeaderText = "CHEQUENUMEROBANCO"
        Me.CHEQUENUMEROBANCO.Name = "CHEQUENUMEROBANCO"
        Me.CHEQUENUMEROBANCO.ReadOnly = True
        Me.CHEQUENUMEROBANCO.Visible = False
        '
        'CHEQUEVENCIMENTO
        '
        Me.CHEQUEVENCIMENTO.HeaderText = "CHEQUEVENCIMENTO"
        Me.CHEQUEVENCIMENTO.Name = "CHEQUEVENCIMENTO"
        Me.CHEQUEVENCIMENTO.ReadOnly = True
        Me.CHEQUEVENCIMENTO.Visible = False
        '
        'frm_cartao_fidelidade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 318)
        Me.ControlBox = False
        Me.Controls.Add(Me.dropParcelamento)
        Me.Controls.Add(Me.btConsultarCliente)
        Me.Controls.Add(Me.gdvParcelamento)
        Me.Controls.Add(Me.textDocCPFCNPJ)
        Me.Controls.Add(Me.btTipoCliente)
        Me.Controls.Add(Me.btBuscarCliente)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btSelecionarCliente)
        Me.Controls.Add(Me.dataGridClientes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_cartao_fidelidade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CARTÃO FIDELIDADE"
        CType(Me.dataGridClientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdvParcelamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSelecionarCliente As System.Windows.Forms.Button
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents dataGridClientes As System.Windows.Forms.DataGridView
    Friend WithEvents dropParcelamento As System.Windows.Forms.ComboBox
    Friend WithEvents btBuscarCliente As System.Windows.Forms.Button
    Friend WithEvents btTipoCliente As System.Windows.Forms.Button
    Friend WithEvents btConsultarCliente As System.Windows.Forms.Button
    Public WithEvents textDocCPFCNPJ As System.Windows.Forms.MaskedTextBox
    Public WithEvents gdvParcelamento As System.Windows.Forms.DataGridView
    Friend WithEvents IdCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomeCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Documento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiaFechamentoFidelidade As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LimiteCredito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroParcela As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vencimento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHEQUEADD As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CHEQUENUMERO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHEQUEEMITENTE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHEQUENUMEROBANCO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHEQUEVENCIMENTO As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
