Partial Class frm_configuracoes_pdv
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_configuracoes_pdv))
        Me.tabNaoImpressoraNaoFiscal = New System.Windows.Forms.TabControl()
        Me.tabImpressoraNaoFiscal = New System.Windows.Forms.TabPage()
        Me.TabControlImpressoraOutrasConfiguracoes = New System.Windows.Forms.TabControl()
        Me.TabPageConfiguracoes = New System.Windows.Forms.TabPage()
        Me.textNumeroUltimaSessaoSAT = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dropObrigaClienteQdoGeraSaldo = New System.Windows.Forms.ComboBox()
        Me.textQtdPaginacao = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.textDescontoMaximo = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.dropImprimeEncomendasLocal = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.textDiretorioImpressaoLocal = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.dropAtivaSenhaParaExclusaoVenda = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.dropAtivaPontuacaoCliente = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.dropIntegraEstoque = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.dropAtivaFichaRetirada = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.textMaxParcelasCartaoCredito = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.textMaxParcelasFidelidade = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.dropAtivaOrcamento = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.textEspacoEntreLinhasImpressaoOrcamento = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dropAtivaVendedor = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.dropImpressoraOrcamentos = New System.Windows.Forms.ComboBox()
        Me.textQtdViasOrcamento = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.dropFixarF3F8Abertura = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.dropDesativaInfoCreditoDebito = New System.Windows.Forms.ComboBox()
        Me.textQtdItensCargaAutomatica = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.dropFormularioClienteEntrega = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.textQtdViasCupom = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblNomeImpressoraNaoFiscal = New System.Windows.Forms.Label()
        Me.dropAtivaPISCOFINSSimplesNacional = New System.Windows.Forms.ComboBox()
        Me.lblTTImpressoraRecibos = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dropImpressoraCupom = New System.Windows.Forms.ComboBox()
        Me.dropOptanteSimplesNcional = New System.Windows.Forms.ComboBox()
        Me.dropImpressoraRecibos = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dropAtivaComandaPreVenda = New System.Windows.Forms.ComboBox()
        Me.dropPerguntaImprimeCupom = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dropImprimeCupomCompletoFidelidade = New System.Windows.Forms.ComboBox()
        Me.dropAtivaRegistroDireto = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.dropImprimeCarneFidelidade = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dropSolicitaCPF = New System.Windows.Forms.ComboBox()
        Me.TabBalanca = New System.Windows.Forms.TabPage()
        Me.textDiretorioBalanca = New System.Windows.Forms.TextBox()
        Me.btProcurarDiretorioBalanca = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblTTDigitosCodigoBalanca = New System.Windows.Forms.Label()
        Me.textPosicaoPrecoPesoBalanca = New System.Windows.Forms.TextBox()
        Me.lblTTPosicaoPrecoPesoBalanca = New System.Windows.Forms.Label()
        Me.textDigitosCodigoBalanca = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPageBalancaCheckout = New System.Windows.Forms.TabPage()
        Me.textVelocidadeBalancaCheckOut = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btLeDadosParaTratarCheckOut = New System.Windows.Forms.Button()
        Me.textQtdBitsBalancaCheckOut = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CheckBoxAtivaBalancaCheckOut = New System.Windows.Forms.CheckBox()
        Me.textBoudRateBalancaCheckOut = New System.Windows.Forms.TextBox()
        Me.textPortaBalancaCheckOut = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabPageContratoFidelidade = New System.Windows.Forms.TabPage()
        Me.CheckBoxAtivaContratoFidelidade = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.textContratoFidelidadeDadosCredor = New System.Windows.Forms.TextBox()
        Me.TabPageLogo = New System.Windows.Forms.TabPage()
        Me.btRemoverLogoCFESat = New System.Windows.Forms.Button()
        Me.btSelecionaLogoCFESat = New System.Windows.Forms.Button()
        Me.PictureBoxLOGO = New System.Windows.Forms.PictureBox()
        Me.tabCabecalhoRodapeNaoFiscal = New System.Windows.Forms.TabPage()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.dropCidadePadraoCadastroCliente = New System.Windows.Forms.ComboBox()
        Me.dropUFPadraoCadastroCliente = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCabecalhoNaoFiscal = New System.Windows.Forms.Label()
        Me.textMsgFinalCupom = New System.Windows.Forms.TextBox()
        Me.lblRodapeNaoFiscal = New System.Windows.Forms.Label()
        Me.RodapeNaoFiscal_LINHA_4 = New System.Windows.Forms.TextBox()
        Me.RodapeNaoFiscal_LINHA_3 = New System.Windows.Forms.TextBox()
        Me.RodapeNaoFiscal_LINHA_2 = New System.Windows.Forms.TextBox()
        Me.RodapeNaoFiscal_LINHA_1 = New System.Windows.Forms.TextBox()
        Me.cabelhoNaoFiscal_LINHA_4 = New System.Windows.Forms.TextBox()
        Me.cabelhoNaoFiscal_LINHA_3 = New System.Windows.Forms.TextBox()
        Me.cabelhoNaoFiscal_LINHA_2 = New System.Windows.Forms.TextBox()
        Me.cabelhoNaoFiscal_LINHA_1 = New System.Windows.Forms.TextBox()
        Me.tabSATFISCAL = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.textClientKey = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtUrlApiErp = New System.Windows.Forms.TextBox()
        Me.ckbPerguntaEnviaEmailNfce = New System.Windows.Forms.CheckBox()
        Me.ckbPerguntaEnviaWppNfce = New System.Windows.Forms.CheckBox()
        Me.textVersaoXML = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dropImpressoraFiscal = New System.Windows.Forms.ComboBox()
        Me.lblTTImpressoraFiscal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.textSATClienteFantasia = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.textSATClienteIE = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.textSATSINGAC = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.textSATCodigoAtivacao = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.textSATSerieEquipamento = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.textSATCNPJAC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.textSATClienteCNPJ = New System.Windows.Forms.TextBox()
        Me.tabCLOUD = New System.Windows.Forms.TabPage()
        Me.btExecutaSQL = New System.Windows.Forms.Button()
        Me.textQuery = New System.Windows.Forms.TextBox()
        Me.btAtualizaBancoDados = New System.Windows.Forms.Button()
        Me.btTestaConexaoBD = New System.Windows.Forms.Button()
        Me.textMSSQLInstanciaServerServidor = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.textMSSQLServerServidor = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblTTLocalBD = New System.Windows.Forms.Label()
        Me.dropBancoLocalOuRede = New System.Windows.Forms.ComboBox()
        Me.textMSSQLServerSenha = New System.Windows.Forms.TextBox()
        Me.lblSenhaSQLSERVER = New System.Windows.Forms.Label()
        Me.textMSSQLServerUsuario = New System.Windows.Forms.TextBox()
        Me.textMSSQLPortaServerServidor = New System.Windows.Forms.TextBox()
        Me.lblTTUsuarioSQLSERVER = New System.Windows.Forms.Label()
        Me.lblTTServidorSQLSERVER = New System.Windows.Forms.Label()
        Me.textPassWS = New System.Windows.Forms.TextBox()
        Me.textUserWS = New System.Windows.Forms.TextBox()
        Me.textCodigoFilial = New System.Windows.Forms.TextBox()
        Me.textCodigoOrganizacao = New System.Windows.Forms.TextBox()
        Me.lblSWS = New System.Windows.Forms.Label()
        Me.lblUWS = New System.Windows.Forms.Label()
        Me.lblFilial = New System.Windows.Forms.Label()
        Me.lblOrganizacao = New System.Windows.Forms.Label()
        Me.textNumeroECF = New System.Windows.Forms.TextBox()
        Me.textNumeroCaixa = New System.Windows.Forms.TextBox()
        Me.lblECF = New System.Windows.Forms.Label()
        Me.lblCaixa = New System.Windows.Forms.Label()
        Me.btFecharSemSalvar = New System.Windows.Forms.Button()
        Me.btSair = New System.Windows.Forms.Button()
        Me.dropAtivaSempreEmitirNFCe = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabNaoImpressoraNaoFiscal.SuspendLayout()
        Me.tabImpressoraNaoFiscal.SuspendLayout()
        Me.TabControlImpressoraOutrasConfiguracoes.SuspendLayout()
        Me.TabPageConfiguracoes.SuspendLayout()
        Me.TabBalanca.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageBalancaCheckout.SuspendLayout()
        Me.TabPageContratoFidelidade.SuspendLayout()
        Me.TabPageLogo.SuspendLayout()
        CType(Me.PictureBoxLOGO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCabecalhoRodapeNaoFiscal.SuspendLayout()
        Me.tabSATFISCAL.SuspendLayout()
        Me.tabCLOUD.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabNaoImpressoraNaoFiscal
        '
        Me.tabNaoImpressoraNaoFiscal.Controls.Add(Me.tabImpressoraNaoFiscal)
        Me.tabNaoImpressoraNaoFiscal.Controls.Add(Me.tabCabecalhoRodapeNaoFiscal)
        Me.tabNaoImpressoraNaoFiscal.Controls.Add(Me.tabSATFISCAL)
        Me.tabNaoImpressoraNaoFiscal.Controls.Add(Me.tabCLOUD)
        Me.tabNaoImpressoraNaoFiscal.Location = New System.Drawing.Point(9, 9)
        Me.tabNaoImpressoraNaoFiscal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabNaoImpressoraNaoFiscal.Name = "tabNaoImpressoraNaoFiscal"
        Me.tabNaoImpressoraNaoFiscal.SelectedIndex = 0
        Me.tabNaoImpressoraNaoFiscal.Size = New System.Drawing.Size(837, 752)
        Me.tabNaoImpressoraNaoFiscal.TabIndex = 1
        '
        'tabImpressoraNaoFiscal
        '
        Me.tabImpressoraNaoFiscal.Controls.Add(Me.TabControlImpressoraOutrasConfiguracoes)
        Me.tabImpressoraNaoFiscal.Location = New System.Drawing.Point(4, 29)
        Me.tabImpressoraNaoFiscal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabImpressoraNaoFiscal.Name = "tabImpressoraNaoFiscal"
        Me.tabImpressoraNaoFiscal.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabImpressoraNaoFiscal.Size = New System.Drawing.Size(829, 719)
        Me.tabImpressoraNaoFiscal.TabIndex = 1
        Me.tabImpressoraNaoFiscal.Text = "Impressoras / Outras Configurações"
        Me.tabImpressoraNaoFiscal.UseVisualStyleBackColor = True
        '
        'TabControlImpressoraOutrasConfiguracoes
        '
        Me.TabControlImpressoraOutrasConfiguracoes.Controls.Add(Me.TabPageConfiguracoes)
        Me.TabControlImpressoraOutrasConfiguracoes.Controls.Add(Me.TabBalanca)
        Me.TabControlImpressoraOutrasConfiguracoes.Controls.Add(Me.TabPageBalancaCheckout)
        Me.TabControlImpressoraOutrasConfiguracoes.Controls.Add(Me.TabPageContratoFidelidade)
        Me.TabControlImpressoraOutrasConfiguracoes.Controls.Add(Me.TabPageLogo)
        Me.TabControlImpressoraOutrasConfiguracoes.Location = New System.Drawing.Point(4, 3)
        Me.TabControlImpressoraOutrasConfiguracoes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControlImpressoraOutrasConfiguracoes.Name = "TabControlImpressoraOutrasConfiguracoes"
        Me.TabControlImpressoraOutrasConfiguracoes.SelectedIndex = 0
        Me.TabControlImpressoraOutrasConfiguracoes.Size = New System.Drawing.Size(816, 702)
        Me.TabControlImpressoraOutrasConfiguracoes.TabIndex = 30
        '
        'TabPageConfiguracoes
        '
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaSempreEmitirNFCe)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label10)
        Me.TabPageConfiguracoes.Controls.Add(Me.textNumeroUltimaSessaoSAT)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label12)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label11)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropObrigaClienteQdoGeraSaldo)
        Me.TabPageConfiguracoes.Controls.Add(Me.textQtdPaginacao)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label53)
        Me.TabPageConfiguracoes.Controls.Add(Me.textDescontoMaximo)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label52)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropImprimeEncomendasLocal)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label51)
        Me.TabPageConfiguracoes.Controls.Add(Me.textDiretorioImpressaoLocal)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label50)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label49)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaSenhaParaExclusaoVenda)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label46)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaPontuacaoCliente)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label48)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropIntegraEstoque)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label43)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaFichaRetirada)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label47)
        Me.TabPageConfiguracoes.Controls.Add(Me.textMaxParcelasCartaoCredito)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label44)
        Me.TabPageConfiguracoes.Controls.Add(Me.textMaxParcelasFidelidade)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label45)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaOrcamento)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label42)
        Me.TabPageConfiguracoes.Controls.Add(Me.textEspacoEntreLinhasImpressaoOrcamento)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label40)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label39)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaVendedor)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label38)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropImpressoraOrcamentos)
        Me.TabPageConfiguracoes.Controls.Add(Me.textQtdViasOrcamento)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label37)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropFixarF3F8Abertura)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label35)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label36)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropDesativaInfoCreditoDebito)
        Me.TabPageConfiguracoes.Controls.Add(Me.textQtdItensCargaAutomatica)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label34)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropFormularioClienteEntrega)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label33)
        Me.TabPageConfiguracoes.Controls.Add(Me.textQtdViasCupom)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label32)
        Me.TabPageConfiguracoes.Controls.Add(Me.lblNomeImpressoraNaoFiscal)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaPISCOFINSSimplesNacional)
        Me.TabPageConfiguracoes.Controls.Add(Me.lblTTImpressoraRecibos)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label24)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropImpressoraCupom)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropOptanteSimplesNcional)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropImpressoraRecibos)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label23)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label13)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaComandaPreVenda)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropPerguntaImprimeCupom)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label22)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label14)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropImprimeCupomCompletoFidelidade)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropAtivaRegistroDireto)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label20)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropImprimeCarneFidelidade)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label19)
        Me.TabPageConfiguracoes.Controls.Add(Me.Label18)
        Me.TabPageConfiguracoes.Controls.Add(Me.dropSolicitaCPF)
        Me.TabPageConfiguracoes.Location = New System.Drawing.Point(4, 29)
        Me.TabPageConfiguracoes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageConfiguracoes.Name = "TabPageConfiguracoes"
        Me.TabPageConfiguracoes.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageConfiguracoes.Size = New System.Drawing.Size(808, 669)
        Me.TabPageConfiguracoes.TabIndex = 0
        Me.TabPageConfiguracoes.Text = "Configurações"
        Me.TabPageConfiguracoes.UseVisualStyleBackColor = True
        '
        'textNumeroUltimaSessaoSAT
        '
        Me.textNumeroUltimaSessaoSAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroUltimaSessaoSAT.Location = New System.Drawing.Point(586, 565)
        Me.textNumeroUltimaSessaoSAT.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNumeroUltimaSessaoSAT.MaxLength = 10
        Me.textNumeroUltimaSessaoSAT.Name = "textNumeroUltimaSessaoSAT"
        Me.textNumeroUltimaSessaoSAT.Size = New System.Drawing.Size(170, 26)
        Me.textNumeroUltimaSessaoSAT.TabIndex = 73
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(582, 540)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(207, 20)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "Número Última Sessão SAT"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 478)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(272, 20)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "Obriga Cliente Qdo Troca Gera Saldo"
        '
        'dropObrigaClienteQdoGeraSaldo
        '
        Me.dropObrigaClienteQdoGeraSaldo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropObrigaClienteQdoGeraSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropObrigaClienteQdoGeraSaldo.FormattingEnabled = True
        Me.dropObrigaClienteQdoGeraSaldo.Location = New System.Drawing.Point(9, 505)
        Me.dropObrigaClienteQdoGeraSaldo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropObrigaClienteQdoGeraSaldo.Name = "dropObrigaClienteQdoGeraSaldo"
        Me.dropObrigaClienteQdoGeraSaldo.Size = New System.Drawing.Size(242, 28)
        Me.dropObrigaClienteQdoGeraSaldo.TabIndex = 71
        '
        'textQtdPaginacao
        '
        Me.textQtdPaginacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textQtdPaginacao.Location = New System.Drawing.Point(9, 565)
        Me.textQtdPaginacao.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQtdPaginacao.MaxLength = 1000
        Me.textQtdPaginacao.Name = "textQtdPaginacao"
        Me.textQtdPaginacao.Size = New System.Drawing.Size(242, 26)
        Me.textQtdPaginacao.TabIndex = 69
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(4, 538)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(116, 20)
        Me.Label53.TabIndex = 70
        Me.Label53.Text = "Qtd Por Página"
        '
        'textDescontoMaximo
        '
        Me.textDescontoMaximo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDescontoMaximo.Location = New System.Drawing.Point(588, 503)
        Me.textDescontoMaximo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textDescontoMaximo.MaxLength = 1000
        Me.textDescontoMaximo.Name = "textDescontoMaximo"
        Me.textDescontoMaximo.Size = New System.Drawing.Size(169, 26)
        Me.textDescontoMaximo.TabIndex = 67
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(584, 478)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(203, 20)
        Me.Label52.TabIndex = 68
        Me.Label52.Text = "Limite Desconto Total Perc."
        '
        'dropImprimeEncomendasLocal
        '
        Me.dropImprimeEncomendasLocal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImprimeEncomendasLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropImprimeEncomendasLocal.FormattingEnabled = True
        Me.dropImprimeEncomendasLocal.Location = New System.Drawing.Point(586, 378)
        Me.dropImprimeEncomendasLocal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImprimeEncomendasLocal.Name = "dropImprimeEncomendasLocal"
        Me.dropImprimeEncomendasLocal.Size = New System.Drawing.Size(168, 28)
        Me.dropImprimeEncomendasLocal.TabIndex = 65
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(582, 357)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(206, 20)
        Me.Label51.TabIndex = 66
        Me.Label51.Text = "Imprime Encomendas Local"
        '
        'textDiretorioImpressaoLocal
        '
        Me.textDiretorioImpressaoLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textDiretorioImpressaoLocal.Location = New System.Drawing.Point(586, 442)
        Me.textDiretorioImpressaoLocal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textDiretorioImpressaoLocal.MaxLength = 1000
        Me.textDiretorioImpressaoLocal.Name = "textDiretorioImpressaoLocal"
        Me.textDiretorioImpressaoLocal.Size = New System.Drawing.Size(170, 26)
        Me.textDiretorioImpressaoLocal.TabIndex = 63
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(582, 417)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(184, 20)
        Me.Label50.TabIndex = 64
        Me.Label50.Text = "Diretório Enc. Impressão"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(582, 358)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(0, 20)
        Me.Label49.TabIndex = 62
        '
        'dropAtivaSenhaParaExclusaoVenda
        '
        Me.dropAtivaSenhaParaExclusaoVenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaSenhaParaExclusaoVenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaSenhaParaExclusaoVenda.FormattingEnabled = True
        Me.dropAtivaSenhaParaExclusaoVenda.Location = New System.Drawing.Point(586, 322)
        Me.dropAtivaSenhaParaExclusaoVenda.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaSenhaParaExclusaoVenda.Name = "dropAtivaSenhaParaExclusaoVenda"
        Me.dropAtivaSenhaParaExclusaoVenda.Size = New System.Drawing.Size(168, 28)
        Me.dropAtivaSenhaParaExclusaoVenda.TabIndex = 59
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(582, 300)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(214, 20)
        Me.Label46.TabIndex = 60
        Me.Label46.Text = "Ativa Senha Exclusão Venda"
        '
        'dropAtivaPontuacaoCliente
        '
        Me.dropAtivaPontuacaoCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaPontuacaoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaPontuacaoCliente.FormattingEnabled = True
        Me.dropAtivaPontuacaoCliente.Location = New System.Drawing.Point(586, 263)
        Me.dropAtivaPontuacaoCliente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaPontuacaoCliente.Name = "dropAtivaPontuacaoCliente"
        Me.dropAtivaPontuacaoCliente.Size = New System.Drawing.Size(168, 28)
        Me.dropAtivaPontuacaoCliente.TabIndex = 57
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(582, 242)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(218, 20)
        Me.Label48.TabIndex = 58
        Me.Label48.Text = "Habilita Pontuação de Cliente"
        '
        'dropIntegraEstoque
        '
        Me.dropIntegraEstoque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropIntegraEstoque.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropIntegraEstoque.FormattingEnabled = True
        Me.dropIntegraEstoque.Location = New System.Drawing.Point(586, 28)
        Me.dropIntegraEstoque.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropIntegraEstoque.Name = "dropIntegraEstoque"
        Me.dropIntegraEstoque.Size = New System.Drawing.Size(168, 28)
        Me.dropIntegraEstoque.TabIndex = 55
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(582, 6)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(124, 20)
        Me.Label43.TabIndex = 56
        Me.Label43.Text = "Integra Estoque"
        '
        'dropAtivaFichaRetirada
        '
        Me.dropAtivaFichaRetirada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaFichaRetirada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaFichaRetirada.FormattingEnabled = True
        Me.dropAtivaFichaRetirada.Location = New System.Drawing.Point(586, 203)
        Me.dropAtivaFichaRetirada.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaFichaRetirada.Name = "dropAtivaFichaRetirada"
        Me.dropAtivaFichaRetirada.Size = New System.Drawing.Size(168, 28)
        Me.dropAtivaFichaRetirada.TabIndex = 53
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(582, 182)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(174, 20)
        Me.Label47.TabIndex = 54
        Me.Label47.Text = "Ativa Ficha de Retirada"
        '
        'textMaxParcelasCartaoCredito
        '
        Me.textMaxParcelasCartaoCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textMaxParcelasCartaoCredito.Location = New System.Drawing.Point(586, 88)
        Me.textMaxParcelasCartaoCredito.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMaxParcelasCartaoCredito.MaxLength = 2
        Me.textMaxParcelasCartaoCredito.Name = "textMaxParcelasCartaoCredito"
        Me.textMaxParcelasCartaoCredito.Size = New System.Drawing.Size(168, 26)
        Me.textMaxParcelasCartaoCredito.TabIndex = 23
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(582, 63)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(183, 20)
        Me.Label44.TabIndex = 50
        Me.Label44.Text = "Máximo Parcelas Crédito"
        '
        'textMaxParcelasFidelidade
        '
        Me.textMaxParcelasFidelidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textMaxParcelasFidelidade.Location = New System.Drawing.Point(586, 148)
        Me.textMaxParcelasFidelidade.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMaxParcelasFidelidade.MaxLength = 2
        Me.textMaxParcelasFidelidade.Name = "textMaxParcelasFidelidade"
        Me.textMaxParcelasFidelidade.Size = New System.Drawing.Size(168, 26)
        Me.textMaxParcelasFidelidade.TabIndex = 24
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(582, 123)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(205, 20)
        Me.Label45.TabIndex = 48
        Me.Label45.Text = "Máximo Parcelas Fidelidade"
        '
        'dropAtivaOrcamento
        '
        Me.dropAtivaOrcamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaOrcamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaOrcamento.FormattingEnabled = True
        Me.dropAtivaOrcamento.Location = New System.Drawing.Point(460, 438)
        Me.dropAtivaOrcamento.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaOrcamento.Name = "dropAtivaOrcamento"
        Me.dropAtivaOrcamento.Size = New System.Drawing.Size(76, 28)
        Me.dropAtivaOrcamento.TabIndex = 19
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(456, 417)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(127, 20)
        Me.Label42.TabIndex = 43
        Me.Label42.Text = "Ativa Orçamento"
        '
        'textEspacoEntreLinhasImpressaoOrcamento
        '
        Me.textEspacoEntreLinhasImpressaoOrcamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textEspacoEntreLinhasImpressaoOrcamento.Location = New System.Drawing.Point(309, 505)
        Me.textEspacoEntreLinhasImpressaoOrcamento.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textEspacoEntreLinhasImpressaoOrcamento.MaxLength = 2
        Me.textEspacoEntreLinhasImpressaoOrcamento.Name = "textEspacoEntreLinhasImpressaoOrcamento"
        Me.textEspacoEntreLinhasImpressaoOrcamento.Size = New System.Drawing.Size(242, 26)
        Me.textEspacoEntreLinhasImpressaoOrcamento.TabIndex = 20
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(304, 478)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(264, 20)
        Me.Label40.TabIndex = 42
        Me.Label40.Text = "Espaços Entre Linhas na Imp. Orça."
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 417)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(118, 20)
        Me.Label39.TabIndex = 40
        Me.Label39.Text = "Ativa Vendedor"
        '
        'dropAtivaVendedor
        '
        Me.dropAtivaVendedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaVendedor.FormattingEnabled = True
        Me.dropAtivaVendedor.Location = New System.Drawing.Point(9, 443)
        Me.dropAtivaVendedor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaVendedor.Name = "dropAtivaVendedor"
        Me.dropAtivaVendedor.Size = New System.Drawing.Size(242, 28)
        Me.dropAtivaVendedor.TabIndex = 10
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(4, 123)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(216, 20)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Impressora para Orçamentos"
        '
        'dropImpressoraOrcamentos
        '
        Me.dropImpressoraOrcamentos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImpressoraOrcamentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropImpressoraOrcamentos.FormattingEnabled = True
        Me.dropImpressoraOrcamentos.Location = New System.Drawing.Point(9, 148)
        Me.dropImpressoraOrcamentos.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImpressoraOrcamentos.Name = "dropImpressoraOrcamentos"
        Me.dropImpressoraOrcamentos.Size = New System.Drawing.Size(242, 28)
        Me.dropImpressoraOrcamentos.TabIndex = 3
        '
        'textQtdViasOrcamento
        '
        Me.textQtdViasOrcamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textQtdViasOrcamento.Location = New System.Drawing.Point(310, 440)
        Me.textQtdViasOrcamento.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQtdViasOrcamento.MaxLength = 2
        Me.textQtdViasOrcamento.Name = "textQtdViasOrcamento"
        Me.textQtdViasOrcamento.Size = New System.Drawing.Size(106, 26)
        Me.textQtdViasOrcamento.TabIndex = 18
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(306, 415)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(153, 20)
        Me.Label37.TabIndex = 36
        Me.Label37.Text = "Qtd Vias Orçamento"
        '
        'dropFixarF3F8Abertura
        '
        Me.dropFixarF3F8Abertura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropFixarF3F8Abertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropFixarF3F8Abertura.FormattingEnabled = True
        Me.dropFixarF3F8Abertura.Location = New System.Drawing.Point(309, 322)
        Me.dropFixarF3F8Abertura.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropFixarF3F8Abertura.Name = "dropFixarF3F8Abertura"
        Me.dropFixarF3F8Abertura.Size = New System.Drawing.Size(242, 28)
        Me.dropFixarF3F8Abertura.TabIndex = 16
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(304, 298)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(240, 20)
        Me.Label35.TabIndex = 34
        Me.Label35.Text = "Fixar F3 o F8 na tela de abertura"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(4, 355)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(287, 20)
        Me.Label36.TabIndex = 32
        Me.Label36.Text = "Desativa Info. de Cartão Débito/Crédito"
        '
        'dropDesativaInfoCreditoDebito
        '
        Me.dropDesativaInfoCreditoDebito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropDesativaInfoCreditoDebito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropDesativaInfoCreditoDebito.FormattingEnabled = True
        Me.dropDesativaInfoCreditoDebito.Location = New System.Drawing.Point(9, 382)
        Me.dropDesativaInfoCreditoDebito.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropDesativaInfoCreditoDebito.Name = "dropDesativaInfoCreditoDebito"
        Me.dropDesativaInfoCreditoDebito.Size = New System.Drawing.Size(242, 28)
        Me.dropDesativaInfoCreditoDebito.TabIndex = 9
        '
        'textQtdItensCargaAutomatica
        '
        Me.textQtdItensCargaAutomatica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textQtdItensCargaAutomatica.Location = New System.Drawing.Point(309, 382)
        Me.textQtdItensCargaAutomatica.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQtdItensCargaAutomatica.MaxLength = 3
        Me.textQtdItensCargaAutomatica.Name = "textQtdItensCargaAutomatica"
        Me.textQtdItensCargaAutomatica.Size = New System.Drawing.Size(242, 26)
        Me.textQtdItensCargaAutomatica.TabIndex = 17
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(304, 357)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(207, 20)
        Me.Label34.TabIndex = 30
        Me.Label34.Text = "Qtd Itens Carga Automática"
        '
        'dropFormularioClienteEntrega
        '
        Me.dropFormularioClienteEntrega.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropFormularioClienteEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropFormularioClienteEntrega.FormattingEnabled = True
        Me.dropFormularioClienteEntrega.Location = New System.Drawing.Point(9, 320)
        Me.dropFormularioClienteEntrega.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropFormularioClienteEntrega.Name = "dropFormularioClienteEntrega"
        Me.dropFormularioClienteEntrega.Size = New System.Drawing.Size(242, 28)
        Me.dropFormularioClienteEntrega.TabIndex = 8
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(4, 295)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(295, 20)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "Ativa Formulário de Cliente para Entrega"
        '
        'textQtdViasCupom
        '
        Me.textQtdViasCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textQtdViasCupom.Location = New System.Drawing.Point(309, 565)
        Me.textQtdViasCupom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQtdViasCupom.MaxLength = 1
        Me.textQtdViasCupom.Name = "textQtdViasCupom"
        Me.textQtdViasCupom.Size = New System.Drawing.Size(242, 26)
        Me.textQtdViasCupom.TabIndex = 21
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(304, 540)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(199, 20)
        Me.Label32.TabIndex = 26
        Me.Label32.Text = "Número de Vias do Cupom"
        '
        'lblNomeImpressoraNaoFiscal
        '
        Me.lblNomeImpressoraNaoFiscal.AutoSize = True
        Me.lblNomeImpressoraNaoFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeImpressoraNaoFiscal.Location = New System.Drawing.Point(4, 6)
        Me.lblNomeImpressoraNaoFiscal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNomeImpressoraNaoFiscal.Name = "lblNomeImpressoraNaoFiscal"
        Me.lblNomeImpressoraNaoFiscal.Size = New System.Drawing.Size(236, 20)
        Me.lblNomeImpressoraNaoFiscal.TabIndex = 4
        Me.lblNomeImpressoraNaoFiscal.Text = "Impressora para Ticket (Cupom)"
        '
        'dropAtivaPISCOFINSSimplesNacional
        '
        Me.dropAtivaPISCOFINSSimplesNacional.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaPISCOFINSSimplesNacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaPISCOFINSSimplesNacional.FormattingEnabled = True
        Me.dropAtivaPISCOFINSSimplesNacional.Location = New System.Drawing.Point(309, 263)
        Me.dropAtivaPISCOFINSSimplesNacional.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaPISCOFINSSimplesNacional.Name = "dropAtivaPISCOFINSSimplesNacional"
        Me.dropAtivaPISCOFINSSimplesNacional.Size = New System.Drawing.Size(242, 28)
        Me.dropAtivaPISCOFINSSimplesNacional.TabIndex = 15
        '
        'lblTTImpressoraRecibos
        '
        Me.lblTTImpressoraRecibos.AutoSize = True
        Me.lblTTImpressoraRecibos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTTImpressoraRecibos.Location = New System.Drawing.Point(4, 65)
        Me.lblTTImpressoraRecibos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTImpressoraRecibos.Name = "lblTTImpressoraRecibos"
        Me.lblTTImpressoraRecibos.Size = New System.Drawing.Size(187, 20)
        Me.lblTTImpressoraRecibos.TabIndex = 5
        Me.lblTTImpressoraRecibos.Text = "Impressora para Recibos"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(304, 240)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(252, 20)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "Ativa PIS e COFINS NO SIMPLES"
        '
        'dropImpressoraCupom
        '
        Me.dropImpressoraCupom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImpressoraCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropImpressoraCupom.FormattingEnabled = True
        Me.dropImpressoraCupom.Location = New System.Drawing.Point(9, 29)
        Me.dropImpressoraCupom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImpressoraCupom.Name = "dropImpressoraCupom"
        Me.dropImpressoraCupom.Size = New System.Drawing.Size(242, 28)
        Me.dropImpressoraCupom.TabIndex = 1
        '
        'dropOptanteSimplesNcional
        '
        Me.dropOptanteSimplesNcional.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropOptanteSimplesNcional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropOptanteSimplesNcional.FormattingEnabled = True
        Me.dropOptanteSimplesNcional.Location = New System.Drawing.Point(309, 205)
        Me.dropOptanteSimplesNcional.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropOptanteSimplesNcional.Name = "dropOptanteSimplesNcional"
        Me.dropOptanteSimplesNcional.Size = New System.Drawing.Size(242, 28)
        Me.dropOptanteSimplesNcional.TabIndex = 14
        '
        'dropImpressoraRecibos
        '
        Me.dropImpressoraRecibos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImpressoraRecibos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropImpressoraRecibos.FormattingEnabled = True
        Me.dropImpressoraRecibos.Location = New System.Drawing.Point(9, 88)
        Me.dropImpressoraRecibos.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImpressoraRecibos.Name = "dropImpressoraRecibos"
        Me.dropImpressoraRecibos.Size = New System.Drawing.Size(242, 28)
        Me.dropImpressoraRecibos.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(304, 182)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(260, 20)
        Me.Label23.TabIndex = 22
        Me.Label23.Text = "Optante pelo SIMPLES NACIONAL"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 182)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(289, 20)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Pergunta se Imprime no Final da Venda"
        '
        'dropAtivaComandaPreVenda
        '
        Me.dropAtivaComandaPreVenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaComandaPreVenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaComandaPreVenda.FormattingEnabled = True
        Me.dropAtivaComandaPreVenda.Location = New System.Drawing.Point(9, 260)
        Me.dropAtivaComandaPreVenda.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaComandaPreVenda.Name = "dropAtivaComandaPreVenda"
        Me.dropAtivaComandaPreVenda.Size = New System.Drawing.Size(242, 28)
        Me.dropAtivaComandaPreVenda.TabIndex = 6
        '
        'dropPerguntaImprimeCupom
        '
        Me.dropPerguntaImprimeCupom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropPerguntaImprimeCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropPerguntaImprimeCupom.FormattingEnabled = True
        Me.dropPerguntaImprimeCupom.Location = New System.Drawing.Point(9, 205)
        Me.dropPerguntaImprimeCupom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropPerguntaImprimeCupom.Name = "dropPerguntaImprimeCupom"
        Me.dropPerguntaImprimeCupom.Size = New System.Drawing.Size(242, 28)
        Me.dropPerguntaImprimeCupom.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(4, 237)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(196, 20)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Ativa Comanda Pré Venda"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 602)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(341, 20)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Ativa Registro Direto (Bloqueia Preço e/ou Qtd)"
        '
        'dropImprimeCupomCompletoFidelidade
        '
        Me.dropImprimeCupomCompletoFidelidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImprimeCupomCompletoFidelidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropImprimeCupomCompletoFidelidade.FormattingEnabled = True
        Me.dropImprimeCupomCompletoFidelidade.Location = New System.Drawing.Point(309, 146)
        Me.dropImprimeCupomCompletoFidelidade.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImprimeCupomCompletoFidelidade.Name = "dropImprimeCupomCompletoFidelidade"
        Me.dropImprimeCupomCompletoFidelidade.Size = New System.Drawing.Size(242, 28)
        Me.dropImprimeCupomCompletoFidelidade.TabIndex = 13
        '
        'dropAtivaRegistroDireto
        '
        Me.dropAtivaRegistroDireto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaRegistroDireto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaRegistroDireto.FormattingEnabled = True
        Me.dropAtivaRegistroDireto.Location = New System.Drawing.Point(9, 625)
        Me.dropAtivaRegistroDireto.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaRegistroDireto.Name = "dropAtivaRegistroDireto"
        Me.dropAtivaRegistroDireto.Size = New System.Drawing.Size(542, 28)
        Me.dropAtivaRegistroDireto.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(304, 123)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(272, 20)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Imprime Cupom + Comprovante Fide."
        '
        'dropImprimeCarneFidelidade
        '
        Me.dropImprimeCarneFidelidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImprimeCarneFidelidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropImprimeCarneFidelidade.FormattingEnabled = True
        Me.dropImprimeCarneFidelidade.Location = New System.Drawing.Point(309, 88)
        Me.dropImprimeCarneFidelidade.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImprimeCarneFidelidade.Name = "dropImprimeCarneFidelidade"
        Me.dropImprimeCarneFidelidade.Size = New System.Drawing.Size(242, 28)
        Me.dropImprimeCarneFidelidade.TabIndex = 12
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(304, 65)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(190, 20)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Imprime Carne Fidelidade"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(304, 6)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(259, 20)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Solicita CPF/CNPJ do Cliente (NFP)"
        '
        'dropSolicitaCPF
        '
        Me.dropSolicitaCPF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropSolicitaCPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropSolicitaCPF.FormattingEnabled = True
        Me.dropSolicitaCPF.Location = New System.Drawing.Point(309, 29)
        Me.dropSolicitaCPF.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropSolicitaCPF.Name = "dropSolicitaCPF"
        Me.dropSolicitaCPF.Size = New System.Drawing.Size(242, 28)
        Me.dropSolicitaCPF.TabIndex = 11
        '
        'TabBalanca
        '
        Me.TabBalanca.Controls.Add(Me.textDiretorioBalanca)
        Me.TabBalanca.Controls.Add(Me.btProcurarDiretorioBalanca)
        Me.TabBalanca.Controls.Add(Me.Label30)
        Me.TabBalanca.Controls.Add(Me.lblTTDigitosCodigoBalanca)
        Me.TabBalanca.Controls.Add(Me.textPosicaoPrecoPesoBalanca)
        Me.TabBalanca.Controls.Add(Me.lblTTPosicaoPrecoPesoBalanca)
        Me.TabBalanca.Controls.Add(Me.textDigitosCodigoBalanca)
        Me.TabBalanca.Controls.Add(Me.PictureBox2)
        Me.TabBalanca.Controls.Add(Me.PictureBox1)
        Me.TabBalanca.Location = New System.Drawing.Point(4, 29)
        Me.TabBalanca.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabBalanca.Name = "TabBalanca"
        Me.TabBalanca.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabBalanca.Size = New System.Drawing.Size(808, 669)
        Me.TabBalanca.TabIndex = 1
        Me.TabBalanca.Text = "Balança (Posição de Campos)"
        Me.TabBalanca.UseVisualStyleBackColor = True
        '
        'textDiretorioBalanca
        '
        Me.textDiretorioBalanca.Location = New System.Drawing.Point(406, 318)
        Me.textDiretorioBalanca.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textDiretorioBalanca.MaxLength = 400
        Me.textDiretorioBalanca.Name = "textDiretorioBalanca"
        Me.textDiretorioBalanca.Size = New System.Drawing.Size(304, 26)
        Me.textDiretorioBalanca.TabIndex = 999
        Me.textDiretorioBalanca.TabStop = False
        '
        'btProcurarDiretorioBalanca
        '
        Me.btProcurarDiretorioBalanca.Location = New System.Drawing.Point(626, 262)
        Me.btProcurarDiretorioBalanca.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btProcurarDiretorioBalanca.Name = "btProcurarDiretorioBalanca"
        Me.btProcurarDiretorioBalanca.Size = New System.Drawing.Size(87, 35)
        Me.btProcurarDiretorioBalanca.TabIndex = 3
        Me.btProcurarDiretorioBalanca.Text = "Procurar"
        Me.btProcurarDiretorioBalanca.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(402, 269)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(153, 20)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = "Diretório da Balança"
        '
        'lblTTDigitosCodigoBalanca
        '
        Me.lblTTDigitosCodigoBalanca.AutoSize = True
        Me.lblTTDigitosCodigoBalanca.Location = New System.Drawing.Point(9, 11)
        Me.lblTTDigitosCodigoBalanca.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTDigitosCodigoBalanca.Name = "lblTTDigitosCodigoBalanca"
        Me.lblTTDigitosCodigoBalanca.Size = New System.Drawing.Size(609, 20)
        Me.lblTTDigitosCodigoBalanca.TabIndex = 26
        Me.lblTTDigitosCodigoBalanca.Text = "Qtd Digitos do Código da Balança NÃO Considerando a Primeira Posição da Etiqueta"
        '
        'textPosicaoPrecoPesoBalanca
        '
        Me.textPosicaoPrecoPesoBalanca.Location = New System.Drawing.Point(630, 191)
        Me.textPosicaoPrecoPesoBalanca.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textPosicaoPrecoPesoBalanca.MaxLength = 10
        Me.textPosicaoPrecoPesoBalanca.Name = "textPosicaoPrecoPesoBalanca"
        Me.textPosicaoPrecoPesoBalanca.Size = New System.Drawing.Size(80, 26)
        Me.textPosicaoPrecoPesoBalanca.TabIndex = 2
        '
        'lblTTPosicaoPrecoPesoBalanca
        '
        Me.lblTTPosicaoPrecoPesoBalanca.AutoSize = True
        Me.lblTTPosicaoPrecoPesoBalanca.Location = New System.Drawing.Point(9, 191)
        Me.lblTTPosicaoPrecoPesoBalanca.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTPosicaoPrecoPesoBalanca.Name = "lblTTPosicaoPrecoPesoBalanca"
        Me.lblTTPosicaoPrecoPesoBalanca.Size = New System.Drawing.Size(579, 20)
        Me.lblTTPosicaoPrecoPesoBalanca.TabIndex = 27
        Me.lblTTPosicaoPrecoPesoBalanca.Text = "Posição do Preço/Peso da Balança Condiserando a Primeira Posição da Etiqueta"
        '
        'textDigitosCodigoBalanca
        '
        Me.textDigitosCodigoBalanca.Location = New System.Drawing.Point(630, 6)
        Me.textDigitosCodigoBalanca.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textDigitosCodigoBalanca.MaxLength = 10
        Me.textDigitosCodigoBalanca.Name = "textDigitosCodigoBalanca"
        Me.textDigitosCodigoBalanca.Size = New System.Drawing.Size(80, 26)
        Me.textDigitosCodigoBalanca.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.etiqueta_211
        Me.PictureBox2.Location = New System.Drawing.Point(14, 217)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(374, 135)
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 40)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(374, 135)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'TabPageBalancaCheckout
        '
        Me.TabPageBalancaCheckout.Controls.Add(Me.textVelocidadeBalancaCheckOut)
        Me.TabPageBalancaCheckout.Controls.Add(Me.Label31)
        Me.TabPageBalancaCheckout.Controls.Add(Me.btLeDadosParaTratarCheckOut)
        Me.TabPageBalancaCheckout.Controls.Add(Me.textQtdBitsBalancaCheckOut)
        Me.TabPageBalancaCheckout.Controls.Add(Me.Label25)
        Me.TabPageBalancaCheckout.Controls.Add(Me.CheckBoxAtivaBalancaCheckOut)
        Me.TabPageBalancaCheckout.Controls.Add(Me.textBoudRateBalancaCheckOut)
        Me.TabPageBalancaCheckout.Controls.Add(Me.textPortaBalancaCheckOut)
        Me.TabPageBalancaCheckout.Controls.Add(Me.Label27)
        Me.TabPageBalancaCheckout.Controls.Add(Me.Label26)
        Me.TabPageBalancaCheckout.Location = New System.Drawing.Point(4, 29)
        Me.TabPageBalancaCheckout.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageBalancaCheckout.Name = "TabPageBalancaCheckout"
        Me.TabPageBalancaCheckout.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageBalancaCheckout.Size = New System.Drawing.Size(808, 669)
        Me.TabPageBalancaCheckout.TabIndex = 2
        Me.TabPageBalancaCheckout.Text = "Balança Checkout"
        Me.TabPageBalancaCheckout.UseVisualStyleBackColor = True
        '
        'textVelocidadeBalancaCheckOut
        '
        Me.textVelocidadeBalancaCheckOut.Location = New System.Drawing.Point(10, 305)
        Me.textVelocidadeBalancaCheckOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textVelocidadeBalancaCheckOut.MaxLength = 20
        Me.textVelocidadeBalancaCheckOut.Name = "textVelocidadeBalancaCheckOut"
        Me.textVelocidadeBalancaCheckOut.Size = New System.Drawing.Size(176, 26)
        Me.textVelocidadeBalancaCheckOut.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 280)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(163, 20)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "Velocidade de Leitura"
        '
        'btLeDadosParaTratarCheckOut
        '
        Me.btLeDadosParaTratarCheckOut.Location = New System.Drawing.Point(442, 71)
        Me.btLeDadosParaTratarCheckOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btLeDadosParaTratarCheckOut.Name = "btLeDadosParaTratarCheckOut"
        Me.btLeDadosParaTratarCheckOut.Size = New System.Drawing.Size(255, 35)
        Me.btLeDadosParaTratarCheckOut.TabIndex = 6
        Me.btLeDadosParaTratarCheckOut.Text = "Testar Balança"
        Me.btLeDadosParaTratarCheckOut.UseVisualStyleBackColor = True
        '
        'textQtdBitsBalancaCheckOut
        '
        Me.textQtdBitsBalancaCheckOut.Location = New System.Drawing.Point(10, 223)
        Me.textQtdBitsBalancaCheckOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQtdBitsBalancaCheckOut.MaxLength = 20
        Me.textQtdBitsBalancaCheckOut.Name = "textQtdBitsBalancaCheckOut"
        Me.textQtdBitsBalancaCheckOut.Size = New System.Drawing.Size(176, 26)
        Me.textQtdBitsBalancaCheckOut.TabIndex = 4
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 198)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(247, 20)
        Me.Label25.TabIndex = 32
        Me.Label25.Text = "Quantidade de Bits (em números)"
        '
        'CheckBoxAtivaBalancaCheckOut
        '
        Me.CheckBoxAtivaBalancaCheckOut.AutoSize = True
        Me.CheckBoxAtivaBalancaCheckOut.Location = New System.Drawing.Point(10, 11)
        Me.CheckBoxAtivaBalancaCheckOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxAtivaBalancaCheckOut.Name = "CheckBoxAtivaBalancaCheckOut"
        Me.CheckBoxAtivaBalancaCheckOut.Size = New System.Drawing.Size(204, 24)
        Me.CheckBoxAtivaBalancaCheckOut.TabIndex = 1
        Me.CheckBoxAtivaBalancaCheckOut.Text = "Ativa Balança Checkout"
        Me.CheckBoxAtivaBalancaCheckOut.UseVisualStyleBackColor = True
        '
        'textBoudRateBalancaCheckOut
        '
        Me.textBoudRateBalancaCheckOut.Location = New System.Drawing.Point(9, 148)
        Me.textBoudRateBalancaCheckOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoudRateBalancaCheckOut.MaxLength = 20
        Me.textBoudRateBalancaCheckOut.Name = "textBoudRateBalancaCheckOut"
        Me.textBoudRateBalancaCheckOut.Size = New System.Drawing.Size(176, 26)
        Me.textBoudRateBalancaCheckOut.TabIndex = 3
        '
        'textPortaBalancaCheckOut
        '
        Me.textPortaBalancaCheckOut.Location = New System.Drawing.Point(9, 75)
        Me.textPortaBalancaCheckOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textPortaBalancaCheckOut.MaxLength = 20
        Me.textPortaBalancaCheckOut.Name = "textPortaBalancaCheckOut"
        Me.textPortaBalancaCheckOut.Size = New System.Drawing.Size(176, 26)
        Me.textPortaBalancaCheckOut.TabIndex = 2
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 123)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(193, 20)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "BoundRate (em números)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 51)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 20)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Porta"
        '
        'TabPageContratoFidelidade
        '
        Me.TabPageContratoFidelidade.Controls.Add(Me.CheckBoxAtivaContratoFidelidade)
        Me.TabPageContratoFidelidade.Controls.Add(Me.Label29)
        Me.TabPageContratoFidelidade.Controls.Add(Me.textContratoFidelidadeDadosCredor)
        Me.TabPageContratoFidelidade.Location = New System.Drawing.Point(4, 29)
        Me.TabPageContratoFidelidade.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageContratoFidelidade.Name = "TabPageContratoFidelidade"
        Me.TabPageContratoFidelidade.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageContratoFidelidade.Size = New System.Drawing.Size(808, 669)
        Me.TabPageContratoFidelidade.TabIndex = 3
        Me.TabPageContratoFidelidade.Text = "Contrato Fidelidade"
        Me.TabPageContratoFidelidade.UseVisualStyleBackColor = True
        '
        'CheckBoxAtivaContratoFidelidade
        '
        Me.CheckBoxAtivaContratoFidelidade.AutoSize = True
        Me.CheckBoxAtivaContratoFidelidade.Location = New System.Drawing.Point(9, 9)
        Me.CheckBoxAtivaContratoFidelidade.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxAtivaContratoFidelidade.Name = "CheckBoxAtivaContratoFidelidade"
        Me.CheckBoxAtivaContratoFidelidade.Size = New System.Drawing.Size(213, 24)
        Me.CheckBoxAtivaContratoFidelidade.TabIndex = 1
        Me.CheckBoxAtivaContratoFidelidade.Text = "Ativa Contrato Fidelidade"
        Me.CheckBoxAtivaContratoFidelidade.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(4, 46)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(628, 20)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "CNPJ ou CPF e Razão Social ou Nome do Credor (responsável pela cobrança da dívida)"
        '
        'textContratoFidelidadeDadosCredor
        '
        Me.textContratoFidelidadeDadosCredor.Location = New System.Drawing.Point(9, 80)
        Me.textContratoFidelidadeDadosCredor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textContratoFidelidadeDadosCredor.MaxLength = 100
        Me.textContratoFidelidadeDadosCredor.Name = "textContratoFidelidadeDadosCredor"
        Me.textContratoFidelidadeDadosCredor.Size = New System.Drawing.Size(416, 26)
        Me.textContratoFidelidadeDadosCredor.TabIndex = 2
        '
        'TabPageLogo
        '
        Me.TabPageLogo.Controls.Add(Me.btRemoverLogoCFESat)
        Me.TabPageLogo.Controls.Add(Me.btSelecionaLogoCFESat)
        Me.TabPageLogo.Controls.Add(Me.PictureBoxLOGO)
        Me.TabPageLogo.Location = New System.Drawing.Point(4, 29)
        Me.TabPageLogo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageLogo.Name = "TabPageLogo"
        Me.TabPageLogo.Size = New System.Drawing.Size(808, 669)
        Me.TabPageLogo.TabIndex = 4
        Me.TabPageLogo.Text = "Logo CFe - SAT"
        Me.TabPageLogo.UseVisualStyleBackColor = True
        '
        'btRemoverLogoCFESat
        '
        Me.btRemoverLogoCFESat.Location = New System.Drawing.Point(582, 245)
        Me.btRemoverLogoCFESat.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btRemoverLogoCFESat.Name = "btRemoverLogoCFESat"
        Me.btRemoverLogoCFESat.Size = New System.Drawing.Size(218, 37)
        Me.btRemoverLogoCFESat.TabIndex = 10
        Me.btRemoverLogoCFESat.Text = "REMOVER LOGO"
        Me.btRemoverLogoCFESat.UseVisualStyleBackColor = True
        '
        'btSelecionaLogoCFESat
        '
        Me.btSelecionaLogoCFESat.Location = New System.Drawing.Point(582, 140)
        Me.btSelecionaLogoCFESat.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btSelecionaLogoCFESat.Name = "btSelecionaLogoCFESat"
        Me.btSelecionaLogoCFESat.Size = New System.Drawing.Size(218, 95)
        Me.btSelecionaLogoCFESat.TabIndex = 9
        Me.btSelecionaLogoCFESat.Text = "SELECIONAR LOGO PARA O CUPOM CFE - SAT FISCAL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btSelecionaLogoCFESat.UseVisualStyleBackColor = True
        '
        'PictureBoxLOGO
        '
        Me.PictureBoxLOGO.Location = New System.Drawing.Point(4, 5)
        Me.PictureBoxLOGO.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBoxLOGO.Name = "PictureBoxLOGO"
        Me.PictureBoxLOGO.Size = New System.Drawing.Size(568, 477)
        Me.PictureBoxLOGO.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxLOGO.TabIndex = 8
        Me.PictureBoxLOGO.TabStop = False
        '
        'tabCabecalhoRodapeNaoFiscal
        '
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.Label56)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.Label54)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.Label55)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.dropCidadePadraoCadastroCliente)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.dropUFPadraoCadastroCliente)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.Label8)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.lblCabecalhoNaoFiscal)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.textMsgFinalCupom)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.lblRodapeNaoFiscal)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.RodapeNaoFiscal_LINHA_4)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.RodapeNaoFiscal_LINHA_3)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.RodapeNaoFiscal_LINHA_2)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.RodapeNaoFiscal_LINHA_1)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.cabelhoNaoFiscal_LINHA_4)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.cabelhoNaoFiscal_LINHA_3)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.cabelhoNaoFiscal_LINHA_2)
        Me.tabCabecalhoRodapeNaoFiscal.Controls.Add(Me.cabelhoNaoFiscal_LINHA_1)
        Me.tabCabecalhoRodapeNaoFiscal.Location = New System.Drawing.Point(4, 29)
        Me.tabCabecalhoRodapeNaoFiscal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabCabecalhoRodapeNaoFiscal.Name = "tabCabecalhoRodapeNaoFiscal"
        Me.tabCabecalhoRodapeNaoFiscal.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabCabecalhoRodapeNaoFiscal.Size = New System.Drawing.Size(829, 719)
        Me.tabCabecalhoRodapeNaoFiscal.TabIndex = 0
        Me.tabCabecalhoRodapeNaoFiscal.Text = "Cabeçalho e Rodapé"
        Me.tabCabecalhoRodapeNaoFiscal.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(0, 418)
        Me.Label56.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(670, 36)
        Me.Label56.TabIndex = 39
        Me.Label56.Text = "Fixar UF e Cidade Padrão no Cadastro de Cliente"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(0, 472)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(55, 36)
        Me.Label54.TabIndex = 38
        Me.Label54.Text = "UF"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(0, 551)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(109, 36)
        Me.Label55.TabIndex = 37
        Me.Label55.Text = "Cidade"
        '
        'dropCidadePadraoCadastroCliente
        '
        Me.dropCidadePadraoCadastroCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropCidadePadraoCadastroCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropCidadePadraoCadastroCliente.FormattingEnabled = True
        Me.dropCidadePadraoCadastroCliente.Location = New System.Drawing.Point(142, 546)
        Me.dropCidadePadraoCadastroCliente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropCidadePadraoCadastroCliente.Name = "dropCidadePadraoCadastroCliente"
        Me.dropCidadePadraoCadastroCliente.Size = New System.Drawing.Size(480, 44)
        Me.dropCidadePadraoCadastroCliente.TabIndex = 36
        '
        'dropUFPadraoCadastroCliente
        '
        Me.dropUFPadraoCadastroCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropUFPadraoCadastroCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropUFPadraoCadastroCliente.FormattingEnabled = True
        Me.dropUFPadraoCadastroCliente.Location = New System.Drawing.Point(142, 472)
        Me.dropUFPadraoCadastroCliente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropUFPadraoCadastroCliente.Name = "dropUFPadraoCadastroCliente"
        Me.dropUFPadraoCadastroCliente.Size = New System.Drawing.Size(480, 44)
        Me.dropUFPadraoCadastroCliente.TabIndex = 35
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 206)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(193, 20)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Msg Final Cupom Rodapé"
        '
        'lblCabecalhoNaoFiscal
        '
        Me.lblCabecalhoNaoFiscal.AutoSize = True
        Me.lblCabecalhoNaoFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCabecalhoNaoFiscal.Location = New System.Drawing.Point(66, 5)
        Me.lblCabecalhoNaoFiscal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCabecalhoNaoFiscal.Name = "lblCabecalhoNaoFiscal"
        Me.lblCabecalhoNaoFiscal.Size = New System.Drawing.Size(239, 36)
        Me.lblCabecalhoNaoFiscal.TabIndex = 28
        Me.lblCabecalhoNaoFiscal.Text = "Texto Cabeçalho"
        '
        'textMsgFinalCupom
        '
        Me.textMsgFinalCupom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textMsgFinalCupom.Location = New System.Drawing.Point(8, 231)
        Me.textMsgFinalCupom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMsgFinalCupom.MaxLength = 39
        Me.textMsgFinalCupom.Name = "textMsgFinalCupom"
        Me.textMsgFinalCupom.Size = New System.Drawing.Size(362, 26)
        Me.textMsgFinalCupom.TabIndex = 9
        '
        'lblRodapeNaoFiscal
        '
        Me.lblRodapeNaoFiscal.AutoSize = True
        Me.lblRodapeNaoFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRodapeNaoFiscal.Location = New System.Drawing.Point(462, 5)
        Me.lblRodapeNaoFiscal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRodapeNaoFiscal.Name = "lblRodapeNaoFiscal"
        Me.lblRodapeNaoFiscal.Size = New System.Drawing.Size(202, 36)
        Me.lblRodapeNaoFiscal.TabIndex = 27
        Me.lblRodapeNaoFiscal.Text = "Texto Rodapé"
        '
        'RodapeNaoFiscal_LINHA_4
        '
        Me.RodapeNaoFiscal_LINHA_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RodapeNaoFiscal_LINHA_4.Location = New System.Drawing.Point(386, 163)
        Me.RodapeNaoFiscal_LINHA_4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RodapeNaoFiscal_LINHA_4.MaxLength = 39
        Me.RodapeNaoFiscal_LINHA_4.Name = "RodapeNaoFiscal_LINHA_4"
        Me.RodapeNaoFiscal_LINHA_4.Size = New System.Drawing.Size(324, 26)
        Me.RodapeNaoFiscal_LINHA_4.TabIndex = 8
        '
        'RodapeNaoFiscal_LINHA_3
        '
        Me.RodapeNaoFiscal_LINHA_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RodapeNaoFiscal_LINHA_3.Location = New System.Drawing.Point(386, 123)
        Me.RodapeNaoFiscal_LINHA_3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RodapeNaoFiscal_LINHA_3.MaxLength = 39
        Me.RodapeNaoFiscal_LINHA_3.Name = "RodapeNaoFiscal_LINHA_3"
        Me.RodapeNaoFiscal_LINHA_3.Size = New System.Drawing.Size(324, 26)
        Me.RodapeNaoFiscal_LINHA_3.TabIndex = 7
        '
        'RodapeNaoFiscal_LINHA_2
        '
        Me.RodapeNaoFiscal_LINHA_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RodapeNaoFiscal_LINHA_2.Location = New System.Drawing.Point(386, 83)
        Me.RodapeNaoFiscal_LINHA_2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RodapeNaoFiscal_LINHA_2.MaxLength = 39
        Me.RodapeNaoFiscal_LINHA_2.Name = "RodapeNaoFiscal_LINHA_2"
        Me.RodapeNaoFiscal_LINHA_2.Size = New System.Drawing.Size(324, 26)
        Me.RodapeNaoFiscal_LINHA_2.TabIndex = 6
        '
        'RodapeNaoFiscal_LINHA_1
        '
        Me.RodapeNaoFiscal_LINHA_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RodapeNaoFiscal_LINHA_1.Location = New System.Drawing.Point(386, 43)
        Me.RodapeNaoFiscal_LINHA_1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RodapeNaoFiscal_LINHA_1.MaxLength = 39
        Me.RodapeNaoFiscal_LINHA_1.Name = "RodapeNaoFiscal_LINHA_1"
        Me.RodapeNaoFiscal_LINHA_1.Size = New System.Drawing.Size(324, 26)
        Me.RodapeNaoFiscal_LINHA_1.TabIndex = 5
        '
        'cabelhoNaoFiscal_LINHA_4
        '
        Me.cabelhoNaoFiscal_LINHA_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cabelhoNaoFiscal_LINHA_4.Location = New System.Drawing.Point(8, 163)
        Me.cabelhoNaoFiscal_LINHA_4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cabelhoNaoFiscal_LINHA_4.MaxLength = 39
        Me.cabelhoNaoFiscal_LINHA_4.Name = "cabelhoNaoFiscal_LINHA_4"
        Me.cabelhoNaoFiscal_LINHA_4.Size = New System.Drawing.Size(362, 26)
        Me.cabelhoNaoFiscal_LINHA_4.TabIndex = 4
        '
        'cabelhoNaoFiscal_LINHA_3
        '
        Me.cabelhoNaoFiscal_LINHA_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cabelhoNaoFiscal_LINHA_3.Location = New System.Drawing.Point(8, 123)
        Me.cabelhoNaoFiscal_LINHA_3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cabelhoNaoFiscal_LINHA_3.MaxLength = 39
        Me.cabelhoNaoFiscal_LINHA_3.Name = "cabelhoNaoFiscal_LINHA_3"
        Me.cabelhoNaoFiscal_LINHA_3.Size = New System.Drawing.Size(362, 26)
        Me.cabelhoNaoFiscal_LINHA_3.TabIndex = 3
        '
        'cabelhoNaoFiscal_LINHA_2
        '
        Me.cabelhoNaoFiscal_LINHA_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cabelhoNaoFiscal_LINHA_2.Location = New System.Drawing.Point(8, 83)
        Me.cabelhoNaoFiscal_LINHA_2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cabelhoNaoFiscal_LINHA_2.MaxLength = 39
        Me.cabelhoNaoFiscal_LINHA_2.Name = "cabelhoNaoFiscal_LINHA_2"
        Me.cabelhoNaoFiscal_LINHA_2.Size = New System.Drawing.Size(362, 26)
        Me.cabelhoNaoFiscal_LINHA_2.TabIndex = 2
        '
        'cabelhoNaoFiscal_LINHA_1
        '
        Me.cabelhoNaoFiscal_LINHA_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cabelhoNaoFiscal_LINHA_1.Location = New System.Drawing.Point(8, 43)
        Me.cabelhoNaoFiscal_LINHA_1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cabelhoNaoFiscal_LINHA_1.MaxLength = 39
        Me.cabelhoNaoFiscal_LINHA_1.Name = "cabelhoNaoFiscal_LINHA_1"
        Me.cabelhoNaoFiscal_LINHA_1.Size = New System.Drawing.Size(362, 26)
        Me.cabelhoNaoFiscal_LINHA_1.TabIndex = 1
        '
        'tabSATFISCAL
        '
        Me.tabSATFISCAL.Controls.Add(Me.Label17)
        Me.tabSATFISCAL.Controls.Add(Me.textClientKey)
        Me.tabSATFISCAL.Controls.Add(Me.Label15)
        Me.tabSATFISCAL.Controls.Add(Me.txtUrlApiErp)
        Me.tabSATFISCAL.Controls.Add(Me.ckbPerguntaEnviaEmailNfce)
        Me.tabSATFISCAL.Controls.Add(Me.ckbPerguntaEnviaWppNfce)
        Me.tabSATFISCAL.Controls.Add(Me.textVersaoXML)
        Me.tabSATFISCAL.Controls.Add(Me.Label9)
        Me.tabSATFISCAL.Controls.Add(Me.dropImpressoraFiscal)
        Me.tabSATFISCAL.Controls.Add(Me.lblTTImpressoraFiscal)
        Me.tabSATFISCAL.Controls.Add(Me.Label7)
        Me.tabSATFISCAL.Controls.Add(Me.textSATClienteFantasia)
        Me.tabSATFISCAL.Controls.Add(Me.Label6)
        Me.tabSATFISCAL.Controls.Add(Me.textSATClienteIE)
        Me.tabSATFISCAL.Controls.Add(Me.Label5)
        Me.tabSATFISCAL.Controls.Add(Me.textSATSINGAC)
        Me.tabSATFISCAL.Controls.Add(Me.Label4)
        Me.tabSATFISCAL.Controls.Add(Me.textSATCodigoAtivacao)
        Me.tabSATFISCAL.Controls.Add(Me.Label3)
        Me.tabSATFISCAL.Controls.Add(Me.textSATSerieEquipamento)
        Me.tabSATFISCAL.Controls.Add(Me.Label2)
        Me.tabSATFISCAL.Controls.Add(Me.textSATCNPJAC)
        Me.tabSATFISCAL.Controls.Add(Me.Label1)
        Me.tabSATFISCAL.Controls.Add(Me.textSATClienteCNPJ)
        Me.tabSATFISCAL.Location = New System.Drawing.Point(4, 29)
        Me.tabSATFISCAL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabSATFISCAL.Name = "tabSATFISCAL"
        Me.tabSATFISCAL.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabSATFISCAL.Size = New System.Drawing.Size(829, 719)
        Me.tabSATFISCAL.TabIndex = 4
        Me.tabSATFISCAL.Text = "SAT/NFCE"
        Me.tabSATFISCAL.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(29, 504)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(135, 20)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Client Key Api Erp"
        '
        'textClientKey
        '
        Me.textClientKey.Enabled = False
        Me.textClientKey.Location = New System.Drawing.Point(178, 503)
        Me.textClientKey.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textClientKey.Name = "textClientKey"
        Me.textClientKey.Size = New System.Drawing.Size(556, 26)
        Me.textClientKey.TabIndex = 28
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(52, 470)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 20)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "URL Api Erp"
        '
        'txtUrlApiErp
        '
        Me.txtUrlApiErp.Enabled = False
        Me.txtUrlApiErp.Location = New System.Drawing.Point(176, 469)
        Me.txtUrlApiErp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtUrlApiErp.Name = "txtUrlApiErp"
        Me.txtUrlApiErp.Size = New System.Drawing.Size(556, 26)
        Me.txtUrlApiErp.TabIndex = 26
        '
        'ckbPerguntaEnviaEmailNfce
        '
        Me.ckbPerguntaEnviaEmailNfce.AutoSize = True
        Me.ckbPerguntaEnviaEmailNfce.Location = New System.Drawing.Point(177, 389)
        Me.ckbPerguntaEnviaEmailNfce.Name = "ckbPerguntaEnviaEmailNfce"
        Me.ckbPerguntaEnviaEmailNfce.Size = New System.Drawing.Size(556, 24)
        Me.ckbPerguntaEnviaEmailNfce.TabIndex = 25
        Me.ckbPerguntaEnviaEmailNfce.Text = "Habilita a pergunta ""Se quer enviar por e-mail a NFCe"" em todas a vendas"
        Me.ckbPerguntaEnviaEmailNfce.UseVisualStyleBackColor = True
        '
        'ckbPerguntaEnviaWppNfce
        '
        Me.ckbPerguntaEnviaWppNfce.AutoSize = True
        Me.ckbPerguntaEnviaWppNfce.Location = New System.Drawing.Point(177, 431)
        Me.ckbPerguntaEnviaWppNfce.Name = "ckbPerguntaEnviaWppNfce"
        Me.ckbPerguntaEnviaWppNfce.Size = New System.Drawing.Size(589, 24)
        Me.ckbPerguntaEnviaWppNfce.TabIndex = 24
        Me.ckbPerguntaEnviaWppNfce.Text = "Habilita a pergunta ""Se quer enviar por WhatsApp a NFCe"" em todas a vendas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ckbPerguntaEnviaWppNfce.UseVisualStyleBackColor = True
        '
        'textVersaoXML
        '
        Me.textVersaoXML.Location = New System.Drawing.Point(550, 172)
        Me.textVersaoXML.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textVersaoXML.Name = "textVersaoXML"
        Me.textVersaoXML.Size = New System.Drawing.Size(182, 26)
        Me.textVersaoXML.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(422, 177)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 20)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Versão do XML"
        '
        'dropImpressoraFiscal
        '
        Me.dropImpressoraFiscal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropImpressoraFiscal.FormattingEnabled = True
        Me.dropImpressoraFiscal.Location = New System.Drawing.Point(177, 9)
        Me.dropImpressoraFiscal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropImpressoraFiscal.Name = "dropImpressoraFiscal"
        Me.dropImpressoraFiscal.Size = New System.Drawing.Size(556, 28)
        Me.dropImpressoraFiscal.TabIndex = 1
        '
        'lblTTImpressoraFiscal
        '
        Me.lblTTImpressoraFiscal.AutoSize = True
        Me.lblTTImpressoraFiscal.Location = New System.Drawing.Point(9, 14)
        Me.lblTTImpressoraFiscal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTImpressoraFiscal.Name = "lblTTImpressoraFiscal"
        Me.lblTTImpressoraFiscal.Size = New System.Drawing.Size(84, 20)
        Me.lblTTImpressoraFiscal.TabIndex = 18
        Me.lblTTImpressoraFiscal.Text = "EMISSOR"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 91)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(159, 20)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "FANTASIA CLIENTE"
        '
        'textSATClienteFantasia
        '
        Me.textSATClienteFantasia.Location = New System.Drawing.Point(177, 86)
        Me.textSATClienteFantasia.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATClienteFantasia.Name = "textSATClienteFantasia"
        Me.textSATClienteFantasia.Size = New System.Drawing.Size(556, 26)
        Me.textSATClienteFantasia.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(422, 51)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 20)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "IE"
        '
        'textSATClienteIE
        '
        Me.textSATClienteIE.Location = New System.Drawing.Point(447, 46)
        Me.textSATClienteIE.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATClienteIE.Name = "textSATClienteIE"
        Me.textSATClienteIE.Size = New System.Drawing.Size(286, 26)
        Me.textSATClienteIE.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 257)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 20)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "ASSINATURA"
        '
        'textSATSINGAC
        '
        Me.textSATSINGAC.Location = New System.Drawing.Point(177, 252)
        Me.textSATSINGAC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATSINGAC.Multiline = True
        Me.textSATSINGAC.Name = "textSATSINGAC"
        Me.textSATSINGAC.Size = New System.Drawing.Size(556, 121)
        Me.textSATSINGAC.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 217)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(159, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "CÓDIGO ATIVAÇÃO"
        '
        'textSATCodigoAtivacao
        '
        Me.textSATCodigoAtivacao.Location = New System.Drawing.Point(177, 212)
        Me.textSATCodigoAtivacao.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATCodigoAtivacao.Name = "textSATCodigoAtivacao"
        Me.textSATCodigoAtivacao.Size = New System.Drawing.Size(241, 26)
        Me.textSATCodigoAtivacao.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 177)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "N. SÉRIE SAT"
        '
        'textSATSerieEquipamento
        '
        Me.textSATSerieEquipamento.Location = New System.Drawing.Point(177, 172)
        Me.textSATSerieEquipamento.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATSerieEquipamento.Name = "textSATSerieEquipamento"
        Me.textSATSerieEquipamento.Size = New System.Drawing.Size(241, 26)
        Me.textSATSerieEquipamento.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 137)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "CNPJ AC"
        '
        'textSATCNPJAC
        '
        Me.textSATCNPJAC.Location = New System.Drawing.Point(177, 132)
        Me.textSATCNPJAC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATCNPJAC.Name = "textSATCNPJAC"
        Me.textSATCNPJAC.Size = New System.Drawing.Size(556, 26)
        Me.textSATCNPJAC.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 51)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "CNPJ CLIENTE"
        '
        'textSATClienteCNPJ
        '
        Me.textSATClienteCNPJ.Location = New System.Drawing.Point(177, 46)
        Me.textSATClienteCNPJ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textSATClienteCNPJ.Name = "textSATClienteCNPJ"
        Me.textSATClienteCNPJ.Size = New System.Drawing.Size(241, 26)
        Me.textSATClienteCNPJ.TabIndex = 2
        '
        'tabCLOUD
        '
        Me.tabCLOUD.Controls.Add(Me.btExecutaSQL)
        Me.tabCLOUD.Controls.Add(Me.textQuery)
        Me.tabCLOUD.Controls.Add(Me.btAtualizaBancoDados)
        Me.tabCLOUD.Controls.Add(Me.btTestaConexaoBD)
        Me.tabCLOUD.Controls.Add(Me.textMSSQLInstanciaServerServidor)
        Me.tabCLOUD.Controls.Add(Me.Label41)
        Me.tabCLOUD.Controls.Add(Me.textMSSQLServerServidor)
        Me.tabCLOUD.Controls.Add(Me.Label28)
        Me.tabCLOUD.Controls.Add(Me.lblTTLocalBD)
        Me.tabCLOUD.Controls.Add(Me.dropBancoLocalOuRede)
        Me.tabCLOUD.Controls.Add(Me.textMSSQLServerSenha)
        Me.tabCLOUD.Controls.Add(Me.lblSenhaSQLSERVER)
        Me.tabCLOUD.Controls.Add(Me.textMSSQLServerUsuario)
        Me.tabCLOUD.Controls.Add(Me.textMSSQLPortaServerServidor)
        Me.tabCLOUD.Controls.Add(Me.lblTTUsuarioSQLSERVER)
        Me.tabCLOUD.Controls.Add(Me.lblTTServidorSQLSERVER)
        Me.tabCLOUD.Controls.Add(Me.textPassWS)
        Me.tabCLOUD.Controls.Add(Me.textUserWS)
        Me.tabCLOUD.Controls.Add(Me.textCodigoFilial)
        Me.tabCLOUD.Controls.Add(Me.textCodigoOrganizacao)
        Me.tabCLOUD.Controls.Add(Me.lblSWS)
        Me.tabCLOUD.Controls.Add(Me.lblUWS)
        Me.tabCLOUD.Controls.Add(Me.lblFilial)
        Me.tabCLOUD.Controls.Add(Me.lblOrganizacao)
        Me.tabCLOUD.Controls.Add(Me.textNumeroECF)
        Me.tabCLOUD.Controls.Add(Me.textNumeroCaixa)
        Me.tabCLOUD.Controls.Add(Me.lblECF)
        Me.tabCLOUD.Controls.Add(Me.lblCaixa)
        Me.tabCLOUD.Location = New System.Drawing.Point(4, 29)
        Me.tabCLOUD.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabCLOUD.Name = "tabCLOUD"
        Me.tabCLOUD.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabCLOUD.Size = New System.Drawing.Size(829, 719)
        Me.tabCLOUD.TabIndex = 5
        Me.tabCLOUD.Text = "CLOUD BD"
        Me.tabCLOUD.UseVisualStyleBackColor = True
        '
        'btExecutaSQL
        '
        Me.btExecutaSQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExecutaSQL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExecutaSQL.Location = New System.Drawing.Point(14, 449)
        Me.btExecutaSQL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btExecutaSQL.Name = "btExecutaSQL"
        Me.btExecutaSQL.Size = New System.Drawing.Size(224, 31)
        Me.btExecutaSQL.TabIndex = 1016
        Me.btExecutaSQL.Text = "Executar a query sql abaixo:"
        Me.btExecutaSQL.UseVisualStyleBackColor = True
        '
        'textQuery
        '
        Me.textQuery.Location = New System.Drawing.Point(14, 482)
        Me.textQuery.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQuery.MaxLength = 0
        Me.textQuery.Multiline = True
        Me.textQuery.Name = "textQuery"
        Me.textQuery.Size = New System.Drawing.Size(800, 167)
        Me.textQuery.TabIndex = 1015
        '
        'btAtualizaBancoDados
        '
        Me.btAtualizaBancoDados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAtualizaBancoDados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAtualizaBancoDados.Location = New System.Drawing.Point(592, 117)
        Me.btAtualizaBancoDados.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btAtualizaBancoDados.Name = "btAtualizaBancoDados"
        Me.btAtualizaBancoDados.Size = New System.Drawing.Size(224, 83)
        Me.btAtualizaBancoDados.TabIndex = 1014
        Me.btAtualizaBancoDados.Text = "Cria/Atualiza Banco de Dados"
        Me.btAtualizaBancoDados.UseVisualStyleBackColor = True
        '
        'btTestaConexaoBD
        '
        Me.btTestaConexaoBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTestaConexaoBD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTestaConexaoBD.Location = New System.Drawing.Point(592, 12)
        Me.btTestaConexaoBD.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btTestaConexaoBD.Name = "btTestaConexaoBD"
        Me.btTestaConexaoBD.Size = New System.Drawing.Size(224, 83)
        Me.btTestaConexaoBD.TabIndex = 1013
        Me.btTestaConexaoBD.Text = "Testa conexão com Banco de Dados com MSSQL"
        Me.btTestaConexaoBD.UseVisualStyleBackColor = True
        '
        'textMSSQLInstanciaServerServidor
        '
        Me.textMSSQLInstanciaServerServidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textMSSQLInstanciaServerServidor.Location = New System.Drawing.Point(266, 151)
        Me.textMSSQLInstanciaServerServidor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMSSQLInstanciaServerServidor.Name = "textMSSQLInstanciaServerServidor"
        Me.textMSSQLInstanciaServerServidor.Size = New System.Drawing.Size(222, 26)
        Me.textMSSQLInstanciaServerServidor.TabIndex = 6
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(261, 126)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(182, 20)
        Me.Label41.TabIndex = 1012
        Me.Label41.Text = "Instancia SQL SERVER"
        '
        'textMSSQLServerServidor
        '
        Me.textMSSQLServerServidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textMSSQLServerServidor.Location = New System.Drawing.Point(266, 91)
        Me.textMSSQLServerServidor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMSSQLServerServidor.Name = "textMSSQLServerServidor"
        Me.textMSSQLServerServidor.Size = New System.Drawing.Size(222, 26)
        Me.textMSSQLServerServidor.TabIndex = 5
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(261, 66)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(221, 20)
        Me.Label28.TabIndex = 1010
        Me.Label28.Text = "Nome Servidor SQL SERVER"
        '
        'lblTTLocalBD
        '
        Me.lblTTLocalBD.AutoSize = True
        Me.lblTTLocalBD.Location = New System.Drawing.Point(261, 5)
        Me.lblTTLocalBD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTLocalBD.Name = "lblTTLocalBD"
        Me.lblTTLocalBD.Size = New System.Drawing.Size(263, 20)
        Me.lblTTLocalBD.TabIndex = 1008
        Me.lblTTLocalBD.Text = "Banco de Dados Local ou Em Rede"
        '
        'dropBancoLocalOuRede
        '
        Me.dropBancoLocalOuRede.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropBancoLocalOuRede.FormattingEnabled = True
        Me.dropBancoLocalOuRede.Location = New System.Drawing.Point(266, 29)
        Me.dropBancoLocalOuRede.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropBancoLocalOuRede.Name = "dropBancoLocalOuRede"
        Me.dropBancoLocalOuRede.Size = New System.Drawing.Size(222, 28)
        Me.dropBancoLocalOuRede.TabIndex = 4
        '
        'textMSSQLServerSenha
        '
        Me.textMSSQLServerSenha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textMSSQLServerSenha.Location = New System.Drawing.Point(266, 331)
        Me.textMSSQLServerSenha.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMSSQLServerSenha.Name = "textMSSQLServerSenha"
        Me.textMSSQLServerSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.textMSSQLServerSenha.Size = New System.Drawing.Size(222, 26)
        Me.textMSSQLServerSenha.TabIndex = 9
        '
        'lblSenhaSQLSERVER
        '
        Me.lblSenhaSQLSERVER.AutoSize = True
        Me.lblSenhaSQLSERVER.Location = New System.Drawing.Point(261, 306)
        Me.lblSenhaSQLSERVER.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSenhaSQLSERVER.Name = "lblSenhaSQLSERVER"
        Me.lblSenhaSQLSERVER.Size = New System.Drawing.Size(164, 20)
        Me.lblSenhaSQLSERVER.TabIndex = 1006
        Me.lblSenhaSQLSERVER.Text = "Senha SQL SERVER"
        '
        'textMSSQLServerUsuario
        '
        Me.textMSSQLServerUsuario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textMSSQLServerUsuario.Location = New System.Drawing.Point(266, 271)
        Me.textMSSQLServerUsuario.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMSSQLServerUsuario.Name = "textMSSQLServerUsuario"
        Me.textMSSQLServerUsuario.Size = New System.Drawing.Size(222, 26)
        Me.textMSSQLServerUsuario.TabIndex = 8
        '
        'textMSSQLPortaServerServidor
        '
        Me.textMSSQLPortaServerServidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textMSSQLPortaServerServidor.Location = New System.Drawing.Point(266, 211)
        Me.textMSSQLPortaServerServidor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textMSSQLPortaServerServidor.Name = "textMSSQLPortaServerServidor"
        Me.textMSSQLPortaServerServidor.Size = New System.Drawing.Size(222, 26)
        Me.textMSSQLPortaServerServidor.TabIndex = 7
        '
        'lblTTUsuarioSQLSERVER
        '
        Me.lblTTUsuarioSQLSERVER.AutoSize = True
        Me.lblTTUsuarioSQLSERVER.Location = New System.Drawing.Point(261, 246)
        Me.lblTTUsuarioSQLSERVER.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTUsuarioSQLSERVER.Name = "lblTTUsuarioSQLSERVER"
        Me.lblTTUsuarioSQLSERVER.Size = New System.Drawing.Size(172, 20)
        Me.lblTTUsuarioSQLSERVER.TabIndex = 1003
        Me.lblTTUsuarioSQLSERVER.Text = "Usuário SQL SERVER"
        '
        'lblTTServidorSQLSERVER
        '
        Me.lblTTServidorSQLSERVER.AutoSize = True
        Me.lblTTServidorSQLSERVER.Location = New System.Drawing.Point(261, 186)
        Me.lblTTServidorSQLSERVER.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTTServidorSQLSERVER.Name = "lblTTServidorSQLSERVER"
        Me.lblTTServidorSQLSERVER.Size = New System.Drawing.Size(155, 20)
        Me.lblTTServidorSQLSERVER.TabIndex = 1002
        Me.lblTTServidorSQLSERVER.Text = "Porta SQL SERVER"
        '
        'textPassWS
        '
        Me.textPassWS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textPassWS.Location = New System.Drawing.Point(14, 329)
        Me.textPassWS.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textPassWS.Name = "textPassWS"
        Me.textPassWS.Size = New System.Drawing.Size(222, 26)
        Me.textPassWS.TabIndex = 3
        '
        'textUserWS
        '
        Me.textUserWS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textUserWS.Location = New System.Drawing.Point(14, 269)
        Me.textUserWS.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textUserWS.Name = "textUserWS"
        Me.textUserWS.Size = New System.Drawing.Size(222, 26)
        Me.textUserWS.TabIndex = 2
        '
        'textCodigoFilial
        '
        Me.textCodigoFilial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCodigoFilial.Location = New System.Drawing.Point(14, 89)
        Me.textCodigoFilial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textCodigoFilial.Name = "textCodigoFilial"
        Me.textCodigoFilial.ReadOnly = True
        Me.textCodigoFilial.Size = New System.Drawing.Size(222, 26)
        Me.textCodigoFilial.TabIndex = 999
        Me.textCodigoFilial.TabStop = False
        '
        'textCodigoOrganizacao
        '
        Me.textCodigoOrganizacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCodigoOrganizacao.Location = New System.Drawing.Point(14, 29)
        Me.textCodigoOrganizacao.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textCodigoOrganizacao.Name = "textCodigoOrganizacao"
        Me.textCodigoOrganizacao.ReadOnly = True
        Me.textCodigoOrganizacao.Size = New System.Drawing.Size(222, 26)
        Me.textCodigoOrganizacao.TabIndex = 999
        Me.textCodigoOrganizacao.TabStop = False
        '
        'lblSWS
        '
        Me.lblSWS.AutoSize = True
        Me.lblSWS.Location = New System.Drawing.Point(9, 305)
        Me.lblSWS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSWS.Name = "lblSWS"
        Me.lblSWS.Size = New System.Drawing.Size(86, 20)
        Me.lblSWS.TabIndex = 23
        Me.lblSWS.Text = "Senha WS"
        '
        'lblUWS
        '
        Me.lblUWS.AutoSize = True
        Me.lblUWS.Location = New System.Drawing.Point(9, 245)
        Me.lblUWS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUWS.Name = "lblUWS"
        Me.lblUWS.Size = New System.Drawing.Size(94, 20)
        Me.lblUWS.TabIndex = 22
        Me.lblUWS.Text = "Usuario WS"
        '
        'lblFilial
        '
        Me.lblFilial.AutoSize = True
        Me.lblFilial.Location = New System.Drawing.Point(9, 65)
        Me.lblFilial.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilial.Name = "lblFilial"
        Me.lblFilial.Size = New System.Drawing.Size(40, 20)
        Me.lblFilial.TabIndex = 21
        Me.lblFilial.Text = "Filial"
        '
        'lblOrganizacao
        '
        Me.lblOrganizacao.AutoSize = True
        Me.lblOrganizacao.Location = New System.Drawing.Point(9, 5)
        Me.lblOrganizacao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOrganizacao.Name = "lblOrganizacao"
        Me.lblOrganizacao.Size = New System.Drawing.Size(99, 20)
        Me.lblOrganizacao.TabIndex = 20
        Me.lblOrganizacao.Text = "Organização"
        '
        'textNumeroECF
        '
        Me.textNumeroECF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNumeroECF.Location = New System.Drawing.Point(14, 209)
        Me.textNumeroECF.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNumeroECF.Name = "textNumeroECF"
        Me.textNumeroECF.Size = New System.Drawing.Size(222, 26)
        Me.textNumeroECF.TabIndex = 1
        '
        'textNumeroCaixa
        '
        Me.textNumeroCaixa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNumeroCaixa.Location = New System.Drawing.Point(14, 149)
        Me.textNumeroCaixa.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNumeroCaixa.Name = "textNumeroCaixa"
        Me.textNumeroCaixa.Size = New System.Drawing.Size(222, 26)
        Me.textNumeroCaixa.TabIndex = 0
        '
        'lblECF
        '
        Me.lblECF.AutoSize = True
        Me.lblECF.Location = New System.Drawing.Point(9, 185)
        Me.lblECF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblECF.Name = "lblECF"
        Me.lblECF.Size = New System.Drawing.Size(123, 20)
        Me.lblECF.TabIndex = 18
        Me.lblECF.Text = "Número do ECF"
        '
        'lblCaixa
        '
        Me.lblCaixa.AutoSize = True
        Me.lblCaixa.Location = New System.Drawing.Point(9, 125)
        Me.lblCaixa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCaixa.Name = "lblCaixa"
        Me.lblCaixa.Size = New System.Drawing.Size(130, 20)
        Me.lblCaixa.TabIndex = 16
        Me.lblCaixa.Text = "Número do Caixa"
        '
        'btFecharSemSalvar
        '
        Me.btFecharSemSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btFecharSemSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFecharSemSalvar.Image = My.Resources.Resources.close
        Me.btFecharSemSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFecharSemSalvar.Location = New System.Drawing.Point(432, 766)
        Me.btFecharSemSalvar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFecharSemSalvar.Name = "btFecharSemSalvar"
        Me.btFecharSemSalvar.Size = New System.Drawing.Size(414, 62)
        Me.btFecharSemSalvar.TabIndex = 2
        Me.btFecharSemSalvar.Text = "F5 - FECHAR SEM SALVAR"
        Me.btFecharSemSalvar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFecharSemSalvar.UseVisualStyleBackColor = True
        '
        'btSair
        '
        Me.btSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSair.Image = My.Resources.Resources.save
        Me.btSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSair.Location = New System.Drawing.Point(9, 766)
        Me.btSair.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btSair.Name = "btSair"
        Me.btSair.Size = New System.Drawing.Size(376, 62)
        Me.btSair.TabIndex = 0
        Me.btSair.Text = "F4 - SALVA E FECHAR"
        Me.btSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSair.UseVisualStyleBackColor = True
        '
        'dropAtivaSempreEmitirNFCe
        '
        Me.dropAtivaSempreEmitirNFCe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropAtivaSempreEmitirNFCe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropAtivaSempreEmitirNFCe.FormattingEnabled = True
        Me.dropAtivaSempreEmitirNFCe.Location = New System.Drawing.Point(588, 623)
        Me.dropAtivaSempreEmitirNFCe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dropAtivaSempreEmitirNFCe.Name = "dropAtivaSempreEmitirNFCe"
        Me.dropAtivaSempreEmitirNFCe.Size = New System.Drawing.Size(166, 28)
        Me.dropAtivaSempreEmitirNFCe.TabIndex = 75
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(584, 602)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(210, 20)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "Ativa p/ Sempre Emitir NFCe"
        '
        'frm_configuracoes_pdv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(858, 851)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFecharSemSalvar)
        Me.Controls.Add(Me.tabNaoImpressoraNaoFiscal)
        Me.Controls.Add(Me.btSair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_configuracoes_pdv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirgurações do PDV"
        Me.tabNaoImpressoraNaoFiscal.ResumeLayout(False)
        Me.tabImpressoraNaoFiscal.ResumeLayout(False)
        Me.TabControlImpressoraOutrasConfiguracoes.ResumeLayout(False)
        Me.TabPageConfiguracoes.ResumeLayout(False)
        Me.TabPageConfiguracoes.PerformLayout()
        Me.TabBalanca.ResumeLayout(False)
        Me.TabBalanca.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageBalancaCheckout.ResumeLayout(False)
        Me.TabPageBalancaCheckout.PerformLayout()
        Me.TabPageContratoFidelidade.ResumeLayout(False)
        Me.TabPageContratoFidelidade.PerformLayout()
        Me.TabPageLogo.ResumeLayout(False)
        CType(Me.PictureBoxLOGO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCabecalhoRodapeNaoFiscal.ResumeLayout(False)
        Me.tabCabecalhoRodapeNaoFiscal.PerformLayout()
        Me.tabSATFISCAL.ResumeLayout(False)
        Me.tabSATFISCAL.PerformLayout()
        Me.tabCLOUD.ResumeLayout(False)
        Me.tabCLOUD.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
