Option Compare Text

''' <summary>
''' Budgets: the list above (filters of listaOrcamentos, with edit, convert to sale, delete and
''' print on each row) and the budget being written below (client, items, flags). Saving asks the
''' seller's password and prints the thermal copies; the sync timer sends it to the back office.
''' </summary>
Public Class frm_orcamento_novo_alterar
    ''' <summary>
    ''' 0 while a new budget is being written; alteraOrcamento sets the id of the budget being
    ''' changed, gravaOrcamento passes it on, and novoOrcamento puts it back to 0.
    ''' </summary>
    Private idOrcamento As Integer = 0
    ''' <summary>
    ''' The budget's client; gravaOrcamento refuses to save while it is 0.
    ''' </summary>
    Private idCliente As Integer = 0
    ''' <summary>
    ''' Kept as dd/MM/yyyy text: today's date for a new budget, the stored date when changing one,
    ''' so saving a change keeps the original emission date.
    ''' </summary>
    Private dataEmissao As String
    ''' <summary>
    ''' Bound to gdvItens; novoOrcamento and alteraOrcamento replace the list, while adicionaProduto
    ''' and removeProduto change it in place and then call bindItens.
    ''' </summary>
    Private itens As New List(Of OrcamentoItens)

    Public Sub New()
        InitializeComponent()
        gdvOrcamentos.AutoGenerateColumns = False
        gdvItens.AutoGenerateColumns = False
        ' The first status entry is selected so that the search at the end of the constructor has
        ' a filter text to send.
        dropStatus.SelectedIndex = 0
        novoOrcamento()
        buscaOrcamentos()
    End Sub

    ''' <summary>
    ''' Dates are dd/mm/aaaa and optional; TODOS applies no conversion filter.
    ''' </summary>
    Private Sub buscaOrcamentos()
        ' An empty date is allowed and means no limit; only text that is present and is not a date
        ' stops the search.
        If (textDataDe.Text <> "" And Not IsDate(textDataDe.Text)) Or (textDataAte.Text <> "" And Not IsDate(textDataAte.Text)) Then
            MsgBox("Data inválida, use dd/mm/aaaa!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        gdvOrcamentos.DataSource = New BancoDadosOrcamento().listaOrcamentos(0, 0, textDataDe.Text, textDataAte.Text, dropStatus.Text, 0, False, IIf(chkExcluidos.Checked, 1, 0))
    End Sub

    Private Sub novoOrcamento()
        idOrcamento = 0
        idCliente = 0
        dataEmissao = Date.Today.ToString("dd/MM/yyyy")
        itens = New List(Of OrcamentoItens)
        lblOrcamento.Text = "NOVO ORÇAMENTO"
        lblCliente.Text = ""
        textObs.Text = ""
        dtEntrega.Value = Date.Today
        chkEmiteNFe.Checked = False
        chkEmiteNFP.Checked = False
        chkReceberNaEntrega.Checked = False
        bindItens()
    End Sub

    Private Sub bindItens()
        ' Sequence numbers are rewritten from 1 on each bind: removing the second of three items
        ' makes the third one number 2.
        For i = 0 To itens.Count - 1
            itens(i).Sequencia = i + 1
        Next
        ' Setting the source to Nothing first makes the grid rebuild its rows, since assigning the
        ' same list instance again would not show added or removed items.
        gdvItens.DataSource = Nothing
        gdvItens.DataSource = itens
        lblTotal.Text = "Total: " & FormatNumber(itens.Sum(Function(i) i.SubTotal), 2)
    End Sub

    Private Sub selecionaCliente()
        Dim frm As New frm_clientes_entrega_cadastro_edicao(Nothing)
        frm.ShowDialog()
        Dim lista As List(Of ClienteEntrega) = New BancoDadosClientesEntrega().listaClienteEntrega(frm.retornoCliente, "", "")
        ' Only a positive id found as exactly one row changes the budget's client; F4 (0) or Esc
        ' (-1) in the client form keeps the client already chosen.
        If frm.retornoCliente > 0 And lista.Count = 1 Then
            idCliente = frm.retornoCliente
            lblCliente.Text = lista(0).Nome & " - " & lista(0).Telefone
        End If
    End Sub

    ''' <summary>
    ''' The item takes the code, name and price the product has in the till's register.
    ''' </summary>
    Private Sub adicionaProduto()
        ' Or binds before OrElse here, so CDbl is reached only when the quantity is numeric; a
        ' blank code or a quantity of 0 or less is refused.
        If Trim(textCodigoProduto.Text) = "" Or Not IsNumeric(textQtd.Text) OrElse CDbl(textQtd.Text) <= 0 Then
            MsgBox("Informe o produto e a quantidade!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        ' The typed code is looked up in the till's product register; Nothing means no product has
        ' that code.
        Dim produto As produtoPDV = New BancoDeDados().coletaInformacoesDoItemParaVenda(Trim(textCodigoProduto.Text), 0)
        If produto Is Nothing Then
            MsgBox("Produto não encontrado!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        Dim qtd As Double = CDbl(textQtd.Text)
        ' The line total is rounded to 2 decimals, so 3 × 2.499 = 7.497 is stored as 7.50.
        ' converteVenda later uses IdSku and CodigoEan to find the product again.
        itens.Add(New OrcamentoItens With {.IdSku = produto.CodigoProdutoRetaguarda, .CodigoEan = produto.CodigoBarras, .Nome = produto.NomeProduto, .Qtd = qtd,
            .Preco = CDbl(produto.PrecoProduto), .SubTotal = Math.Round(qtd * CDbl(produto.PrecoProduto), 2), .IdSequenciaFilho = produto.IdSeqenciaProdutoFilho})
        textCodigoProduto.Text = ""
        textQtd.Text = "1"
        bindItens()
    End Sub

    Private Sub buscaProduto()
        Dim frm As New frm_consulta_produtos
        frm.ShowDialog()
        ' A codigoProd of 0 or less means the search closed without a choice; otherwise the code
        ' is added at the quantity already typed.
        If frm.codigoProd > 0 Then
            textCodigoProduto.Text = frm.codigoProd
            adicionaProduto()
        End If
    End Sub

    Private Sub removeProduto()
        If gdvItens.CurrentRow IsNot Nothing Then
            ' The grid row index is also the list index, because the grid is bound straight to
            ' itens in the same order.
            itens.RemoveAt(gdvItens.CurrentRow.Index)
            bindItens()
        End If
    End Sub

    Private Sub gravaOrcamento()
        If idCliente = 0 Or itens.Count = 0 Then
            MsgBox("Informe o cliente e ao menos um produto do orçamento!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        Dim senha As New frm_orcamento_senha_vendedor
        senha.ShowDialog()
        If senha.idVendedor <= 0 Then
            MsgBox("Senha de vendedor inválida!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        ' The three flags are stored as the text True or False, which alteraOrcamento compares
        ' against; the total and the item count are summed from the current list.
        Dim orc As New Orcamentos With {.IdOrcamento = idOrcamento, .IdCliente = idCliente, .IdVendedor = senha.idVendedor, .DataEmissao = dataEmissao,
            .DataEntrega = dtEntrega.Value.ToString("dd/MM/yyyy"), .TotalPedido = itens.Sum(Function(i) i.SubTotal), .QtdItens = itens.Sum(Function(i) i.Qtd), .OBS = textObs.Text,
            .EmiteNFE = chkEmiteNFe.Checked.ToString, .EmiteNFP = chkEmiteNFP.Checked.ToString, .RecebeNaEntrega = chkReceberNaEntrega.Checked.ToString}
        Dim banco As New BancoDadosOrcamento
        ' gravaOrcamento returns the budget's id, whether new or existing; 0 or less falls through
        ' to the error message at the end.
        orc.IdOrcamento = banco.gravaOrcamento(orc)
        If orc.IdOrcamento > 0 Then
            ' insereItensOrcamento writes each item's own IdOrcamento.
            itens.ForEach(Sub(i) i.IdOrcamento = orc.IdOrcamento)
            If banco.insereItensOrcamento(orc.IdOrcamento, itens) > 0 Then
                ' The number of thermal copies comes from principal's till settings; printing and
                ' clearing the editor happen only after both the budget and its items were
                ' written.
                banco.imprimeTermica(orc, CType(Application.OpenForms("principal"), principal).configPDV.QtdViasOrcamento)
                novoOrcamento()
                buscaOrcamentos()
                Exit Sub
            End If
        End If
        MsgBox("Erro ao gravar orçamento!", MsgBoxStyle.Critical, "")
    End Sub

    Private Sub alteraOrcamento(orc As Orcamentos)
        ' A budget converted to a sale (ConversaoTicket 1), or one whose Status text is False,
        ' cannot be loaded for change; converteVenda applies the same test.
        If orc.ConversaoTicket = 1 Or orc.Status = "False" Then
            MsgBox("Orçamento convertido em venda ou excluído não pode ser alterado!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        idOrcamento = orc.IdOrcamento
        idCliente = orc.IdCliente
        ' The stored emission date is kept, only rewritten as dd/MM/yyyy, so saving the change
        ' does not turn it into today's date.
        dataEmissao = CDate(orc.DataEmissao).ToString("dd/MM/yyyy")
        If IsDate(orc.DataEntrega) Then dtEntrega.Value = CDate(orc.DataEntrega)
        lblOrcamento.Text = "ALTERANDO ORÇAMENTO N. " & orc.IdOrcamento
        lblCliente.Text = orc.NomeCliente
        textObs.Text = orc.OBS
        chkEmiteNFe.Checked = orc.EmiteNFE = "True"
        chkEmiteNFP.Checked = orc.EmiteNFP = "True"
        chkReceberNaEntrega.Checked = orc.RecebeNaEntrega = "True"
        ' Items are taken from the database, replacing any items being written when the change was
        ' chosen.
        itens = New BancoDadosOrcamento().listaItensOrcamento(orc.IdOrcamento)
        bindItens()
    End Sub

    Private Sub excluiOrcamento(orc As Orcamentos)
        If MsgBox("Confirma excluir o orçamento " & orc.IdOrcamento & "?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
            Dim senha As New frm_orcamento_senha_vendedor
            senha.ShowDialog()
            ' AndAlso skips the delete when no seller was identified; both that case and a delete
            ' that touched no row show the not-deleted message.
            If senha.idVendedor > 0 AndAlso New BancoDadosOrcamento().deletaOrcamento(orc.IdOrcamento, senha.idVendedor) > 0 Then
                buscaOrcamentos()
            Else
                MsgBox("Orçamento não excluído!", MsgBoxStyle.Exclamation, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a ticket sale on principal with the budget's seller, id and client, and registers its
    ''' items there; payment (F5) then closes it as a sale of this budget.
    ''' </summary>
    Private Sub converteVenda(orc As Orcamentos)
        Dim tela As principal = Application.OpenForms("principal")
        If orc.ConversaoTicket = 1 Or orc.Status = "False" Then
            MsgBox("Orçamento já convertido em venda ou excluído!", MsgBoxStyle.Exclamation, "")
        ElseIf tela.statusCaixa <> StatusCaixa.ABERTO Or tela.cupomAberto Then
            MsgBox("Para converter o orçamento o caixa deve estar aberto e sem venda em andamento!", MsgBoxStyle.Exclamation, "")
        Else
            ' The converted sale is forced to a ticket: with imprimeNaoFiscal at 1,
            ' frm_pagamento_cupom closes it as NF through fechaTicket, and satAtivado is set to 0
            ' for it.
            tela.imprimeNaoFiscal = 1
            tela.satAtivado = 0
            tela.preparaFormVenda(0, 0, 1, orc.IdVendedor, orc.IdOrcamento, orc.IdCliente)
            ' If principal did not reach the selling state, no item is registered and this form
            ' stays open.
            If tela.statusCaixa <> StatusCaixa.VENDER Then Exit Sub
            Dim bd As New BancoDeDados
            For Each item In New BancoDadosOrcamento().listaItensOrcamento(orc.IdOrcamento)
                ' Each item is found again by its stored EAN and IdSku, so a product missing from
                ' the till's register stops the conversion at that item.
                Dim produto As produtoPDV = bd.coletaInformacoesDoItemParaVenda(item.CodigoEan, item.IdSku)
                If produto Is Nothing Then
                    MsgBox("Produto não encontrado: " & item.CodigoEan & " " & item.Nome, MsgBoxStyle.Exclamation, "")
                    Exit For
                End If
                ' The budget's price and quantity override the register's current values, and
                ' principal's total, price and quantity fields get the same values before
                ' registraVenda.
                produto.PrecoProduto = item.Preco
                produto.QtdProduto = item.Qtd
                tela.lblTotalItem.Text = item.SubTotal
                tela.textPrecoUnitario.Text = item.Preco
                tela.textQtd.Text = item.Qtd
                ' A failed registration stops the loop; items registered before it stay on
                ' principal's open sale, and the form closes either way.
                If tela.registraVenda(produto) <= 0 Then Exit For
            Next
            Me.Close()
        End If
    End Sub

    Private Sub gdvOrcamentos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvOrcamentos.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim orc As Orcamentos = gdvOrcamentos.Rows(e.RowIndex).DataBoundItem
        ' The action is chosen by the clicked column's name; clicks on any other column do
        ' nothing.
        Select Case gdvOrcamentos.Columns(e.ColumnIndex).Name
            Case "colAlterar"
                alteraOrcamento(orc)
            Case "colConverter"
                converteVenda(orc)
            Case "colExcluir"
                excluiOrcamento(orc)
            Case "colImprimir"
                Dim frm As New frm_orcamento_seleciona_tipo_impressao_gdv(orc.IdOrcamento, orc.Status)
                frm.ShowDialog()
        End Select
    End Sub

    Private Sub textCodigoProduto_KeyUp(sender As Object, e As KeyEventArgs) Handles textCodigoProduto.KeyUp, textQtd.KeyUp
        If e.KeyCode = Keys.Enter Then adicionaProduto()
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        buscaOrcamentos()
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        novoOrcamento()
    End Sub

    Private Sub btCliente_Click(sender As Object, e As EventArgs) Handles btCliente.Click
        selecionaCliente()
    End Sub

    Private Sub btAdicionaProduto_Click(sender As Object, e As EventArgs) Handles btAdicionaProduto.Click
        adicionaProduto()
    End Sub

    Private Sub btBuscaProduto_Click(sender As Object, e As EventArgs) Handles btBuscaProduto.Click
        buscaProduto()
    End Sub

    Private Sub btRemoveProduto_Click(sender As Object, e As EventArgs) Handles btRemoveProduto.Click
        removeProduto()
    End Sub

    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        gravaOrcamento()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_orcamento_novo_alterar_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.F2
                novoOrcamento()
            Case Keys.F3
                selecionaCliente()
            Case Keys.F5
                buscaOrcamentos()
            Case Keys.F6
                gravaOrcamento()
            Case Keys.F11
                buscaProduto()
            Case Keys.F4
                Me.Close()
        End Select
    End Sub
End Class
