' Looks up a customer order by number through the encomenda SOAP service, lists its items in
' gdvItens and then acts on them. A search parses the service reply as XML into a list of
' EncomendasProdutosItens bound to the grid. Confirming sends every row with a separated quantity
' back as JSON and, when the service answers OK, prints a withdrawal receipt with signature lines.
' F5 instead moves the grid's items into a sale on the principal form. Every service call and
' print reads organization, credentials and printer name from the open principal form. With Option
' Compare Text, string comparisons such as retorno = "OK" ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml.Serialization
Imports frente_caixa.ServiceReferenceEncomenda
Imports Newtonsoft.Json

Public Class frm_encomenda_buscar_para_entrega
    ''' <summary>
    ''' Holds the seller of the last validated row with a numeric seller id above zero. It is never
    ''' reset, so a value from an earlier F5 run stays when no row sets a new one.
    ''' </summary>
    Public idVendedorEncomenda As Integer

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        buscaEncomenda()
    End Sub
    ''' <summary>
    ''' Non-numeric input does nothing and leaves the grid showing the previous order. The form is
    ''' disabled during the call so the user cannot trigger a second request, and Finally re-enables
    ''' it even after an error.
    ''' </summary>
    Private Sub buscaEncomenda()
        Try
            Me.Enabled = False
            Dim encProdItens As New List(Of EncomendasProdutosItens)
            If IsNumeric(textNumeroEncomenda.Text) Then
                Dim principal As principal = Application.OpenForms("principal")
                Dim wsEncomenda As New frente_caixa.ServiceReferenceEncomenda.encomendaSoapClient
                Dim jsonItensItem As String = wsEncomenda.listaItensEncomenda(principal.configPDV.IdOrganizacao, textNumeroEncomenda.Text, principal.configPDV.UserWS, principal.configPDV.PassWS)
                Dim reader As New StringReader(jsonItensItem)
                ' The explicit root name lets the list deserialize from a reply whose root element
                ' is EncomendasProdutosItens rather than the serializer's default list root.
                Dim serialItensItem As XmlSerializer = New XmlSerializer(GetType(List(Of EncomendasProdutosItens)), New XmlRootAttribute("EncomendasProdutosItens"))
                encProdItens = serialItensItem.Deserialize(reader)
                ' Columns are not generated from the properties, so the designer columns must
                ' exist under the names read elsewhere, such as IdSku, QtdSeparada and Preco.
                gdvItens.AutoGenerateColumns = False
                gdvItens.DataSource = encProdItens
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, 16, "")
        Finally
            Me.Enabled = True
        End Try
    End Sub
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Close()
    End Sub

    ''' <summary>
    ''' Builds the withdrawal from the grid rows, asks the service to confirm it and prints the
    ''' receipt only after an OK reply. A withdrawal with no separated quantity is rejected locally
    ''' without calling the service.
    ''' </summary>
    Private Sub btConfirmar_Click(sender As Object, e As EventArgs) Handles btConfirmar.Click
        Try
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            Dim encProdItens As New List(Of EncomendasProdutosItens)
            Dim historicoRetiradas As New List(Of HistoricoRetiradasItensEncomendas)
            ' Each row feeds two lists. The JSON payload keeps order ids and SKU, while the
            ' receipt list keeps SKU, name and quantity. Rows with zero or negative QtdSeparada go
            ' into neither.
            For Each row As DataGridViewRow In gdvItens.Rows
                Dim IdEncomenda As Integer = row.Cells("IdEncomenda").Value
                Dim IdEncomendaProduto As Integer = row.Cells("IdEncomendaProduto").Value
                Dim QtdSeparada As Double = row.Cells("QtdSeparada").Value
                Dim encProdItem As New EncomendasProdutosItens
                encProdItem.IdEncomendaProduto = IdEncomendaProduto
                encProdItem.IdEncomenda = IdEncomenda
                encProdItem.QtdSeparada = QtdSeparada
                encProdItem.NomeProduto = row.Cells("NomeProduto").Value
                encProdItem.IdSku = row.Cells("IdSku").Value
                If encProdItem.QtdSeparada > 0 Then
                    encProdItens.Add(encProdItem)
                End If
                Dim retiradaItem As New HistoricoRetiradasItensEncomendas()
                retiradaItem.IdProduto = encProdItem.IdSku
                retiradaItem.Qtd = encProdItem.QtdSeparada
                retiradaItem.NomeProduto = encProdItem.NomeProduto

                If retiradaItem.Qtd > 0 Then
                    historicoRetiradas.Add(retiradaItem)
                End If
            Next

            Dim confirma As String = ""
            If encProdItens.Count > 0 Then
                ' Example: two rows with QtdSeparada 2 and 0 give a one-element JSON array. The
                ' operator and branch ids travel as separate arguments.
                confirma = JsonConvert.SerializeObject(encProdItens)
                Dim principal As principal = Application.OpenForms("principal")
                Dim wsEncomenda As New frente_caixa.ServiceReferenceEncomenda.encomendaSoapClient
                Dim retorno As String = wsEncomenda.confirmaRetiradaIntes(principal.configPDV.IdOrganizacao, confirma, principal.objOperador.IdOperador, principal.configPDV.UserWS, principal.configPDV.PassWS, principal.configPDV.IdFilial)
                ' Any reply other than OK, compared without regard to case, is shown to the user
                ' as the error text.
                If retorno = "OK" Then
                    MsgBox("Retirada Confirmada", 0, "")
                    imprimeComprovanteEntrega(historicoRetiradas)
                Else
                    MsgBox(retorno, 16, "")
                End If
            Else
                MsgBox("Sem itens para retirada", 16, "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 16, "")
        Finally
            ' The order is fetched again whether confirmation succeeded, failed or threw, so the
            ' grid reflects the server state after the attempt.
            buscaEncomenda()
            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        End Try

    End Sub
    ''' <summary>
    ''' Works in two passes over the grid. The first pass validates every row and stops at the first
    ''' failure: the product must exist in the local database, the price must be above zero, and the
    ''' paid quantity must not exceed the ordered one. Only if all rows pass does the second pass
    ''' open a sale on principal and register each row.
    ''' </summary>
    Private Sub preencheCupomPosPaga()
        Dim possuiItemParaIcluirNoCupom As Integer
        Dim principal As principal = Application.OpenForms("principal")
        Try
            Dim habilita As Boolean = True
            ' The first failing row clears habilita, which skips the whole second pass, so no item
            ' is added to the sale.
            For Each item As DataGridViewRow In gdvItens.Rows
                Dim produto As New produtoPDV
                Dim conecta As New BancoDeDados
                ' The product is looked up by SKU alone; the empty first argument is passed
                ' unchanged.
                produto = conecta.coletaInformacoesDoItemParaVenda("", item.Cells("IdSku").Value)
                If produto IsNot Nothing Then
                    If item.Cells("Preco").Value > 0 Then
                        If IsNumeric(item.Cells("IdVendedor").Value) Then
                            If item.Cells("IdVendedor").Value > 0 Then
                                idVendedorEncomenda = item.Cells("IdVendedor").Value
                            End If
                        End If
                    Else
                        habilita = False
                        MsgBox("Preço deve ser maior que zero", 16, "")
                        Exit For
                    End If
                    If IsNumeric(item.Cells("QtdPaga").Value) Then
                        If item.Cells("QtdPaga").Value > 0 Then
                            If item.Cells("QtdPaga").Value > item.Cells("QtdEncomendada").Value Then
                                habilita = False
                                MsgBox("Quantidade paga não deve ser maior que a quantidade paga", 16, "")
                                Exit For
                            End If
                        End If
                    End If
                Else
                    habilita = False
                    MsgBox("Produto não encontrado na base local", 16, "")
                    Exit For
                End If
            Next
            If habilita = True Then
                principal.codigoVendedor = idVendedorEncomenda
                ' Starts a new sale on principal before any item is registered, using the seller
                ' chosen in the validation pass.
                principal.preparaFormVenda(1, 0, 0, 0, 0, 0)
                For Each item As DataGridViewRow In gdvItens.Rows
                    Dim conecta As New BancoDeDados
                    Dim produto As New produtoPDV
                    produto.CodigoProdutoRetaguarda = item.Cells("IdSku").Value
                    produto.PrecoProduto = item.Cells("Preco").Value
                    produto.QtdProduto = item.Cells("QtdPaga").Value
                    ' The lookup result replaces the object built just above. The row's quantity
                    ' and price are therefore handed to principal through its text boxes instead.
                    produto = conecta.coletaInformacoesDoItemParaVenda("", produto.CodigoProdutoRetaguarda)
                    If produto IsNot Nothing Then
                        principal.textCodigoProduto.Text = produto.CodigoProdutoRetaguarda
                        principal.textQtd.Text = item.Cells("QtdPaga").Value
                        principal.textPrecoUnitario.Text = item.Cells("Preco").Value
                        principal.imprimeNaoFiscal = 1
                        ' The seller is taken from each row here, overriding the value set before
                        ' the sale was prepared.
                        principal.codigoVendedor = item.Cells("IdVendedor").Value
                        principal.registraVenda(produto)
                        Dim itemEncomendaPaga As New EncomendaPosPagaConfirmacaoPagamento
                        itemEncomendaPaga.IdEncomenda = item.Cells("IdEncomenda").Value
                        itemEncomendaPaga.IdProduto = produto.CodigoProdutoRetaguarda
                        If IsNumeric(item.Cells("QtdPaga").Value) Then
                            itemEncomendaPaga.QtdPaga = item.Cells("QtdPaga").Value
                        Else
                            itemEncomendaPaga.QtdPaga = 0
                        End If
                        ' The list is created on first use and then appended to, so items from
                        ' earlier runs stay in it.
                        If principal.itensEncomendaPosPaga Is Nothing Then
                            principal.itensEncomendaPosPaga = New List(Of EncomendaPosPagaConfirmacaoPagamento)
                        End If
                        principal.itensEncomendaPosPaga.Add(itemEncomendaPaga)
                        ' Counts registered rows. The Finally block uses this count to decide
                        ' whether to close the forms.
                        possuiItemParaIcluirNoCupom += 1
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, 16, "")
        Finally
            ' The forms close only when at least one row was registered and principal's coupon
            ' holds items. This also happens after an exception in a later row, because Finally
            ' still runs.
            If possuiItemParaIcluirNoCupom > 0 Then
                If principal.CupomFiscal.Count > 0 Then
                    Me.Close()
                    Application.OpenForms("frm_funcoes").Close()
                Else
                    MsgBox("Não foi carregado itens no cupom", 16, "")
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds a plain-text receipt line by line, with a header, one block per withdrawn item and
    ''' two signature lines, then sends it to the configured non-fiscal printer. The receipt uses
    ''' the order number still in the text box, so that number must not change between confirmation
    ''' and printing.
    ''' </summary>
    Sub imprimeComprovanteEntrega(itens As List(Of HistoricoRetiradasItensEncomendas))
        Dim cupom As String = ""
        Dim item As Integer = 1

        cupom = cupom + "Comprovante de Retirada de Encomenda"
        cupom = cupom + vbCrLf

        cupom = cupom + "Encomenda Número " + textNumeroEncomenda.Text.Trim
        cupom = cupom + vbCrLf

        cupom = cupom + Date.Now.ToString()
        cupom = cupom + vbCrLf

        ' Alignment widths are minimums and never cut text. The four-letter "Item" therefore
        ' overflows its three-character column, and long names must be split by hand below.
        cupom = cupom + String.Format("{0,-3} {1,-10} {2,-20}",
                                            "Item", "SKU",
                                            "Descrição")
        cupom = cupom + vbCrLf

        cupom = cupom + "-------------------------------------"
        cupom = cupom + vbCrLf

        For Each produto As HistoricoRetiradasItensEncomendas In itens

                Const MaxLen As Integer = 22

                ' The division is floating point before rounding up. Example: a 50-character name
                ' gives 50/22 ≈ 2.27, so 3 lines. An empty name gives 0 lines, and that item
                ' prints only its quantity line.
                Dim qtdLinhas As Integer = Math.Ceiling(produto.NomeProduto.Length / MaxLen)

                If qtdLinhas = 1 Then
                    cupom = cupom + String.Format("{0,-3} {1,-10} {2,-20}",
                                                item.ToString("000"), produto.IdProduto.ToString(), produto.NomeProduto)
                    cupom = cupom + vbCrLf
                Else
                    ' Mid is 1-based. For the 50-character name the slices start at 1, 23 and 45,
                    ' and the last slice holds the remaining 6 characters. Only the first line
                    ' shows the item number and SKU.
                    Dim partIni As Integer = 1
                    For Z As Integer = 1 To qtdLinhas
                        If partIni = 1 Then
                            cupom = cupom + String.Format("{0,-3} {1,-10} {2,-20}",
                                                    item.ToString("000"), produto.IdProduto.ToString(), Trim(Mid(produto.NomeProduto, partIni, MaxLen)))
                        Else
                            cupom = cupom + String.Format("{0,-3} {1,-10} {2,-20}",
                                                    "", "", Trim(Mid(produto.NomeProduto, partIni, MaxLen)))
                        End If
                        cupom = cupom + vbCrLf

                        partIni = partIni + MaxLen

                    Next
                End If

                cupom = cupom + "Qtd Retirada: " & produto.Qtd
                cupom = cupom + vbCrLf

                ' Item numbers are formatted with three digits, so the first item prints as 001.
                item += 1

        Next
        cupom = cupom + "-------------------------------------"
        cupom = cupom + vbCrLf

        cupom = cupom + vbCrLf

        cupom = cupom + "_____________________________________"

        cupom = cupom + vbCrLf

        cupom = cupom + "Nome Completo de Quem está Retirando"

        cupom = cupom + vbCrLf

        cupom = cupom + vbCrLf
        cupom = cupom + vbCrLf

        cupom = cupom + "_____________________________________"

        cupom = cupom + vbCrLf

        cupom = cupom + "Assinatura de Quem está Retirando"

        cupom = cupom + vbCrLf

        Dim impressoraNaoFiscal As New cupomNaoFiscalImpressoraGenerica
        Dim principal As principal = Application.OpenForms("principal")

        impressoraNaoFiscal.ImprimeCupomGenerico(cupom, principal.configPDV.NomeImpressoraNAOFiscal)


    End Sub

    ''' <summary>
    ''' F5 moves the order's items into a sale, and F4 closes the form.
    ''' </summary>
    Private Sub frm_busca_encomenda_pOS_paga_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            preencheCupomPosPaga()
        End If
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    Private Sub textNumeroEncomenda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textNumeroEncomenda.KeyPress
        ' Enter in the order-number box runs the same search as the button.
        If e.KeyChar = Chr(Keys.Enter) Then
            buscaEncomenda()
        End If
    End Sub

    ''' <summary>
    ''' Asks the service for the order's second-copy text and prints it unchanged on the non-fiscal
    ''' printer. Numbers of zero or below are ignored.
    ''' </summary>
    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        configuracoesPDV.AtivaFocuApp(Me)
        Try
            If IsNumeric(textNumeroEncomenda.Text) Then
                ' The text is converted to a number for this comparison, which is why the
                ' IsNumeric check must come first.
                If textNumeroEncomenda.Text > 0 Then
                    Dim principal As principal = Application.OpenForms("principal")
                    Dim wsEncomenda As New frente_caixa.ServiceReferenceEncomenda.encomendaSoapClient
                    Dim cupomEncomendaSegVia As String = wsEncomenda.imprimiSegundaViaEncomenda(principal.configPDV.IdOrganizacao, textNumeroEncomenda.Text, principal.configPDV.UserWS, principal.configPDV.PassWS)
                    Dim cupomNaoFiscal As New cupomNaoFiscalImpressoraGenerica
                    cupomNaoFiscal.ImprimeCupomGenerico(cupomEncomendaSegVia, principal.configPDV.NomeImpressoraNAOFiscal)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, 16, "")
        End Try
        configuracoesPDV.AtivaFocuApp(Me)
    End Sub

    ''' <summary>
    ''' Opens the withdrawal history for the typed order modally, so this form waits until it is
    ''' closed.
    ''' </summary>
    Private Sub btHistoricoEntregas_Click(sender As Object, e As EventArgs) Handles btHistoricoEntregas.Click
        If IsNumeric(textNumeroEncomenda.Text) Then
            If textNumeroEncomenda.Text > 0 Then
                Dim frm_encomenda_historico_entrega As New frm_encomenda_historico_entrega(textNumeroEncomenda.Text)
                frm_encomenda_historico_entrega.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the selection and current cell after every bind, so no row looks selected when an
    ''' order loads.
    ''' </summary>
    Private Sub gdvItens_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles gdvItens.DataBindingComplete
        gdvItens.ClearSelection()
        gdvItens.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Row shape for both directions: it is deserialized from the service's XML and serialized to
    ''' JSON on confirmation. XmlSerializer needs the public parameterless constructor.
    ''' </summary>
    Public Class EncomendasProdutosItens
        Public Property IdEncomendaProduto As Integer
        Public Property IdEncomenda As Integer
        Public Property IdSku As Integer
        Public Property NomeProduto As String
        Public Property Preco As Double
        Public Property QtdEncomenda As Double
        Public Property QtdSeparada As Double
        Public Property QtdEntregue As Double
        Public Property QtdPaga As Double
        Public Property IdVendedor As Integer
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies the identifiers, name, ordered and paid quantities and the seller. Price,
        ''' separated and delivered quantities keep their defaults.
        ''' </summary>
        Public Sub New(enc As EncomendasProdutosItens)
            IdEncomendaProduto = enc.IdEncomendaProduto
            IdEncomenda = enc.IdEncomenda
            IdSku = enc.IdSku
            NomeProduto = enc.NomeProduto
            QtdEncomenda = enc.QtdEncomenda
            QtdPaga = enc.QtdPaga
            IdVendedor = enc.IdVendedor
        End Sub
    End Class
    ''' <summary>
    ''' One paid item of a post-paid order, added to principal's list while the sale is built.
    ''' </summary>
    Public Class EncomendaPosPagaConfirmacaoPagamento
        Private _idEncomenda As String
        Property IdEncomenda As Integer
            Get
                Return _idEncomenda
            End Get
            Set(value As Integer)
                _idEncomenda = value
            End Set
        End Property

        Private _idProduto As Integer
        Property IdProduto As Integer
            Get
                Return _idProduto
            End Get
            Set(value As Integer)
                _idProduto = value
            End Set
        End Property

        Private _qtdPaga As Double
        Property QtdPaga As Double
            Get
                Return _qtdPaga
            End Get
            Set(value As Double)
                _qtdPaga = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Sub New(enc As EncomendaPosPagaConfirmacaoPagamento)
            IdEncomenda = enc.IdEncomenda
            IdProduto = enc.IdProduto
            QtdPaga = enc.QtdPaga
        End Sub
    End Class

End Class
