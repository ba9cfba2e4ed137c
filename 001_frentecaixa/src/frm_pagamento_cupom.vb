Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Closes the sale open on principal (F5): takes payments until the total less the discount is
''' covered, records them and closes the coupon as a ticket or through the SAT. frm_desconto,
''' frm_cartao_fidelidade and frm_pagamento_fidelidade_cheque reach it by name in OpenForms.
''' </summary>
Public Class frm_pagamento_cupom
    Public listaValoresPagoCupom As New List(Of valoresPagosPagamentoCupom)
    Public carneLojaFidelidade As carneCrediarioFidelidade
    Public descontoPagamento As Double
    Public jaAdicionadoFinalizadora As Boolean
    Public vendaFinalizada As Boolean

    Dim idOperador As Integer
    Dim numeroECF As String
    Dim numeroCaixa As Integer
    Dim nomeOperador As String
    Dim idCliente As Integer
    Dim totalCompra As Double
    Dim troco As Double
    Dim utilizadoPontuacaoCliente As Integer
    Dim configPDV As configuracoesPDV
    Dim nomesFormasPagamento As New List(Of String)

    Public Sub New(idOperador As Integer, numeroECF As String, numeroCaixa As Integer, nomeOperador As String, idCliente As Integer, total As String)
        InitializeComponent()
        Me.idOperador = idOperador
        Me.numeroECF = numeroECF
        Me.numeroCaixa = numeroCaixa
        Me.nomeOperador = nomeOperador
        totalCompra = CDbl(total)
        configPDV = New configuracoesPDV().listaConfiguracoesPDV

        ' frm_desconto reads lblTotalCompra as the sale total and adds to the discount shown in
        ' lblDesconto, which starts with the comanda's discount (frm_busca_comanda).
        lblTotalCompra.Text = FormatNumber(totalCompra, 2)
        descontoPagamento = principal.descontoComanda
        lblDesconto.Text = "desconto: " & FormatNumber(descontoPagamento, 2)
        lblCliente.Text = ""
        lblNomeCliente.Text = ""
        defineClienteEntrega(idCliente, "")

        ' Each payment form whose setting holds a code is listed, in code order. The names are the
        ' ones geraXml and the ticket reprint recognise.
        Dim formas As New List(Of valoresSimNaoIntegerDropList)
        For Each f In {New String() {configPDV.FormaPagamentoDINHEIRO, "DINHEIRO"}, New String() {configPDV.FormaPagamentoCREDITO, "CARTAO CREDITO"},
                       New String() {configPDV.FormaPagamentoDEBITO, "CARTAO DEBITO"}, New String() {configPDV.FormaPagamentoFIDELIDADE, "FIDELIDADE"}}
            If IsNumeric(f(0)) Then
                If CInt(f(0)) > 0 Then formas.Add(New valoresSimNaoIntegerDropList(CInt(f(0)), f(1)))
            End If
        Next
        For Each f In formas.OrderBy(Function(i) i.Valor)
            nomesFormasPagamento.Add(f.Str)
            lstFormasPagamento.Items.Add(f.Valor & " - " & f.Str)
        Next
        If lstFormasPagamento.Items.Count > 0 Then lstFormasPagamento.SelectedIndex = 0

        ' Card brands as geraXml maps them to cAdmC.
        Dim bandeiras As New List(Of valoresSimNaoIntegerDropList)
        For Each b In {"1-VISA", "2-MAESTRO", "3-MASTERCARD", "4-AMERICAN EXPRESS", "5-ELO", "6-HIPERCARD", "7-REDESHOP", "9-CABAL", "10-BANESCARD", "11-SOROCRED"}
            bandeiras.Add(New valoresSimNaoIntegerDropList(CInt(b.Split("-")(0)), b.Split("-")(1)))
        Next
        dropBandeira.DisplayMember = "Str"
        dropBandeira.ValueMember = "Valor"
        dropBandeira.DataSource = bandeiras

        ' Credit instalments run from 1x to the configured maximum, as the loyalty form builds them.
        Dim parcelas As New List(Of numeroParcelamentoDisponivel)
        For i As Integer = 1 To Math.Max(configPDV.MaximoParcelamentoCartaoCredito, 1)
            Dim np As New numeroParcelamentoDisponivel
            np.NomeParcelamento = i & "x"
            np.NumeroParcela = i
            parcelas.Add(np)
        Next
        dropParcelas.ValueMember = "NumeroParcela"
        dropParcelas.DisplayMember = "NomeParcelamento"
        dropParcelas.DataSource = parcelas

        btDesconto.Enabled = (configPDV.HabilitaDescontoPagamento = 1)
        btClienteEntrega.Enabled = (configPDV.AtivaFormularioDadosClienteParaEntrega = "1")
        exibeDadosCartao()
        bindValoresPagos()
        somaValores()
    End Sub

    Private Sub frm_pagamento_cupom_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        textCartaoFidelidade.Focus()
        textCartaoFidelidade.SelectAll()
    End Sub

    Private Function totalAPagar() As Double
        Return Math.Round(totalCompra - descontoPagamento, 2)
    End Function

    Private Function totalPago() As Double
        Return Math.Round(listaValoresPagoCupom.Sum(Function(v) CDbl(v.Valor)), 2)
    End Function

    Public Sub bindValoresPagos()
        gdvValoresPagos.AutoGenerateColumns = False
        gdvValoresPagos.DataSource = Nothing
        gdvValoresPagos.DataSource = listaValoresPagoCupom.ToList()
    End Sub

    ''' <summary>
    ''' Shows what is left and the change, and offers what is left as the next amount. Only cash
    ''' can go past the total, so the change is whatever the payments exceed it by.
    ''' </summary>
    Public Sub somaValores()
        Dim restante As Double = totalAPagar() - totalPago()
        troco = IIf(restante < 0, Math.Round(-restante, 2), 0)
        lblRestante.Text = "falta: " & FormatNumber(IIf(restante > 0, restante, 0), 2)
        lblTroco.Text = "troco: " & FormatNumber(troco, 2)
        textCartaoFidelidade.Text = FormatNumber(IIf(restante > 0, restante, 0), 2)
        textCartaoFidelidade.SelectAll()
    End Sub

    ''' <summary>
    ''' True when valor added to the payments already entered does not pass the total less the
    ''' discount (frm_cartao_fidelidade.selectCliente relies on it).
    ''' </summary>
    Public Function validaValoresFidelidade(valor As Double) As Boolean
        Return Math.Round(totalPago() + valor, 2) <= totalAPagar()
    End Function

    Private Function formaSelecionada() As String
        If lstFormasPagamento.SelectedIndex < 0 Then Return ""
        Return nomesFormasPagamento(lstFormasPagamento.SelectedIndex)
    End Function

    Private Sub exibeDadosCartao()
        Dim cartao As Boolean = (formaSelecionada() = "CARTAO CREDITO" Or formaSelecionada() = "CARTAO DEBITO")
        ' Brand and authorisation are asked for cards unless the setting turns the question off.
        dropBandeira.Visible = cartao And configPDV.DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento <> 1
        textAutorizacao.Visible = dropBandeira.Visible
        lblBandeira.Visible = dropBandeira.Visible
        dropParcelas.Visible = (formaSelecionada() = "CARTAO CREDITO" And configPDV.MaximoParcelamentoCartaoCredito > 1)
        lblParcelas.Visible = dropParcelas.Visible
    End Sub

    Private Sub lstFormasPagamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFormasPagamento.SelectedIndexChanged
        exibeDadosCartao()
    End Sub

    ''' <summary>
    ''' Adds the typed amount with the selected payment form and closes the sale once the total
    ''' less the discount is covered. FIDELIDADE goes through frm_cartao_fidelidade, which adds
    ''' the payment itself and may build the carnê.
    ''' </summary>
    Public Sub adicionaPagamento()
        If listaValoresPagoCupom.Count > 0 And totalPago() >= totalAPagar() Then
            finalizaVenda()
            Exit Sub
        End If
        Dim forma As String = formaSelecionada()
        If forma = "" Or Not IsNumeric(textCartaoFidelidade.Text) Then
            MsgBox("Valor inválido!", vbExclamation, "")
            Exit Sub
        End If
        Dim valor As Double = Math.Round(CDbl(textCartaoFidelidade.Text), 2)
        If valor <= 0 Then
            MsgBox("Valor inválido!", vbExclamation, "")
            Exit Sub
        End If
        If forma <> "DINHEIRO" And Not validaValoresFidelidade(valor) Then
            MsgBox("O VALOR INFORMADO SOMADO AOS DEMAIS VALORES SUPERA O VALOR TOTAL DA COMPRA!", vbInformation, "")
            Exit Sub
        End If
        jaAdicionadoFinalizadora = False
        If forma = "FIDELIDADE" Then
            ' The carnê is kept per sale and frm_cartao_fidelidade replaces it, so one loyalty
            ' payment per sale.
            If listaValoresPagoCupom.Exists(Function(v) v.NomeFormaPagamento = "FIDELIDADE") Then
                MsgBox("JÁ EXISTE PAGAMENTO NO FIDELIDADE NESTA VENDA!", vbInformation, "")
                Exit Sub
            End If
            Dim frmFidelidade As New frm_cartao_fidelidade(listaValoresPagoCupom, valor)
            frmFidelidade.ShowDialog()
        Else
            Dim vp As New valoresPagosPagamentoCupom
            vp.NomeFormaPagamento = forma
            vp.Valor = valor
            vp.CodigoBandeira = IIf(dropBandeira.Visible, dropBandeira.SelectedValue, 0)
            vp.NumeroAutorizacao = IIf(textAutorizacao.Visible, textAutorizacao.Text, "")
            vp.NumeroParcelamento = IIf(forma = "CARTAO CREDITO", IIf(dropParcelas.Visible, dropParcelas.SelectedValue, 1), 0)
            vp.Sequencia = listaValoresPagoCupom.Count + 1
            listaValoresPagoCupom.Add(vp)
            textAutorizacao.Text = ""
            jaAdicionadoFinalizadora = True
            bindValoresPagos()
            somaValores()
        End If
        If jaAdicionadoFinalizadora And totalPago() >= totalAPagar() Then finalizaVenda()
    End Sub

    Public Sub removePagamento(indice As Integer)
        If indice < 0 Or indice >= listaValoresPagoCupom.Count Then Exit Sub
        If listaValoresPagoCupom(indice).NomeFormaPagamento = "FIDELIDADE" Then
            carneLojaFidelidade = Nothing
            lblCliente.Text = ""
            lblNomeCliente.Text = ""
        End If
        listaValoresPagoCupom.RemoveAt(indice)
        For i As Integer = 0 To listaValoresPagoCupom.Count - 1
            listaValoresPagoCupom(i).Sequencia = i + 1
        Next
        bindValoresPagos()
        somaValores()
    End Sub

    Private Sub abreDesconto()
        If configPDV.HabilitaDescontoPagamento = 1 Then
            ' With customer points on and a customer chosen, the points balance is the limit
            ' frm_desconto enforces.
            Dim p As principal = Application.OpenForms("principal")
            Dim limitePontuacao As Double = 0
            If configPDV.AtivaPontuacaoCliente = "1" And p.idClienteCadastro > 0 Then limitePontuacao = p.saldoClienteEmValor
            Dim frmDesconto As New frm_desconto(limitePontuacao)
            frmDesconto.ShowDialog()
            utilizadoPontuacaoCliente = IIf(limitePontuacao > 0 And descontoPagamento > 0, 1, 0)
        End If
    End Sub

    Private Sub abreClienteEntrega()
        If configPDV.AtivaFormularioDadosClienteParaEntrega = "1" Then
            Dim frmCliente As New frm_clientes_entrega_busca_rapida
            frmCliente.ShowDialog()
            If frmCliente.retornoCliente > 0 Then defineClienteEntrega(frmCliente.retornoCliente, frmCliente.nomeCliente)
        End If
    End Sub

    Private Sub defineClienteEntrega(id As Integer, nome As String)
        idCliente = id
        If id > 0 And nome = "" Then
            Dim lista = New BancoDadosClientesEntrega().listaClienteEntrega(id, "", "")
            If lista.Count = 1 Then nome = lista(0).Nome
        End If
        lblClienteEntrega.Text = IIf(id > 0, "Entrega: " & id & " " & nome, "")
    End Sub

    ''' <summary>
    ''' The delivery customer as the ticket and the SAT record keep it: a ClienteEntrega list
    ''' serialised under the root ClienteEntrega.
    ''' </summary>
    Private Function serializaClienteEntrega() As String
        If idCliente <= 0 Then Return ""
        Dim lista = New BancoDadosClientesEntrega().listaClienteEntrega(idCliente, "", "")
        If lista.Count = 0 Then Return ""
        Dim sw As New StringWriter
        Dim xs As New XmlSerializer(GetType(List(Of ClienteEntrega)), New XmlRootAttribute("ClienteEntrega"))
        xs.Serialize(sw, lista)
        Return sw.ToString()
    End Function

    ''' <summary>
    ''' Records every payment, closes the coupon (ticket printed, or CF-e through the SAT), marks a
    ''' budget as sold and leaves principal ready for the next sale. When the close fails, the
    ''' payments written for this attempt are removed and the form stays open.
    ''' </summary>
    Public Sub finalizaVenda()
        Dim p As principal = Application.OpenForms("principal")
        Dim fiscal As Boolean = (p.imprimeNaoFiscal = 0)
        Dim tipoCupom As String = IIf(fiscal, "FF", "NF")
        Dim controle As Integer = p.CupomFiscal(0).SatFiscalAtualizacaoNumeroCupom
        Dim dadosEntrega As String = serializaClienteEntrega()
        Dim dadosOrcamento As String = IIf(p.idOrcamentoVenda > 0, New BancoDadosOrcamento().serializaOrcamento(p.idOrcamentoVenda), "")

        Dim fechado As Boolean = gravaPagamentos(p, tipoCupom, controle, dadosEntrega, dadosOrcamento)
        If fechado Then
            If fiscal Then
                fechado = fechaCupomSat(p, dadosEntrega, dadosOrcamento)
            Else
                fechado = fechaTicket(p, controle, dadosEntrega)
            End If
        End If
        If Not fechado Then
            Call New CFeSatFiscal().cancelaPagamentoCupomTemporarioSat(controle, numeroCaixa)
            MsgBox("A venda não foi finalizada!", vbCritical, "")
            Exit Sub
        End If

        Dim numeroCupom As Integer = IIf(fiscal, Val(p.numeroCupomFiscalSATGerado), p.numeroCupomFiscalAberto)
        If p.configPDV.AtivaComprovantePagamentoFichaParaRetirada = "1" Then
            Call New cupomNaoFiscalImpressoraGenerica().montaCupomFichaRetirada(p.CupomFiscal, numeroCupom, idOperador, nomeOperador, numeroCaixa, Date.Now.ToString, 0, IIf(fiscal, 1, 0))
        End If
        imprimeComprovantesFidelidade(p, numeroCupom, fiscal, dadosEntrega)
        If p.idOrcamentoVenda > 0 Then
            Call New BancoDadosOrcamento().finalizaOrcamentoVenda(p.idOrcamentoVenda, idOperador, p.configPDV.GetMacAddress())
        End If
        If p.idVendaComanda > 0 Then
            ' The comanda of the sale is confirmed as paid with this coupon, as frm_busca_comanda
            ' confirms the ones it closes itself; the back office then no longer lists it.
            Try
                Dim servComd As New ServiceReferenceComanda.comanda_pre_vendaSoapClient
                Dim retBaixaCmd As String = servComd.confirmaBaixaComanda(p.idVendaComanda, Date.Now, p.PrePagaPagamentoEncomendas, numeroCupom, tipoCupom, idOperador, numeroCaixa)
                If retBaixaCmd.IndexOf("ERRO_BAIXA_COMANDA-") >= 0 Then
                    MsgBox("ATENÇÃO" & vbCrLf & "OCORREU UM ERRO AO BAIXAR A COMANDA, AVISE O SUPORTE TÉCNICO URGENTE!" & vbCrLf & vbCrLf & retBaixaCmd, vbCritical)
                End If
            Catch ex As Exception
                MsgBox("HOUVE UM ERRO NO RETORNO DO WEBSERVICE!" & vbNewLine & ex.ToString, vbCritical)
            End Try
        End If

        vendaFinalizada = True
        ' principal's own reset after a coupon is cancelled or closed (principal.5.vb).
        p.resetaControlesAbreCaixa()
        Me.Close()
    End Sub

    Private Function gravaPagamentos(p As principal, tipoCupom As String, controle As Integer, dadosEntrega As String, dadosOrcamento As String) As Boolean
        Dim impostoFederal As Decimal = 0
        Dim impostoEstadual As Decimal = 0
        For Each item In p.CupomFiscal
            impostoFederal += CDec(item.ItemQtd) * CDec(item.ItemValor) * IIf(IsNumeric(item.AliquotaFederal), CDec(item.AliquotaFederal), 0) / 100
            impostoEstadual += CDec(item.ItemQtd) * CDec(item.ItemValor) * IIf(IsNumeric(item.AliquotaEstadual), CDec(item.AliquotaEstadual), 0) / 100
        Next
        ' Cash is stored net of the change: the reprint adds the change back to DINHEIRO.
        Dim ultimoDinheiro = listaValoresPagoCupom.FindLast(Function(v) v.NomeFormaPagamento = "DINHEIRO")
        Dim bd As New BancoDeDados
        For Each vp In listaValoresPagoCupom
            Dim valor As Decimal = vp.Valor - IIf(vp Is ultimoDinheiro, CDec(troco), 0D)
            If bd.atualizaFormaPagamentoCupomFiscal(p.numeroCupomFiscalAberto, vp.NomeFormaPagamento, valor, vp.IdClienteFidelidade, idOperador, CDec(totalCompra),
                                                    numeroECF, numeroCaixa, vp.CodigoBandeira, vp.NumeroAutorizacao, tipoCupom, vp.NumeroParcelamento,
                                                    If(carneLojaFidelidade, New carneCrediarioFidelidade), p.codigoVendedor, CDec(descontoPagamento), CDec(troco),
                                                    Math.Round(impostoFederal, 2), Math.Round(impostoEstadual, 2), vp.Sequencia, p.satAtivado, 0, controle,
                                                    dadosEntrega, idCliente, dadosOrcamento, p.idOrcamentoVenda, p.configPDV.GetIPv4Address(), p.configPDV.GetMacAddress(),
                                                    Environment.MachineName, p.idClienteCadastro, p.cpfClienteCadastro, utilizadoPontuacaoCliente) <= 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' A ticket is released for integration under its number (as the SAT return does for a CF-e)
    ''' and printed on the non-fiscal printer.
    ''' </summary>
    Private Function fechaTicket(p As principal, controle As Integer, dadosEntrega As String) As Boolean
        Dim sat As New CFeSatFiscal
        If sat.setaCuponPagamentoParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controle, p.numeroCupomFiscalAberto, "NF", numeroCaixa) < 0 Then Return False
        sat.setaCuponItensParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controle, p.numeroCupomFiscalAberto, "NF", numeroCaixa, utilizadoPontuacaoCliente)
        sat.setaCuponFidelidadeParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controle, p.numeroCupomFiscalAberto, "NF", numeroCaixa)

        Dim imprime As Boolean = True
        If p.configPDV.AtivaPerguntaImpressaoTicketSimNao = 1 Then imprime = (MsgBox("Imprime Cupom?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes)
        If imprime Then
            Call New cupomNaoFiscalImpressoraGenerica().montaCupomFiscalTermica(p.CupomFiscal, p.numeroCupomFiscalAberto, FormatNumber(troco, 2), listaValoresPagoCupom, idOperador,
                                                                       lblNomeCliente.Text, Val(lblCliente.Text), descontoPagamento, nomeOperador, Date.Now.ToString, idCliente,
                                                                       p.idOrcamentoVenda, numeroCaixa, 0, p.obsTicket, dadosEntrega, dadosClienteCadastro(p))
        End If
        Return True
    End Function

    Private Function dadosClienteCadastro(p As principal) As String
        Return IIf(p.nomeClienteCadastro <> "", "Cliente: " & p.nomeClienteCadastro & " CPF " & p.cpfClienteCadastro, "")
    End Function

    ''' <summary>
    ''' Same calls as frm_busca_pedidos_erp.enviaSat: geraXml from the payments and items stored
    ''' under the control number, then the SAT (or the SAT server folder), with the one rebuild
    ''' for return 1460. EnviaVendaSAT records the CF-e, releases the coupon and prints the extract.
    ''' </summary>
    Private Function fechaCupomSat(p As principal, dadosEntrega As String, dadosOrcamento As String) As Boolean
        Dim sat As New CFeSatFiscal
        Dim controle As Integer = p.CupomFiscal(0).SatFiscalAtualizacaoNumeroCupom
        Dim xmlVenda As String = sat.geraXml(controle, True, Nothing, Nothing, "", numeroCaixa)
        If xmlVenda.IndexOf("ERROXMLSAT-") >= 0 Then
            MsgBox("ERRO:" & vbCrLf & xmlVenda, MsgBoxStyle.Critical, "")
            Return False
        End If
        Dim imprime As Integer = 1
        If p.configPDV.AtivaPerguntaImpressaoTicketSimNao = 1 Then
            If MsgBox("Imprime Cupom?", MsgBoxStyle.YesNo, "") = MsgBoxResult.No Then imprime = 0
        End If
        Dim retornoSat As String
        If p.configPDV.SatServer = 0 Then
            retornoSat = sat.salvaXmlSatRedeEnviar(xmlVenda, numeroCaixa, 0)
            If retornoSat <> "" Then MsgBox("ERRO:" & vbCrLf & retornoSat, MsgBoxStyle.Critical, "")
            Return retornoSat = ""
        End If
        retornoSat = sat.EnviaVendaSAT(p.configPDV.geraNumeroSessaoSatFiscal(), p.configPDV.SatFiscalCodigoAtivacao, xmlVenda, 0, 0, "", imprime, idCliente, numeroCaixa,
                                       dadosOrcamento, dadosEntrega, p.idOrcamentoVenda, 0, 0, utilizadoPontuacaoCliente, "", "")
        If retornoSat <> "OK" And retornoSat.Split("|").Length >= 3 Then
            If retornoSat.Split("|")(1).IndexOf("Erro na abertura") = -1 And retornoSat.Split("|")(2) = "1460" Then
                xmlVenda = sat.geraXml(controle, False, Nothing, Nothing, "", numeroCaixa)
                retornoSat = sat.EnviaVendaSAT(p.configPDV.geraNumeroSessaoSatFiscal(), p.configPDV.SatFiscalCodigoAtivacao, xmlVenda, 0, 0, "", imprime, idCliente, numeroCaixa,
                                               dadosOrcamento, dadosEntrega, p.idOrcamentoVenda, 0, 0, utilizadoPontuacaoCliente, "", "")
            End If
        End If
        If retornoSat = "OK" Then Return True
        MsgBox(IIf(retornoSat = "", "SEM RETORNO DO SAT FISCAL", "ERRO:" & vbCrLf & retornoSat), MsgBoxStyle.Critical, "")
        Return False
    End Function

    ''' <summary>
    ''' Loyalty voucher (with the contract and, by setting, a copy of the sale) and the carnê, as
    ''' frm_manutencao_tickets reprints them.
    ''' </summary>
    Private Sub imprimeComprovantesFidelidade(p As principal, numeroCupom As Integer, fiscal As Boolean, dadosEntrega As String)
        Dim vpFidelidade = listaValoresPagoCupom.Find(Function(v) v.NomeFormaPagamento = "FIDELIDADE")
        If vpFidelidade Is Nothing Or carneLojaFidelidade Is Nothing Then Exit Sub
        If carneLojaFidelidade.ParcelasDetalhadas Is Nothing Then Exit Sub
        Dim imp As New cupomNaoFiscalImpressoraGenerica
        Dim texto As String = ""
        If configPDV.ImprimeCupomCompletoComprovanteFidelidade = 1 Then
            texto = imp.montaCupomNaoFiscal(p.CupomFiscal, numeroCupom, FormatNumber(troco, 2), listaValoresPagoCupom, idOperador, vpFidelidade.NomeClienteFidelidade,
                                            vpFidelidade.IdClienteFidelidade, descontoPagamento, nomeOperador, Date.Now.ToString, idCliente, p.idOrcamentoVenda,
                                            numeroCaixa, 0, p.obsTicket, dadosEntrega, dadosClienteCadastro(p), IIf(fiscal, 1, 0))
        End If
        texto &= imp.montaContratoFidelidade(vpFidelidade.NomeClienteFidelidade, vpFidelidade.Valor, numeroCupom, Date.Now.ToString, vpFidelidade.DocumentoClienteFidelidade)
        imp.imprimeComprovanteFidelidadeNaoFiscal(numeroCupom, vpFidelidade.IdClienteFidelidade, vpFidelidade.NomeClienteFidelidade, vpFidelidade.Valor,
                                                  carneLojaFidelidade.ParcelasDetalhadas.Count, Date.Now.ToString, texto)
        If configPDV.ImprimeCarneFidelidade = 1 Then carneLojaFidelidade.imprimeCarne(carneLojaFidelidade, numeroCupom)
    End Sub

    Private Sub textCartaoFidelidade_KeyDown(sender As Object, e As KeyEventArgs) Handles textCartaoFidelidade.KeyDown
        ' Up and Down move through the payment forms without leaving the amount.
        If e.KeyCode = Keys.Up And lstFormasPagamento.SelectedIndex > 0 Then
            lstFormasPagamento.SelectedIndex -= 1
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down And lstFormasPagamento.SelectedIndex < lstFormasPagamento.Items.Count - 1 Then
            lstFormasPagamento.SelectedIndex += 1
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            adicionaPagamento()
        End If
    End Sub

    Private Sub gdvValoresPagos_KeyUp(sender As Object, e As KeyEventArgs) Handles gdvValoresPagos.KeyUp
        If e.KeyCode = Keys.Delete And gdvValoresPagos.CurrentRow IsNot Nothing Then removePagamento(gdvValoresPagos.CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so these keys work from any control. Closing without finishing leaves the
    ''' sale open on principal.
    ''' </summary>
    Private Sub frm_pagamento_cupom_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F2 Then abreDesconto()
        If e.KeyCode = Keys.F3 Then abreClienteEntrega()
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btDesconto_Click(sender As Object, e As EventArgs) Handles btDesconto.Click
        abreDesconto()
    End Sub

    Private Sub btClienteEntrega_Click(sender As Object, e As EventArgs) Handles btClienteEntrega.Click
        abreClienteEntrega()
    End Sub

    Private Sub btAdicionar_Click(sender As Object, e As EventArgs) Handles btAdicionar.Click
        adicionaPagamento()
    End Sub

    Private Sub btRemover_Click(sender As Object, e As EventArgs) Handles btRemover.Click
        If gdvValoresPagos.CurrentRow IsNot Nothing Then removePagamento(gdvValoresPagos.CurrentRow.Index)
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
End Class
