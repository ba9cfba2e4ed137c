' Handles the product-entry line and the register's screen states for a point-of-sale form. Text
' comparison makes string equality checks case-insensitive here, such as the "KG" unit test and
' the "F3"/"F8" setting. A typed code goes through coletaInfoProduto, which looks up the item and
' fills the entry fields. Entering a quantity leads to validaRegistroVenda, which registers the
' item. The state field statusCaixa moves between FECHADO, ABERTO and VENDER through
' fechaTelaCaixa, abreTelaCaixa and abreTelaVender, and preparaFormVenda decides whether a new
' sale may start.
Option Compare Text

Imports System.CodeDom
Imports IntegracaoApiErp.Entity
Imports IntegracaoApiErp

Partial Public Class principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the typed code and fills description, price, unit and quantity, or clears the line.
    ''' A code that is not numeric or not above zero leaves everything unchanged.
    ''' </summary>
    Sub coletaInfoProduto()
        Dim obj As New BancoDeDados

        If IsNumeric(Trim(textCodigoProduto.Text)) Then
            If textCodigoProduto.Text > 0 Then
                Dim ehEtiquetaBalanca As Boolean = False
                Dim qtdBalanca As Decimal
                ' IsNumeric accepts values wider than Int64 or with decimals; those keep the typed
                ' text for the second lookup, and an unknown code ends in the not-found message below.
                Dim codigoInt64 As Long
                ' codB is the typed code with its leading zeros removed, so "000123" becomes "123"
                ' for the fallback lookup.
                Dim codB As String = If(Long.TryParse(textCodigoProduto.Text, codigoInt64), codigoInt64.ToString(), textCodigoProduto.Text)

                ' The first lookup uses the raw text exactly as typed.
                objProduto = obj.coletaInformacoesDoItemParaVenda(textCodigoProduto.Text, 0)

                If objProduto Is Nothing Then
                    bloqueiaQtdPreco()
                    '' BUSCA PELO CODIGO 1  NOTACAO DA BALANCA
                    ''verifica se é etiqueta de balança
                    If Mid(textCodigoProduto.Text, 1, 1) = 2 And textCodigoProduto.Text.Length = 13 Then
                        ' A 13-character code starting with 2 is read as a scale label. The
                        ' product code is the QtdDigitosCodigoBalanca digits that follow the
                        ' leading 2.
                        origemQtdEtiquetaBalanca = 1
                        Dim objBalanca1 = New produtoPDV
                        Dim qtdDigitosCodBalanca As Integer = configPDV.QtdDigitosCodigoBalanca
                        ' Mid returns fewer characters if the setting asks for more digits than
                        ' remain. The Int32 conversion is then stored back into the String codB.
                        codB = System.Convert.ToInt32(Mid(textCodigoProduto.Text, 2, qtdDigitosCodBalanca))
                        If codB > 0 Then
                            objBalanca1 = obj.coletaInformacoesDoItemParaVenda(codB, 0)
                        Else
                            MsgBox("Código está zerado!", vbCritical, "")
                        End If
                        ' If this lookup returns Nothing, objProduto stays Nothing and the
                        ' item-not-found message below is shown. No further lookup is tried for a
                        ' scale label.
                        If objBalanca1 IsNot Nothing And codB > 0 Then
                            ' encontrado produto na busca da balança 1
                            ehEtiquetaBalanca = True

                            ''2553027004053 - situação ao fim de calculo da etiqueta 1-e 2-preço 

                            If configPDV.PosicaoProdutoPesadoQtdPreco.IndexOf(",") = -1 Then
                                ' Without a "start,length" pair in the setting, the label carries
                                ' no amount, and weighed items get quantity zero.
                                qtdBalanca = 0.000
                            Else
                                ' The last qredigitos digits of the extracted field are the
                                ' decimal places. With a setting of "8,5" and the code
                                ' 2553027004053, the field is "00405", which splits into "004" and
                                ' "05".
                                Dim qredigitos As Integer = 2
                                '' pega qtd e preço 2553027004053
                                Dim qtdPreco As String = Mid(textCodigoProduto.Text, configPDV.PosicaoProdutoPesadoQtdPreco.Split(",")(0), configPDV.PosicaoProdutoPesadoQtdPreco.Split(",")(1))
                                Dim Qtd As String = Mid(qtdPreco, 1, qtdPreco.Length - qredigitos)
                                Dim preco As String = qtdPreco.Substring(qtdPreco.Length - qredigitos, qredigitos)
                                ' Joining with a comma and assigning to a Decimal depends on the
                                ' current culture reading the comma as the decimal separator. With
                                ' such a culture, "004,05" becomes 4.05.
                                qtdBalanca = Qtd & "," & preco
                                '' converte para kg
                                If qtdBalanca > 0.000 And objBalanca1.PrecoProduto > 0.00 Then
                                    ' The label amount is a price, so dividing by the unit price
                                    ' gives the weight. For example, 4.05 / 8.10 = 0.5 kg. A zero
                                    ' amount or zero unit price forces quantity zero instead of
                                    ' dividing.
                                    Dim calculoQtd As String = (System.Convert.ToDouble(qtdBalanca) / objBalanca1.PrecoProduto)
                                    qtdBalanca = calculoQtd
                                Else
                                    qtdBalanca = 0.000
                                End If
                            End If
                            ' The scale item replaces the failed first lookup, so the code below
                            ' treats both paths alike.
                            objProduto = objBalanca1
                        End If
                    Else
                        ' Retries with the code stripped of leading zeros, for codes that are not
                        ' scale labels.
                        objProduto = obj.coletaInformacoesDoItemParaVenda(codB, 0)
                    End If
                End If

                If objProduto IsNot Nothing Then
                    If objProduto.CodigoProdutoRetaguarda > 0 Then
                        produtoBalanca = objProduto.Balanca

                        ' Because of Option Compare Text, "kg" or "Kg" also marks the item as
                        ' weighed.
                        If objProduto.UndProduto = "KG" Then
                            objProduto.ProdutoPesado = True
                        Else
                            objProduto.ProdutoPesado = False
                        End If


                        ' A KG item found by an ordinary code also takes qtdBalanca, which is
                        ' still zero there, so the operator must type the weight.
                        If objProduto.ProdutoPesado = True Or ehEtiquetaBalanca = True Then
                            objProduto.QtdProduto = qtdBalanca
                        End If

                        ' An item with an empty name is kept in objProduto, but nothing is shown.
                        If Not objProduto.NomeProduto = "" Then
                            textDescricaoProduto.Text = UCase(objProduto.NomeProduto)
                            textPrecoUnitario.Text = FormatNumber(objProduto.PrecoProduto, 2)

                            lblUnd.Text = objProduto.UndProduto
                            textQtd.Text = objProduto.QtdProduto
                            If objProduto.ProdutoPesado = True Or ehEtiquetaBalanca = True Then
                                textQtd.Text = FormatNumber(objProduto.QtdProduto, 3)
                            End If

                        End If

                    Else
                        ' A found item without a positive CodigoProdutoRetaguarda is rejected
                        ' silently. The typed code is kept and selected so the operator can
                        ' overwrite it.
                        Dim codigoP As String = textCodigoProduto.Text
                        limpaControlesAddProduto()
                        textCodigoProduto.Text = codigoP
                        textCodigoProduto.SelectAll()
                    End If
                Else
                    ' Clearing the line also wipes the code box, so the code is saved and restored
                    ' before it is selected again.
                    Dim codigoP As String = textCodigoProduto.Text
                    limpaControlesAddProduto()
                    textCodigoProduto.Text = codigoP
                    textCodigoProduto.SelectAll()

                    MsgBox("ITEM NÃO ENCONTRADO!", vbCritical, "ATENÇÃO!")
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Keeps the item total current whenever quantity or price text changes. Text that is not
    ''' numeric counts as zero, so a half-typed value shows 0,00 instead of failing.
    ''' </summary>
    Private Sub somaItem() Handles textQtd.TextChanged, textPrecoUnitario.TextChanged
        Dim qtd As String = textQtd.Text
        Dim preco As String = textPrecoUnitario.Text
        If Not IsNumeric(qtd) Then
            qtd = 0
        End If

        If Not IsNumeric(preco) Then
            preco = 0
        End If
        ' Multiplying the two strings converts both to Double. For example, "2" and "3,50" give
        ' 7,00 when comma is the decimal separator.
        lblTotalItem.Text = FormatNumber(System.Convert.ToDecimal(qtd * preco), 2)

    End Sub

    ''' <summary>
    ''' Enter in the quantity box checks the price and then hands over to validaRegistroVenda. An
    ''' empty or non-numeric price does nothing.
    ''' </summary>
    Private Sub textQtd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textQtd.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            If Not textQtd.Text = "" Then
                If IsNumeric(textQtd.Text) Then

                    If Not textPrecoUnitario.Text = "" Then
                        If IsNumeric(textPrecoUnitario.Text) Then

                            ' A Decimal keeps the scale it was parsed with. "5,00" prints back as
                            ' "5,00" and passes, while "5" prints as "5", has no comma and is
                            ' rejected.
                            Dim prec As Decimal = textPrecoUnitario.Text
                            Dim precoStr As String = prec.ToString
                            Dim numberOfPoints As Integer = precoStr.LastIndexOf(",")

                            If numberOfPoints = -1 Then

                                textPrecoUnitario.Clear()
                                MsgBox("PREÇO INVÁLIDO! INFORME O VALOR COM VIRGULA", vbCritical, "")
                                textPrecoUnitario.Clear()
                                textPrecoUnitario.Focus()

                            ElseIf numberOfPoints >= 0 Then
                                ' The total is recalculated here, and validaRegistroVenda computes
                                ' it again before it registers.
                                lblTotalItem.Text = FormatNumber(System.Convert.ToDecimal(textQtd.Text * prec), 2)
                                validaRegistroVenda()
                            End If
                        End If
                    End If
                Else
                    textQtd.Focus()
                    textQtd.SelectAll()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks that price and quantity are both numeric and above zero before the current objProduto
    ''' is passed to registraVenda. Each failure shows a message and returns focus to the field at
    ''' fault.
    ''' </summary>
    Public Sub validaRegistroVenda()
        If Not textPrecoUnitario.Text = "" Then
            If IsNumeric(textPrecoUnitario.Text) Then
                If textPrecoUnitario.Text > 0.00 Then
                    If Not textQtd.Text = "" Then
                        If IsNumeric(textQtd.Text) Then
                            If textQtd.Text > 0.000 Then
                                lblTotalItem.Text = FormatNumber(System.Convert.ToDecimal(textQtd.Text * textPrecoUnitario.Text), 2)
                                registraVenda(objProduto)
                            Else
                                MsgBox("Quantidade do Item Inválida!", vbCritical, "")
                                textQtd.Focus()
                                If produtoBalanca = 1 Then
                                    textQtd.Focus()
                                End If
                            End If
                        Else
                            MsgBox("Quantidade do Item Inválida!", vbCritical, "")
                            textQtd.Focus()
                            ' When the quantity is not numeric and the item is a scale item
                            ' (produtoBalanca = 1), focus ends on the product code box.
                            If produtoBalanca = 1 Then
                                textCodigoProduto.Focus()
                            End If
                        End If
                    Else
                        MsgBox("Quantidade do Item Inválida!", vbCritical, "")
                        textQtd.Focus()
                        If produtoBalanca = 1 Then
                            textQtd.Focus()
                        End If
                    End If
                Else
                    MsgBox("Preço do Item Inválido!", vbCritical, "")
                    textPrecoUnitario.Focus()
                End If
            Else
                MsgBox("Preço do Item Inválido!", vbCritical, "")
                textPrecoUnitario.Focus()
            End If
        Else
            MsgBox("Preço do Item Inválido!", vbCritical, "")
            textPrecoUnitario.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the payment dialog modally only with an open receipt, a non-null item list and a
    ''' positive total. An empty total text returns without any message.
    ''' </summary>
    Private Sub abreFormPagamento(idCliente As Integer)
        If cupomAberto = True Then
            If CupomFiscal IsNot Nothing Then
                If Not lblTotalCompra.Text = "" Then
                    If lblTotalCompra.Text > 0.0 Then
                        ' The total is passed as the label text, so the dialog receives the
                        ' formatted figure the operator sees.
                        Dim frmpag = New frm_pagamento_cupom(objOperador.IdOperador, configPDV.NumeroECF, configPDV.NumeroCaixa, objOperador.NomeOperador, idCliente, (lblTotalCompra.Text))
                        frmpag.ShowDialog()

                    Else
                        MsgBox("TOTAL DA COMPRA INVÁLIDO!", vbCritical, "")
                    End If
                End If
            Else
                MsgBox("Você não pode pagar uma compra sem itens adicionads!", vbExclamation, "")
            End If
        Else
            MsgBox("Não existe Cupom Fiscal aberto!", vbExclamation, "")
        End If
    End Sub

    ''' <summary>
    ''' Exit is refused while a receipt is open. Otherwise the form closes only after a Yes
    ''' confirmation.
    ''' </summary>
    Private Sub fechaFrmPrincipal()
        If cupomAberto = False Then
            If MessageBox.Show("Deseja realmente sair do caixa?", "FRENTE DE CAIXA EVVIVO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Me.Close()
            End If
        Else
            MsgBox("NÃO É POSSIVER SAIR DO CAIXA, EXISTE UM CUPOM ABERTO QUE PRECISA SER FINALIZADO!", vbInformation, "")

        End If
    End Sub

    ''' <summary>
    ''' Resets the loyalty customer chosen for the sale, both the stored fields and the label.
    ''' </summary>
    Public Sub limpaClienteCadastro()
        nomeClienteCadastro = ""
        lblClientePontuacao.Text = ""
        cpfClienteCadastro = ""
        idClienteCadastro = 0
        saldoClienteEmPontos = 0.00
        saldoClienteEmValor = 0.00
    End Sub

    Private Sub abreMenuFuncoes()
        Dim obj = New frm_funcoes
        obj.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns the entry line to its empty state and puts focus on the code box. It also hides
    ''' lblCaixaEntrada, which is why callers that need that label show it again afterwards.
    ''' </summary>
    Public Sub limpaControlesAddProduto()
        lblCaixaEntrada.Visible = False
        textDescricaoProduto.Text = ""
        textCodigoProduto.Text = ""
        textQtd.Text = ""
        textPrecoUnitario.Text = ""
        lblUnd.Text = ""
        lblTotalItem.Text = "0,00"
        textCodigoProduto.Focus()
        origemQtdEtiquetaBalanca = 0
        efetuaPausa = 0
        textQtd.BackColor = Color.White
        textPrecoUnitario.BackColor = Color.White
        ' objProduto becomes an empty product, not Nothing, so code that reads it after a clear
        ' gets default values.
        objProduto = New produtoPDV
    End Sub

    ''' <summary>
    ''' Starts a sale. It decides through vai whether the selling screen may open, after optionally
    ''' asking for a comanda, a seller and a loyalty customer. The three origin flags tell where the
    ''' call came from and skip prompts whose data that origin already supplies.
    ''' </summary>
    Public Sub preparaFormVenda(origemManutencaoEncomenda As Integer, origemResgataItensCupom As Integer, origemOrcamento As Integer, idVendedorOrcamento As Integer, idOrcamento As Integer, idClienteOrc As Integer)
        Dim vai As Boolean = False
        ' A sale may start when the register is ABERTO or no items are pending. Otherwise only the
        ' code box is cleared.
        If statusCaixa = StatusCaixa.ABERTO Or CupomFiscal.Count = 0 Then
            Dim numeroComanda As Integer = 0 ''só entra agora aqui se for susing prevenda carregada comanda
            lblTotalCompra.Text = "0,00"
            codigoVendedor = 0
            lblNomeVendedor.Text = ""
            ' The comanda prompt applies only to a sale started at the register, not to the
            ' order-maintenance or ticket-recovery origins. Input that is not numeric counts as no
            ' comanda.
            If configPDV.AtivaComandaPrevendaComanda = 1 And origemManutencaoEncomenda = 0 And origemResgataItensCupom = 0 Then
                Dim frmB = New frm_busca_comanda
                frmB.ShowDialog()
                If IsNumeric(frmB.textNumeroComanda.Text) Then
                    numeroComanda = frmB.textNumeroComanda.Text
                Else
                    numeroComanda = 0
                End If
            End If

            If configPDV.HabilitaVendedores = 1 Then
                ' The seller dialog appears here only while loyalty is off. With loyalty on, the
                ' seller is asked in the loyalty block below instead.
                If configPDV.AtivaComandaPrevendaComanda = 1 And numeroComanda = 0 And origemManutencaoEncomenda = 0 And origemResgataItensCupom = 0 And origemOrcamento = 0 And configPDV.AtivaPontuacaoCliente = "0" Then
                    Dim frm = New frm_vendedor
                    frm.ShowDialog()
                    If codigoVendedor > 0 Then
                        vai = True
                    Else
                        ''não libera por que não é susungpre venda prevenda comanda
                    End If
                ElseIf configPDV.AtivaComandaPrevendaComanda = 1 And codigoVendedor > 0 And origemManutencaoEncomenda = 0 And origemResgataItensCupom = 0 Then
                    vai = True
                ElseIf configPDV.AtivaComandaPrevendaComanda = 1 And origemManutencaoEncomenda = 1 Then
                    '' veio da tela de manutenção de encomendas
                    If CType(Application.OpenForms("frm_encomenda_buscar_para_entrega"), frm_encomenda_buscar_para_entrega).idVendedorEncomenda > 0 Then
                        ' The seller comes from the already open order-delivery form, found by
                        ' name in Application.OpenForms.
                        codigoVendedor = CType(Application.OpenForms("frm_encomenda_buscar_para_entrega"), frm_encomenda_buscar_para_entrega).idVendedorEncomenda
                        vai = True
                    End If

                ElseIf configPDV.AtivaComandaPrevendaComanda = 0 And origemResgataItensCupom = 1 Then
                    '' veio da tela de manutenção de encomendas de problemas tecnicos e devolução de atua/venda
                    If CType(Application.OpenForms("frm_busca_itens_ticket_resgatar"), frm_busca_itens_ticket_resgatar).codigoVendedor > 0 Then
                        codigoVendedor = CType(Application.OpenForms("frm_busca_itens_ticket_resgatar"), frm_busca_itens_ticket_resgatar).codigoVendedor
                        vai = True
                    End If
                ElseIf configPDV.AtivaComandaPrevendaComanda = 1 And origemResgataItensCupom = 1 Then
                    '' veio da tela de manutenção de encomendas de problemas tecnicos e devolução de atua/venda
                    If CType(Application.OpenForms("frm_busca_itens_ticket_resgatar"), frm_busca_itens_ticket_resgatar).codigoVendedor > 0 Then
                        codigoVendedor = CType(Application.OpenForms("frm_busca_itens_ticket_resgatar"), frm_busca_itens_ticket_resgatar).codigoVendedor
                        vai = True
                    End If
                ElseIf configPDV.AtivaComandaPrevendaComanda = 0 And origemResgataItensCupom = 0 And origemManutencaoEncomenda = 0 And origemOrcamento = 0 And configPDV.AtivaPontuacaoCliente = "0" Then
                    Dim frm = New frm_vendedor
                    frm.ShowDialog()
                    If codigoVendedor > 0 Then
                        vai = True
                    Else
                        ''não libera por que não é susungpre venda prevenda comanda
                    End If
                End If
            ElseIf configPDV.HabilitaVendedores = 0 Then
                vai = True
            End If
            ' A quote overrides any seller chosen above. The sale proceeds only if exactly one
            ' seller matches the quote's seller code.
            If origemOrcamento = 1 Then
                codigoVendedor = idVendedorOrcamento
                idOrcamentoVenda = idOrcamento
                idClienteEntregaOrcamento = idClienteOrc
                Dim bd = New BancoDeDados
                Dim list As List(Of vendedores) = bd.listaVendedores(codigoVendedor, "")
                If list.Count = 1 Then
                    lblNomeVendedor.Text = "Vendedor: " & list.Item(0).NomeVendedor
                    vai = True
                Else
                    vai = False
                End If
            End If
            limpaClienteCadastro()

            ' With loyalty on, the customer is always asked when sellers are disabled. When
            ' sellers are enabled, the customer is asked only after a seller is picked.
            If configPDV.AtivaPontuacaoCliente = "1" Then
                Dim pedeCliente As Boolean = False
                If configPDV.HabilitaVendedores = 1 Then
                    Dim frm = New frm_vendedor
                    frm.ShowDialog()
                    If codigoVendedor > 0 Then
                        vai = True
                        pedeCliente = True
                    End If
                Else
                    pedeCliente = True
                End If


                If pedeCliente = True Then
                    Dim fr As New frm_cadastra_cliente
                    fr.ShowDialog()
                    ' Escape in the customer dialog cancels the sale start, hides the entry box
                    ' and lets verificaStatusCaixa rebuild the screen for the current state.
                    If fr.escAcionado = True Then
                        lblCaixaEntrada.Visible = False
                        textCaixaEntrada.Visible = False
                        lblOperador.Text = ""
                        vai = False
                        verificaStatusCaixa()
                    Else
                        ' A customer counts as given if it has an id or a non-blank name. The
                        ' stored name is cut to 200 characters, while the label shows at most 30.
                        If fr.idCliente > 0 Or Not fr.textNome.Text.Trim = "" Then
                            cpfClienteCadastro = fr.textCPF.Text
                            idClienteCadastro = fr.idCliente
                            saldoClienteEmValor = fr.saldoClienteValor
                            saldoClienteEmPontos = fr.saldoClientePontos
                            nomeClienteCadastro = Mid(fr.textNome.Text.ToUpper, 1, 200)
                            lblClientePontuacao.Text = "Cliente: "
                            lblClientePontuacao.Text &= Mid(fr.textNome.Text.ToUpper.Trim, 1, 30)
                            If fr.saldoClientePontos > 0 Then
                                lblClientePontuacao.Text &= vbNewLine
                                lblClientePontuacao.Text &= "Tem: " & fr.saldoClientePontos.ToString & " pontos, que são R$ " & FormatNumber(fr.saldoClienteValor, 2) & " em desconto!"
                            Else
                                lblClientePontuacao.Text &= vbNewLine
                                lblClientePontuacao.Text &= "Sem pontuação para resgate! Saldo é: " & fr.saldoSemAtingirMinimoParaResgate
                            End If
                        Else
                            If pedeCliente = True Then
                                lblClientePontuacao.Text = "CLIENTE NÃO INFORMADO"
                            End If
                        End If
                    End If
                End If

            End If
            ' exibeTipoVenda runs only when every earlier step allowed the sale.
            If vai Then
                exibeTipoVenda()
                ''é opção MANTER PEDIR CPFCNPJ SIM.
                If configPDV.SolicitaCNPJCPF = 1 Then
                    ' The entry box is switched to CPF/CNPJ mode before the question, and that
                    ' mode stays set even if the answer is No.
                    opCaixaEntrada = OpcaoCaixaEntrada.PERGUNTA_NFP
                    Dim msg As MsgBoxResult = MsgBox("CPF/CNPJ na NOTA?", vbYesNo + vbDefaultButton2, "")
                    If msg = vbYes Then
                        ' The box is prefilled with only the digits of the loyalty customer's
                        ' document.
                        textCaixaEntrada.Text = configuracoesPDV.ExtractNumbers(cpfClienteCadastro)
                        cpfOUcnpj = ""
                        textCaixaEntrada.Visible = True
                        ' abreTelaVender clears the line, hides lblCaixaEntrada and focuses the
                        ' code box. The label and focus are therefore set after it, or the CPF
                        ' prompt would be hidden.
                        abreTelaVender()
                        lblCaixaEntrada.Visible = True
                        lblCaixaEntrada.Text = "DIGITE O CPF/CNPJ"
                        textCaixaEntrada.Focus()

                    ElseIf msg = vbNo Then
                        textCaixaEntrada.Visible = False
                        textCodigoProduto.Focus()
                        abreTelaVender()

                    End If
                Else
                    ' Without the CPF question, the sale opens directly on product entry.
                    textCaixaEntrada.Visible = False
                    textCodigoProduto.Focus()
                    abreTelaVender()
                End If

            End If
        Else
            textCodigoProduto.Clear()
            textCodigoProduto.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Brings the screen back in line with statusCaixa. FECHADO changes nothing, and ABERTO
    ''' rebuilds the open-register screen without the F3/F8 shortcut.
    ''' </summary>
    Public Sub verificaStatusCaixa()
        If statusCaixa = StatusCaixa.FECHADO Then
        ElseIf statusCaixa = StatusCaixa.ABERTO Then
            limpaControlesAddProduto()
            abreTelaCaixa(0)
        ElseIf (statusCaixa = StatusCaixa.VENDER = True) Or StatusCaixa.AUTORIZAR Then

            ' The register screen is restored only when no items are pending, no receipt is open
            ' and no receipt number is held.
            If CupomFiscal.Count = 0 And cupomAberto = False And numeroCupomFiscalAberto = 0 Then
                limpaControlesAddProduto()
                abreTelaCaixa(0)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Starts the two-step opening. The shared input box is read as the operator code, and
    ''' buscaOperadorNaAbertura handles it next.
    ''' </summary>
    Private Sub btAbrirCaixa_Click(sender As Object, e As EventArgs)
        textCaixaEntrada.Visible = True
        opCaixaEntrada = OpcaoCaixaEntrada.ABRIR_CAIXA_PEDE_OPERADOR
        textCaixaEntrada.Focus()
        lblCaixaEntrada.Text = "DIGITE O CÓDIGO DO OPERADOR"
    End Sub


    ''' <summary>
    ''' Handles the operator code typed during opening. A blank, non-numeric or non-positive value
    ''' is ignored without any message.
    ''' </summary>
    Private Sub buscaOperadorNaAbertura()
        If IsNumeric(textCaixaEntrada.Text) Then
            If textCaixaEntrada.Text > 0 Then
                Dim obj = New BancoDeDados
                Dim list As List(Of operador) = obj.listaOperadores(textCaixaEntrada.Text, "")
                ' Exactly one matching operator is required. On success, the input box moves on to
                ' the initial cash amount.
                If list.Count = 1 Then
                    If IsNumeric(textCaixaEntrada.Text) Then
                        ' The operator id is taken from the typed text, and the name from the
                        ' database row.
                        objOperador.IdOperador = textCaixaEntrada.Text
                        objOperador.NomeOperador = list.Item(0).NomeOperador
                        lblCaixaEntrada.Text = "DIGITE O SUPRIMENTO INICIAL"
                        opCaixaEntrada = OpcaoCaixaEntrada.ABRIR_CAIXA_PEDE_SUPRIMENTO
                        lblOperador.Text = "Operador: " & list.Item(0).IdOperador & " - " & Mid(list.Item(0).NomeOperador, 1, 12) & " CX " & configPDV.NumeroCaixa
                        textCaixaEntrada.Text = ""
                        textCaixaEntrada.Focus()
                    Else
                        MsgBox("OPERADOR INVÁLIDO!", vbCritical, "")
                        lblOperador.Text = ""
                        textCaixaEntrada.Text = ""
                    End If
                Else
                    MsgBox("OPERADOR INVÁLIDO!", vbCritical, "")
                    lblOperador.Text = ""
                    textCaixaEntrada.Text = ""
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Puts the register into VENDER state with an empty, enabled code box. The repeated Focus
    ''' calls keep focus on the code box after each control change.
    ''' </summary>
    Private Sub abreTelaVender()
        efetuaPausa = 0
        limpaControlesAddProduto()
        lblUnd.Enabled = True
        textCodigoProduto.Enabled = True
        textCodigoProduto.Focus()
        statusCaixa = StatusCaixa.VENDER
        lblPanelSuperior.Text() = "VENDER"
        textCodigoProduto.Focus()
        panelNomeLojista.BackColor = Color.White
        lblPanelSuperior.ForeColor = Color.Black

        exibeOcultaRegistroItem(1)
        textCodigoProduto.Focus()
        textQtd.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Puts the register into ABERTO state. Code entry is disabled, and the receipt number, seller,
    ''' customer and sale type display are reset. abreF3F8 = 1 may go straight into a sale through
    ''' the F3/F8 setting.
    ''' </summary>
    Public Sub abreTelaCaixa(abreF3F8 As Integer)
        textCodigoProduto.Enabled = False
        textQtd.Enabled = True
        lblUnd.Enabled = True
        statusCaixa = StatusCaixa.ABERTO
        lblPanelSuperior.Text() = "ABERTO"
        panelNomeLojista.BackColor = Color.White
        lblPanelSuperior.ForeColor = Color.Black
        textCaixaEntrada.Text = ""
        cpfOUcnpj = ""
        lblNumeroCupomFiscal.Text = ""
        PanelTituloNumeroCupom.Visible = False
        lblTItem.Visible = False
        ocultaExibeTipoVenda()

        lblNomeVendedor.Text = ""
        limpaClienteCadastro()
        codigoVendedor = 0
        exibeOcultaRegistroItem(0)

        If configPDV.FixarF3F8AberturaCaixa = "F3" And abreF3F8 = 1 Then
            ' IndexOf is case-sensitive and ignores Option Compare Text, so F3 starts a sale only
            ' when the printer name contains "SAT-" exactly.
            If Not configPDV.NomeImpressoraFiscal.IndexOf("SAT-") < 0 Then
                imprimeNaoFiscal = 0
                preparaVendaF3F8()
            End If

        ElseIf configPDV.FixarF3F8AberturaCaixa = "F8" And abreF3F8 = 1 Then
            ' F8 starts the sale marked as non-fiscal printing, with no printer check.
            imprimeNaoFiscal = 1
            preparaVendaF3F8()

        End If

    End Sub

    ''' <summary>
    ''' Puts the register into FECHADO state. It clears totals and the operator, turns the header
    ''' red and disables the entry controls.
    ''' </summary>
    Private Sub fechaTelaCaixa()
        limpaControlesAddProduto()
        lblTotalCompra.Text = ""
        lblOperador.Text = ""
        lblPanelSuperior.Text() = "FECHADO"
        panelNomeLojista.BackColor = Color.Red
        lblPanelSuperior.ForeColor = Color.White
        textCodigoProduto.Enabled = False
        textQtd.Enabled = False
        lblUnd.Enabled = False
        statusCaixa = StatusCaixa.FECHADO
        lblTItem.Visible = False
        textCaixaEntrada.Text = ""
        cpfOUcnpj = ""
        textCaixaEntrada.Visible = False
        ocultaExibeTipoVenda()
        exibeOcultaRegistroItem(0)

    End Sub

End Class
