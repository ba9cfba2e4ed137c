Partial Class principal
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(principal))
        Me.lblQtdItem = New System.Windows.Forms.Label()
        Me.lblOperador = New System.Windows.Forms.Label()
        Me.TimerSincronizacao = New System.Windows.Forms.Timer(Me.components)
        Me.lblHorario = New System.Windows.Forms.Label()
        Me.lblMsgRodapePrincipal = New System.Windows.Forms.Label()
        Me.lblSincronizaERP = New System.Windows.Forms.Label()
        Me.lblInfoCxRodape = New System.Windows.Forms.Label()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.panelNomeTopoEmissao = New System.Windows.Forms.Panel()
        Me.lblNomeTE = New System.Windows.Forms.Label()
        Me.lblTotalItem = New System.Windows.Forms.Label()
        Me.lblNomeTotalItem = New System.Windows.Forms.Label()
        Me.lblTotalCompra = New System.Windows.Forms.Label()
        Me.lblNomeTotalCompra = New System.Windows.Forms.Label()
        Me.lblPanelSuperior = New System.Windows.Forms.Label()
        Me.panelNomeLojista = New System.Windows.Forms.Panel()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btMinimize = New System.Windows.Forms.Button()
        Me.lblNomeVendedor = New System.Windows.Forms.Label()
        Me.toolVendaFiscal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tooltVendaTicket = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolPagar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolConsultarProdutos = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolCancelarCupom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolCancelarItem = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolAbrirCaixa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolSaidaOperador = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolConsultarEAN = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolFuncoes = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolFechar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.textPrecoUnitario = New System.Windows.Forms.RichTextBox()
        Me.textQtd = New System.Windows.Forms.RichTextBox()
        Me.lblPrecoItem = New System.Windows.Forms.Label()
        Me.textCodigoProduto = New System.Windows.Forms.RichTextBox()
        Me.lblUnd = New System.Windows.Forms.Label()
        Me.lblNumeroCupomFiscal = New System.Windows.Forms.Label()
        Me.lblTItem = New System.Windows.Forms.TextBox()
        Me.PanelTotais = New System.Windows.Forms.Panel()
        Me.textDescricaoProduto = New System.Windows.Forms.RichTextBox()
        Me.PanelTituloNumeroCupom = New System.Windows.Forms.Panel()
        Me.lblCaixaEntrada = New System.Windows.Forms.Label()
        Me.textCaixaEntrada = New System.Windows.Forms.TextBox()
        Me.BackgroundWorkerSatRedeEnvia = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerSatRedeRecebe = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerEnviaRecebeCancelamentos = New System.ComponentModel.BackgroundWorker()
        Me.lblCodigoItem = New System.Windows.Forms.Label()
        Me.lblDescricaoItem = New System.Windows.Forms.Label()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.TimerMonitoraSAT = New System.Windows.Forms.Timer(Me.components)
        Me.TimerVerificaStatusOrganizacao = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerVerificaStatusOrganizacao = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanelRodape = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCargaAutomatica = New System.Windows.Forms.Label()
        Me.BackgroundWorkerCargaProdutosAutomatica = New System.ComponentModel.BackgroundWorker()
        Me.TimerCargaAutomaticaProdutos = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInfoRodape = New System.Windows.Forms.Label()
        Me.TimerAtualizaEstoqueItens = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerAtualizaEstoqueProdutos = New System.ComponentModel.BackgroundWorker()
        Me.lblClientePontuacao = New System.Windows.Forms.Label()
        Me.PictureBoxBackGroud = New System.Windows.Forms.PictureBox()
        Me.TimerMonitoraDiretorioImpressao = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoadFCX = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerDiretorioImpressaoNFCE = New System.ComponentModel.BackgroundWorker()
        Me.TimerLeDiretorioNFCE = New System.Windows.Forms.Timer(Me.components)
        Me.panelNomeTopoEmissao.SuspendLayout()
        Me.panelNomeLojista.SuspendLayout()
        Me.PanelTotais.SuspendLayout()
        Me.PanelTituloNumeroCupom.SuspendLayout()
        Me.TableLayoutPanelRodape.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxBackGroud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblQtdItem
        '
        Me.lblQtdItem.AutoSize = True
        Me.lblQtdItem.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdItem.ForeColor = System.Drawing.Color.Black
        Me.lblQtdItem.Location = New System.Drawing.Point(12, 317)
        Me.lblQtdItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQtdItem.Name = "lblQtdItem"
        Me.lblQtdItem.Size = New System.Drawing.Size(68, 29)
        Me.lblQtdItem.TabIndex = 25
        Me.lblQtdItem.Text = "QTD"
        '
        'lblOperador
        '
        Me.lblOperador.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOperador.AutoSize = True
        Me.lblOperador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOperador.ForeColor = System.Drawing.Color.White
        Me.lblOperador.Location = New System.Drawing.Point(4, 3)
        Me.lblOperador.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOperador.Name = "lblOperador"
        Me.lblOperador.Size = New System.Drawing.Size(158, 42)
        Me.lblOperador.TabIndex = 34
        Me.lblOperador.Text = "lblOperador"
        Me.lblOperador.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerSincronizacao
        '
        Me.TimerSincronizacao.Enabled = True
        Me.TimerSincronizacao.Interval = 15000
        '
        'lblHorario
        '
        Me.lblHorario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHorario.AutoSize = True
        Me.lblHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHorario.ForeColor = System.Drawing.Color.White
        Me.lblHorario.Location = New System.Drawing.Point(1314, 3)
        Me.lblHorario.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHorario.Name = "lblHorario"
        Me.lblHorario.Size = New System.Drawing.Size(98, 42)
        Me.lblHorario.TabIndex = 43
        Me.lblHorario.Text = "HH:mm"
        Me.lblHorario.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMsgRodapePrincipal
        '
        Me.lblMsgRodapePrincipal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblMsgRodapePrincipal.AutoSize = True
        Me.lblMsgRodapePrincipal.ForeColor = System.Drawing.Color.White
        Me.lblMsgRodapePrincipal.Location = New System.Drawing.Point(597, 3)
        Me.lblMsgRodapePrincipal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsgRodapePrincipal.Name = "lblMsgRodapePrincipal"
        Me.lblMsgRodapePrincipal.Size = New System.Drawing.Size(190, 42)
        Me.lblMsgRodapePrincipal.TabIndex = 46
        Me.lblMsgRodapePrincipal.Text = "lblMsgRodapePrincipal"
        Me.lblMsgRodapePrincipal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSincronizaERP
        '
        Me.lblSincronizaERP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblSincronizaERP.AutoSize = True
        Me.lblSincronizaERP.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSincronizaERP.ForeColor = System.Drawing.Color.White
        Me.lblSincronizaERP.Location = New System.Drawing.Point(336, 3)
        Me.lblSincronizaERP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSincronizaERP.Name = "lblSincronizaERP"
        Me.lblSincronizaERP.Size = New System.Drawing.Size(253, 42)
        Me.lblSincronizaERP.TabIndex = 45
        Me.lblSincronizaERP.Text = "lblSincronizaERP"
        '
        'lblInfoCxRodape
        '
        Me.lblInfoCxRodape.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblInfoCxRodape.AutoSize = True
        Me.lblInfoCxRodape.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCxRodape.ForeColor = System.Drawing.Color.White
        Me.lblInfoCxRodape.Location = New System.Drawing.Point(170, 3)
        Me.lblInfoCxRodape.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfoCxRodape.Name = "lblInfoCxRodape"
        Me.lblInfoCxRodape.Size = New System.Drawing.Size(158, 42)
        Me.lblInfoCxRodape.TabIndex = 44
        Me.lblInfoCxRodape.Text = "lblInfoCxRodape"
        Me.lblInfoCxRodape.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelNomeTopoEmissao
        '
        Me.panelNomeTopoEmissao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelNomeTopoEmissao.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelNomeTopoEmissao.Controls.Add(Me.lblNomeTE)
        Me.panelNomeTopoEmissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelNomeTopoEmissao.Location = New System.Drawing.Point(0, 58)
        Me.panelNomeTopoEmissao.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panelNomeTopoEmissao.Name = "panelNomeTopoEmissao"
        Me.panelNomeTopoEmissao.Size = New System.Drawing.Size(1416, 34)
        Me.panelNomeTopoEmissao.TabIndex = 51
        '
        'lblNomeTE
        '
        Me.lblNomeTE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNomeTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeTE.ForeColor = System.Drawing.Color.White
        Me.lblNomeTE.Location = New System.Drawing.Point(2, 2)
        Me.lblNomeTE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNomeTE.Name = "lblNomeTE"
        Me.lblNomeTE.Size = New System.Drawing.Size(1416, 32)
        Me.lblNomeTE.TabIndex = 0
        Me.lblNomeTE.Text = "lblNomeTE"
        Me.lblNomeTE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalItem
        '
        Me.lblTotalItem.AutoSize = True
        Me.lblTotalItem.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 40.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalItem.ForeColor = System.Drawing.Color.Black
        Me.lblTotalItem.Location = New System.Drawing.Point(-10, 346)
        Me.lblTotalItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalItem.Name = "lblTotalItem"
        Me.lblTotalItem.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblTotalItem.Size = New System.Drawing.Size(329, 91)
        Me.lblTotalItem.TabIndex = 56
        Me.lblTotalItem.Text = "lblTItem"
        '
        'lblNomeTotalItem
        '
        Me.lblNomeTotalItem.AutoSize = True
        Me.lblNomeTotalItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeTotalItem.ForeColor = System.Drawing.Color.Black
        Me.lblNomeTotalItem.Location = New System.Drawing.Point(3, 308)
        Me.lblNomeTotalItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNomeTotalItem.Name = "lblNomeTotalItem"
        Me.lblNomeTotalItem.Size = New System.Drawing.Size(186, 36)
        Me.lblNomeTotalItem.TabIndex = 0
        Me.lblNomeTotalItem.Text = "Total do Item"
        '
        'lblTotalCompra
        '
        Me.lblTotalCompra.AutoSize = True
        Me.lblTotalCompra.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 40.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCompra.ForeColor = System.Drawing.Color.Black
        Me.lblTotalCompra.Location = New System.Drawing.Point(-9, 517)
        Me.lblTotalCompra.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalCompra.Name = "lblTotalCompra"
        Me.lblTotalCompra.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblTotalCompra.Size = New System.Drawing.Size(591, 91)
        Me.lblTotalCompra.TabIndex = 55
        Me.lblTotalCompra.Text = "lblTotalCompra"
        '
        'lblNomeTotalCompra
        '
        Me.lblNomeTotalCompra.AutoSize = True
        Me.lblNomeTotalCompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeTotalCompra.ForeColor = System.Drawing.Color.Black
        Me.lblNomeTotalCompra.Location = New System.Drawing.Point(4, 480)
        Me.lblNomeTotalCompra.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNomeTotalCompra.Name = "lblNomeTotalCompra"
        Me.lblNomeTotalCompra.Size = New System.Drawing.Size(234, 36)
        Me.lblNomeTotalCompra.TabIndex = 57
        Me.lblNomeTotalCompra.Text = "Total da Compra"
        '
        'lblPanelSuperior
        '
        Me.lblPanelSuperior.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPanelSuperior.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPanelSuperior.ForeColor = System.Drawing.Color.Black
        Me.lblPanelSuperior.Location = New System.Drawing.Point(0, -2)
        Me.lblPanelSuperior.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPanelSuperior.Name = "lblPanelSuperior"
        Me.lblPanelSuperior.Size = New System.Drawing.Size(1416, 57)
        Me.lblPanelSuperior.TabIndex = 19
        Me.lblPanelSuperior.Text = "lblPanelSuperior"
        Me.lblPanelSuperior.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelNomeLojista
        '
        Me.panelNomeLojista.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelNomeLojista.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelNomeLojista.Controls.Add(Me.btFechar)
        Me.panelNomeLojista.Controls.Add(Me.btMinimize)
        Me.panelNomeLojista.Controls.Add(Me.lblPanelSuperior)
        Me.panelNomeLojista.Location = New System.Drawing.Point(0, 0)
        Me.panelNomeLojista.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panelNomeLojista.Name = "panelNomeLojista"
        Me.panelNomeLojista.Size = New System.Drawing.Size(1416, 58)
        Me.panelNomeLojista.TabIndex = 52
        '
        'btFechar
        '
        Me.btFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btFechar.Image = My.Resources.Resources.close_frm
        Me.btFechar.Location = New System.Drawing.Point(1380, 0)
        Me.btFechar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(38, 38)
        Me.btFechar.TabIndex = 21
        Me.btFechar.TabStop = False
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btMinimize
        '
        Me.btMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btMinimize.Image = My.Resources.Resources.minimize_frm
        Me.btMinimize.Location = New System.Drawing.Point(1322, 0)
        Me.btMinimize.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btMinimize.Name = "btMinimize"
        Me.btMinimize.Size = New System.Drawing.Size(38, 38)
        Me.btMinimize.TabIndex = 20
        Me.btMinimize.TabStop = False
        Me.btMinimize.UseVisualStyleBackColor = True
        '
        'lblNomeVendedor
        '
        Me.lblNomeVendedor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNomeVendedor.AutoSize = True
        Me.lblNomeVendedor.BackColor = System.Drawing.Color.White
        Me.lblNomeVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeVendedor.ForeColor = System.Drawing.Color.Black
        Me.lblNomeVendedor.Location = New System.Drawing.Point(10, 814)
        Me.lblNomeVendedor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNomeVendedor.Name = "lblNomeVendedor"
        Me.lblNomeVendedor.Size = New System.Drawing.Size(355, 46)
        Me.lblNomeVendedor.TabIndex = 53
        Me.lblNomeVendedor.Text = "lblNomeVendedor"
        '
        'toolVendaFiscal
        '
        Me.toolVendaFiscal.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolVendaFiscal.Name = "toolVendaFiscal"
        Me.toolVendaFiscal.Size = New System.Drawing.Size(103, 17)
        Me.toolVendaFiscal.Text = "F3 VENDA FISCAL "
        '
        'tooltVendaTicket
        '
        Me.tooltVendaTicket.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.tooltVendaTicket.Name = "tooltVendaTicket"
        Me.tooltVendaTicket.Size = New System.Drawing.Size(101, 17)
        Me.tooltVendaTicket.Text = "F8 VENDA TICKET"
        '
        'toolPagar
        '
        Me.toolPagar.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolPagar.Name = "toolPagar"
        Me.toolPagar.Size = New System.Drawing.Size(60, 17)
        Me.toolPagar.Text = "F5 PAGAR"
        '
        'toolConsultarProdutos
        '
        Me.toolConsultarProdutos.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolConsultarProdutos.Name = "toolConsultarProdutos"
        Me.toolConsultarProdutos.Size = New System.Drawing.Size(160, 17)
        Me.toolConsultarProdutos.Text = "F11 CONSULTAR PRODUTOS"
        '
        'toolCancelarCupom
        '
        Me.toolCancelarCupom.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolCancelarCupom.Name = "toolCancelarCupom"
        Me.toolCancelarCupom.Size = New System.Drawing.Size(157, 17)
        Me.toolCancelarCupom.Text = "ALT+F9 CANCELAR CUPOM"
        '
        'toolCancelarItem
        '
        Me.toolCancelarItem.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolCancelarItem.Name = "toolCancelarItem"
        Me.toolCancelarItem.Size = New System.Drawing.Size(140, 17)
        Me.toolCancelarItem.Text = "ALT+W CANCELAR ITEM"
        '
        'toolAbrirCaixa
        '
        Me.toolAbrirCaixa.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolAbrirCaixa.Name = "toolAbrirCaixa"
        Me.toolAbrirCaixa.Size = New System.Drawing.Size(120, 17)
        Me.toolAbrirCaixa.Text = "ALT+F2 ABRIR CAIXA"
        '
        'toolSaidaOperador
        '
        Me.toolSaidaOperador.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolSaidaOperador.Name = "toolSaidaOperador"
        Me.toolSaidaOperador.Size = New System.Drawing.Size(142, 15)
        Me.toolSaidaOperador.Text = "ALT+S SAIDA OPERADOR"
        '
        'toolConsultarEAN
        '
        Me.toolConsultarEAN.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolConsultarEAN.Name = "toolConsultarEAN"
        Me.toolConsultarEAN.Size = New System.Drawing.Size(116, 15)
        Me.toolConsultarEAN.Text = "F7 CONSULTAR EAN"
        '
        'toolFuncoes
        '
        Me.toolFuncoes.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolFuncoes.Name = "toolFuncoes"
        Me.toolFuncoes.Size = New System.Drawing.Size(74, 15)
        Me.toolFuncoes.Text = "F6 FUNÇÕES"
        '
        'toolFechar
        '
        Me.toolFechar.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.toolFechar.Name = "toolFechar"
        Me.toolFechar.Size = New System.Drawing.Size(66, 15)
        Me.toolFechar.Text = "F4 FECHAR"
        '
        'textPrecoUnitario
        '
        Me.textPrecoUnitario.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textPrecoUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.textPrecoUnitario.Location = New System.Drawing.Point(399, 262)
        Me.textPrecoUnitario.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textPrecoUnitario.Multiline = False
        Me.textPrecoUnitario.Name = "textPrecoUnitario"
        Me.textPrecoUnitario.Size = New System.Drawing.Size(270, 49)
        Me.textPrecoUnitario.TabIndex = 2
        Me.textPrecoUnitario.Text = ""
        '
        'textQtd
        '
        Me.textQtd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textQtd.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.textQtd.Location = New System.Drawing.Point(20, 352)
        Me.textQtd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textQtd.Multiline = False
        Me.textQtd.Name = "textQtd"
        Me.textQtd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.textQtd.Size = New System.Drawing.Size(285, 49)
        Me.textQtd.TabIndex = 3
        Me.textQtd.Text = ""
        '
        'lblPrecoItem
        '
        Me.lblPrecoItem.AutoSize = True
        Me.lblPrecoItem.BackColor = System.Drawing.Color.Transparent
        Me.lblPrecoItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecoItem.ForeColor = System.Drawing.Color.Black
        Me.lblPrecoItem.Location = New System.Drawing.Point(393, 226)
        Me.lblPrecoItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrecoItem.Name = "lblPrecoItem"
        Me.lblPrecoItem.Size = New System.Drawing.Size(103, 29)
        Me.lblPrecoItem.TabIndex = 24
        Me.lblPrecoItem.Text = "PREÇO"
        '
        'textCodigoProduto
        '
        Me.textCodigoProduto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textCodigoProduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.textCodigoProduto.Location = New System.Drawing.Point(20, 263)
        Me.textCodigoProduto.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textCodigoProduto.Multiline = False
        Me.textCodigoProduto.Name = "textCodigoProduto"
        Me.textCodigoProduto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.textCodigoProduto.Size = New System.Drawing.Size(370, 46)
        Me.textCodigoProduto.TabIndex = 1
        Me.textCodigoProduto.Text = ""
        '
        'lblUnd
        '
        Me.lblUnd.AutoSize = True
        Me.lblUnd.BackColor = System.Drawing.Color.Transparent
        Me.lblUnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnd.ForeColor = System.Drawing.Color.Black
        Me.lblUnd.Location = New System.Drawing.Point(388, 345)
        Me.lblUnd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnd.Name = "lblUnd"
        Me.lblUnd.Size = New System.Drawing.Size(173, 58)
        Me.lblUnd.TabIndex = 57
        Me.lblUnd.Text = "lblUnd"
        '
        'lblNumeroCupomFiscal
        '
        Me.lblNumeroCupomFiscal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroCupomFiscal.AutoSize = True
        Me.lblNumeroCupomFiscal.BackColor = System.Drawing.Color.Transparent
        Me.lblNumeroCupomFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroCupomFiscal.ForeColor = System.Drawing.Color.Black
        Me.lblNumeroCupomFiscal.Location = New System.Drawing.Point(213, 6)
        Me.lblNumeroCupomFiscal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumeroCupomFiscal.Name = "lblNumeroCupomFiscal"
        Me.lblNumeroCupomFiscal.Size = New System.Drawing.Size(344, 36)
        Me.lblNumeroCupomFiscal.TabIndex = 60
        Me.lblNumeroCupomFiscal.Text = "lblNumeroCupomFiscal"
        Me.lblNumeroCupomFiscal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTItem
        '
        Me.lblTItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lblTItem.BackColor = System.Drawing.Color.White
        Me.lblTItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTItem.Font = New System.Drawing.Font("Courier New", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTItem.HideSelection = False
        Me.lblTItem.Location = New System.Drawing.Point(684, 142)
        Me.lblTItem.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblTItem.Multiline = True
        Me.lblTItem.Name = "lblTItem"
        Me.lblTItem.ReadOnly = True
        Me.lblTItem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblTItem.Size = New System.Drawing.Size(732, 574)
        Me.lblTItem.TabIndex = 4
        Me.lblTItem.TabStop = False
        Me.lblTItem.WordWrap = False
        '
        'PanelTotais
        '
        Me.PanelTotais.BackColor = System.Drawing.Color.Transparent
        Me.PanelTotais.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTotais.Controls.Add(Me.lblNomeTotalCompra)
        Me.PanelTotais.Controls.Add(Me.lblTotalItem)
        Me.PanelTotais.Controls.Add(Me.lblNomeTotalItem)
        Me.PanelTotais.Controls.Add(Me.lblTotalCompra)
        Me.PanelTotais.Location = New System.Drawing.Point(9, 97)
        Me.PanelTotais.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PanelTotais.Name = "PanelTotais"
        Me.PanelTotais.Size = New System.Drawing.Size(665, 619)
        Me.PanelTotais.TabIndex = 59
        '
        'textDescricaoProduto
        '
        Me.textDescricaoProduto.BackColor = System.Drawing.Color.White
        Me.textDescricaoProduto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textDescricaoProduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.textDescricaoProduto.Location = New System.Drawing.Point(20, 140)
        Me.textDescricaoProduto.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textDescricaoProduto.Multiline = False
        Me.textDescricaoProduto.Name = "textDescricaoProduto"
        Me.textDescricaoProduto.ReadOnly = True
        Me.textDescricaoProduto.Size = New System.Drawing.Size(650, 82)
        Me.textDescricaoProduto.TabIndex = 17
        Me.textDescricaoProduto.TabStop = False
        Me.textDescricaoProduto.Text = ""
        '
        'PanelTituloNumeroCupom
        '
        Me.PanelTituloNumeroCupom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelTituloNumeroCupom.Controls.Add(Me.lblNumeroCupomFiscal)
        Me.PanelTituloNumeroCupom.Location = New System.Drawing.Point(684, 92)
        Me.PanelTituloNumeroCupom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PanelTituloNumeroCupom.Name = "PanelTituloNumeroCupom"
        Me.PanelTituloNumeroCupom.Size = New System.Drawing.Size(734, 49)
        Me.PanelTituloNumeroCupom.TabIndex = 64
        '
        'lblCaixaEntrada
        '
        Me.lblCaixaEntrada.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCaixaEntrada.AutoSize = True
        Me.lblCaixaEntrada.BackColor = System.Drawing.Color.Transparent
        Me.lblCaixaEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaixaEntrada.Location = New System.Drawing.Point(531, 794)
        Me.lblCaixaEntrada.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCaixaEntrada.Name = "lblCaixaEntrada"
        Me.lblCaixaEntrada.Size = New System.Drawing.Size(141, 20)
        Me.lblCaixaEntrada.TabIndex = 66
        Me.lblCaixaEntrada.Text = "lblCaixaEntrada"
        '
        'textCaixaEntrada
        '
        Me.textCaixaEntrada.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.textCaixaEntrada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textCaixaEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCaixaEntrada.Location = New System.Drawing.Point(531, 814)
        Me.textCaixaEntrada.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textCaixaEntrada.MaxLength = 14
        Me.textCaixaEntrada.Name = "textCaixaEntrada"
        Me.textCaixaEntrada.Size = New System.Drawing.Size(239, 41)
        Me.textCaixaEntrada.TabIndex = 0
        '
        'lblCodigoItem
        '
        Me.lblCodigoItem.AutoSize = True
        Me.lblCodigoItem.BackColor = System.Drawing.Color.Transparent
        Me.lblCodigoItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigoItem.ForeColor = System.Drawing.Color.Black
        Me.lblCodigoItem.Location = New System.Drawing.Point(12, 226)
        Me.lblCodigoItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCodigoItem.Name = "lblCodigoItem"
        Me.lblCodigoItem.Size = New System.Drawing.Size(115, 29)
        Me.lblCodigoItem.TabIndex = 22
        Me.lblCodigoItem.Text = "CÓDIGO"
        '
        'lblDescricaoItem
        '
        Me.lblDescricaoItem.AutoSize = True
        Me.lblDescricaoItem.BackColor = System.Drawing.Color.Transparent
        Me.lblDescricaoItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricaoItem.ForeColor = System.Drawing.Color.Black
        Me.lblDescricaoItem.Location = New System.Drawing.Point(12, 102)
        Me.lblDescricaoItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDescricaoItem.Name = "lblDescricaoItem"
        Me.lblDescricaoItem.Size = New System.Drawing.Size(141, 29)
        Me.lblDescricaoItem.TabIndex = 20
        Me.lblDescricaoItem.Text = "PRODUTO"
        '
        'lblVersao
        '
        Me.lblVersao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblVersao.AutoSize = True
        Me.lblVersao.BackColor = System.Drawing.Color.Transparent
        Me.lblVersao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersao.ForeColor = System.Drawing.Color.White
        Me.lblVersao.Location = New System.Drawing.Point(795, 3)
        Me.lblVersao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.Size = New System.Drawing.Size(190, 42)
        Me.lblVersao.TabIndex = 69
        Me.lblVersao.Text = "lblVersao"
        Me.lblVersao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerMonitoraSAT
        '
        Me.TimerMonitoraSAT.Interval = 500
        '
        'TimerVerificaStatusOrganizacao
        '
        Me.TimerVerificaStatusOrganizacao.Enabled = True
        Me.TimerVerificaStatusOrganizacao.Interval = 86400000
        '
        'TableLayoutPanelRodape
        '
        Me.TableLayoutPanelRodape.BackColor = System.Drawing.Color.Black
        Me.TableLayoutPanelRodape.ColumnCount = 7
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.75614!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.75614!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.45714!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.9978!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.9978!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.81597!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.219!))
        Me.TableLayoutPanelRodape.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblMsgRodapePrincipal, 3, 0)
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblOperador, 0, 0)
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblInfoCxRodape, 1, 0)
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblSincronizaERP, 2, 0)
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblVersao, 4, 0)
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblCargaAutomatica, 5, 0)
        Me.TableLayoutPanelRodape.Controls.Add(Me.lblHorario, 6, 0)
        Me.TableLayoutPanelRodape.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanelRodape.Location = New System.Drawing.Point(0, 912)
        Me.TableLayoutPanelRodape.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanelRodape.Name = "TableLayoutPanelRodape"
        Me.TableLayoutPanelRodape.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.TableLayoutPanelRodape.RowCount = 1
        Me.TableLayoutPanelRodape.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelRodape.Size = New System.Drawing.Size(1416, 45)
        Me.TableLayoutPanelRodape.TabIndex = 70
        '
        'lblCargaAutomatica
        '
        Me.lblCargaAutomatica.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCargaAutomatica.AutoSize = True
        Me.lblCargaAutomatica.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCargaAutomatica.ForeColor = System.Drawing.Color.White
        Me.lblCargaAutomatica.Location = New System.Drawing.Point(993, 3)
        Me.lblCargaAutomatica.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCargaAutomatica.Name = "lblCargaAutomatica"
        Me.lblCargaAutomatica.Size = New System.Drawing.Size(272, 42)
        Me.lblCargaAutomatica.TabIndex = 72
        Me.lblCargaAutomatica.Text = "lblCargaAutomatica"
        Me.lblCargaAutomatica.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerCargaAutomaticaProdutos
        '
        Me.TimerCargaAutomaticaProdutos.Enabled = True
        Me.TimerCargaAutomaticaProdutos.Interval = 60000
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.DarkKhaki
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblInfoRodape, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 869)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1416, 43)
        Me.TableLayoutPanel1.TabIndex = 71
        '
        'lblInfoRodape
        '
        Me.lblInfoRodape.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoRodape.AutoSize = True
        Me.lblInfoRodape.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoRodape.Location = New System.Drawing.Point(4, 0)
        Me.lblInfoRodape.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfoRodape.Name = "lblInfoRodape"
        Me.lblInfoRodape.Size = New System.Drawing.Size(1408, 43)
        Me.lblInfoRodape.TabIndex = 0
        Me.lblInfoRodape.Text = "lblInfoRodape"
        Me.lblInfoRodape.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerAtualizaEstoqueItens
        '
        Me.TimerAtualizaEstoqueItens.Enabled = True
        Me.TimerAtualizaEstoqueItens.Interval = 60000
        '
        'lblClientePontuacao
        '
        Me.lblClientePontuacao.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblClientePontuacao.AutoSize = True
        Me.lblClientePontuacao.BackColor = System.Drawing.Color.White
        Me.lblClientePontuacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientePontuacao.ForeColor = System.Drawing.Color.Black
        Me.lblClientePontuacao.Location = New System.Drawing.Point(780, 817)
        Me.lblClientePontuacao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClientePontuacao.Name = "lblClientePontuacao"
        Me.lblClientePontuacao.Size = New System.Drawing.Size(189, 22)
        Me.lblClientePontuacao.TabIndex = 72
        Me.lblClientePontuacao.Text = "lblClientePontuacao"
        '
        'PictureBoxBackGroud
        '
        Me.PictureBoxBackGroud.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxBackGroud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxBackGroud.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxBackGroud.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBoxBackGroud.Name = "PictureBoxBackGroud"
        Me.PictureBoxBackGroud.Size = New System.Drawing.Size(1416, 957)
        Me.PictureBoxBackGroud.TabIndex = 68
        Me.PictureBoxBackGroud.TabStop = False
        '
        'TimerMonitoraDiretorioImpressao
        '
        Me.TimerMonitoraDiretorioImpressao.Enabled = True
        Me.TimerMonitoraDiretorioImpressao.Interval = 1000
        '
        'TimerLoadFCX
        '
        Me.TimerLoadFCX.Enabled = True
        Me.TimerLoadFCX.Interval = 10000
        '
        'TimerLeDiretorioNFCE
        '
        Me.TimerLeDiretorioNFCE.Enabled = True
        '
        'principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1416, 957)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblClientePontuacao)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanelRodape)
        Me.Controls.Add(Me.lblCaixaEntrada)
        Me.Controls.Add(Me.textCaixaEntrada)
        Me.Controls.Add(Me.PanelTituloNumeroCupom)
        Me.Controls.Add(Me.lblTItem)
        Me.Controls.Add(Me.lblUnd)
        Me.Controls.Add(Me.lblNomeVendedor)
        Me.Controls.Add(Me.panelNomeLojista)
        Me.Controls.Add(Me.panelNomeTopoEmissao)
        Me.Controls.Add(Me.lblCodigoItem)
        Me.Controls.Add(Me.textCodigoProduto)
        Me.Controls.Add(Me.lblDescricaoItem)
        Me.Controls.Add(Me.lblQtdItem)
        Me.Controls.Add(Me.lblPrecoItem)
        Me.Controls.Add(Me.textQtd)
        Me.Controls.Add(Me.textPrecoUnitario)
        Me.Controls.Add(Me.textDescricaoProduto)
        Me.Controls.Add(Me.PanelTotais)
        Me.Controls.Add(Me.PictureBoxBackGroud)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panelNomeTopoEmissao.ResumeLayout(False)
        Me.panelNomeLojista.ResumeLayout(False)
        Me.PanelTotais.ResumeLayout(False)
        Me.PanelTotais.PerformLayout()
        Me.PanelTituloNumeroCupom.ResumeLayout(False)
        Me.PanelTituloNumeroCupom.PerformLayout()
        Me.TableLayoutPanelRodape.ResumeLayout(False)
        Me.TableLayoutPanelRodape.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBoxBackGroud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
