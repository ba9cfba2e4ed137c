<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_manutencao_tickets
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dataSelecao = New System.Windows.Forms.MonthCalendar()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.lbltTitulo = New System.Windows.Forms.Label()
        Me.gdvCupons = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.textNumeroTicket = New System.Windows.Forms.TextBox()
        Me.textNumeroCaixa = New System.Windows.Forms.TextBox()
        Me.textCPFCNPJ = New System.Windows.Forms.TextBox()
        Me.textCodigoCliente = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btConsultarCliente = New System.Windows.Forms.Button()
        Me.lblCountRegistros = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dropTipoCupom = New System.Windows.Forms.ComboBox()
        Me.btGerarCupomFiscal = New System.Windows.Forms.Button()
        Me.lblTotalSelecionado = New System.Windows.Forms.Label()
        Me.lblInfoGeracaoCupom = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Selecionar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NumeroCupom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroCaixa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Operador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdOrcamentoLocal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.REIMPRIMECUPOM = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.QtdCFe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmitirNFCE = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.IMPRIMECARNE = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ORCAMENTO = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.CANCELARERP = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.REENVIASAT = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Finalizadoras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItensCupom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Troco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdOperador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desconto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeClienteFidelidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoClienteFidelidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarneCrediarioFidelidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdFilial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DadosClienteEntregaIdClienteLocal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DadosOrcamentoLocal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DadosClienteEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gdvCupons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataSelecao
        '
        Me.dataSelecao.Location = New System.Drawing.Point(4, 3)
        Me.dataSelecao.Margin = New System.Windows.Forms.Padding(14)
        Me.dataSelecao.MaxSelectionCount = 1
        Me.dataSelecao.Name = "dataSelecao"
        Me.dataSelecao.TabIndex = 7
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(1176, 58)
        Me.btFechar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(255, 63)
        Me.btFechar.TabIndex = 1
        Me.btFechar.Text = "Fechar (F4)"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(1176, 189)
        Me.btBuscar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(255, 63)
        Me.btBuscar.TabIndex = 0
        Me.btBuscar.Text = "Buscar (F5)"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'lbltTitulo
        '
        Me.lbltTitulo.AutoSize = True
        Me.lbltTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltTitulo.Location = New System.Drawing.Point(585, 3)
        Me.lbltTitulo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltTitulo.Name = "lbltTitulo"
        Me.lbltTitulo.Size = New System.Drawing.Size(346, 36)
        Me.lbltTitulo.TabIndex = 3
        Me.lbltTitulo.Text = "Buscar Tickets de Venda"
        '
        'gdvCupons
        '
        Me.gdvCupons.AllowUserToAddRows = False
        Me.gdvCupons.AllowUserToDeleteRows = False
        Me.gdvCupons.AllowUserToResizeColumns = False
        Me.gdvCupons.AllowUserToResizeRows = False
        Me.gdvCupons.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.gdvCupons.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvCupons.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selecionar, Me.NumeroCupom, Me.TP, Me.NumeroCaixa, Me.Valor, Me.Data, Me.Operador, Me.NomeVendedor, Me.Documento, Me.Cliente, Me.IdOrcamentoLocal, Me.REIMPRIMECUPOM, Me.QtdCFe, Me.EmitirNFCE, Me.IMPRIMECARNE, Me.ORCAMENTO, Me.CANCELARERP, Me.REENVIASAT, Me.Finalizadoras, Me.ItensCupom, Me.Troco, Me.IdOperador, Me.Desconto, Me.NomeClienteFidelidade, Me.CodigoClienteFidelidade, Me.CarneCrediarioFidelidade, Me.IdFilial, Me.DadosClienteEntregaIdClienteLocal, Me.DadosOrcamentoLocal, Me.DadosClienteEntrega})
        Me.gdvCupons.EnableHeadersVisualStyles = False
        Me.gdvCupons.Location = New System.Drawing.Point(4, 254)
        Me.gdvCupons.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gdvCupons.MultiSelect = False
        Me.gdvCupons.Name = "gdvCupons"
        Me.gdvCupons.RowHeadersVisible = False
        Me.gdvCupons.RowHeadersWidth = 62
        Me.gdvCupons.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvCupons.Size = New System.Drawing.Size(1430, 511)
        Me.gdvCupons.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(351, 114)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 29)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "N. Ticket"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(351, 218)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 29)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "N. Caixa"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(351, 168)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 29)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "CPF/CNPJ"
        '
        'textNumeroTicket
        '
        Me.textNumeroTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroTicket.Location = New System.Drawing.Point(522, 109)
        Me.textNumeroTicket.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNumeroTicket.MaxLength = 50
        Me.textNumeroTicket.Name = "textNumeroTicket"
        Me.textNumeroTicket.Size = New System.Drawing.Size(638, 35)
        Me.textNumeroTicket.TabIndex = 4
        '
        'textNumeroCaixa
        '
        Me.textNumeroCaixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroCaixa.Location = New System.Drawing.Point(522, 212)
        Me.textNumeroCaixa.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNumeroCaixa.MaxLength = 3
        Me.textNumeroCaixa.Name = "textNumeroCaixa"
        Me.textNumeroCaixa.Size = New System.Drawing.Size(178, 35)
        Me.textNumeroCaixa.TabIndex = 6
        '
        'textCPFCNPJ
        '
        Me.textCPFCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCPFCNPJ.Location = New System.Drawing.Point(522, 162)
        Me.textCPFCNPJ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textCPFCNPJ.MaxLength = 50
        Me.textCPFCNPJ.Name = "textCPFCNPJ"
        Me.textCPFCNPJ.Size = New System.Drawing.Size(638, 35)
        Me.textCPFCNPJ.TabIndex = 5
        '
        'textCodigoCliente
        '
        Me.textCodigoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCodigoCliente.Location = New System.Drawing.Point(522, 60)
        Me.textCodigoCliente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textCodigoCliente.MaxLength = 50
        Me.textCodigoCliente.Name = "textCodigoCliente"
        Me.textCodigoCliente.Size = New System.Drawing.Size(178, 35)
        Me.textCodigoCliente.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(351, 65)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 29)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Código Cliente"
        '
        'btConsultarCliente
        '
        Me.btConsultarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConsultarCliente.Location = New System.Drawing.Point(1029, 58)
        Me.btConsultarCliente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btConsultarCliente.Name = "btConsultarCliente"
        Me.btConsultarCliente.Size = New System.Drawing.Size(134, 42)
        Me.btConsultarCliente.TabIndex = 3
        Me.btConsultarCliente.TabStop = False
        Me.btConsultarCliente.Text = "F7 - Buscar"
        Me.btConsultarCliente.UseVisualStyleBackColor = True
        '
        'lblCountRegistros
        '
        Me.lblCountRegistros.AutoSize = True
        Me.lblCountRegistros.Location = New System.Drawing.Point(1178, 128)
        Me.lblCountRegistros.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCountRegistros.Name = "lblCountRegistros"
        Me.lblCountRegistros.Size = New System.Drawing.Size(135, 20)
        Me.lblCountRegistros.TabIndex = 12
        Me.lblCountRegistros.Text = "lblCountRegistros"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(968, 215)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 29)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Tipo"
        '
        'dropTipoCupom
        '
        Me.dropTipoCupom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropTipoCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropTipoCupom.FormattingEnabled = True
        Me.dropTipoCupom.Location = New System.Drawing.Point(1029, 209)
        Me.dropTipoCupom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropTipoCupom.Name = "dropTipoCupom"
        Me.dropTipoCupom.Size = New System.Drawing.Size(132, 34)
        Me.dropTipoCupom.TabIndex = 14
        '
        'btGerarCupomFiscal
        '
        Me.btGerarCupomFiscal.Location = New System.Drawing.Point(258, 772)
        Me.btGerarCupomFiscal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btGerarCupomFiscal.Name = "btGerarCupomFiscal"
        Me.btGerarCupomFiscal.Size = New System.Drawing.Size(278, 35)
        Me.btGerarCupomFiscal.TabIndex = 15
        Me.btGerarCupomFiscal.Text = "Gerar e não imprimir Cupom Fiscal"
        Me.btGerarCupomFiscal.UseVisualStyleBackColor = True
        '
        'lblTotalSelecionado
        '
        Me.lblTotalSelecionado.AutoSize = True
        Me.lblTotalSelecionado.Location = New System.Drawing.Point(4, 775)
        Me.lblTotalSelecionado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalSelecionado.Name = "lblTotalSelecionado"
        Me.lblTotalSelecionado.Size = New System.Drawing.Size(147, 20)
        Me.lblTotalSelecionado.TabIndex = 16
        Me.lblTotalSelecionado.Text = "lblTotalSelecionado"
        '
        'lblInfoGeracaoCupom
        '
        Me.lblInfoGeracaoCupom.AutoSize = True
        Me.lblInfoGeracaoCupom.Location = New System.Drawing.Point(542, 780)
        Me.lblInfoGeracaoCupom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfoGeracaoCupom.Name = "lblInfoGeracaoCupom"
        Me.lblInfoGeracaoCupom.Size = New System.Drawing.Size(428, 20)
        Me.lblInfoGeracaoCupom.TabIndex = 17
        Me.lblInfoGeracaoCupom.Text = "Esta opção não imprime e não pergunta se quer CPF/CNPJ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1178, 163)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 20)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "lblTotal"
        '
        'Selecionar
        '
        Me.Selecionar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Selecionar.HeaderText = ""
        Me.Selecionar.MinimumWidth = 8
        Me.Selecionar.Name = "Selecionar"
        Me.Selecionar.Width = 8
        '
        'NumeroCupom
        '
        Me.NumeroCupom.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.NumeroCupom.DataPropertyName = "NumeroCupom"
        Me.NumeroCupom.HeaderText = "N."
        Me.NumeroCupom.MinimumWidth = 8
        Me.NumeroCupom.Name = "NumeroCupom"
        Me.NumeroCupom.ReadOnly = True
        Me.NumeroCupom.Width = 60
        '
        'TP
        '
        Me.TP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.TP.DataPropertyName = "TipoCupom"
        Me.TP.HeaderText = "TP"
        Me.TP.MinimumWidth = 8
        Me.TP.Name = "TP"
        Me.TP.ReadOnly = True
        Me.TP.Width = 64
        '
        'NumeroCaixa
        '
        Me.NumeroCaixa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.NumeroCaixa.DataPropertyName = "NumeroCaixa"
        Me.NumeroCaixa.HeaderText = "Cx"
        Me.NumeroCaixa.MinimumWidth = 8
        Me.NumeroCaixa.Name = "NumeroCaixa"
        Me.NumeroCaixa.ReadOnly = True
        Me.NumeroCaixa.Width = 63
        '
        'Valor
        '
        Me.Valor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Valor.DataPropertyName = "Valor"
        DataGridViewCellStyle1.Format = "n2"
        Me.Valor.DefaultCellStyle = DataGridViewCellStyle1
        Me.Valor.HeaderText = "Valor"
        Me.Valor.MinimumWidth = 8
        Me.Valor.Name = "Valor"
        Me.Valor.ReadOnly = True
        Me.Valor.Width = 82
        '
        'Data
        '
        Me.Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Data.DataPropertyName = "Data"
        Me.Data.HeaderText = "Data"
        Me.Data.MinimumWidth = 8
        Me.Data.Name = "Data"
        Me.Data.ReadOnly = True
        Me.Data.Width = 80
        '
        'Operador
        '
        Me.Operador.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Operador.DataPropertyName = "Operador"
        Me.Operador.HeaderText = "Operador"
        Me.Operador.MinimumWidth = 8
        Me.Operador.Name = "Operador"
        Me.Operador.ReadOnly = True
        Me.Operador.Width = 112
        '
        'NomeVendedor
        '
        Me.NomeVendedor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.NomeVendedor.DataPropertyName = "NomeVendedor"
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NomeVendedor.DefaultCellStyle = DataGridViewCellStyle2
        Me.NomeVendedor.HeaderText = "Vendedor"
        Me.NomeVendedor.MinimumWidth = 8
        Me.NomeVendedor.Name = "NomeVendedor"
        Me.NomeVendedor.ReadOnly = True
        Me.NomeVendedor.Width = 115
        '
        'Documento
        '
        Me.Documento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Documento.DataPropertyName = "Documento"
        Me.Documento.HeaderText = "Documento NF"
        Me.Documento.MinimumWidth = 8
        Me.Documento.Name = "Documento"
        Me.Documento.ReadOnly = True
        Me.Documento.Width = 153
        '
        'Cliente
        '
        Me.Cliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Cliente.DataPropertyName = "DadosClientePontuacao"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Cliente.DefaultCellStyle = DataGridViewCellStyle3
        Me.Cliente.HeaderText = "Cliente"
        Me.Cliente.MinimumWidth = 8
        Me.Cliente.Name = "Cliente"
        Me.Cliente.ReadOnly = True
        Me.Cliente.Width = 94
        '
        'IdOrcamentoLocal
        '
        Me.IdOrcamentoLocal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdOrcamentoLocal.DataPropertyName = "IdOrcamentoLocal"
        Me.IdOrcamentoLocal.HeaderText = "Orçamento"
        Me.IdOrcamentoLocal.MinimumWidth = 8
        Me.IdOrcamentoLocal.Name = "IdOrcamentoLocal"
        Me.IdOrcamentoLocal.ReadOnly = True
        Me.IdOrcamentoLocal.Width = 124
        '
        'REIMPRIMECUPOM
        '
        Me.REIMPRIMECUPOM.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.REIMPRIMECUPOM.HeaderText = "TICKET"
        Me.REIMPRIMECUPOM.MinimumWidth = 8
        Me.REIMPRIMECUPOM.Name = "REIMPRIMECUPOM"
        Me.REIMPRIMECUPOM.ReadOnly = True
        Me.REIMPRIMECUPOM.Text = "Imprime"
        Me.REIMPRIMECUPOM.UseColumnTextForButtonValue = True
        Me.REIMPRIMECUPOM.Width = 70
        '
        'QtdCFe
        '
        Me.QtdCFe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.QtdCFe.DataPropertyName = "QtdCfeEmitidos"
        Me.QtdCFe.HeaderText = "CFe"
        Me.QtdCFe.MinimumWidth = 8
        Me.QtdCFe.Name = "QtdCFe"
        Me.QtdCFe.ReadOnly = True
        Me.QtdCFe.Width = 75
        '
        'EmitirNFCE
        '
        Me.EmitirNFCE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.EmitirNFCE.HeaderText = "Emite NFCe"
        Me.EmitirNFCE.MinimumWidth = 8
        Me.EmitirNFCE.Name = "EmitirNFCE"
        Me.EmitirNFCE.Text = "Emite NFCe"
        Me.EmitirNFCE.UseColumnTextForButtonValue = True
        Me.EmitirNFCE.Width = 101
        '
        'IMPRIMECARNE
        '
        Me.IMPRIMECARNE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IMPRIMECARNE.HeaderText = "CARNE"
        Me.IMPRIMECARNE.MinimumWidth = 8
        Me.IMPRIMECARNE.Name = "IMPRIMECARNE"
        Me.IMPRIMECARNE.Text = "Imprime"
        Me.IMPRIMECARNE.UseColumnTextForButtonValue = True
        Me.IMPRIMECARNE.Width = 71
        '
        'ORCAMENTO
        '
        Me.ORCAMENTO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ORCAMENTO.HeaderText = "ORC."
        Me.ORCAMENTO.MinimumWidth = 8
        Me.ORCAMENTO.Name = "ORCAMENTO"
        Me.ORCAMENTO.Text = "Imprime"
        Me.ORCAMENTO.UseColumnTextForButtonValue = True
        Me.ORCAMENTO.Width = 54
        '
        'CANCELARERP
        '
        Me.CANCELARERP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.CANCELARERP.HeaderText = "Cancelar"
        Me.CANCELARERP.MinimumWidth = 8
        Me.CANCELARERP.Name = "CANCELARERP"
        Me.CANCELARERP.ReadOnly = True
        Me.CANCELARERP.Text = "Cancelar"
        Me.CANCELARERP.UseColumnTextForButtonValue = True
        Me.CANCELARERP.Width = 78
        '
        'REENVIASAT
        '
        Me.REENVIASAT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.REENVIASAT.HeaderText = "Emite SAT"
        Me.REENVIASAT.MinimumWidth = 8
        Me.REENVIASAT.Name = "REENVIASAT"
        Me.REENVIASAT.ReadOnly = True
        Me.REENVIASAT.Text = "Emitir"
        Me.REENVIASAT.UseColumnTextForButtonValue = True
        Me.REENVIASAT.Width = 91
        '
        'Finalizadoras
        '
        Me.Finalizadoras.DataPropertyName = "FinalizadorasCupom"
        Me.Finalizadoras.HeaderText = "Finalizadoras"
        Me.Finalizadoras.MinimumWidth = 8
        Me.Finalizadoras.Name = "Finalizadoras"
        Me.Finalizadoras.ReadOnly = True
        Me.Finalizadoras.Visible = False
        Me.Finalizadoras.Width = 150
        '
        'ItensCupom
        '
        Me.ItensCupom.DataPropertyName = "ItensCupom"
        Me.ItensCupom.HeaderText = "ItensCupom"
        Me.ItensCupom.MinimumWidth = 8
        Me.ItensCupom.Name = "ItensCupom"
        Me.ItensCupom.ReadOnly = True
        Me.ItensCupom.Visible = False
        Me.ItensCupom.Width = 150
        '
        'Troco
        '
        Me.Troco.DataPropertyName = "Troco"
        Me.Troco.HeaderText = "Troco"
        Me.Troco.MinimumWidth = 8
        Me.Troco.Name = "Troco"
        Me.Troco.ReadOnly = True
        Me.Troco.Visible = False
        Me.Troco.Width = 150
        '
        'IdOperador
        '
        Me.IdOperador.DataPropertyName = "IdOperador"
        Me.IdOperador.HeaderText = "IdOperador"
        Me.IdOperador.MinimumWidth = 8
        Me.IdOperador.Name = "IdOperador"
        Me.IdOperador.ReadOnly = True
        Me.IdOperador.Visible = False
        Me.IdOperador.Width = 150
        '
        'Desconto
        '
        Me.Desconto.DataPropertyName = "Desconto"
        Me.Desconto.HeaderText = "Desconto"
        Me.Desconto.MinimumWidth = 8
        Me.Desconto.Name = "Desconto"
        Me.Desconto.ReadOnly = True
        Me.Desconto.Visible = False
        Me.Desconto.Width = 150
        '
        'NomeClienteFidelidade
        '
        Me.NomeClienteFidelidade.DataPropertyName = "NomeClienteFidelidade"
        Me.NomeClienteFidelidade.HeaderText = "NomeClienteFidelidade"
        Me.NomeClienteFidelidade.MinimumWidth = 8
        Me.NomeClienteFidelidade.Name = "NomeClienteFidelidade"
        Me.NomeClienteFidelidade.ReadOnly = True
        Me.NomeClienteFidelidade.Visible = False
        Me.NomeClienteFidelidade.Width = 150
        '
        'CodigoClienteFidelidade
        '
        Me.CodigoClienteFidelidade.DataPropertyName = "CodigoClienteFidelidade"
        Me.CodigoClienteFidelidade.HeaderText = "CodigoClienteFidelidade"
        Me.CodigoClienteFidelidade.MinimumWidth = 8
        Me.CodigoClienteFidelidade.Name = "CodigoClienteFidelidade"
        Me.CodigoClienteFidelidade.ReadOnly = True
        Me.CodigoClienteFidelidade.Visible = False
        Me.CodigoClienteFidelidade.Width = 150
        '
        'CarneCrediarioFidelidade
        '
        Me.CarneCrediarioFidelidade.DataPropertyName = "CarneCrediarioFidelidade"
        Me.CarneCrediarioFidelidade.HeaderText = "CarneCrediarioFidelidade"
        Me.CarneCrediarioFidelidade.MinimumWidth = 8
        Me.CarneCrediarioFidelidade.Name = "CarneCrediarioFidelidade"
        Me.CarneCrediarioFidelidade.ReadOnly = True
        Me.CarneCrediarioFidelidade.Visible = False
        Me.CarneCrediarioFidelidade.Width = 150
        '
        'IdFilial
        '
        Me.IdFilial.DataPropertyName = "IdFilial"
        Me.IdFilial.HeaderText = "IdFilial"
        Me.IdFilial.MinimumWidth = 8
        Me.IdFilial.Name = "IdFilial"
        Me.IdFilial.ReadOnly = True
        Me.IdFilial.Visible = False
        Me.IdFilial.Width = 150
        '
        'DadosClienteEntregaIdClienteLocal
        '
        Me.DadosClienteEntregaIdClienteLocal.DataPropertyName = "DadosClienteEntregaIdClienteLocal"
        Me.DadosClienteEntregaIdClienteLocal.HeaderText = "DadosClienteEntregaIdClienteLocal"
        Me.DadosClienteEntregaIdClienteLocal.MinimumWidth = 8
        Me.DadosClienteEntregaIdClienteLocal.Name = "DadosClienteEntregaIdClienteLocal"
        Me.DadosClienteEntregaIdClienteLocal.ReadOnly = True
        Me.DadosClienteEntregaIdClienteLocal.Visible = False
        Me.DadosClienteEntregaIdClienteLocal.Width = 150
        '
        'DadosOrcamentoLocal
        '
        Me.DadosOrcamentoLocal.DataPropertyName = "DadosOrcamentoLocal"
        Me.DadosOrcamentoLocal.HeaderText = "DadosOrcamentoLocal"
        Me.DadosOrcamentoLocal.MinimumWidth = 8
        Me.DadosOrcamentoLocal.Name = "DadosOrcamentoLocal"
        Me.DadosOrcamentoLocal.ReadOnly = True
        Me.DadosOrcamentoLocal.Visible = False
        Me.DadosOrcamentoLocal.Width = 150
        '
        'DadosClienteEntrega
        '
        Me.DadosClienteEntrega.DataPropertyName = "DadosClienteEntrega"
        Me.DadosClienteEntrega.HeaderText = "DadosClienteEntrega"
        Me.DadosClienteEntrega.MinimumWidth = 8
        Me.DadosClienteEntrega.Name = "DadosClienteEntrega"
        Me.DadosClienteEntrega.ReadOnly = True
        Me.DadosClienteEntrega.Visible = False
        Me.DadosClienteEntrega.Width = 150
        '
        'frm_manutencao_tickets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1437, 812)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblInfoGeracaoCupom)
        Me.Controls.Add(Me.lblTotalSelecionado)
        Me.Controls.Add(Me.btGerarCupomFiscal)
        Me.Controls.Add(Me.dropTipoCupom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblCountRegistros)
        Me.Controls.Add(Me.btConsultarCliente)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.textCodigoCliente)
        Me.Controls.Add(Me.textCPFCNPJ)
        Me.Controls.Add(Me.textNumeroCaixa)
        Me.Controls.Add(Me.textNumeroTicket)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gdvCupons)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.lbltTitulo)
        Me.Controls.Add(Me.dataSelecao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frm_manutencao_tickets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.gdvCupons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dataSelecao As Windows.Forms.MonthCalendar
    Friend WithEvents btFechar As Windows.Forms.Button
    Friend WithEvents btBuscar As Windows.Forms.Button
    Friend WithEvents lbltTitulo As Windows.Forms.Label
    Friend WithEvents gdvCupons As Windows.Forms.DataGridView
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents textNumeroTicket As Windows.Forms.TextBox
    Friend WithEvents textNumeroCaixa As Windows.Forms.TextBox
    Friend WithEvents textCPFCNPJ As Windows.Forms.TextBox
    Friend WithEvents textCodigoCliente As Windows.Forms.TextBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents btConsultarCliente As Windows.Forms.Button
    Friend WithEvents lblCountRegistros As Windows.Forms.Label
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents dropTipoCupom As Windows.Forms.ComboBox
    Friend WithEvents btGerarCupomFiscal As Windows.Forms.Button
    Friend WithEvents lblTotalSelecionado As Windows.Forms.Label
    Friend WithEvents lblInfoGeracaoCupom As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Selecionar As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NumeroCupom As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TP As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroCaixa As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valor As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Data As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Operador As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeVendedor As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Documento As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cliente As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdOrcamentoLocal As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REIMPRIMECUPOM As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents QtdCFe As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmitirNFCE As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents IMPRIMECARNE As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ORCAMENTO As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CANCELARERP As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents REENVIASAT As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Finalizadoras As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItensCupom As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Troco As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdOperador As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desconto As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeClienteFidelidade As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoClienteFidelidade As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarneCrediarioFidelidade As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdFilial As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DadosClienteEntregaIdClienteLocal As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DadosOrcamentoLocal As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DadosClienteEntrega As DataGridViewTextBoxColumn
End Class
