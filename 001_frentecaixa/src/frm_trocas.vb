Option Compare Text

Imports System.IO
Imports System.Xml.Serialization
Imports Newtonsoft.Json

''' <summary>
''' Exchanges: the items of a sold coupon are read (ticket or fiscal by number from the back
''' office, or a SAT coupon by its key from the authorized XML kept on this till), the returned
''' ones are checked, substitutes are added, and the exchange goes to the back office, whose
''' voucher is then printed. Saldo = returned - substitutes.
''' </summary>
Public Class frm_trocas

    ''' <summary>
    ''' One row type serves both grids. For coupon items, QtdVendida keeps the sold quantity as the
    ''' upper limit, and Qtd starts equal to it. For substitutes, Selecionar and QtdVendida stay at
    ''' their defaults and are hidden.
    ''' </summary>
    Public Class ItemTroca
        Public Property Selecionar As Boolean
        Public Property IdProduto As Integer
        Public Property CodigoBarras As String
        Public Property NomeProduto As String
        Public Property QtdVendida As Decimal
        Public Property Qtd As Decimal
        Public Property Preco As Decimal
    End Class

    ''' <summary>
    ''' Shape of each element in the JSON array returned by listaTrocas. IdTroca is read back from
    ''' the grid by column name for the voucher and for deletion.
    ''' </summary>
    Public Class Troca
        Public Property IdTroca As Integer
        Public Property Data As String
        Public Property NumeroCupom As Integer
        Public Property TipoCupom As String
        Public Property NumeroCx As Integer
        Public Property Motivo As String
        Public Property Saldo As Decimal
    End Class

    ''' <summary>
    ''' The coupon grid is bound straight to this list, so ticks and quantities typed in the grid
    ''' land in these objects, which saldo reads. The list is replaced on every coupon search and
    ''' after a successful save.
    ''' </summary>
    Private itensCupom As New List(Of ItemTroca)
    ''' <summary>
    ''' Survives new coupon searches and is emptied only after a successful save.
    ''' </summary>
    Private substitutos As New List(Of ItemTroca)

    ''' <summary>
    ''' On load, fills the coupon types and the till number, then loads the payment methods used for
    ''' a positive balance. If that load fails, the error is only logged, so the form still opens
    ''' with an empty payment drop. Finally it lists the exchanges.
    ''' </summary>
    Private Sub frm_trocas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim principal As principal = Application.OpenForms("principal")
        ' Only NF and FF are offered. FF is picked automatically when a SAT key is read.
        dropTipoCupom.Items.AddRange(New String() {"NF", "FF"})
        dropTipoCupom.SelectedItem = "NF"
        textNumeroCaixa.Text = principal.configPDV.NumeroCaixa
        lblSaldo.Text = ""
        Try
            ' The client service gets its endpoint from the till configuration. Its reply is an
            ' XML list with root formasPagamentoFiliais, read with the type declared in
            ' frm_paga_conta_receber.
            Dim ws As New ServiceReferenceClientes.clientesSoapClient("clientesSoap", principal.configPDV.EndPointCliente)
            Dim r As New StringReader(ws.listaFormasPagamentoFilial(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, principal.configPDV.UserWS, principal.configPDV.PassWS))
            dropFormaPagamentoSaldo.DataSource = New XmlSerializer(GetType(List(Of frm_paga_conta_receber.formasPagamentoFiliais)), New XmlRootAttribute("formasPagamentoFiliais")).Deserialize(r)
            dropFormaPagamentoSaldo.DisplayMember = "FormaPagamento"
            ' This becomes the SelectedValue that btGravar sends when the balance is positive.
            dropFormaPagamentoSaldo.ValueMember = "IdFormaPagamentoFilal"
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("AO CARREGAR FORMAS DE PAGAMENTO NAS TROCAS" & vbNewLine & ex.ToString)
        End Try
        buscaTrocas()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_trocas_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F4 Then Me.Close()
    End Sub

    Private Sub btBuscarTrocas_Click(sender As Object, e As EventArgs) Handles btBuscarTrocas.Click
        buscaTrocas()
    End Sub

    ''' <summary>
    ''' Lists the exchanges between the two date pickers, sent as dd/MM/yyyy. A reply that starts
    ''' with "[" is read as a JSON array. Any other reply is shown as a message and clears the grid.
    ''' </summary>
    Private Sub buscaTrocas()
        Try
            Dim principal As principal = Application.OpenForms("principal")
            ' Built without arguments, so its endpoint comes from the application configuration,
            ' unlike the client and coupon services, which take configured endpoints.
            Dim ws As New ServiceReferenceTrocas.trocasSoapClient
            Dim ret As String = ws.listaTrocas(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, dataDe.Value.ToString("dd/MM/yyyy"), dataAte.Value.ToString("dd/MM/yyyy"), principal.configPDV.UserWS, principal.configPDV.PassWS)
            If ret.Trim.StartsWith("[") Then
                gdvTrocas.DataSource = JsonConvert.DeserializeObject(Of List(Of Troca))(ret)
            Else
                gdvTrocas.DataSource = Nothing
                MsgBox(ret, MsgBoxStyle.Information, "")
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("AO LISTAR TROCAS" & vbNewLine & ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "")
        End Try
    End Sub

    ''' <summary>
    ''' A 44-digit key reads the SAT coupon from its authorized XML (SAT_FISCAL_XML_AUTORIZACAO_RETORNADO),
    ''' taking number, till and date from it; prices then come from the product table. Otherwise
    ''' the coupon is read from the back office by number, till, type and date.
    ''' </summary>
    Private Sub btBuscarCupom_Click(sender As Object, e As EventArgs) Handles btBuscarCupom.Click
        Dim principal As principal = Application.OpenForms("principal")
        Dim bd As New BancoDeDados
        ' Reset before the Try, so a failed or empty search still rebinds an empty grid below.
        itensCupom = New List(Of ItemTroca)
        Try
            ' Only the length of the value left by ExtractNumbers is checked. Exactly 44 takes the
            ' SAT path; anything else falls to the number-and-till lookup.
            Dim chave As String = configSistema.ExtractNumbers(textChaveCupom.Text)
            If chave.Length = 44 Then
                Dim pasta As String = AppDomain.CurrentDomain.BaseDirectory & "SAT_FISCAL_XML_AUTORIZACAO_RETORNADO\"
                ' Subfolders are searched too, and the file name must end in the key plus ".xml".
                ' When several files match, the first one is used.
                Dim arquivos() As String = If(Directory.Exists(pasta), Directory.GetFiles(pasta, "*" & chave & ".xml", SearchOption.AllDirectories), New String() {})
                If arquivos.Length = 0 Then
                    MsgBox("XML do cupom SAT não encontrado neste caixa!", MsgBoxStyle.Information, "")
                    Exit Sub
                End If
                Dim xml As String = File.ReadAllText(arquivos(0))
                Dim doc As New Xml.XmlDocument
                doc.LoadXml(xml)
                ' The form fields are overwritten so that a later save sends the SAT coupon's own
                ' number, till and date.
                textNumeroCupom.Text = CInt(doc.SelectSingleNode("//ide/nCFe").InnerText)
                textNumeroCaixa.Text = CInt(doc.SelectSingleNode("//ide/numeroCaixa").InnerText)
                ' dEmi holds eight digits in year, month, day order.
                dataVenda.Value = Date.ParseExact(doc.SelectSingleNode("//ide/dEmi").InnerText, "yyyyMMdd", Nothing)
                dropTipoCupom.SelectedItem = "FF"
                For Each i As cupomFiscal In New CFeSatFiscal().retornaItensCupomDeXmlCFEAutorizado(xml)
                    ' The product is found by back-office code with an empty barcode. The price
                    ' comes from the local product table, not the XML, and an unknown product gets
                    ' price 0, adding nothing to the balance.
                    Dim p As produtoPDV = bd.coletaInformacoesDoItemParaVenda("", CInt(i.CodigoProdutoRetaguarda))
                    ' Qtd starts at the sold quantity, so ticking a row returns all of it unless
                    ' edited.
                    itensCupom.Add(New ItemTroca With {.IdProduto = i.CodigoProdutoRetaguarda, .CodigoBarras = i.ItemCodigoEAN, .NomeProduto = i.ItemDescricao,
                                   .QtdVendida = i.ItemQtd, .Qtd = i.ItemQtd, .Preco = If(p Is Nothing, 0D, CDec(p.PrecoProduto))})
                Next
            ElseIf IsNumeric(textNumeroCupom.Text) And IsNumeric(textNumeroCaixa.Text) Then
                Dim ws As New ServiceReferenceCupom.cupomSoapClient("cupomSoap", principal.configPDV.EndPointCupom)
                Dim ret As String = ws.listaItensCupom(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, CInt(textNumeroCupom.Text), CInt(textNumeroCaixa.Text), dropTipoCupom.SelectedItem, principal.configPDV.UserWS, principal.configPDV.PassWS, dataVenda.Value.ToString("dd/MM/yyyy"))
                ' An empty reply means not found. A reply containing "ERRO-" is shown with that
                ' marker removed.
                If ret = "" Or ret.IndexOf("ERRO-") >= 0 Then
                    MsgBox(IIf(ret = "", "Cupom não encontrado!", ret.Replace("ERRO-", "")), MsgBoxStyle.Information, "")
                Else
                    Dim xs As New XmlSerializer(GetType(List(Of frm_busca_itens_ticket_resgatar.cupomFiscalItensPDV)), New XmlRootAttribute("cupomFiscalItensPDV"))
                    For Each i As frm_busca_itens_ticket_resgatar.cupomFiscalItensPDV In xs.Deserialize(New StringReader(ret))
                        Dim p As produtoPDV = bd.coletaInformacoesDoItemParaVenda(i.CodigoBarras, i.IdProduto)
                        ' Here the price comes from the coupon, and only the name comes from the
                        ' local table.
                        itensCupom.Add(New ItemTroca With {.IdProduto = i.IdProduto, .CodigoBarras = i.CodigoBarras, .NomeProduto = If(p Is Nothing, "", p.NomeProduto),
                                       .QtdVendida = i.QTD, .Qtd = i.QTD, .Preco = CDec(i.Preco)})
                    Next
                End If
            Else
                MsgBox("Informe o número do cupom e do caixa ou a chave do cupom SAT!", MsgBoxStyle.Information, "")
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("AO BUSCAR ITENS DO CUPOM NAS TROCAS" & vbNewLine & ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "")
        End Try
        ' Runs after the Try, so the grid is rebound even after an error. Every column except
        ' Selecionar and Qtd is made read-only.
        gdvItensCupom.DataSource = itensCupom
        For Each c As DataGridViewColumn In gdvItensCupom.Columns
            c.ReadOnly = c.Name <> "Selecionar" And c.Name <> "Qtd"
        Next
        atualizaSaldo()
    End Sub

    Private Sub btAdicionarSubstituto_Click(sender As Object, e As EventArgs) Handles btAdicionarSubstituto.Click
        ' Looked up by the typed code with id 0. The quantity is only checked to be numeric.
        Dim p As produtoPDV = New BancoDeDados().coletaInformacoesDoItemParaVenda(textCodigoSubstituto.Text.Trim, 0)
        If p Is Nothing Or Not IsNumeric(textQtdSubstituto.Text) Then
            MsgBox("Produto não encontrado ou quantidade inválida!", MsgBoxStyle.Information, "")
            Exit Sub
        End If
        substitutos.Add(New ItemTroca With {.IdProduto = p.CodigoProdutoRetaguarda, .CodigoBarras = p.CodigoBarras, .NomeProduto = p.NomeProduto,
                        .Qtd = CDec(textQtdSubstituto.Text), .Preco = CDec(p.PrecoProduto)})
        ' Only the code is cleared, so the last quantity stays for the next addition.
        textCodigoSubstituto.Text = ""
        mostraSubstitutos()
    End Sub

    Private Sub btRemoverSubstituto_Click(sender As Object, e As EventArgs) Handles btRemoverSubstituto.Click
        If gdvSubstitutos.CurrentRow IsNot Nothing Then
            ' The current row index matches the list index because the grid is bound directly to
            ' substitutos.
            substitutos.RemoveAt(gdvSubstitutos.CurrentRow.Index)
            mostraSubstitutos()
        End If
    End Sub

    Private Sub mostraSubstitutos()
        ' Clearing first forces a rebind. Assigning the same List instance again would not refresh
        ' the grid.
        gdvSubstitutos.DataSource = Nothing
        gdvSubstitutos.DataSource = substitutos
        For Each c As String In New String() {"Selecionar", "QtdVendida"}
            If gdvSubstitutos.Columns.Contains(c) Then gdvSubstitutos.Columns(c).Visible = False
        Next
        atualizaSaldo()
    End Sub

    ''' <summary>
    ''' A checkbox cell changes its value only when committed. Committing while dirty makes
    ''' CellValueChanged fire on the click, so the balance updates at once instead of when the cell
    ''' is left.
    ''' </summary>
    Private Sub gdvItensCupom_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles gdvItensCupom.CurrentCellDirtyStateChanged
        If gdvItensCupom.IsCurrentCellDirty Then gdvItensCupom.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub gdvItensCupom_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles gdvItensCupom.CellValueChanged
        atualizaSaldo()
    End Sub

    Private Function trocados() As List(Of ItemTroca)
        ' A ticked row with Qtd 0 or less is left out of both the balance and the save.
        Return itensCupom.FindAll(Function(i) i.Selecionar And i.Qtd > 0)
    End Function

    Private Function saldo() As Decimal
        ' Example: two returned at 10.00 give 20.00, one substitute at 15.00 gives 15.00, so the
        ' balance is 5.00. A positive result triggers the client check and sends the payment
        ' method.
        Return trocados.Sum(Function(i) i.Qtd * i.Preco) - substitutos.Sum(Function(i) i.Qtd * i.Preco)
    End Function

    Private Sub atualizaSaldo()
        lblSaldo.Text = "Saldo: " & FormatNumber(saldo(), 2)
    End Sub

    Private Sub btConsultarCliente_Click(sender As Object, e As EventArgs) Handles btConsultarCliente.Click
        Dim consult As New frm_consultar_cliente
        consult.ShowDialog()
        ' A non-numeric value here becomes client 0 at save.
        textCodigoCliente.Text = consult.idClienteSelecionado
    End Sub

    ''' <summary>
    ''' A returned quantity above the sold one, no returned item, an empty reason, or a positive
    ''' balance without a client when ObrigaSelecionarClienteTrocaQdoGeraSaldo is "1" stop the save.
    ''' The service answers the new exchange id, or the error text.
    ''' </summary>
    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        Dim principal As principal = Application.OpenForms("principal")
        ' Non-numeric text gives 0, which the checks below treat as no client.
        Dim idCliente As Integer = IIf(IsNumeric(textCodigoCliente.Text), textCodigoCliente.Text, 0)
        ' The checks run in order, and only the first one that fails is reported.
        If trocados.Count = 0 Then
            MsgBox("Selecione os itens trocados!", MsgBoxStyle.Information, "")
        ElseIf trocados.Exists(Function(i) i.Qtd > i.QtdVendida) Then
            MsgBox("Quantidade trocada maior que a vendida!", MsgBoxStyle.Information, "")
        ElseIf textMotivo.Text.Trim = "" Then
            MsgBox("Informe o motivo da troca!", MsgBoxStyle.Information, "")
            textMotivo.Focus()
        ElseIf saldo() > 0 And idCliente = 0 And principal.configPDV.ObrigaSelecionarClienteTrocaQdoGeraSaldo = "1" Then
            MsgBox("A troca gera saldo, selecione o cliente!", MsgBoxStyle.Information, "")
        Else
            Try
                ' The form stays disabled during the service call and is re-enabled in Finally
                ' whatever the outcome.
                Me.Enabled = False
                ' Projects each item to five fields as a JSON array, dropping Selecionar and
                ' QtdVendida. The same projection is used for returned items and substitutes.
                Dim campos = Function(l As List(Of ItemTroca)) JsonConvert.SerializeObject(l.Select(Function(i) New With {i.IdProduto, i.CodigoBarras, i.NomeProduto, i.Qtd, i.Preco}))
                Dim ws As New ServiceReferenceTrocas.trocasSoapClient
                ' The payment method is sent only for a positive balance, otherwise 0. CInt on
                ' non-numeric till or coupon text throws, and the Catch below reports it.
                Dim ret As String = ws.insereTrocasFcx(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, principal.objOperador.IdOperador, CInt(textNumeroCaixa.Text), CInt(textNumeroCupom.Text),
                                                       dataVenda.Value.ToString("dd/MM/yyyy"), textMotivo.Text.Trim, dropTipoCupom.SelectedItem, IIf(saldo() > 0, dropFormaPagamentoSaldo.SelectedValue, 0), idCliente,
                                                       campos(trocados), campos(substitutos), principal.configPDV.UserWS, principal.configPDV.PassWS)
                ' Only a positive integer reply counts as success. The voucher is printed before
                ' the lists are reset, and mostraSubstitutos then redraws the balance from the
                ' empty lists.
                If IsNumeric(ret) AndAlso CInt(ret) > 0 Then
                    MsgBox("Troca " & ret & " gravada com sucesso!", MsgBoxStyle.Information, "")
                    imprimeComprovante(CInt(ret))
                    itensCupom = New List(Of ItemTroca)
                    substitutos = New List(Of ItemTroca)
                    gdvItensCupom.DataSource = Nothing
                    mostraSubstitutos()
                    textMotivo.Text = ""
                    buscaTrocas()
                Else
                    MsgBox(ret, MsgBoxStyle.Exclamation, "")
                End If
            Catch ex As Exception
                configuracoesPDV.gravaLogLocal("AO GRAVAR TROCA" & vbNewLine & ex.ToString)
                MsgBox(ex.Message, MsgBoxStyle.Critical, "")
            Finally
                Me.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The voucher comes as "OK#line#line..." like the receivables receipt and prints the same way.
    ''' </summary>
    Private Sub imprimeComprovante(idTroca As Integer)
        Dim principal As principal = Application.OpenForms("principal")
        Dim ws As New ServiceReferenceCupom.cupomSoapClient("cupomSoap", principal.configPDV.EndPointCupom)
        Dim ret As String = ws.comprovanteTrocas(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, idTroca, principal.configPDV.UserWS, principal.configPDV.PassWS)
        ' Example: "OK#A#B" prints A and B on separate lines; empty segments and the "OK" marker
        ' are skipped. A reply whose first segment is not "OK" is shown as a message.
        If ret.Split("#")(0) = "OK" Then
            Dim texto As String = ""
            For Each linha As String In ret.Split("#")
                If linha <> "OK" And linha <> "" Then texto &= linha & vbNewLine
            Next
            ' The print date is appended in the short date format.
            texto &= "Impresso em: " & FormatDateTime(Date.Now(), DateFormat.ShortDate)
            Dim cupomNaoFiscal As New cupomNaoFiscalImpressoraGenerica
            cupomNaoFiscal.imprimeReciboPagamento(texto)
        Else
            MsgBox(ret, MsgBoxStyle.Exclamation, "")
        End If
    End Sub

    Private Sub btComprovante_Click(sender As Object, e As EventArgs) Handles btComprovante.Click
        ' Reprints the voucher of the exchange selected in the list.
        If gdvTrocas.CurrentRow IsNot Nothing Then imprimeComprovante(gdvTrocas.CurrentRow.Cells("IdTroca").Value)
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        If gdvTrocas.CurrentRow Is Nothing Then Exit Sub
        Dim idTroca As Integer = gdvTrocas.CurrentRow.Cells("IdTroca").Value
        If MsgBox("Confirma excluir a troca " & idTroca & "?", vbYesNo, "") = MsgBoxResult.Yes Then
            Dim principal As principal = Application.OpenForms("principal")
            Dim ws As New ServiceReferenceTrocas.trocasSoapClient
            Dim ret As String = ws.excluiTrocas(principal.configPDV.IdOrganizacao, idTroca, principal.objOperador.IdOperador, principal.configPDV.UserWS, principal.configPDV.PassWS)
            ' Only the reply "1" counts as success and refreshes the list. Any other reply is
            ' shown.
            If ret = "1" Then
                buscaTrocas()
            Else
                MsgBox(ret, MsgBoxStyle.Exclamation, "")
            End If
        End If
    End Sub
End Class
