<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_visualiza_conta_receber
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitulo1 = New System.Windows.Forms.Label()
        Me.textCodigoContaReceber = New System.Windows.Forms.TextBox()
        Me.gdvContaPrincipal = New System.Windows.Forms.DataGridView()
        Me.Acoes = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IdContaReceber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroParcela = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorParcela = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaldoReceber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Juros = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Multa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdDiasPagamentoAberto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataVencimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContaPaga = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataPagamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PAGAR = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.PARCIAL = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.RECIBO = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataLancamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdOs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeClienteCurto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdParcelamentoConta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdPessoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPagoNoParcial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTitulo4 = New System.Windows.Forms.Label()
        Me.lblTitulo2 = New System.Windows.Forms.Label()
        Me.lblTitulo3 = New System.Windows.Forms.Label()
        Me.textCliente = New System.Windows.Forms.TextBox()
        Me.lblTitulo5 = New System.Windows.Forms.Label()
        Me.lblTitulo7 = New System.Windows.Forms.Label()
        Me.lblTitulo6 = New System.Windows.Forms.Label()
        Me.lblTotais = New System.Windows.Forms.Label()
        Me.textDataLancamentoDe = New System.Windows.Forms.MaskedTextBox()
        Me.textDataLancamentoAte = New System.Windows.Forms.MaskedTextBox()
        Me.textDataVendimentoAte = New System.Windows.Forms.MaskedTextBox()
        Me.textDataVendimentoDe = New System.Windows.Forms.MaskedTextBox()
        Me.textPagamentoAte = New System.Windows.Forms.MaskedTextBox()
        Me.textPagamentoDe = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dropStatusPagamento = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.textNumeroTrocas = New System.Windows.Forms.TextBox()
        Me.lblTotalSelecionado = New System.Windows.Forms.Label()
        Me.btSelecionarTodas = New System.Windows.Forms.Button()
        Me.btPagarVariasContas = New System.Windows.Forms.Button()
        Me.btImprimirReciboGeral = New System.Windows.Forms.Button()
        Me.btBuscarCliente = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        CType(Me.gdvContaPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo1
        '
        Me.lblTitulo1.AutoSize = True
        Me.lblTitulo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo1.Location = New System.Drawing.Point(-1, 2)
        Me.lblTitulo1.Name = "lblTitulo1"
        Me.lblTitulo1.Size = New System.Drawing.Size(376, 20)
        Me.lblTitulo1.TabIndex = 1
        Me.lblTitulo1.Text = "Recebimento de Contas a Receber de Cliente"
        '
        'textCodigoContaReceber
        '
        Me.textCodigoContaReceber.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCodigoContaReceber.Location = New System.Drawing.Point(78, 29)
        Me.textCodigoContaReceber.MaxLength = 50
        Me.textCodigoContaReceber.Name = "textCodigoContaReceber"
        Me.textCodigoContaReceber.Size = New System.Drawing.Size(152, 38)
        Me.textCodigoContaReceber.TabIndex = 0
        '
        'gdvContaPrincipal
        '
        Me.gdvContaPrincipal.AllowUserToAddRows = False
        Me.gdvContaPrincipal.AllowUserToDeleteRows = False
        Me.gdvContaPrincipal.AllowUserToResizeColumns = False
        Me.gdvContaPrincipal.AllowUserToResizeRows = False
        Me.gdvContaPrincipal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvContaPrincipal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Acoes, Me.IdContaReceber, Me.NumeroParcela, Me.ValorTotal, Me.ValorParcela, Me.SaldoReceber, Me.Juros, Me.Multa, Me.QtdDiasPagamentoAberto, Me.DataVencimento, Me.ValorPago, Me.ContaPaga, Me.DataPagamento, Me.PAGAR, Me.PARCIAL, Me.RECIBO, Me.DataLancamento, Me.IdOs, Me.NomeClienteCurto, Me.IdParcelamentoConta, Me.IdPessoa, Me.NomeCliente, Me.TotalPagoNoParcial})
        Me.gdvContaPrincipal.Location = New System.Drawing.Point(3, 122)
        Me.gdvContaPrincipal.MultiSelect = False
        Me.gdvContaPrincipal.Name = "gdvContaPrincipal"
        Me.gdvContaPrincipal.RowHeadersVisible = False
        Me.gdvContaPrincipal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvContaPrincipal.Size = New System.Drawing.Size(1006, 332)
        Me.gdvContaPrincipal.TabIndex = 4
        '
        'Acoes
        '
        Me.Acoes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Acoes.HeaderText = ""
        Me.Acoes.Name = "Acoes"
        Me.Acoes.Width = 5
        '
        'IdContaReceber
        '
        Me.IdContaReceber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdContaReceber.DataPropertyName = "IdContaReceber"
        Me.IdContaReceber.HeaderText = "Conta"
        Me.IdContaReceber.Name = "IdContaReceber"
        Me.IdContaReceber.ReadOnly = True
        Me.IdContaReceber.Width = 60
        '
        'NumeroParcela
        '
        Me.NumeroParcela.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.NumeroParcela.DataPropertyName = "NumeroParcela"
        Me.NumeroParcela.HeaderText = "NP"
        Me.NumeroParcela.Name = "NumeroParcela"
        Me.NumeroParcela.ReadOnly = True
        Me.NumeroParcela.Width = 47
        '
        'ValorTotal
        '
        Me.ValorTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ValorTotal.DataPropertyName = "ValorTotal"
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.ValorTotal.DefaultCellStyle = DataGridViewCellStyle1
        Me.ValorTotal.HeaderText = "Total"
        Me.ValorTotal.Name = "ValorTotal"
        Me.ValorTotal.ReadOnly = True
        Me.ValorTotal.Width = 56
        '
        'ValorParcela
        '
        Me.ValorParcela.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ValorParcela.DataPropertyName = "ValorParcela"
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.ValorParcela.DefaultCellStyle = DataGridViewCellStyle2
        Me.ValorParcela.HeaderText = "Parc."
        Me.ValorParcela.Name = "ValorParcela"
        Me.ValorParcela.ReadOnly = True
        Me.ValorParcela.Width = 57
        '
        'SaldoReceber
        '
        Me.SaldoReceber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.SaldoReceber.DataPropertyName = "SaldoReceber"
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.SaldoReceber.DefaultCellStyle = DataGridViewCellStyle5
        Me.SaldoReceber.HeaderText = "Saldo Receber"
        Me.SaldoReceber.Name = "SaldoReceber"
        Me.SaldoReceber.ReadOnly = True
        Me.SaldoReceber.Width = 95
        '
        'Juros
        '
        Me.Juros.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Juros.DataPropertyName = "Juros"
        DataGridViewCellStyle6.Format = "N2"
        Me.Juros.DefaultCellStyle = DataGridViewCellStyle6
        Me.Juros.HeaderText = "Juros"
        Me.Juros.Name = "Juros"
        Me.Juros.ReadOnly = True
        Me.Juros.Width = 57
        '
        'Multa
        '
        Me.Multa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Multa.DataPropertyName = "Multa"
        DataGridViewCellStyle3.Format = "N2"
        Me.Multa.DefaultCellStyle = DataGridViewCellStyle3
        Me.Multa.HeaderText = "Multa"
        Me.Multa.Name = "Multa"
        Me.Multa.ReadOnly = True
        Me.Multa.Width = 58
        '
        'QtdDiasPagamentoAberto
        '
        Me.QtdDiasPagamentoAberto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.QtdDiasPagamentoAberto.DataPropertyName = "QtdDiasPagamentoAberto"
        Me.QtdDiasPagamentoAberto.HeaderText = "Dias Aberto"
        Me.QtdDiasPagamentoAberto.Name = "QtdDiasPagamentoAberto"
        Me.QtdDiasPagamentoAberto.ReadOnly = True
        Me.QtdDiasPagamentoAberto.Width = 80
        '
        'DataVencimento
        '
        Me.DataVencimento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataVencimento.DataPropertyName = "DataVencimento"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataVencimento.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataVencimento.HeaderText = "Vencimento"
        Me.DataVencimento.Name = "DataVencimento"
        Me.DataVencimento.ReadOnly = True
        Me.DataVencimento.Width = 88
        '
        'ValorPago
        '
        Me.ValorPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ValorPago.DataPropertyName = "ValorPago"
        DataGridViewCellStyle9.Format = "N2"
        Me.ValorPago.DefaultCellStyle = DataGridViewCellStyle9
        Me.ValorPago.HeaderText = "V. Pago"
        Me.ValorPago.Name = "ValorPago"
        Me.ValorPago.ReadOnly = True
        Me.ValorPago.Width = 65
        '
        'ContaPaga
        '
        Me.ContaPaga.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ContaPaga.DataPropertyName = "ContaPaga"
        Me.ContaPaga.HeaderText = "PAGA"
        Me.ContaPaga.Name = "ContaPaga"
        Me.ContaPaga.ReadOnly = True
        Me.ContaPaga.Width = 61
        '
        'DataPagamento
        '
        Me.DataPagamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataPagamento.DataPropertyName = "DataPagamento"
        DataGridViewCellStyle7.Format = "d"
        Me.DataPagamento.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataPagamento.HeaderText = "Data Pagto"
        Me.DataPagamento.Name = "DataPagamento"
        Me.DataPagamento.ReadOnly = True
        Me.DataPagamento.Width = 79
        '
        'PAGAR
        '
        Me.PAGAR.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.PAGAR.HeaderText = "PAGAR"
        Me.PAGAR.Name = "PAGAR"
        Me.PAGAR.Text = "Pagar"
        Me.PAGAR.UseColumnTextForButtonValue = True
        Me.PAGAR.Width = 50
        '
        'PARCIAL
        '
        Me.PARCIAL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.PARCIAL.HeaderText = "PARCIAL"
        Me.PARCIAL.Name = "PARCIAL"
        Me.PARCIAL.Text = "Ad.Parcial"
        Me.PARCIAL.UseColumnTextForButtonValue = True
        Me.PARCIAL.Width = 58
        '
        'RECIBO
        '
        Me.RECIBO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.RECIBO.HeaderText = "RECIBO"
        Me.RECIBO.Name = "RECIBO"
        Me.RECIBO.Text = "Imprimir"
        Me.RECIBO.UseColumnTextForButtonValue = True
        Me.RECIBO.Width = 53
        '
        'DataLancamento
        '
        Me.DataLancamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataLancamento.DataPropertyName = "DataLancamento"
        DataGridViewCellStyle8.Format = "d"
        Me.DataLancamento.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataLancamento.HeaderText = "Lançamento"
        Me.DataLancamento.Name = "DataLancamento"
        Me.DataLancamento.ReadOnly = True
        Me.DataLancamento.Width = 91
        '
        'IdOs
        '
        Me.IdOs.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdOs.DataPropertyName = "IdOs"
        Me.IdOs.HeaderText = "OS"
        Me.IdOs.Name = "IdOs"
        Me.IdOs.ReadOnly = True
        Me.IdOs.Width = 47
        '
        'NomeClienteCurto
        '
        Me.NomeClienteCurto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.NomeClienteCurto.DataPropertyName = "NomeClienteCurto"
        Me.NomeClienteCurto.HeaderText = "Cliente"
        Me.NomeClienteCurto.Name = "NomeClienteCurto"
        Me.NomeClienteCurto.ReadOnly = True
        Me.NomeClienteCurto.Width = 64
        '
        'IdParcelamentoConta
        '
        Me.IdParcelamentoConta.DataPropertyName = "IdParcelamentoConta"
        Me.IdParcelamentoConta.HeaderText = "IdContaParcela"
        Me.IdParcelamentoConta.Name = "IdParcelamentoConta"
        Me.IdParcelamentoConta.ReadOnly = True
        Me.IdParcelamentoConta.Visible = False
        '
        'IdPessoa
        '
        Me.IdPessoa.DataPropertyName = "IdPessoa"
        Me.IdPessoa.HeaderText = "IdPessoa"
        Me.IdPessoa.Name = "IdPessoa"
        Me.IdPessoa.ReadOnly = True
        Me.IdPessoa.Visible = False
        '
        'NomeCliente
        '
        Me.NomeCliente.DataPropertyName = "NomeCliente"
        Me.NomeCliente.HeaderText = "NomeCliente"
        Me.NomeCliente.Name = "NomeCliente"
        Me.NomeCliente.ReadOnly = True
        Me.NomeCliente.Visible = False
        '
        'TotalPagoNoParcial
        '
        Me.TotalPagoNoParcial.DataPropertyName = "TotalPagoNoParcial"
        Me.TotalPagoNoParcial.HeaderText = "TotalPagoNoParcial"
        Me.TotalPagoNoParcial.Name = "TotalPagoNoParcial"
        Me.TotalPagoNoParcial.ReadOnly = True
        Me.TotalPagoNoParcial.Visible = False
        '
        'lblTitulo4
        '
        Me.lblTitulo4.AutoSize = True
        Me.lblTitulo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo4.Location = New System.Drawing.Point(241, 32)
        Me.lblTitulo4.Name = "lblTitulo4"
        Me.lblTitulo4.Size = New System.Drawing.Size(117, 20)
        Me.lblTitulo4.TabIndex = 5
        Me.lblTitulo4.Text = "Lançadas de:"
        '
        'lblTitulo2
        '
        Me.lblTitulo2.AutoSize = True
        Me.lblTitulo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo2.Location = New System.Drawing.Point(-1, 32)
        Me.lblTitulo2.Name = "lblTitulo2"
        Me.lblTitulo2.Size = New System.Drawing.Size(79, 20)
        Me.lblTitulo2.TabIndex = 6
        Me.lblTitulo2.Text = "N. Conta"
        '
        'lblTitulo3
        '
        Me.lblTitulo3.AutoSize = True
        Me.lblTitulo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo3.Location = New System.Drawing.Point(-1, 88)
        Me.lblTitulo3.Name = "lblTitulo3"
        Me.lblTitulo3.Size = New System.Drawing.Size(65, 20)
        Me.lblTitulo3.TabIndex = 8
        Me.lblTitulo3.Text = "Cliente"
        '
        'textCliente
        '
        Me.textCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCliente.Location = New System.Drawing.Point(78, 78)
        Me.textCliente.MaxLength = 50
        Me.textCliente.Name = "textCliente"
        Me.textCliente.Size = New System.Drawing.Size(110, 38)
        Me.textCliente.TabIndex = 1
        '
        'lblTitulo5
        '
        Me.lblTitulo5.AutoSize = True
        Me.lblTitulo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo5.Location = New System.Drawing.Point(475, 33)
        Me.lblTitulo5.Name = "lblTitulo5"
        Me.lblTitulo5.Size = New System.Drawing.Size(42, 20)
        Me.lblTitulo5.TabIndex = 10
        Me.lblTitulo5.Text = "Até:"
        '
        'lblTitulo7
        '
        Me.lblTitulo7.AutoSize = True
        Me.lblTitulo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo7.Location = New System.Drawing.Point(475, 63)
        Me.lblTitulo7.Name = "lblTitulo7"
        Me.lblTitulo7.Size = New System.Drawing.Size(42, 20)
        Me.lblTitulo7.TabIndex = 15
        Me.lblTitulo7.Text = "Até:"
        '
        'lblTitulo6
        '
        Me.lblTitulo6.AutoSize = True
        Me.lblTitulo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo6.Location = New System.Drawing.Point(241, 63)
        Me.lblTitulo6.Name = "lblTitulo6"
        Me.lblTitulo6.Size = New System.Drawing.Size(134, 20)
        Me.lblTitulo6.TabIndex = 13
        Me.lblTitulo6.Text = "Vencimento de:"
        '
        'lblTotais
        '
        Me.lblTotais.AutoSize = True
        Me.lblTotais.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotais.Location = New System.Drawing.Point(-1, 458)
        Me.lblTotais.Name = "lblTotais"
        Me.lblTotais.Size = New System.Drawing.Size(76, 20)
        Me.lblTotais.TabIndex = 17
        Me.lblTotais.Text = "lblTotais"
        '
        'textDataLancamentoDe
        '
        Me.textDataLancamentoDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDataLancamentoDe.Location = New System.Drawing.Point(371, 29)
        Me.textDataLancamentoDe.Mask = "00/00/0000"
        Me.textDataLancamentoDe.Name = "textDataLancamentoDe"
        Me.textDataLancamentoDe.Size = New System.Drawing.Size(100, 26)
        Me.textDataLancamentoDe.TabIndex = 3
        Me.textDataLancamentoDe.ValidatingType = GetType(Date)
        '
        'textDataLancamentoAte
        '
        Me.textDataLancamentoAte.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDataLancamentoAte.Location = New System.Drawing.Point(521, 30)
        Me.textDataLancamentoAte.Mask = "00/00/0000"
        Me.textDataLancamentoAte.Name = "textDataLancamentoAte"
        Me.textDataLancamentoAte.Size = New System.Drawing.Size(100, 26)
        Me.textDataLancamentoAte.TabIndex = 4
        Me.textDataLancamentoAte.ValidatingType = GetType(Date)
        '
        'textDataVendimentoAte
        '
        Me.textDataVendimentoAte.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDataVendimentoAte.Location = New System.Drawing.Point(521, 60)
        Me.textDataVendimentoAte.Mask = "00/00/0000"
        Me.textDataVendimentoAte.Name = "textDataVendimentoAte"
        Me.textDataVendimentoAte.Size = New System.Drawing.Size(100, 26)
        Me.textDataVendimentoAte.TabIndex = 6
        Me.textDataVendimentoAte.ValidatingType = GetType(Date)
        '
        'textDataVendimentoDe
        '
        Me.textDataVendimentoDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDataVendimentoDe.Location = New System.Drawing.Point(371, 60)
        Me.textDataVendimentoDe.Mask = "00/00/0000"
        Me.textDataVendimentoDe.Name = "textDataVendimentoDe"
        Me.textDataVendimentoDe.Size = New System.Drawing.Size(100, 26)
        Me.textDataVendimentoDe.TabIndex = 5
        Me.textDataVendimentoDe.ValidatingType = GetType(Date)
        '
        'textPagamentoAte
        '
        Me.textPagamentoAte.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textPagamentoAte.Location = New System.Drawing.Point(521, 90)
        Me.textPagamentoAte.Mask = "00/00/0000"
        Me.textPagamentoAte.Name = "textPagamentoAte"
        Me.textPagamentoAte.Size = New System.Drawing.Size(100, 26)
        Me.textPagamentoAte.TabIndex = 8
        Me.textPagamentoAte.ValidatingType = GetType(Date)
        '
        'textPagamentoDe
        '
        Me.textPagamentoDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textPagamentoDe.Location = New System.Drawing.Point(371, 90)
        Me.textPagamentoDe.Mask = "00/00/0000"
        Me.textPagamentoDe.Name = "textPagamentoDe"
        Me.textPagamentoDe.Size = New System.Drawing.Size(100, 26)
        Me.textPagamentoDe.TabIndex = 7
        Me.textPagamentoDe.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(475, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Até:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(241, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 20)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Pagas de:"
        '
        'dropStatusPagamento
        '
        Me.dropStatusPagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropStatusPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropStatusPagamento.FormattingEnabled = True
        Me.dropStatusPagamento.Items.AddRange(New Object() {"Todas", "Pagas", "Não Pagas"})
        Me.dropStatusPagamento.Location = New System.Drawing.Point(627, 90)
        Me.dropStatusPagamento.Name = "dropStatusPagamento"
        Me.dropStatusPagamento.Size = New System.Drawing.Size(225, 26)
        Me.dropStatusPagamento.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(623, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 20)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Status"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(623, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 20)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "N. Troca"
        '
        'textNumeroTrocas
        '
        Me.textNumeroTrocas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroTrocas.Location = New System.Drawing.Point(700, 30)
        Me.textNumeroTrocas.MaxLength = 50
        Me.textNumeroTrocas.Name = "textNumeroTrocas"
        Me.textNumeroTrocas.Size = New System.Drawing.Size(152, 26)
        Me.textNumeroTrocas.TabIndex = 29
        '
        'lblTotalSelecionado
        '
        Me.lblTotalSelecionado.AutoSize = True
        Me.lblTotalSelecionado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSelecionado.Location = New System.Drawing.Point(727, 543)
        Me.lblTotalSelecionado.Name = "lblTotalSelecionado"
        Me.lblTotalSelecionado.Size = New System.Drawing.Size(166, 20)
        Me.lblTotalSelecionado.TabIndex = 31
        Me.lblTotalSelecionado.Text = "lblTotalSelecionado"
        '
        'btSelecionarTodas
        '
        Me.btSelecionarTodas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelecionarTodas.Image = My.Resources.Resources.checkbox_gdv2
        Me.btSelecionarTodas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSelecionarTodas.Location = New System.Drawing.Point(627, 502)
        Me.btSelecionarTodas.Name = "btSelecionarTodas"
        Me.btSelecionarTodas.Size = New System.Drawing.Size(185, 36)
        Me.btSelecionarTodas.TabIndex = 33
        Me.btSelecionarTodas.Text = "Marcar/Desmarcar Todos"
        Me.btSelecionarTodas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSelecionarTodas.UseVisualStyleBackColor = True
        '
        'btPagarVariasContas
        '
        Me.btPagarVariasContas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPagarVariasContas.Image = My.Resources.Resources.ok
        Me.btPagarVariasContas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPagarVariasContas.Location = New System.Drawing.Point(844, 502)
        Me.btPagarVariasContas.Name = "btPagarVariasContas"
        Me.btPagarVariasContas.Size = New System.Drawing.Size(165, 36)
        Me.btPagarVariasContas.TabIndex = 32
        Me.btPagarVariasContas.Text = "Receber Contas Selecionadas "
        Me.btPagarVariasContas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btPagarVariasContas.UseVisualStyleBackColor = True
        '
        'btImprimirReciboGeral
        '
        Me.btImprimirReciboGeral.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btImprimirReciboGeral.Image = My.Resources.Resources.orcamento_imprime_orcamento
        Me.btImprimirReciboGeral.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btImprimirReciboGeral.Location = New System.Drawing.Point(627, 460)
        Me.btImprimirReciboGeral.Name = "btImprimirReciboGeral"
        Me.btImprimirReciboGeral.Size = New System.Drawing.Size(382, 36)
        Me.btImprimirReciboGeral.TabIndex = 12
        Me.btImprimirReciboGeral.Text = "Imprime Recibo da Contas Selecionas e PAGAS"
        Me.btImprimirReciboGeral.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btImprimirReciboGeral.UseVisualStyleBackColor = True
        '
        'btBuscarCliente
        '
        Me.btBuscarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscarCliente.Image = My.Resources.Resources.buscar
        Me.btBuscarCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscarCliente.Location = New System.Drawing.Point(190, 78)
        Me.btBuscarCliente.Name = "btBuscarCliente"
        Me.btBuscarCliente.Size = New System.Drawing.Size(40, 38)
        Me.btBuscarCliente.TabIndex = 2
        Me.btBuscarCliente.UseVisualStyleBackColor = True
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.Location = New System.Drawing.Point(858, 79)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(151, 38)
        Me.btFechar.TabIndex = 11
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = My.Resources.Resources.ok
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.Location = New System.Drawing.Point(858, 29)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(151, 36)
        Me.btBuscar.TabIndex = 10
        Me.btBuscar.Text = "F5 - Buscar"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'frm_visualiza_conta_receber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1011, 595)
        Me.ControlBox = False
        Me.Controls.Add(Me.btSelecionarTodas)
        Me.Controls.Add(Me.btPagarVariasContas)
        Me.Controls.Add(Me.lblTotalSelecionado)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.textNumeroTrocas)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dropStatusPagamento)
        Me.Controls.Add(Me.textPagamentoAte)
        Me.Controls.Add(Me.textPagamentoDe)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btImprimirReciboGeral)
        Me.Controls.Add(Me.textDataVendimentoAte)
        Me.Controls.Add(Me.textDataVendimentoDe)
        Me.Controls.Add(Me.textDataLancamentoAte)
        Me.Controls.Add(Me.textDataLancamentoDe)
        Me.Controls.Add(Me.lblTotais)
        Me.Controls.Add(Me.lblTitulo7)
        Me.Controls.Add(Me.lblTitulo6)
        Me.Controls.Add(Me.btBuscarCliente)
        Me.Controls.Add(Me.lblTitulo5)
        Me.Controls.Add(Me.lblTitulo3)
        Me.Controls.Add(Me.textCliente)
        Me.Controls.Add(Me.lblTitulo2)
        Me.Controls.Add(Me.lblTitulo4)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.gdvContaPrincipal)
        Me.Controls.Add(Me.textCodigoContaReceber)
        Me.Controls.Add(Me.lblTitulo1)
        Me.Controls.Add(Me.btBuscar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_visualiza_conta_receber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.gdvContaPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btBuscar As System.Windows.Forms.Button
    Friend WithEvents lblTitulo1 As System.Windows.Forms.Label
    Friend WithEvents textCodigoContaReceber As System.Windows.Forms.TextBox
    Friend WithEvents gdvContaPrincipal As System.Windows.Forms.DataGridView
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents lblTitulo4 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo2 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo3 As System.Windows.Forms.Label
    Friend WithEvents textCliente As System.Windows.Forms.TextBox
    Friend WithEvents lblTitulo5 As System.Windows.Forms.Label
    Friend WithEvents btBuscarCliente As System.Windows.Forms.Button
    Friend WithEvents lblTitulo7 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo6 As System.Windows.Forms.Label
    Friend WithEvents lblTotais As System.Windows.Forms.Label
    Friend WithEvents textDataLancamentoDe As System.Windows.Forms.MaskedTextBox
    Friend WithEvents textDataLancamentoAte As System.Windows.Forms.MaskedTextBox
    Friend WithEvents textDataVendimentoAte As System.Windows.Forms.MaskedTextBox
    Friend WithEvents textDataVendimentoDe As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btImprimirReciboGeral As System.Windows.Forms.Button
    Friend WithEvents textPagamentoAte As System.Windows.Forms.MaskedTextBox
    Friend WithEvents textPagamentoDe As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dropStatusPagamento As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents textNumeroTrocas As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalSelecionado As System.Windows.Forms.Label
    Friend WithEvents btPagarVariasContas As System.Windows.Forms.Button
    Friend WithEvents Acoes As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdContaReceber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroParcela As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorParcela As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaldoReceber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Juros As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Multa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtdDiasPagamentoAberto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataVencimento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContaPaga As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataPagamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PAGAR As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents PARCIAL As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents RECIBO As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataLancamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdOs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeClienteCurto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdParcelamentoConta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdPessoa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPagoNoParcial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btSelecionarTodas As System.Windows.Forms.Button
End Class
