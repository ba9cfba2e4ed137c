<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_funcoes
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
        Me.lblSangria = New System.Windows.Forms.Label()
        Me.btLogIntegracao = New System.Windows.Forms.Button()
        Me.btIntegraAB = New System.Windows.Forms.Button()
        Me.GroupBoxFuncoes = New System.Windows.Forms.GroupBox()
        Me.lblBuscarPedidos = New System.Windows.Forms.Label()
        Me.lblCadastroClienteEntrega = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblManutencaoTickets = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBuscaItensEncomenda = New System.Windows.Forms.Label()
        Me.lblResgataItensTicket = New System.Windows.Forms.Label()
        Me.lblConsultaCliente = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblImprimeRecibo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCuponEmitidos = New System.Windows.Forms.Label()
        Me.btSair = New System.Windows.Forms.Button()
        Me.btGeraCargaBalanca = New System.Windows.Forms.Button()
        Me.btFilaSATREDE = New System.Windows.Forms.Button()
        Me.btForcarSatRede = New System.Windows.Forms.Button()
        Me.btCargaGera = New System.Windows.Forms.Button()
        Me.btCarregarCadastrosClientesParaEntrega = New System.Windows.Forms.Button()
        Me.btCarregarVendedoresOperadores = New System.Windows.Forms.Button()
        Me.btSolicitaCargaCaixa = New System.Windows.Forms.Button()
        Me.btLeDadosParaTratarCheckOut = New System.Windows.Forms.Button()
        Me.panelCargas = New System.Windows.Forms.Panel()
        Me.btCarregarClientesFebraban = New System.Windows.Forms.Button()
        Me.btCarregarEstoque = New System.Windows.Forms.Button()
        Me.btCarregarUFCidades = New System.Windows.Forms.Button()
        Me.btCriaAtualizaBD = New System.Windows.Forms.Button()
        Me.btAlterarServidoresWS = New System.Windows.Forms.Button()
        Me.lblTTBuscaFechamentos = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTTExcluirLogNumerosCuponsGerados = New System.Windows.Forms.Label()
        Me.lblTTManutencaoNFCE = New System.Windows.Forms.Label()
        Me.btAtualizarSistema = New System.Windows.Forms.Button()
        Me.btAbrirLogSATRede = New System.Windows.Forms.Button()
        Me.GroupBoxFuncoes.SuspendLayout()
        Me.panelCargas.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSangria
        '
        Me.lblSangria.AutoSize = True
        Me.lblSangria.Location = New System.Drawing.Point(7, 18)
        Me.lblSangria.Name = "lblSangria"
        Me.lblSangria.Size = New System.Drawing.Size(79, 13)
        Me.lblSangria.TabIndex = 24
        Me.lblSangria.Text = "F12      Sangria"
        '
        'btLogIntegracao
        '
        Me.btLogIntegracao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btLogIntegracao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLogIntegracao.Location = New System.Drawing.Point(485, 145)
        Me.btLogIntegracao.Name = "btLogIntegracao"
        Me.btLogIntegracao.Size = New System.Drawing.Size(118, 25)
        Me.btLogIntegracao.TabIndex = 9
        Me.btLogIntegracao.Text = "Log Integração"
        Me.btLogIntegracao.UseVisualStyleBackColor = True
        '
        'btIntegraAB
        '
        Me.btIntegraAB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btIntegraAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIntegraAB.Location = New System.Drawing.Point(485, 33)
        Me.btIntegraAB.Name = "btIntegraAB"
        Me.btIntegraAB.Size = New System.Drawing.Size(118, 25)
        Me.btIntegraAB.TabIndex = 5
        Me.btIntegraAB.Text = "Integra Abertura"
        Me.btIntegraAB.UseVisualStyleBackColor = True
        '
        'GroupBoxFuncoes
        '
        Me.GroupBoxFuncoes.Controls.Add(Me.lblBuscarPedidos)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblCadastroClienteEntrega)
        Me.GroupBoxFuncoes.Controls.Add(Me.Label3)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblManutencaoTickets)
        Me.GroupBoxFuncoes.Controls.Add(Me.Label4)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblBuscaItensEncomenda)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblResgataItensTicket)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblConsultaCliente)
        Me.GroupBoxFuncoes.Controls.Add(Me.Label2)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblImprimeRecibo)
        Me.GroupBoxFuncoes.Controls.Add(Me.lblSangria)
        Me.GroupBoxFuncoes.Location = New System.Drawing.Point(8, 3)
        Me.GroupBoxFuncoes.Name = "GroupBoxFuncoes"
        Me.GroupBoxFuncoes.Size = New System.Drawing.Size(471, 148)
        Me.GroupBoxFuncoes.TabIndex = 0
        Me.GroupBoxFuncoes.TabStop = False
        Me.GroupBoxFuncoes.Text = "Funções"
        '
        'lblBuscarPedidos
        '
        Me.lblBuscarPedidos.AutoSize = True
        Me.lblBuscarPedidos.Location = New System.Drawing.Point(243, 107)
        Me.lblBuscarPedidos.Name = "lblBuscarPedidos"
        Me.lblBuscarPedidos.Size = New System.Drawing.Size(139, 13)
        Me.lblBuscarPedidos.TabIndex = 35
        Me.lblBuscarPedidos.Text = "Alt + L Buscar Pedidos ERP"
        '
        'lblCadastroClienteEntrega
        '
        Me.lblCadastroClienteEntrega.AutoSize = True
        Me.lblCadastroClienteEntrega.Location = New System.Drawing.Point(8, 125)
        Me.lblCadastroClienteEntrega.Name = "lblCadastroClienteEntrega"
        Me.lblCadastroClienteEntrega.Size = New System.Drawing.Size(205, 13)
        Me.lblCadastroClienteEntrega.TabIndex = 34
        Me.lblCadastroClienteEntrega.Text = "Alt + A  Cadastro de Clientes para Entrega"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Alt + O Buscar OS"
        '
        'lblManutencaoTickets
        '
        Me.lblManutencaoTickets.AutoSize = True
        Me.lblManutencaoTickets.Location = New System.Drawing.Point(243, 84)
        Me.lblManutencaoTickets.Name = "lblManutencaoTickets"
        Me.lblManutencaoTickets.Size = New System.Drawing.Size(165, 13)
        Me.lblManutencaoTickets.TabIndex = 32
        Me.lblManutencaoTickets.Text = "Alt + M    Manutenção de Tickets"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "F3        Abre Gaveta"
        '
        'lblBuscaItensEncomenda
        '
        Me.lblBuscaItensEncomenda.AutoSize = True
        Me.lblBuscaItensEncomenda.Location = New System.Drawing.Point(243, 63)
        Me.lblBuscaItensEncomenda.Name = "lblBuscaItensEncomenda"
        Me.lblBuscaItensEncomenda.Size = New System.Drawing.Size(183, 13)
        Me.lblBuscaItensEncomenda.TabIndex = 30
        Me.lblBuscaItensEncomenda.Text = "Alt + E     Busca itens de Encomenda"
        '
        'lblResgataItensTicket
        '
        Me.lblResgataItensTicket.AutoSize = True
        Me.lblResgataItensTicket.Location = New System.Drawing.Point(7, 58)
        Me.lblResgataItensTicket.Name = "lblResgataItensTicket"
        Me.lblResgataItensTicket.Size = New System.Drawing.Size(144, 13)
        Me.lblResgataItensTicket.TabIndex = 29
        Me.lblResgataItensTicket.Text = "Alt + R  Resgata Itens Ticket"
        '
        'lblConsultaCliente
        '
        Me.lblConsultaCliente.AutoSize = True
        Me.lblConsultaCliente.Location = New System.Drawing.Point(243, 40)
        Me.lblConsultaCliente.Name = "lblConsultaCliente"
        Me.lblConsultaCliente.Size = New System.Drawing.Size(134, 13)
        Me.lblConsultaCliente.TabIndex = 28
        Me.lblConsultaCliente.Text = "Alt + F10  Consultar Cliente"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Alt + T  Trocas"
        '
        'lblImprimeRecibo
        '
        Me.lblImprimeRecibo.AutoSize = True
        Me.lblImprimeRecibo.Location = New System.Drawing.Point(243, 18)
        Me.lblImprimeRecibo.Name = "lblImprimeRecibo"
        Me.lblImprimeRecibo.Size = New System.Drawing.Size(162, 13)
        Me.lblImprimeRecibo.TabIndex = 26
        Me.lblImprimeRecibo.Text = "Alt + P     Recebimento de Conta"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 163)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Alt + S  Consulta Status Operacional do SAT"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 204)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(203, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Alt + K  Enviar CFE Manualmente do SAT"
        '
        'lblCuponEmitidos
        '
        Me.lblCuponEmitidos.AutoSize = True
        Me.lblCuponEmitidos.Location = New System.Drawing.Point(15, 183)
        Me.lblCuponEmitidos.Name = "lblCuponEmitidos"
        Me.lblCuponEmitidos.Size = New System.Drawing.Size(186, 13)
        Me.lblCuponEmitidos.TabIndex = 30
        Me.lblCuponEmitidos.Text = "Alt + C  Lista Cupons Emitidos no SAT"
        '
        'btSair
        '
        Me.btSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSair.Location = New System.Drawing.Point(485, 315)
        Me.btSair.Name = "btSair"
        Me.btSair.Size = New System.Drawing.Size(118, 40)
        Me.btSair.TabIndex = 1
        Me.btSair.Text = "F4 - FECHAR"
        Me.btSair.UseVisualStyleBackColor = True
        '
        'btGeraCargaBalanca
        '
        Me.btGeraCargaBalanca.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btGeraCargaBalanca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGeraCargaBalanca.Location = New System.Drawing.Point(485, 5)
        Me.btGeraCargaBalanca.Name = "btGeraCargaBalanca"
        Me.btGeraCargaBalanca.Size = New System.Drawing.Size(118, 25)
        Me.btGeraCargaBalanca.TabIndex = 3
        Me.btGeraCargaBalanca.Text = "Carga Balança"
        Me.btGeraCargaBalanca.UseVisualStyleBackColor = True
        '
        'btFilaSATREDE
        '
        Me.btFilaSATREDE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btFilaSATREDE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFilaSATREDE.Location = New System.Drawing.Point(485, 89)
        Me.btFilaSATREDE.Name = "btFilaSATREDE"
        Me.btFilaSATREDE.Size = New System.Drawing.Size(118, 25)
        Me.btFilaSATREDE.TabIndex = 7
        Me.btFilaSATREDE.Text = "FILA DO SAT REDE"
        Me.btFilaSATREDE.UseVisualStyleBackColor = True
        '
        'btForcarSatRede
        '
        Me.btForcarSatRede.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btForcarSatRede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btForcarSatRede.Location = New System.Drawing.Point(485, 117)
        Me.btForcarSatRede.Name = "btForcarSatRede"
        Me.btForcarSatRede.Size = New System.Drawing.Size(118, 25)
        Me.btForcarSatRede.TabIndex = 8
        Me.btForcarSatRede.Text = "PROCESSAR FILA"
        Me.btForcarSatRede.UseVisualStyleBackColor = True
        '
        'btCargaGera
        '
        Me.btCargaGera.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCargaGera.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCargaGera.Location = New System.Drawing.Point(4, 39)
        Me.btCargaGera.Name = "btCargaGera"
        Me.btCargaGera.Size = New System.Drawing.Size(467, 42)
        Me.btCargaGera.TabIndex = 2
        Me.btCargaGera.Text = "CARREGAR CADASTROS - Carga Geral" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(considere utilizar carga automática" &
    " ou opções de cargas especificas acima)"
        Me.btCargaGera.UseVisualStyleBackColor = True
        '
        'btCarregarCadastrosClientesParaEntrega
        '
        Me.btCarregarCadastrosClientesParaEntrega.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCarregarCadastrosClientesParaEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCarregarCadastrosClientesParaEntrega.Location = New System.Drawing.Point(208, 3)
        Me.btCarregarCadastrosClientesParaEntrega.Name = "btCarregarCadastrosClientesParaEntrega"
        Me.btCarregarCadastrosClientesParaEntrega.Size = New System.Drawing.Size(98, 34)
        Me.btCarregarCadastrosClientesParaEntrega.TabIndex = 11
        Me.btCarregarCadastrosClientesParaEntrega.Text = "Carregar Clientes para Entrega"
        Me.btCarregarCadastrosClientesParaEntrega.UseVisualStyleBackColor = True
        '
        'btCarregarVendedoresOperadores
        '
        Me.btCarregarVendedoresOperadores.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCarregarVendedoresOperadores.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCarregarVendedoresOperadores.Location = New System.Drawing.Point(4, 3)
        Me.btCarregarVendedoresOperadores.Name = "btCarregarVendedoresOperadores"
        Me.btCarregarVendedoresOperadores.Size = New System.Drawing.Size(121, 34)
        Me.btCarregarVendedoresOperadores.TabIndex = 12
        Me.btCarregarVendedoresOperadores.Text = "Carregar Vendedores e Operadores"
        Me.btCarregarVendedoresOperadores.UseVisualStyleBackColor = True
        '
        'btSolicitaCargaCaixa
        '
        Me.btSolicitaCargaCaixa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSolicitaCargaCaixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSolicitaCargaCaixa.Location = New System.Drawing.Point(129, 3)
        Me.btSolicitaCargaCaixa.Name = "btSolicitaCargaCaixa"
        Me.btSolicitaCargaCaixa.Size = New System.Drawing.Size(74, 34)
        Me.btSolicitaCargaCaixa.TabIndex = 13
        Me.btSolicitaCargaCaixa.Text = "Solicitar Carga Geral"
        Me.btSolicitaCargaCaixa.UseVisualStyleBackColor = True
        '
        'btLeDadosParaTratarCheckOut
        '
        Me.btLeDadosParaTratarCheckOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLeDadosParaTratarCheckOut.Location = New System.Drawing.Point(485, 173)
        Me.btLeDadosParaTratarCheckOut.Name = "btLeDadosParaTratarCheckOut"
        Me.btLeDadosParaTratarCheckOut.Size = New System.Drawing.Size(118, 23)
        Me.btLeDadosParaTratarCheckOut.TabIndex = 14
        Me.btLeDadosParaTratarCheckOut.Text = "Testa Balança Checkout"
        Me.btLeDadosParaTratarCheckOut.UseVisualStyleBackColor = True
        '
        'panelCargas
        '
        Me.panelCargas.Controls.Add(Me.btCarregarClientesFebraban)
        Me.panelCargas.Controls.Add(Me.btCarregarEstoque)
        Me.panelCargas.Controls.Add(Me.btCargaGera)
        Me.panelCargas.Controls.Add(Me.btCarregarCadastrosClientesParaEntrega)
        Me.panelCargas.Controls.Add(Me.btSolicitaCargaCaixa)
        Me.panelCargas.Controls.Add(Me.btCarregarVendedoresOperadores)
        Me.panelCargas.Location = New System.Drawing.Point(4, 271)
        Me.panelCargas.Name = "panelCargas"
        Me.panelCargas.Size = New System.Drawing.Size(475, 83)
        Me.panelCargas.TabIndex = 15
        '
        'btCarregarClientesFebraban
        '
        Me.btCarregarClientesFebraban.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCarregarClientesFebraban.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCarregarClientesFebraban.Location = New System.Drawing.Point(311, 3)
        Me.btCarregarClientesFebraban.Name = "btCarregarClientesFebraban"
        Me.btCarregarClientesFebraban.Size = New System.Drawing.Size(98, 34)
        Me.btCarregarClientesFebraban.TabIndex = 15
        Me.btCarregarClientesFebraban.Text = "Carrega Banco Febraban"
        Me.btCarregarClientesFebraban.UseVisualStyleBackColor = True
        '
        'btCarregarEstoque
        '
        Me.btCarregarEstoque.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btCarregarEstoque.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCarregarEstoque.Location = New System.Drawing.Point(414, 3)
        Me.btCarregarEstoque.Name = "btCarregarEstoque"
        Me.btCarregarEstoque.Size = New System.Drawing.Size(58, 34)
        Me.btCarregarEstoque.TabIndex = 14
        Me.btCarregarEstoque.Text = "Carregar Estoque"
        Me.btCarregarEstoque.UseVisualStyleBackColor = True
        '
        'btCarregarUFCidades
        '
        Me.btCarregarUFCidades.Location = New System.Drawing.Point(485, 199)
        Me.btCarregarUFCidades.Name = "btCarregarUFCidades"
        Me.btCarregarUFCidades.Size = New System.Drawing.Size(118, 23)
        Me.btCarregarUFCidades.TabIndex = 17
        Me.btCarregarUFCidades.Text = "Carregar UF/Cidades"
        Me.btCarregarUFCidades.UseVisualStyleBackColor = True
        '
        'btCriaAtualizaBD
        '
        Me.btCriaAtualizaBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCriaAtualizaBD.Location = New System.Drawing.Point(543, 256)
        Me.btCriaAtualizaBD.Name = "btCriaAtualizaBD"
        Me.btCriaAtualizaBD.Size = New System.Drawing.Size(60, 52)
        Me.btCriaAtualizaBD.TabIndex = 18
        Me.btCriaAtualizaBD.Text = "Atualiza Banco de Dados"
        Me.btCriaAtualizaBD.UseVisualStyleBackColor = True
        '
        'btAlterarServidoresWS
        '
        Me.btAlterarServidoresWS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAlterarServidoresWS.Location = New System.Drawing.Point(485, 227)
        Me.btAlterarServidoresWS.Name = "btAlterarServidoresWS"
        Me.btAlterarServidoresWS.Size = New System.Drawing.Size(118, 25)
        Me.btAlterarServidoresWS.TabIndex = 19
        Me.btAlterarServidoresWS.Text = "Alterar Servidores WS"
        Me.btAlterarServidoresWS.UseVisualStyleBackColor = True
        '
        'lblTTBuscaFechamentos
        '
        Me.lblTTBuscaFechamentos.AutoSize = True
        Me.lblTTBuscaFechamentos.Location = New System.Drawing.Point(252, 163)
        Me.lblTTBuscaFechamentos.Name = "lblTTBuscaFechamentos"
        Me.lblTTBuscaFechamentos.Size = New System.Drawing.Size(181, 13)
        Me.lblTTBuscaFechamentos.TabIndex = 36
        Me.lblTTBuscaFechamentos.Text = "Alt + F Busca Fechamentos de Caixa"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(254, 182)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(10, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = " "
        '
        'lblTTExcluirLogNumerosCuponsGerados
        '
        Me.lblTTExcluirLogNumerosCuponsGerados.AutoSize = True
        Me.lblTTExcluirLogNumerosCuponsGerados.Location = New System.Drawing.Point(252, 183)
        Me.lblTTExcluirLogNumerosCuponsGerados.Name = "lblTTExcluirLogNumerosCuponsGerados"
        Me.lblTTExcluirLogNumerosCuponsGerados.Size = New System.Drawing.Size(195, 13)
        Me.lblTTExcluirLogNumerosCuponsGerados.TabIndex = 39
        Me.lblTTExcluirLogNumerosCuponsGerados.Text = "Alt + U Exclui Log N.º Cupons e Sessão"
        '
        'lblTTManutencaoNFCE
        '
        Me.lblTTManutencaoNFCE.AutoSize = True
        Me.lblTTManutencaoNFCE.Location = New System.Drawing.Point(252, 204)
        Me.lblTTManutencaoNFCE.Name = "lblTTManutencaoNFCE"
        Me.lblTTManutencaoNFCE.Size = New System.Drawing.Size(147, 13)
        Me.lblTTManutencaoNFCE.TabIndex = 41
        Me.lblTTManutencaoNFCE.Text = "Alt + N Manutenção de NFCe"
        '
        'btAtualizarSistema
        '
        Me.btAtualizarSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAtualizarSistema.Location = New System.Drawing.Point(485, 256)
        Me.btAtualizarSistema.Name = "btAtualizarSistema"
        Me.btAtualizarSistema.Size = New System.Drawing.Size(56, 52)
        Me.btAtualizarSistema.TabIndex = 42
        Me.btAtualizarSistema.Text = "Atualiza Sistema"
        Me.btAtualizarSistema.UseVisualStyleBackColor = True
        '
        'btAbrirLogSATRede
        '
        Me.btAbrirLogSATRede.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btAbrirLogSATRede.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAbrirLogSATRede.Location = New System.Drawing.Point(485, 61)
        Me.btAbrirLogSATRede.Name = "btAbrirLogSATRede"
        Me.btAbrirLogSATRede.Size = New System.Drawing.Size(118, 25)
        Me.btAbrirLogSATRede.TabIndex = 6
        Me.btAbrirLogSATRede.Text = "LOG SAT REDE"
        Me.btAbrirLogSATRede.UseVisualStyleBackColor = True
        '
        'frm_funcoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btAtualizarSistema)
        Me.Controls.Add(Me.lblTTManutencaoNFCE)
        Me.Controls.Add(Me.lblCuponEmitidos)
        Me.Controls.Add(Me.lblTTExcluirLogNumerosCuponsGerados)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTTBuscaFechamentos)
        Me.Controls.Add(Me.btAlterarServidoresWS)
        Me.Controls.Add(Me.btCriaAtualizaBD)
        Me.Controls.Add(Me.btCarregarUFCidades)
        Me.Controls.Add(Me.panelCargas)
        Me.Controls.Add(Me.btLeDadosParaTratarCheckOut)
        Me.Controls.Add(Me.btForcarSatRede)
        Me.Controls.Add(Me.btFilaSATREDE)
        Me.Controls.Add(Me.btAbrirLogSATRede)
        Me.Controls.Add(Me.btGeraCargaBalanca)
        Me.Controls.Add(Me.btIntegraAB)
        Me.Controls.Add(Me.btLogIntegracao)
        Me.Controls.Add(Me.btSair)
        Me.Controls.Add(Me.GroupBoxFuncoes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_funcoes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MENU DE FUNÇÕES"
        Me.GroupBoxFuncoes.ResumeLayout(False)
        Me.GroupBoxFuncoes.PerformLayout()
        Me.panelCargas.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSair As System.Windows.Forms.Button
    Friend WithEvents lblSangria As System.Windows.Forms.Label
    Friend WithEvents btLogIntegracao As System.Windows.Forms.Button
    Friend WithEvents btIntegraAB As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFuncoes As System.Windows.Forms.GroupBox
    Friend WithEvents lblImprimeRecibo As System.Windows.Forms.Label
    Friend WithEvents lblCuponEmitidos As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblConsultaCliente As System.Windows.Forms.Label
    Friend WithEvents lblResgataItensTicket As System.Windows.Forms.Label
    Friend WithEvents lblBuscaItensEncomenda As System.Windows.Forms.Label
    Friend WithEvents btGeraCargaBalanca As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblManutencaoTickets As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btFilaSATREDE As System.Windows.Forms.Button
    Friend WithEvents btForcarSatRede As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCadastroClienteEntrega As System.Windows.Forms.Label
    Friend WithEvents btCargaGera As System.Windows.Forms.Button
    Friend WithEvents btCarregarCadastrosClientesParaEntrega As System.Windows.Forms.Button
    Friend WithEvents btCarregarVendedoresOperadores As System.Windows.Forms.Button
    Friend WithEvents btSolicitaCargaCaixa As System.Windows.Forms.Button
    Friend WithEvents btLeDadosParaTratarCheckOut As Button
    Friend WithEvents panelCargas As Panel
    Friend WithEvents lblBuscarPedidos As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents btCarregarUFCidades As Button
    Friend WithEvents btCriaAtualizaBD As Button
    Friend WithEvents btAlterarServidoresWS As Button
    Friend WithEvents btCarregarEstoque As Button
    Friend WithEvents lblTTBuscaFechamentos As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblTTExcluirLogNumerosCuponsGerados As Label
    Friend WithEvents lblTTManutencaoNFCE As Label
    Friend WithEvents btAtualizarSistema As Button
    Friend WithEvents btCarregarClientesFebraban As Button
    Friend WithEvents btAbrirLogSATRede As Button
End Class
