' Looks up an order ticket by number on the comanda web service and loads its items into the sale
' open on the principal form. preecheCupom, reached from Buscar, F5 or Enter, fetches the ticket
' as XML, deserializes it and checks every item against the local product base. For POSPAGA
' tickets with special-order items it asks the server to close the ticket before loading the rest.
' Items go one by one through principal.registraVenda, and the form closes once principal has an
' open cupom with items. Option Compare Text makes the string tests below case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Xml

Public Class frm_busca_comanda
    ''' <summary>
    ''' Shared by all instances and built once: XmlSerializer instances created with an
    ''' XmlRootAttribute are not cached by the framework, so reusing one avoids generating a new
    ''' serialization assembly per search.
    ''' </summary>
    Private Shared serializadorComanda As Serialization.XmlSerializer
    Public Sub New()
        ' Chamada necessária pelo designer.
        InitializeComponent()
    End Sub
    Private Sub frm_busca_comanda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        textNumeroComanda.Focus()
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        preecheCupom()
    End Sub

    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Me.Close()
    End Sub

    Private Sub preecheCupom()
        ' Non-numeric input becomes 0, which closes the form; a negative number such as -3 passes
        ' IsNumeric but matches neither branch, so nothing happens.
        textNumeroComanda.Text = IIf(IsNumeric(textNumeroComanda.Text), textNumeroComanda.Text, 0)
        Dim numero As Integer = textNumeroComanda.Text
        If numero = 0 Then
            Me.Close()
        ElseIf numero > 0 Then
            Try
                ' Disabled for the whole lookup so no second search starts during the web-service
                ' call; the Finally re-enables it on every path.
                Me.Enabled = False
                Dim config As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
                Dim webServc As New ServiceReferenceComanda.comanda_pre_vendaSoapClient
                Dim resposta As String
                ' Close on success, Abort on failure, then rethrow so the outer Catch shows the
                ' error.
                Try
                    resposta = webServc.listaComanda(config.IdOrganizacao, config.IdFilial, config.UserWS, config.PassWS, numero)
                    webServc.Close()
                Catch
                    webServc.Abort()
                    Throw
                End Try
                ' Replies containing -MSG are text, not XML: the part before the last -MSG is
                ' shown, so COMANDA FECHADA-MSG displays COMANDA FECHADA.
                If resposta.LastIndexOf("-MSG") = -1 Then

                    Dim r As StringReader = New StringReader(resposta)
                    If serializadorComanda Is Nothing Then
                        serializadorComanda = New Serialization.XmlSerializer(GetType(List(Of VendaComanda.VendasComandaPDV)), New Xml.Serialization.XmlRootAttribute("VendasComandaPDV"))
                    End If
                    Dim x As Serialization.XmlSerializer = serializadorComanda
                    Dim v As New List(Of VendaComanda.VendasComandaPDV)
                    v = x.Deserialize(r)
                    ' Items load only when exactly one ticket comes back; zero or several tickets
                    ' end the search with no message.
                    If v.Count = 1 Then
                        If v.Item(0).ItensVenda.Count > 0 Then
                            Dim continua As Boolean = True
                            Dim bd = New BancoDeDados

                            'se o sku não for localizado na base, item não será inserido na comanda e exibe mensagem
                            Dim msg As String = ""
                            Dim falta As Integer = 0
                            ' Every item is checked before deciding, so all problems appear in one
                            ' message; falta turns on the "; " separator after the first, giving
                            ' e.g. "...SKU: 0; SKU não encontrado => SKU: 15".
                            For Each i In v.Item(0).ItensVenda
                                If i.IdSKU <= 0 Or i.Preco <= 0 Or i.Qtd <= 0 Then
                                    If falta = 1 Then
                                        msg &= "; "
                                    End If
                                    msg &= "Falta código, preço ou qtd no => SKU: " & i.IdSKU.ToString
                                    continua = False
                                    falta = 1
                                Else
                                    Dim pRet = bd.coletaInformacoesDoItemParaVenda(i.Codigo, i.IdSKU)
                                    If pRet Is Nothing Then
                                        If falta = 1 Then
                                            msg &= "; "
                                        End If
                                        msg &= "SKU não encontrado => SKU: " & i.IdSKU.ToString
                                        continua = False
                                        falta = 1
                                    End If
                                End If
                            Next
                            If falta = 1 Then
                                continua = False
                            End If
                            If Not msg = "" Then
                                MsgBox(msg, vbExclamation)
                            End If

                            If continua Then
                                Dim confirmaFluxoComanda As Boolean = True
                                Dim prod As produtoPDV
                                Dim lp As principal = Application.OpenForms("principal")
                                ' Cleared first and set again only after a successful load, so an
                                ' aborted load leaves no stale payment mode on principal.
                                lp.PrePagaPagamentoEncomendas = ""
                                If v.Item(0).PrePagaPagamentoEncomendas = "POSPAGA" Then
                                    Dim mostraMsg As Boolean = False
                                    ' ParaEncomenda is compared with the string True, which also
                                    ' matches true here. All items special turns mostraMsg on and
                                    ' confirmaFluxoComanda off; a mix turns only mostraMsg on; no
                                    ' special items means no server call.
                                    If v.Item(0).ItensVenda.FindAll(Function(o) (o.ParaEncomenda = "True")).Count > 0 Then
                                        'Se todos os itens forem marcados como encomentas, dá baixa automática na comanda
                                        If v.Item(0).ItensVenda.FindAll(Function(o) (o.ParaEncomenda = "True")).Count = v.Item(0).ItensVenda.Count Then
                                            mostraMsg = True
                                            confirmaFluxoComanda = False
                                        ElseIf v.Item(0).ItensVenda.FindAll(Function(o) (o.ParaEncomenda = "True")).Count < v.Item(0).ItensVenda.Count Then
                                            If v.Item(0).ItensVenda.FindAll(Function(o) (o.ParaEncomenda = "True")).Count > 0 Then
                                                mostraMsg = True
                                            End If
                                        End If
                                    End If

                                    ' Both the all-special-order and the mixed case reach here.
                                    ' Either way the ticket is closed on the server. Only in the
                                    ' mixed case do the ordinary items go on to be loaded.
                                    If mostraMsg Then
                                        Dim servComd As New ServiceReferenceComanda.comanda_pre_vendaSoapClient
                                        ' Closes the ticket on the server with the current time,
                                        ' NF when imprimeNaoFiscal is 1 and FF otherwise, plus the
                                        ' operator id and register number.
                                        Dim retBaixaCmd As String = servComd.confirmaBaixaComanda(v.Item(0).IdVendaComanda, Date.Now, False, 0, If(lp.imprimeNaoFiscal = 1, "NF", "FF"), lp.objOperador.IdOperador, lp.configPDV.NumeroCaixa)
                                        If Not (retBaixaCmd.IndexOf("ERRO_BAIXA_COMANDA-") < 0) Then
                                            confirmaFluxoComanda = False
                                            MsgBox("ATENÇÃO" & vbCrLf & "OCORREU UM ERRO AO BAIXAR A COMANDA, AVISE O SUPORTE TÉCNICO URGENTE!" & vbCrLf & vbCrLf & retBaixaCmd, vbCritical)
                                        Else
                                            ' True only in the mixed case: 2 special items of 5
                                            ' gives 2 < 5, so the 3 ordinary items load. The reply
                                            ' must contain -MSG, or Remove(-1) throws and the
                                            ' outer Catch reports it.
                                            confirmaFluxoComanda = (v.Item(0).ItensVenda.FindAll(Function(o) (o.ParaEncomenda = "True")).Count < v.Item(0).ItensVenda.Count)
                                            MsgBox(retBaixaCmd.Remove(retBaixaCmd.LastIndexOf("-MSG")), vbInformation)
                                        End If
                                    End If
                                End If

                                If confirmaFluxoComanda Then
                                    ' PREPAGA and any unrecognized mode record the ticket id on
                                    ' principal; POSPAGA instead drops the special-order items and
                                    ' records no id.
                                    If v.Item(0).PrePagaPagamentoEncomendas = "PREPAGA" Then
                                        lp.idVendaComanda = v.Item(0).IdVendaComanda
                                    ElseIf v.Item(0).PrePagaPagamentoEncomendas = "POSPAGA" Then
                                        v.Item(0).ItensVenda.RemoveAll(Function(i) i.ParaEncomenda = "True")
                                    Else
                                        lp.idVendaComanda = v.Item(0).IdVendaComanda
                                    End If

                                    For Each i In v.Item(0).ItensVenda
                                        prod = New produtoPDV
                                        ' Looked up again because the validation pass kept no
                                        ' results. Ticket price and quantity override the
                                        ' product's own, and principal's quantity, unit-price and
                                        ' item-total fields are filled before each registraVenda,
                                        ' e.g. Qtd 2 at Preco 5 shows 10.
                                        prod = bd.coletaInformacoesDoItemParaVenda(i.Codigo, i.IdSKU)
                                        If Not prod Is Nothing Then
                                            prod.PrecoProduto = CStr(i.Preco)
                                            prod.QtdProduto = CStr(i.Qtd)
                                            lp.lblTotalItem.Text = CStr(i.Qtd * i.Preco)
                                            lp.textQtd.Text = CStr(i.Qtd)
                                            lp.textPrecoUnitario.Text = CStr(i.Preco)
                                            lp.codigoVendedor = v.Item(0).IdVendedor
                                            lp.registraVenda(prod)
                                            lp.obsTicket = v.Item(0).Observacoes
                                        End If
                                    Next
                                    ' Summed over the items still in the list, so removed POSPAGA
                                    ' special-order items add no discount.
                                    lp.descontoComanda = v.Item(0).ItensVenda.Sum(Function(i) i.DescontoCalculado)
                                    lp.documentoClienteComanda = v.Item(0).DocumentoCliente

                                    ' Closes only when principal has an open cupom with at least
                                    ' one item; otherwise the form stays open and the Finally
                                    ' re-enables it.
                                    If lp.CupomFiscal.Count > 0 And lp.cupomAberto = True Then
                                        lp.PrePagaPagamentoEncomendas = v.Item(0).PrePagaPagamentoEncomendas

                                        Me.Enabled = True ' a disabled form ignores Close under Mono
                                        Me.Close()
                                    End If
                                End If
                            End If
                        Else
                            MsgBox("NÃO CONSTA ITENS NADA COMANDA", vbInformation)
                        End If
                    End If
                Else
                    Dim msg = resposta.Remove(resposta.LastIndexOf("-MSG"))
                    MsgBox(msg, vbInformation)
                End If
            Catch ex As Exception
                MsgBox("HOUVE UM ERRO NO RETORNO DO WEBSERVICE!" & vbNewLine & ex.ToString, vbCritical)
            Finally
                Me.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' F5 repeats the search; F4 forces the number to 0 and closes, the same state as empty or
    ''' invalid input.
    ''' </summary>
    Private Sub frm_busca_comanda_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            preecheCupom()
        End If

        If e.KeyCode = Keys.F4 Then
            textNumeroComanda.Text = 0
            Me.Close()
        End If
    End Sub

    Private Sub frm_busca_comanda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter triggers the same search as Buscar and F5.
        If e.KeyChar = Chr(Keys.Enter) Then
            preecheCupom()
        End If
    End Sub
End Class
