' Searches a SOAP web service for ERP orders of one chosen day, optionally narrowed to one order
' number, and shows the deserialized PedidoERP list in a grid. Clicking column 7 of a row
' re-issues that order as a SAT fiscal coupon after confirmation. enviaSat first checks that every
' item exists locally. It then asks for the customer document and builds coupon items and one
' payment entry. It sends them either through a network SAT server or straight to the SAT,
' retrying once on code 1460. The grid's current row carries all order data to the emission, and
' the open "principal" form's configPDV supplies credentials and cash-register settings. Option
' Compare Text makes string comparisons such as retornoSat = "OK" case-insensitive.
Option Compare Text

Public Class frm_busca_pedidos_erp

    Private Sub frm_busca_os_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The count label stays empty until a search has run.
        lblCountRegistros.Text = ""
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        busca()
    End Sub

    ''' <summary>
    ''' Calls the web service, then either shows an error text or binds the deserialized orders to
    ''' the grid. Both F5 and the search button lead here.
    ''' </summary>
    Private Sub busca()
        lblCountRegistros.Text = ""
        ' Starts as Nothing so the Finally block can tell whether a client was ever created before
        ' closing it.
        Dim ws As ServiceReferencePedidosERP.pedidos_erpSoapClient = Nothing
        Try
            ' Disables the whole form during the synchronous call so the user cannot start a
            ' second search or click a row meanwhile; Finally always re-enables it.
            Me.Enabled = False

            'ws
            ws = New ServiceReferencePedidosERP.pedidos_erpSoapClient
            Dim listaPedidos As New List(Of PedidoERP)

            ' The main form must be open, because its configPDV supplies organization, branch and
            ' web-service credentials; if it is missing, the property access below throws and
            ' lands in the Catch.
            Dim frm As principal = Application.OpenForms("principal")


            ' The same calendar start date is sent as both range bounds, so a search always covers
            ' exactly one day. A non-numeric order number box sends 0 instead, e.g. "abc" becomes
            ' 0 while "125" is passed through.
            Dim retorno As String = ws.listaPedidosERP(frm.configPDV.IdOrganizacao, frm.configPDV.IdFilial, dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy"), dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy"), frm.configPDV.UserWS, frm.configPDV.PassWS, IIf(IsNumeric(textNumeroPedido.Text), textNumeroPedido.Text, 0))
            Dim reader As System.IO.StringReader = New System.IO.StringReader(retorno)
            ' The reply must have a root element named PedidoERP whose children deserialize into
            ' PedidoERP objects, with element names matching the property names.
            Dim ser As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(List(Of PedidoERP)), New System.Xml.Serialization.XmlRootAttribute("PedidoERP"))
            ' An error is recognised by the marker "ERRO-" anywhere in the reply. The grid is then
            ' emptied and the text shown without the marker, e.g. "ERRO-Sem pedidos" displays "Sem
            ' pedidos".
            If retorno.IndexOf("ERRO-") >= 0 Then
                gdvPedidos.AutoGenerateColumns = False
                gdvPedidos.DataSource = Nothing
                MsgBox(retorno.Replace("ERRO-", ""), MsgBoxStyle.Information, "")
            Else
                listaPedidos = ser.Deserialize(reader)
                ' Columns come from the designer, and their names ("Itens", "DocumentoCliente",
                ' "FormaPagamento", "IdPedido", "IdPedidoFilial", "Data") are what enviaSat reads
                ' from the current row.
                gdvPedidos.AutoGenerateColumns = False
                gdvPedidos.DataSource = listaPedidos
                ' Plural wording only above one row: 3 gives "3 registros retornados", while 1 and
                ' 0 both use the singular form.
                lblCountRegistros.Text = IIf(gdvPedidos.Rows.Count > 1, gdvPedidos.Rows.Count & " registros retornados", gdvPedidos.Rows.Count & " registro retornado")
            End If


        Catch ex As Exception
            Me.Enabled = True
            Call configuracoesPDV.gravaLogLocal("ERRO AO CARREGAR OS NA BUSCA DE OS" + vbCrLf + ex.ToString)
            MsgBox(ex.Message.ToCharArray, MsgBoxStyle.Critical, "")
        Finally
            ' Close can throw when the channel is faulted; Abort then tears it down without
            ' throwing, so Finally itself never fails.
            If ws IsNot Nothing Then
                Try
                    ws.Close()
                Catch
                    ws.Abort()
                End Try
            End If
            Me.Enabled = True
            btBuscar.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Plain holder filled by XmlSerializer, which needs the implicit parameterless constructor and
    ''' public read/write properties. Data is kept as the text the service sends and is only
    ''' concatenated into the coupon note.
    ''' </summary>
    Public Class PedidoERP
        Private _idPedido As Integer
        Private _NomeCliente As String
        Private _IdPedidoFilial As Integer
        Private _data As String
        Private _totalPedido As Double
        Private _QtdCFEsEmitidos As Integer
        ''' <summary>
        ''' Nested item list deserialized with the order; the grid's "Itens" cell holds this list,
        ''' and enviaSat iterates it.
        ''' </summary>
        Private _itens As List(Of pedidoItens)
        Private _formaPagamento As String
        Private _DocumentoCliente As String

        Public Property IdPedido() As Integer
            Get
                Return _idPedido
            End Get
            Set(ByVal value As Integer)
                _idPedido = value
            End Set
        End Property
        Public Property NomeCliente() As String
            Get
                Return _NomeCliente
            End Get
            Set(ByVal value As String)
                _NomeCliente = value
            End Set
        End Property
        Public Property IdPedidoFilial() As Integer
            Get
                Return _IdPedidoFilial
            End Get
            Set(ByVal value As Integer)
                _IdPedidoFilial = value
            End Set
        End Property
        Public Property Data As String
            Get
                Return _data
            End Get
            Set(ByVal value As String)
                _data = value
            End Set
        End Property
        Public Property TotalPedido As Double
            Get
                Return _totalPedido
            End Get
            Set(ByVal value As Double)
                _totalPedido = value
            End Set
        End Property
        Public Property QtdCFEsEmitidos As Integer
            Get
                Return _QtdCFEsEmitidos
            End Get
            Set(ByVal value As Integer)
                _QtdCFEsEmitidos = value
            End Set
        End Property
        Public Property Itens() As List(Of pedidoItens)
            Get
                Return _itens
            End Get
            Set(ByVal value As List(Of pedidoItens))
                _itens = value
            End Set
        End Property
        Public Property FormaPagamento As String
            Get
                Return _formaPagamento
            End Get
            Set(ByVal value As String)
                _formaPagamento = value
            End Set
        End Property
        Public Property DocumentoCliente As String
            Get
                Return _DocumentoCliente
            End Get
            Set(ByVal value As String)
                _DocumentoCliente = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One order line. enviaSat copies IdProduto, EAN, NomeProduto, QTD and ValorUnitario into the
    ''' coupon, and validaItensCadastroLocal uses EAN and NomeProduto.
    ''' </summary>
    Public Class pedidoItens
        Private _idProduto As Integer
        Private _nomeProduto As String
        Private _ItemSequencia As Integer
        Private _unidadeVenda As String
        Private _valorUnitario As Decimal
        Private _qtd As Double
        Private _totalDesconto As Decimal
        Private _ean As String
        Private _totalItem As Decimal

        Public Property IdProduto() As Integer
            Get
                Return _idProduto
            End Get
            Set(ByVal value As Integer)
                _idProduto = value
            End Set
        End Property
        Public Property NomeProduto() As String
            Get
                Return _nomeProduto
            End Get
            Set(ByVal value As String)
                _nomeProduto = value
            End Set
        End Property
        Public Property SequenciaItem() As Integer
            Get
                Return _ItemSequencia
            End Get
            Set(ByVal value As Integer)
                _ItemSequencia = value
            End Set
        End Property
        Public Property UnidadeVenda() As String
            Get
                Return _unidadeVenda
            End Get
            Set(ByVal value As String)
                _unidadeVenda = value
            End Set
        End Property
        Public Property ValorUnitario() As Decimal
            Get
                Return _valorUnitario
            End Get
            Set(ByVal value As Decimal)
                _valorUnitario = value
            End Set
        End Property
        Public Property QTD() As Double
            Get
                Return _qtd
            End Get
            Set(ByVal value As Double)
                _qtd = value
            End Set
        End Property
        Public Property TotalDesconto() As Decimal
            Get
                Return _totalDesconto
            End Get
            Set(ByVal value As Decimal)
                _totalDesconto = value
            End Set
        End Property
        Public Property EAN() As String
            Get
                Return _ean
            End Get
            Set(ByVal value As String)
                _ean = value
            End Set
        End Property
        Public Property TotalItem As Decimal
            Get
                Return _totalItem
            End Get
            Set(ByVal value As Decimal)
                _totalItem = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Returns an empty string when every item of the grid's current row is found locally,
    ''' otherwise one message per missing item, separated by line breaks. enviaSat emits the coupon
    ''' only on an empty result.
    ''' </summary>
    Private Function validaItensCadastroLocal(itensPedido As List(Of pedidoItens))
        Dim retorno As String = ""
        Dim bd As New BancoDeDados
        For Each item As pedidoItens In gdvPedidos.CurrentRow.Cells("Itens").Value

            ' An item with an empty, Nothing (VB compares Nothing as "") or "0" EAN cannot be
            ' looked up, so it is always reported as not registered.
            If item.EAN <> "" And item.EAN <> "0" Then

                ' A result of zero or less from the local product query is taken as "not found".
                If bd.listaProdutos("", 0, item.EAN, -1, 1) <= 0 Then
                    ' Adds a line break only before the second and later messages, e.g. two
                    ' missing items give "msg1" & vbCrLf & "msg2" with no leading break.
                    retorno += IIf(retorno <> "", vbCrLf, "")
                    retorno += "O código " & item.EAN & " " & item.NomeProduto & " não está cadastrado no caixa local"
                End If
            Else
                retorno += IIf(retorno <> "", vbCrLf, "")
                retorno += "O produto " & item.NomeProduto & " não está cadastrado no caixa local"

            End If
        Next

        Return retorno
    End Function

    ''' <summary>
    ''' Validates items, collects the customer document, builds coupon lines and the payment,
    ''' generates the SAT XML and sends it. Every failure is reported by message box, and nothing is
    ''' returned to the caller.
    ''' </summary>
    Private Sub enviaSat()
        Dim frmPrin As principal = Application.OpenForms("principal")
        Try

            Dim retornoValidaCadastro As String = validaItensCadastroLocal(gdvPedidos.CurrentRow.Cells("Itens").Value)

            If retornoValidaCadastro = "" Then


                ' The dialog opens pre-filled with the order's customer document. Whatever its
                ' text box holds after it closes is trimmed and copied into every coupon item.
                Dim frm As New frm_pede_cpf_reenvio(gdvPedidos.CurrentRow.Cells("DocumentoCliente").Value)
                Call frm.ShowDialog()
                Dim listaCupom As New List(Of cupomFiscal)

                For Each item As pedidoItens In gdvPedidos.CurrentRow.Cells("Itens").Value
                    Dim cupom As New cupomFiscal
                    cupom.CodigoProdutoRetaguarda = item.IdProduto
                    cupom.ItemCodigoEAN = item.EAN
                    cupom.ItemDescricao = item.NomeProduto
                    cupom.ItemQtd = item.QTD
                    cupom.ItemValor = item.ValorUnitario
                    cupom.CnpjCpf = frm.textCPFCNPJ.Text.Trim
                    ' Line total is unit price times quantity, e.g. 2.5 × 3 = 7.5.
                    cupom.TotalItem = (item.ValorUnitario * item.QTD)

                    listaCupom.Add(cupom)
                Next

                Dim listaCupomPagto As New List(Of formasPagamentoCupom)
                ' One payment entry covers the whole order with the order's payment method.
                ' ValorPago is the sum of quantity × price, e.g. 2 × 10 and 1 × 5.5 give 25.5,
                ' with no card brand, installments or discount.
                Dim cupomPagto As New formasPagamentoCupom

                cupomPagto.CodigoBandeiraCartao = 0
                cupomPagto.Desconto = 0
                cupomPagto.IdCliente = 0
                cupomPagto.NomeFormaPagamento = gdvPedidos.CurrentRow.Cells("FormaPagamento").Value
                cupomPagto.NumeroAutorizacaoCartaoCredito = ""
                cupomPagto.QtdParcelamento = 0
                cupomPagto.ValorPago = listaCupom.Sum(Function(i) i.ItemQtd * i.ItemValor)
                listaCupomPagto.Add(cupomPagto)

                'NOVO METODO SAT
                Dim satFiscal As New CFeSatFiscal

                ' Free-text note linking the coupon to its source: branch order number and date,
                ' order id, cash register number and branch.
                Dim infoAdicional As String = " "
                infoAdicional += "VINCULACAO "
                infoAdicional += " "
                infoAdicional += "Pedido FILIAL N. " & gdvPedidos.CurrentRow.Cells("IdPedidoFilial").Value & " Data da Pedido " & gdvPedidos.CurrentRow.Cells("Data").Value
                infoAdicional += " "
                infoAdicional += "ID PEDIDO. " & gdvPedidos.CurrentRow.Cells("IdPedido").Value
                infoAdicional += " "
                infoAdicional += "CX " & frmPrin.configPDV.NumeroCaixa.ToString & " FILIAL " & frmPrin.configPDV.IdFilial.ToString


                'MONTA O XML
                Dim xmlVenda As String = satFiscal.geraXml(0, True, listaCupom, listaCupomPagto, infoAdicional, frmPrin.configPDV.NumeroCaixa)
                ' geraXml reports failure by returning text containing "ERROXMLSAT-"; that whole
                ' text is then shown and nothing is sent.
                If xmlVenda.IndexOf("ERROXMLSAT-") < 0 Then
                    Dim retornoSat As String
                    ' 1 means print the coupon. It drops to 0 only when the config enables the
                    ' question and the user answers No, and it is passed only on the direct SAT
                    ' path.
                    Dim envio As Integer = 1
                    If frmPrin.configPDV.AtivaPerguntaImpressaoTicketSimNao = 1 Then
                        Dim pergunta As MsgBoxResult = MsgBox("Imprime Cupom?", MsgBoxStyle.YesNo, "")
                        If pergunta = MsgBoxResult.No Then envio = 0
                    End If
                    Dim retEnvioVenda As Boolean

                    ' With SatServer = 0 the XML is handed to a network SAT server, and an empty
                    ' reply means success.
                    If frmPrin.configPDV.SatServer = 0 Then

                        retornoSat = satFiscal.salvaXmlSatRedeEnviar(xmlVenda, frmPrin.configPDV.NumeroCaixa, 0)

                        If retornoSat = "" Then
                            retEnvioVenda = True
                        Else
                            retEnvioVenda = False
                            MsgBox("ERRO:" & vbCrLf & retornoSat, MsgBoxStyle.Critical, "")
                        End If
                    Else

                        ' Direct send, where only the reply "OK" counts as success.
                        retornoSat = satFiscal.EnviaVendaSAT(frmPrin.configPDV.geraNumeroSessaoSatFiscal(), frmPrin.configPDV.SatFiscalCodigoAtivacao, xmlVenda, 0, 0, "", envio, 0, frmPrin.configPDV.NumeroCaixa, "", "", 0, gdvPedidos.CurrentRow.Cells("IdPedido").Value, gdvPedidos.CurrentRow.Cells("IdPedidoFilial").Value, 0, "", "") 'dados obrigatorios pra venda
                        ' Marks that the 1460 retry ran. Errors from the first attempt are shown
                        ' inside the branches below, so the final check shows a message only after
                        ' a retry and no error is displayed twice.
                        Dim reenviado As Boolean = False
                        If retornoSat <> "OK" Then

                            'se preciso fazer reenvio
                            If retornoSat.Split("|").Length >= 3 Then
                                If retornoSat.Split("|")(1).IndexOf("Erro na abertura") = -1 Then

                                    If retornoSat.Split("|")(2) = "1460" Then
                                        'ultimo xml do sat
                                        reenviado = True
                                        xmlVenda = satFiscal.geraXml(0, False, listaCupom, listaCupomPagto, infoAdicional, frmPrin.configPDV.NumeroCaixa)
                                        'ENVIA O XML GERADO
                                        retornoSat = satFiscal.EnviaVendaSAT(frmPrin.configPDV.geraNumeroSessaoSatFiscal(), frmPrin.configPDV.SatFiscalCodigoAtivacao, xmlVenda, 0, 0, "", envio, 0, frmPrin.configPDV.NumeroCaixa, "", "", 0, gdvPedidos.CurrentRow.Cells("IdPedido").Value, gdvPedidos.CurrentRow.Cells("IdPedidoFilial").Value, 0, "", "") 'dados obrigatorios pra venda
                                    Else
                                        MsgBox("ERRO:" & vbCrLf & retornoSat, MsgBoxStyle.Critical, "")
                                    End If
                                Else
                                    MsgBox("ERRO:" & vbCrLf & retornoSat, MsgBoxStyle.Critical, "")
                                End If
                            Else
                                MsgBox("ERRO:" & vbCrLf & retornoSat, MsgBoxStyle.Critical, "")
                            End If

                        End If

                        ' Final outcome: "OK" succeeds, an empty reply means the SAT did not
                        ' answer, and any other text is a failure.
                        If retornoSat = "OK" Then
                            retEnvioVenda = True

                        ElseIf retornoSat = "" Then
                            retEnvioVenda = False
                            MsgBox("SEM RETORNO DO SAT FISCAL", MsgBoxStyle.Critical, "")
                        Else
                            retEnvioVenda = False
                            If reenviado Then MsgBox("ERRO:" & vbCrLf & retornoSat, MsgBoxStyle.Critical, "")
                        End If
                    End If

                Else
                    Dim retEnvioVenda As Boolean = False
                    MsgBox("ERRO:" & vbCrLf & xmlVenda, MsgBoxStyle.Critical, "")
                End If

            Else
                ' The missing-item messages are shown, and no coupon is built or sent.
                MsgBox(retornoValidaCadastro, MsgBoxStyle.Critical, "Atenção!")

            End If

        Catch EX As Exception
            ' Any exception during emission is only shown to the user, without the local log entry
            ' busca writes.
            MsgBox("ERRO: " & EX.Message, MsgBoxStyle.Critical, "")
        End Try


    End Sub

    ''' <summary>
    ''' F5 repeats the search with the current date and number, and F4 closes the form.
    ''' </summary>
    Private Sub frm_busca_os_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            busca()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub gdvCupons_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvPedidos.CellContentClick
        ' Only clicks in column 7 of a data row trigger emission; RowIndex −1 is the header row.
        If (e.ColumnIndex = 7) And (e.RowIndex <> -1) Then

            Call configuracoesPDV.AtivaFocuApp(Me)
            ' The form stays disabled during the confirmation and the whole emission. The warning
            ' tells the user a new coupon means new taxation, so answering No emits nothing.
            Me.Enabled = False
            Dim confirm As MsgBoxResult = MsgBox("Confirma EMITIR NOVO CUPOM FISCAL ATRAVÉS DO PEDIDO SELECIONADO?" & vbCrLf & "CUIDADO! Isso irá gerar uma nova tributação!", MsgBoxStyle.YesNo, "SAT FISCAL")
            If confirm = MsgBoxResult.Yes Then
                enviaSat()
            End If
            Me.Enabled = True
            Call configuracoesPDV.AtivaFocuApp(Me)
        End If
    End Sub

End Class
