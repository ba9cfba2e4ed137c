Option Compare Text

Partial Public Class principal
    Inherits Form

    Private Sub principal_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        'Melhoria para usar atalhos para as funções existentes para OPERADORES COM MENOR NÌVEL permitindo fazer apenas as funções que suas credenciais necessitam
        'Desta forma um operador pode utilizar os atalhos para a tela FRENTE DE CAIXA e assim melhorar a usabilidade

        Dim tecladoFuncao As Boolean = False

        ' F3 and F8 act only while the till is open or selling.
        If statusCaixa = StatusCaixa.ABERTO Or statusCaixa = StatusCaixa.VENDER Then

            If statusCaixa = StatusCaixa.ABERTO Then
                If e.Modifiers And e.KeyCode = Keys.S Then
                    tecladoFuncao = True
                    Call saidaOperadora()
                End If
            End If

            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.F8 Then

                ' F8 starts a ticket sale, and only when no receipt is open.
                If e.KeyCode = Keys.F8 And cupomAberto = False Then
                    tecladoFuncao = True
                    imprimeNaoFiscal = 1
                    satAtivado = 0
                    Call preparaVendaF3F8()

                ElseIf e.KeyCode = Keys.F3 And cupomAberto = False Then
                    tecladoFuncao = True
                    'Segurança de transação em que a impressora seja NÃO FISCAL devido assim como a NÃO FISCAL produzir apenas CUPONS DE SANGRIA, SUPRIMENTO
                    'Assim não podendo emitir cupons direto para NFCE, desta forma o SAT-CFe-TICKET que deve ser usado neste caso
                    If configPDV.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Then
                        satAtivado = 1
                        imprimeNaoFiscal = 0
                        Call preparaVendaF3F8()
                    End If

                ElseIf e.KeyCode = Keys.F3 And cupomAberto = True And satAtivado = 1 Then
                    'Caso já esteja em uso um cupom e o usuário clique F3 então pode abrir a tela para indicar o CNPJ/CPF para o cupom
                    If configPDV.SolicitaCNPJCPF = 1 Then
                        Dim cc As MsgBoxResult
                        Dim mensagem As String
                        mensagem = "CPF/CNPJ na NOTA?"
                        ' The entry box is marked for the document question before the prompt is
                        ' shown.
                        opCaixaEntrada = OpcaoCaixaEntrada.PERGUNTA_NFP
                        ' The default button is No, so pressing Enter skips the document.
                        cc = MsgBox(mensagem, vbYesNo + vbDefaultButton2, "")
                        If cc = MsgBoxResult.Yes Then
                            textCaixaEntrada.Text = ""
                            ' Any previously captured document is cleared before a new one is
                            ' typed.
                            cpfOUcnpj = ""
                            textCaixaEntrada.Visible = True
                            lblCaixaEntrada.Visible = True
                            lblCaixaEntrada.Text = "DIGITE O CPF/CNPJ"
                            textCaixaEntrada.Focus()

                        Else
                            textCaixaEntrada.Visible = False
                            textCodigoProduto.Focus()
                            Call abreTelaVender()

                        End If

                    Else
                        textCaixaEntrada.Visible = False
                        textCodigoProduto.Focus()
                        Call abreTelaVender()

                    End If
                End If

            End If

        End If


        If statusCaixa = StatusCaixa.VENDER Then
            If e.KeyCode = Keys.F5 Then

                ' An idOrcamentoVenda of 0 means the sale did not come from a quote.
                If idOrcamentoVenda = 0 Then

                    'Se não tem id de orçamento registrado então atende a venda normalmente fazendo todo o processo de fechamento da venda sem integração prévia de orçamento
                    If configPDV.AtivaFormularioDadosClienteParaEntrega = "1" Then
                        Dim frmClientesEntregaCadastroEdicao As New frm_clientes_entrega_cadastro_edicao(Nothing)

                        frmClientesEntregaCadastroEdicao.ShowDialog()

                        ' Only a non-negative customer return opens payment. A negative value
                        ' leaves the sale as it is.
                        If frmClientesEntregaCadastroEdicao.retornoCliente >= 0 Then
                            tecladoFuncao = True
                            Call abreFormPagamento(frmClientesEntregaCadastroEdicao.retornoCliente)
                        End If
                        frmClientesEntregaCadastroEdicao.Dispose()

                    Else

                        tecladoFuncao = True
                        Call abreFormPagamento(0)

                    End If

                ElseIf idOrcamentoVenda > 0 Then

                    '################PROCESSO PARA REGISTRO DE VENDA DE ORCAMENTO#################

                    'Se tem id de orçamento registrado então esta venda esta sendo atendida a partir do apontamento de um orçamento então chama-se
                    'A tela de fechamento passando o id de cliente do orçamento para dar baixa no orçamento gerado anteriormente e assim finalizar esta venda

                    tecladoFuncao = True
                    ' For a quote sale, payment receives the quote's delivery customer.
                    Call abreFormPagamento(idClienteEntregaOrcamento)

                    '##############################################################################

                End If

            End If

            ' The modifiers must be exactly Alt. Alt combined with Ctrl or Shift is ignored.
            If e.Modifiers = Keys.Alt Then

                If e.KeyCode = Keys.F9 Then
                    tecladoFuncao = True
                    Call cancelaCupom()
                End If

                If e.KeyCode = Keys.W Then
                    'Adapta-se para fazer o passo a passo do para caso o procedimento tenha origem no orçamento ou não
                    If idOrcamentoVenda = 0 Then
                        tecladoFuncao = True
                        Call cancelaItem()
                    Else
                        ' Items that came from a quote cannot be removed from this screen.
                        MsgBox("Exclusão de item da venda com origem em orçamento deve ser excluido no orçamento!", MsgBoxStyle.Critical, "")
                    End If

                End If

                'Passos para transformar um TICKET EM CUPOM FISCAL F/F
                If e.KeyCode = Keys.F Then

                    If configPDV.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Then
                        If imprimeNaoFiscal = 1 Then
                            ' The conversion needs the session number that was created when the
                            ' ticket receipt was opened.
                            If idControleGeracaoSat > 0 Then

                                Dim cFeSat As New CFeSatFiscal

                                Dim ret As Integer
                                ' The local receipt lines and the flags are changed only when the
                                ' database update reports at least one row. Otherwise the receipt
                                ' stays a ticket.
                                ret = cFeSat.updateControleSatTICKETparaFISCAL(idControleGeracaoSat, numeroCupomFiscalAberto, configPDV.NumeroCaixa)

                                If ret > 0 Then

                                    'Alterando o numero de controle de cupom aberto para o lançamento no banco
                                    'Nesta alteração dá início a uma nova sessão de cupons (cupons com mesmo numero de controle)
                                    For Each item As cupomFiscal In CupomFiscal
                                        item.SatFiscalAtualizacaoNumeroCupom = idControleGeracaoSat
                                        item.TipoCupom = "FF"
                                        item.IdCupomFiscalImpressora = "0" 'MUITO IMPORTANTE: Zerar para não duplicar o ID de integração que é formado com a conjunção de MAC ADDRESS + FILIAL + ORGANIZAÇÃO + NUMERO DO CUPOM + TIPO DE CUPOM
                                    Next

                                    ' Fiscal receipts show no number on screen, because
                                    ' exibeNumeroCupomTela hides it whenever satAtivado is 1.
                                    lblNumeroCupomFiscal.Text = ""

                                    'SATFISCAL > ATIVO
                                    satAtivado = 1

                                    'IMPRIME O NÚMERO DO CUPOM FISCAL NÃO NULO ATIVA (0) PARA IMPRIMIR O CUPOM NO NOVO FORMATO PDF
                                    imprimeNaoFiscal = 0

                                    'ZERA VARIÁVEL DE NUMERO DO CUPOM FISCAL ABERTO PARA INSERÇÃO A PARTIR DO PRÓXIMO CUPOM
                                    numeroCupomFiscalAberto = 0

                                    'FAZ REFRESH DO CPFCNPJ ATUALIZADO DO CUPOM 
                                    verificaDoc(Me.textCaixaEntrada.Text)

                                    'A partir de uma conversão de tipo de cupom a partir do próximo CUPOM mostra que estamos vendendo para:

                                    Call exibeTipoVenda()

                                End If
                            End If

                        End If
                    End If

                ElseIf e.KeyCode = Keys.T Then

                    'Passos para transformar um CUPOM FISCAL F/F em um TICKET, onde o usuário não mais deseja a impressão do cupom fiscal permitido 
                    'enquanto o cupom FISCAL não for transmitido ao SEFAZ COMO UM CUPOM CANCELADO!
                    'Esta função vem para boleia pois a impossibilidade do usuário de andar com uma impressora burocrática fiscal com apenas uma impressora 
                    'EQUIVALENTE MINIMA qual seja uma TERMICA NAO FISCAL 
                    If imprimeNaoFiscal = 0 Then
                        Dim dadosBanco As New BancoDeDados

                        'VEZES UM CUPOM SER FISCAL A ORDEM DO CUPOM NÂO FICA EM SINTONIA COM O NÙMERO DO CUPOM FISCAL
                        'REAPROVEITANDO PARA MANTER A SINTONIA ENTRE O NÙMERO DO CUPOM SEMPRE IGUAL AO SEU ID
                        numeroCupomFiscalAberto = dadosBanco.obtemUltimoCupom()

                        'Gera um id de inicio da conversão para que todos os cupons desta operação tenham o mesmo numero de sessão
                        'Desta forma agrupa as vendas com mesma conversão na central de vendas
                        If idControleGeracaoSat = 0 Then
                            idControleGeracaoSat = dadosBanco.geraControleAtualizacaoCupom()
                        End If

                        If idControleGeracaoSat > 0 Then
                            If numeroCupomFiscalAberto > 0 Then
                                Dim cFeSat As New CFeSatFiscal

                                Dim ret As Integer
                                ret = cFeSat.updateControleSatSATparaTICKET(idControleGeracaoSat, numeroCupomFiscalAberto, configPDV.NumeroCaixa)

                                If ret > 0 Then

                                    ' The ticket takes the database receipt number as its printer
                                    ' id and the ticket type "NF", both of which feed the
                                    ' integration id of later items.
                                    For Each item As cupomFiscal In CupomFiscal
                                        item.IdCupomFiscalImpressora = numeroCupomFiscalAberto
                                        item.SatFiscalAtualizacaoNumeroCupom = idControleGeracaoSat
                                        item.TipoCupom = "NF"
                                    Next

                                    'SATFISCAL > INATIVO
                                    satAtivado = 0

                                    'IMPRIME O NÚMERO DO CUPOM NÂO FISCAL 
                                    imprimeNaoFiscal = 1

                                    'A partir de uma conversão de tipo de cupom a partir do próximo CUPOM mostra que estamos vendendo para:
                                    Call exibeTipoVenda()

                                    'Previnido de erros, é exibido no sistema o número atualizado do cupom fiscal aberto.
                                    'Esta variável informação é a que sera usada ao longo do cupom para atualização do plugin no estagio de pagamento
                                    Call exibeNumeroCupomTela()

                                End If
                            Else
                                MsgBox("Não foi possivel obter o numero do cupom TICKET!", MsgBoxStyle.Critical, "")
                            End If
                        Else
                            MsgBox("Não foi possivel obter o numero de controle de cupom!", MsgBoxStyle.Critical, "")
                        End If 'FIM DO BLOCO CUPOM FISCAL PARA CUPOM NÂO FISCAL
                    End If 'FIM DO BLOCO IMPRIME NAO FISCAL


                End If


            End If 'FIM DO BLOCO ALT

        End If 'FIM DO BLOCO VENDER

        ' The till can be opened only while it is closed.
        If statusCaixa = StatusCaixa.FECHADO Then
            If e.Modifiers = Keys.Alt Then
                If e.KeyCode = Keys.F2 Then
                    lblCaixaEntrada.Visible = True
                    tecladoFuncao = True
                    textCaixaEntrada.Visible = True
                    opCaixaEntrada = OpcaoCaixaEntrada.ABRIR_CAIXA_PEDE_OPERADOR
                    textCaixaEntrada.Focus()
                    lblCaixaEntrada.Text = "DIGITE O CÓDIGO DO OPERADOR"
                End If
            End If
        End If

        ' F4, F1, F6, F7, Escape, F11, F12 and O work in any till status.
        If e.KeyCode = Keys.F4 Then
            tecladoFuncao = True
            Call fechaFrmPrincipal()
        End If

        If e.KeyCode = Keys.F1 Then
            If configPDV.AtivaOrcamento = "1" Then
                Dim novoOA As New frm_orcamento_novo_alterar
                novoOA.ShowDialog()
                novoOA.Dispose()

            End If
        End If

        If e.KeyCode = Keys.F6 Then
            tecladoFuncao = True
            Call abreMenuFuncoes()
        End If

        If e.KeyCode = Keys.F7 And (configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_QTD_E_PRECO" Or configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_APENAS_QTD") Then
            ' This is the only place in this file that sets efetuaPausa to 1. From then on
            ' iniciaVenda sends each item to the price field instead of registering it directly.
            efetuaPausa = 1
            Call bloqueiaQtdPreco()
        End If


        If e.KeyCode = Keys.Escape Then
            tecladoFuncao = True
            Call verificaStatusCaixa()
        End If

        If e.KeyCode = Keys.F11 Then
            tecladoFuncao = True
            Dim consultaDeProduto As New frm_consulta_produtos
            consultaDeProduto.ShowDialog()

            ' A product chosen in the lookup is used only while selling, and only when a code
            ' above 0 was returned.
            If statusCaixa = StatusCaixa.VENDER Then
                If consultaDeProduto.codigoProd > 0 Then
                    textCodigoProduto.Text = consultaDeProduto.codigoProd

                    coletaInfoProduto()

                    textCodigoProduto.Enabled = True
                    consultaDeProduto.Close()
                End If
            End If
            consultaDeProduto.Dispose()

        End If

        If e.KeyCode = Keys.F12 Then
            tecladoFuncao = True
            ' Configuration is blocked while a receipt is open, and it needs a manager password
            ' result above 0.
            If cupomAberto = False Then
                Dim senhaGerencial As New frm_senha_gerencial(True)
                senhaGerencial.ShowDialog()
                If senhaGerencial.retornoInt > 0 Then
                    Dim frmConfigPDV As New frm_configuracoes_pdv

                    frmConfigPDV.ShowDialog()
                    frmConfigPDV.Dispose()
                End If
                senhaGerencial.Dispose()

            Else

                MsgBox("NÃO É POSSIVEL ABRIR AS CONFIGURAÇÕES DO CAIXA COM CUPOM ABERTO!", MsgBoxStyle.Information, "")

            End If
        End If

        'Melhoria para incluir todas as opções de caixa para atalho

        'COMANDO DE OSF
        If e.KeyCode = Keys.O Then
            ' Releasing the O key opens the import regardless of modifiers. Afterwards the entry
            ' box gets the focus back if it is visible.
            Dim frmImporta As New frm_importa_itens_os
            frmImporta.ShowDialog()
            frmImporta.Dispose()
            Dim frmPrincipal As principal
            frmPrincipal = Application.OpenForms("principal")
            If frmPrincipal.textCaixaEntrada.Visible = True Then
                frmPrincipal.textCaixaEntrada.Focus()
            End If
        End If

        'Definiremos um padrão para teclas de ATALHO de submenus de valores
        'Para opções de submenus nós iremos usar a combinação de teclas ALT + 0 (1, 2, 3 ...)
        '
        'Entre as telas existentes podemos usar:
        'ALT + F2 para a tela de gerenciamento do caixa e opções de abertura e fechamento
        'ALT + F para impressão ECF >> Emissão de cupom fiscal não fiscal

        TopMost = True
        MaximizeBox = True
        'Recupera o foco para a principal se dentro dela:
        configuracoesPDV.AtivaFocuApp(Me)
        TopMost = False

    End Sub
    ''' <summary>
    ''' Both pause modes first lock price and quantity. Once a pause is active, the fields the mode
    ''' allows are unlocked and highlighted. Example: "SIM_COM_PAUSA_POR_ITEM_APENAS_QTD" with a
    ''' pause leaves the price read-only and unlocks the quantity.
    ''' </summary>
    Private Sub bloqueiaQtdPreco()
        If configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_QTD_E_PRECO" Or configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_APENAS_QTD" Then
            textPrecoUnitario.ReadOnly = True
            textQtd.ReadOnly = True
        End If

        If efetuaPausa = 1 And configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_QTD_E_PRECO" Then
            textPrecoUnitario.BackColor = Drawing.Color.Aqua
            textQtd.BackColor = Drawing.Color.Aqua
            textPrecoUnitario.ReadOnly = False
            textQtd.ReadOnly = False
        ElseIf efetuaPausa = 1 And configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_APENAS_QTD" Then
            textQtd.BackColor = Drawing.Color.Aqua
            textQtd.ReadOnly = False
        End If

    End Sub
    ''' <summary>
    ''' This is the public entry point for other forms. The return value is the same one the private
    ''' routine produces.
    ''' </summary>
    Public Function registraVenda(objProduto As produtoPDV) As Integer
        Return registraVendaPrivate(objProduto)
    End Function
    ''' <summary>
    ''' This registers one sold item. The order is: validate the item total, check the seller, open
    ''' a receipt if none is open, build the receipt line, write it locally, then add it to the
    ''' on-screen collection. It returns the local registration result, where a value above 0 means
    ''' the item was stored and 0 means it was rejected.
    ''' </summary>
    Private Function registraVendaPrivate(objProduto As produtoPDV) As Integer
        Dim regVenda As Integer = 0
        ' Empty text is rejected before the comparison with 0, which converts the label text to a
        ' number.
        If Not lblTotalItem.Text = "" Then
            If lblTotalItem.Text > 0 Then
                Dim maximoCasasDecimais As Decimal = FormatNumber("999.999,99", 2)

                ' Totals above the configured ceiling are refused before any receipt is opened.
                If CDbl(lblTotalItem.Text) <= maximoCasasDecimais Then

                    Dim permiteRegistro As Boolean = True
                    ' When sellers are enabled, a seller code above 0 is required before any
                    ' receipt is opened.
                    If configPDV.HabilitaVendedores = 1 Then
                        If Not codigoVendedor > 0 Then
                            permiteRegistro = False
                        End If
                    End If
                    If permiteRegistro = True Then
                        Dim Banco As New BancoDeDados
                        'Novo cupom aberto? traz o id do sat CFe e o numero do cupom para true
                        If cupomAberto = False Then


                            'Lógica para melhor controle durante a conversão para numero de cupom, 
                            'Os cupons abertos durante os comandos de conversão serão abertos com o mesmo id da sessão de geração do sat no banco
                            If imprimeNaoFiscal = 0 And satAtivado = 1 Then
                                'Gera numero de controle que sera usado para gravar em cada tabela do prodcesso impresso 
                                'Com este numero será possível localizar todas as vendas demonstradas na tela da frente de caixa
                                'Para que em caso de falha no processo seja possível cancelar as vendas e seus novos registros
                                idControleGeracaoSat = Banco.geraControleAtualizacaoCupom()

                                If idControleGeracaoSat > 0 Then
                                    cupomAberto = True
                                End If

                            ElseIf imprimeNaoFiscal = 1 Then

                                'Gera numero de controle que sera usado para gravar em cada tabela do prodcesso impresso 
                                'Com este numero será possível localizar todas as vendas demonstradas na tela da frente de caixa
                                'Para que em caso de falha no processo seja possível cancelar as vendas e seus novos registros
                                idControleGeracaoSat = Banco.geraControleAtualizacaoCupom()
                                numeroCupomFiscalAberto = Banco.obtemUltimoCupom()

                                'Se uma nova venda for aberta com o numero de cupom impresso igual 0 então significa que nenhum cupom foi emitido
                                'Independemente do equipamento ativo ou não todo e qualquer cupom emitido sera registra para o caixa com mesmo numero no cupom no banco de dados
                                If numeroCupomFiscalAberto <= 0 Then
                                    'Caso não se tenha conexão com o banco, ou seja se algo acontecer com o mesmo não será possível gerar numero de cupom
                                    'Desta forma em regressão a impressora assume a responsabilidade pela emissão de novos cupons
                                    'Desta forma chamados de orçamentos serão atendidos por novos cupons antes, durante, a aplicação da troca de impressora
                                    'Serve apenas para que os dados referente aos cupons acontescam normalmente.
                                    'NO ENTATO CASO SEJA NECESSÀRIO TROCAR AS IMPRESSORAS A REGRESSÂO AO BANCO DE DADOS NÂO FUNCIONARÀ POR CONTA DA FALHA DA IMPRESSÂO FISCAL
                                    MsgBox("Não foi possivel obter o numero do cupom TICKET!", MsgBoxStyle.Critical, "")
                                ElseIf idControleGeracaoSat <= 0 Then
                                    MsgBox("Não foi possivel obter o numero de controle da essão do sat fiscal!", MsgBoxStyle.Critical, "")
                                End If

                                If numeroCupomFiscalAberto > 0 And idControleGeracaoSat > 0 Then
                                    cupomAberto = True
                                End If

                            End If
                            ' The receipt number display is refreshed even when opening failed, so
                            ' a stale number is hidden or replaced.
                            Call exibeNumeroCupomTela()

                        End If 'FIM DO BLOCO NOVO CUPOM ABERTO?

                        'Cupom fiscal aberto ou ja aberto?
                        If cupomAberto = True Then

                            Dim valorUnitSemFormatoBrasileiro As Decimal = textPrecoUnitario.Text  'gera o valor no padrão americando 22.47 a partir de ???22,47??

                            ' The sequence number is taken before the item is known to be saved,
                            ' so a failed item still uses up a number.
                            sequenciaItem += 1
                            If imprimeNaoFiscal = 1 Or satAtivado = 1 Then
                                Dim cf As New cupomFiscal
                                'Roteiro para impressão NÃO FISCAL onde não existe IP da impressora para gravação da venda em tela

                                'SE EXISTE ITEM NA COLEÇÃO USO O NÚMERO DE CONTROLE DA VENDA JÁ RELAIZADO
                                'SE NÂO EXISTE NO MOMENTO DA INSERÇÂO PEGO O ÚLTIMO NUMERO DA VENDA SOMANDO MAIS 1 E USO ESTE NUMERO
                                cf.IdCupomFiscalImpressora = numeroCupomFiscalAberto

                                ' Items after the first copy the session number from the first
                                ' item, so every line of one receipt carries the same session even
                                ' if idControleGeracaoSat changes in between.
                                If CupomFiscal.Count > 0 Then
                                    cf.SatFiscalAtualizacaoNumeroCupom = CupomFiscal.Item(0).SatFiscalAtualizacaoNumeroCupom
                                Else
                                    cf.SatFiscalAtualizacaoNumeroCupom = idControleGeracaoSat
                                End If

                                'Passando valores iniciais do item que são de cadastro da tabela de produtos da oraganização
                                cf.ItemSquencia = sequenciaItem
                                cf.ItemCodigoEAN = objProduto.CodigoBarras
                                cf.ItemDescricao = objProduto.NomeProduto
                                cf.ItemAliquota = objProduto.ValorAliquota
                                cf.ItemUnidadeVenda = objProduto.UndProduto
                                cf.ItemQtd = textQtd.Text
                                cf.ItemValor = valorUnitSemFormatoBrasileiro
                                cf.ItemTipoDesconto = "%"
                                cf.ItemValorDesconto = "0000"
                                cf.CnpjCpf = textCaixaEntrada.Text

                                'Neste momento o status do item é efetivado 
                                'Lembrando que em vendas no cupom não podemos ter itens pendentes ou cancelados, apenas efetivados
                                'Em Orçamento teremos itens cancelados e pendentes, ao entrar em estagio de orçamento se faz uso do próprio sistema

                                cf.StatusItem = "EFETIVADO"

                                'COMPLEMENTO DE CADASTRO DE PRODUTO (NÂO USA DADO DO ITEM)
                                '*******************************************************************************
                                cf.CodigoProdutoRetaguarda = objProduto.CodigoProdutoRetaguarda
                                cf.AliquotaEstadual = objProduto.IBPTEstadual
                                cf.AliquotaFederal = objProduto.IBPTFederal
                                cf.NomeCupomTicket = objProduto.NomeCupomTicket
                                cf.SequenciaUnidadeQTD = objProduto.SequenciaQtdUNDPacote
                                cf.UnidadeQTD = objProduto.UnidadeQTDPacote
                                cf.QtdMinimaAtacado = objProduto.QtdMinimaAtacado
                                cf.PrecoAtacado = objProduto.PrecoAtacado
                                '********************************************************************************

                                Dim sist As New configSistema
                                ' The integration id is built from organisation, branch, MAC
                                ' address, receipt number and receipt type. An empty result means
                                ' it could not be generated, and the item is not recorded.
                                Dim sHashIdItemVenda = sist.GerarIdHashSHA256IdItemVenda(configPDV.IdOrganizacao,
                                                    configPDV.IdFilial, 0,
                                                    configPDV.GetMacAddress(), numeroCupomFiscalAberto,
                                                    IIf(imprimeNaoFiscal = 0, "FF", "NF"))
                                If sHashIdItemVenda <> "" Then

                                    'GRAVA DADO NO BANCO LOCAL
                                    'Rotina de gravação de cupom fiscal dentro de um cupom já emitido para agregar mais dados à central de vendas online 
                                    '*****************************************************************************************************************************************************

                                    '###############ROTINA DE REGISTRO LOCAL DOS DADOS DA VENDA DO ITEM
                                    If configPDV.IdOrganizacao > 0 And
                                        configPDV.IdFilial > 0 And
                                        configPDV.NumeroCaixa > 0 And
                                        configPDV.NumeroECF > 0 Then

                                        'VERIFICA SE É UM CUPOM  E SE O ID DO CUPOM FISCAL É UM CÓDIGO NUMERICO PARA PROCESSAR ROTINA DE GRAVAÇÂO
                                        'CAIXAS COM IMPRESSORA SAT NÂO USARÂO DESTA FORMA POIS NAO USAM O COMANDO DE ECF PARA IMPRESSOES REMOTAS
                                        'CAIXAS COM IMPRESSORA TICKET NÂO USARÂO POIS NÃO FÀ INSERÇÂO DE ITEM NA VENDA
                                        If IsNumeric(cf.IdCupomFiscalImpressora) = True Then
                                            'SE IMPRESSORA SAT OU SE IMPRESSORA TICKET ENTÂO AS CHAMADAS DE ECF INICIO E FINAL DE CUPOM NÂO ACONTECEM 
                                            'DEVIDO A ESSE FATO OS COMANDOS SÀO IGNORADOS NESTE PONTO PELA INEXISTÊNCIA DE UMA OPERAÇÂO REAL DE CUPOM ABERTO FECHADO
                                            'No caso ESTACIONAMENTO então sempre sera 1
                                            'NENHUMA OPERACÂO FÌSICA SERA ENVIADA ENQUANTO O CUPOM NÂO FOR FINALIZADO ASSIM NENHUM REGISTRO DA OPERAÇÂO DE ESTADO DE CUPOM SERA FEITA PELA O SOFTWARE DA IMPRESSORA
                                            'E SIMPLESMENTE ACOMPANHADO PELO SOFTWARE APENAS COM O STATUS DE OPEN OR CLOSED, VENDER OU FECHADO 

                                            'GRAVAÇÂO DOS ITENS COM O MESMO ID DE CUPOM ABERTO

                                            Dim configPDV_Classe As New configuracoesPDV
                                            configPDV_Classe = configPDV_Classe.listaConfiguracoesPDV

                                            'Este numero de sequencia é um dado que arzena o atual numero do cupom ativo
                                            'Todo processo de materialização de cupons não fiscais por exemplo em cupons fiscais (ticket->sat) 
                                            'Faz com que o cupom tenha outro id de sessão para agrupar cupons digitados sequencialmente para backup e formação dos numeros do IdItemImpresso

                                            configPDV_Classe.SatFiscalUltimaSessaoControle = numeroUltimaSessaoSAT

                                            ' The session number must be saved to the
                                            ' configuration before the item is written. When
                                            ' atualizaXml returns 0 or less, nothing is recorded
                                            ' and the item falls through to the failure path
                                            ' below.
                                            Dim retAtualizacao = configPDV_Classe.atualizaXml(configPDV_Classe)

                                            If retAtualizacao > 0 Then

                                                '###############ROTINA DE REGISTRO LOCAL DOS DADOS DA VENDA DO ITEM
                                                regVenda = Banco.registraVendaBancoLocalPDV(configPDV.NumeroECF, objOperador.IdOperador, numeroCupomFiscalAberto,
                                                                                    objProduto.CodigoBarras, textQtd.Text, textPrecoUnitario.Text, objProduto.TipoAliquota,
                                                                                   objProduto.ValorAliquota, sequenciaItem, objProduto.CodigoProdutoRetaguarda, cpfOUcnpj,
                                                                                    IIf(imprimeNaoFiscal = 0, "FF", "NF"), objProduto.NCM, objProduto.IBPTFederal, objProduto.IBPTEstadual,
                                                                                    satAtivado, IIf(imprimeNaoFiscal = 1 Or satAtivado = 1, 0, 1), cf.SatFiscalAtualizacaoNumeroCupom,
                                                                                    objProduto.IdSeqenciaProdutoFilho, objProduto.ComposicaoProdutosFilhos,
                                                                                    objProduto.SequenciaQtdUNDPacote, objProduto.UnidadeQTDPacote,
                                                                                    configPDV.GetIPv4Address(), configPDV.GetMacAddress(), System.Environment.MachineName(),
                                                                                    idClienteCadastro, cpfClienteCadastro, nomeClienteCadastro, objProduto.QtdMinimaAtacado,
                                                                                    objProduto.PrecoAtacado, sHashIdItemVenda)


                                                'SE O REGISTRO ACONTECEU ELE ACORRE POR CONTA DA EXISTENCIA DA TABELA DE COMPLEMENTO DO ITEM DA VENDA
                                                If regVenda > 0 Then

                                                    ' The item joins the on-screen collection only after
                                                    ' the local database write succeeds, so the running
                                                    ' total and summary always match the rows actually
                                                    ' stored.
                                                    CupomFiscal.Add(cf)

                                                End If 'FIM REGVENDA >0

                                            End If 'FIM DO BLOCO PARA TIPOS ESPECIFICOS DE FECHAMENTO DE ARQUIVO TXT 

                                        End If 'FIM DO BLOCO PARA COMPLEMENTO NUMERICO DO ID ITEM IMPRESSO

                                    End If 'FIM DO BLOCO IDS ESPECIFICOS

                                Else
                                    MsgBox("Houve um erro ao gerar id de integração da venda, avise o suporte técnico se persistir o problema!", MsgBoxStyle.Critical, "")
                                End If

                                ' This one check covers every failure on the way here: an empty
                                ' hash, a zero organisation, branch, till or ECF number, a failed
                                ' configuration save, or a failed database write. Each of them
                                ' leaves regVenda at 0, and the sequence number already taken is
                                ' then handed to cancelaItem.
                                If regVenda <= 0 Then
                                    cancelaItem(sequenciaItem)
                                    MsgBox("Houve um erro ao gravar a venda localmente! comunique o suporte técnico!", MsgBoxStyle.Critical, "")
                                End If

                            Else
                                ' This is reached when the receipt is open but neither ticket nor
                                ' SAT mode is set. The open flag is reset so the next item tries
                                ' to open a new receipt.
                                cupomAberto = False
                                MsgBox("Houve um erro!" & vbCrLf & "Cupom aberto mas item não foi registrado!", MsgBoxStyle.Critical, "")

                            End If


                        Else

                            cupomAberto = False
                            MsgBox("Houve um erro!" & vbCrLf & "Cupom não foi aberto!", MsgBoxStyle.Critical, "")

                        End If 'FIM DO BLOCO CUPOM ABERTO

                        ' The summary is redrawn and the input fields are cleared on every path
                        ' that gets past the seller check, including failed registrations.
                        leColecaoCupomFiscalMostraDipley()

                        objProduto = Nothing

                        limpaControlesAddProduto()

                    Else
                        MsgBox("Vendedor Não Informado!" & vbCrLf & "Cupom não foi aberto!", MsgBoxStyle.Critical, "")
                    End If


                Else
                    MsgBox("TOTAL DO ITEM INVÁLIDO!" & vbCrLf & "VALOR SUPERIOR AO PERMITIDO", MsgBoxStyle.Critical, "")
                    textCodigoProduto.Focus()
                    textCodigoProduto.SelectAll()
                End If

            Else
                MsgBox("TOTAL DO ITEM INVÁLIDO!", MsgBoxStyle.Critical, "")
                textCodigoProduto.Focus()
                textCodigoProduto.SelectAll()
            End If

        Else
            MsgBox("TOTAL DO ITEM INVÁLIDO!", MsgBoxStyle.Critical, "")
            textCodigoProduto.Focus()
            textCodigoProduto.SelectAll()
        End If
        Return regVenda
    End Function

    Private Sub btFuncoes_Click(sender As Object, e As EventArgs)
        Call abreMenuFuncoes()
    End Sub

    Private Sub textCodigoProduto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textCodigoProduto.KeyPress
        ' Only digits and Backspace reach the box. Enter is marked handled as well, which keeps it out of the
        ' text, but it still starts the item.
        e.Handled = Not Char.IsNumber(e.KeyChar) And e.KeyChar <> ControlChars.Back
        If e.KeyChar = Chr(Keys.Enter) Then
            iniciaVenda()
        End If
    End Sub

    Public Sub iniciaVenda()
        ' Surrounding spaces are ignored, but anything else that is not numeric only selects the
        ' text.
        If IsNumeric(Trim(textCodigoProduto.Text)) = True Then

            coletaInfoProduto()

            If objProduto IsNot Nothing Then
                If Not objProduto.NomeProduto = "" Then
                    ' The scale is read only for scale products whose quantity did not already
                    ' come from a barcode label.
                    If configPDV.BalancaCheckoutAtiva = "1" And produtoBalanca = 1 And origemQtdEtiquetaBalanca = 0 Then
                        msgBoxDadosRetornadoBalanca = 0
                        leBalanca(configPDV.BalancaCheckoutPorta, configPDV.BalancaCheckoutBoundRate, configPDV.BalancaCheckoutQtdBits)
                    End If
                Else
                    ' A code that finds no product name stops here and leaves the focus where it
                    ' is.
                    Exit Sub
                End If

                If efetuaPausa = 1 Then
                    bloqueiaQtdPreco()
                    textPrecoUnitario.Focus()
                ElseIf Mid(configPDV.AtivaRegistroDiretoDoItem, 1, 3) = "SIM" Then
                    validaRegistroVenda()
                Else
                    textPrecoUnitario.Focus()

                End If

            Else

                textCodigoProduto.Focus()

            End If


        Else

            textCodigoProduto.SelectAll()

        End If


    End Sub


    Private Sub btFechaVenda_Click(sender As Object, e As EventArgs)
        Call abreFormPagamento(0)
    End Sub

    Private Sub exibeNumeroCupomTela()

        ' The number is shown only for an open ticket receipt. Fiscal SAT receipts hide it.
        If cupomAberto = True And satAtivado = 0 Then

            lblNumeroCupomFiscal.Visible = True

            PanelTituloNumeroCupom.Visible = True

            lblNumeroCupomFiscal.Text = "Cupom N.º " & numeroCupomFiscalAberto

        Else

            lblNumeroCupomFiscal.Visible = False

            PanelTituloNumeroCupom.Visible = False


        End If

    End Sub

    Private Sub leColecaoCupomFiscalMostraDipley()

        'CALCULOS DE TOTAL DA COMPRA
        '*********************************************************************************
        Dim somaTotalCompra As Decimal = 0
        'SOMA O VALOR TOTAL EM REAIS DO CUPOM PROGRESSIVAMENTE 
        For Each item In CupomFiscal
            ' Each line subtotal is rounded to two decimals before summing, and the rounded text
            ' is converted back to Decimal. Example: 0.755 × 7.90 = 5.9645 adds 5.96.
            somaTotalCompra += FormatNumber(item.ItemQtd * item.ItemValor, 2)
        Next

        ' The newest item is listed first.
        Dim listaOrdenadaCupom = CupomFiscal.OrderByDescending(Function(item) item.ItemSquencia)

        Dim listaItemOrdenadoDecrescente As New List(Of cupomFiscal)
        For Each linha In listaOrdenadaCupom
            listaItemOrdenadoDecrescente.Add(linha)
        Next

        'Texto fica invisivel para caso nenhum seja oferecido
        If listaItemOrdenadoDecrescente.Count > 0 Then
            lblTItem.Visible = True
        End If

        lblTItem.Text = ""
        'GERA UM REPORT PARA O OPERADOR TIPO EXTRATO DO CUPOM 
        lblTItem.Text += String.Format("{0,-3} {1,-10} {2,-20}", "ITEM", "CÓDIGO", "DESCRIÇÃO")
        lblTItem.Text += vbCrLf
        lblTItem.Text += String.Format("{0,-10} {1,-15} {2,-15}", "QTD", "PREÇO", "SUBTOTAL")
        lblTItem.Text += vbCrLf
        lblTItem.Text += "------------------------------------"
        lblTItem.Text += vbCrLf

        For Each item In listaItemOrdenadoDecrescente

            Dim pegaInicioDaDescricao As String = ""

            ' Descriptions are cut to 18 characters so they fit the 20-wide column. Count on a
            ' string counts its characters.
            If item.ItemDescricao.Count > 18 Then
                pegaInicioDaDescricao = Mid(item.ItemDescricao, 1, 18)

            Else
                pegaInicioDaDescricao = item.ItemDescricao

            End If

            ' Sequence numbers are zero-padded to three digits, so item 7 shows as "007".
            lblTItem.Text += String.Format("{0,-3} {1,-10} {2,-20}", item.ItemSquencia.ToString("000"), item.ItemCodigoEAN, pegaInicioDaDescricao)
            lblTItem.Text += vbCrLf
            lblTItem.Text += String.Format("{0,-10}x{1,-15} {2,-15}", item.ItemQtd, FormatNumber(item.ItemValor, 2), FormatNumber(item.ItemQtd * item.ItemValor, 2))
            lblTItem.Text += vbCrLf
            lblTItem.Text += vbCrLf

        Next


        Dim total_compra As String
        lblTotalCompra.Text = FormatNumber(somaTotalCompra, 2)

        Dim itensVendidos = listaItemOrdenadoDecrescente.Count
        ' Example: 0 items shows "[cupom sem itens]", 1 shows "1 item", and 5 shows "5 itens".
        total_compra = "Total da Compra " & IIf(itensVendidos > 1, itensVendidos & " itens", IIf(itensVendidos = 1, itensVendidos & " item", "[cupom sem itens]"))
        lblNomeTotalCompra.Text = total_compra


    End Sub

    Private Sub textPrecoUnitario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textPrecoUnitario.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            ' The price must be numeric before the focus moves on to the quantity.
            If IsNumeric(textPrecoUnitario.Text) = True Then
                textQtd.Focus()
            Else
                textPrecoUnitario.Focus()
                textPrecoUnitario.SelectAll()
            End If
        End If
    End Sub


End Class
