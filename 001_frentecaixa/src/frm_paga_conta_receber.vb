' Lets the cashier settle receivable accounts handed in by the caller: one account in full, one
' account partially, or several at once. The constructor loads the branch's payment methods from
' the clients SOAP service into the combo. It also seeds the amount, interest and fine boxes, and
' the TextChanged handlers keep the total equal to the original sum plus interest and fine.
' Confirming, by button or F5, checks the amount and the operator, then picks one of three service
' calls by the partial flag and the account count. After a multi-account payment, a 40-column
' receipt is built with the word-wrap helper and printed, and the open account-listing form is
' asked to reload.
Option Compare Text

Imports IntegracaoApiErp.mapeamentoApi
Imports zxing.common
Imports System.Net.Http
Imports System.Text
Imports System.Text.Json
Imports Newtonsoft.Json
Imports System.IO
Imports System.Web.Script.Serialization
Imports System.Xml.Serialization
Imports frente_caixa.frm_frente_caixa
Imports zxing.qrcode.decoder


Public Class frm_paga_conta_receber

    ''' <summary>
    ''' Shape of each item in the payment-method XML; XmlSerializer maps child elements by these
    ''' property names, so renaming a property breaks deserialization and the combo's DisplayMember
    ''' and ValueMember strings.
    ''' </summary>
    Public Class formasPagamentoFiliais
        Property IdFormaPagamentoFilal As Integer
        Property FormaPagamento As String
    End Class

    ''' <summary>
    ''' Accounts chosen by the caller; the multi-account branch writes the chosen payment method
    ''' into each of them before serializing.
    ''' </summary>
    Private contas As List(Of listaContasParaPagar)

    ''' <summary>
    ''' Partial-payment flag from the caller; any value above zero turns a single-account
    ''' confirmation into a partial payment of the typed amount.
    ''' </summary>
    Private AdicionaParcial As Integer

    ''' <summary>
    ''' Sum of the accounts' values rounded to two decimals, e.g. accounts of 60 and 40 give 100;
    ''' the interest and fine handlers add to this base, not to the current total, so repeated edits
    ''' never accumulate.
    ''' </summary>
    Private ValorOriginal As Double
    Public Sub New(ByVal pCcontas As List(Of listaContasParaPagar), pAdicionaParcial As Integer, juros As Double, multa As Double)
        InitializeComponent()
        contas = pCcontas
        ' An empty list skips all loading and closes the form at the end.
        If contas.Count > 0 Then
            carregaFormasPagamento()

            AdicionaParcial = pAdicionaParcial
            ' Set before the interest and fine boxes are written below, because writing them fires
            ' the TextChanged handlers that read this base.
            ValorOriginal = FormatNumber(contas.Sum(Function(i) i.Valor), 2)
            If pAdicionaParcial = 1 Then
                textValor.Enabled = True
            Else
                textValor.Enabled = False
            End If


            ' With several accounts no interest or fine is charged; clearing the boxes fires the
            ' handlers, which reset the total to the base before it is set to the plain sum
            ' further down.
            If contas.Count > 1 Then

                textJuros.Text = ""
                textMulta.Text = ""
                textJuros.Enabled = False
                textMulta.Enabled = False
            Else

                ' Each assignment fires its TextChanged handler; the total is then written
                ' explicitly, e.g. 100 + 2.5 + 1 gives 103.50.
                textJuros.Text = (FormatNumber(juros, 2))
                textMulta.Text = (FormatNumber(multa, 2))

                textValor.Text = FormatNumber(FormatNumber(contas.Sum(Function(i) i.Valor), 2) + juros + multa, 2)
            End If
            lblDescricaoConta.Text = ""
            If contas.Count = 1 Then
                lblDescricaoConta.Text = "Pagar Conta " & contas(0).IdConta.ToString
                ' An IdParcela above zero marks an instalment, whose number is shown; otherwise
                ' the account has no instalments.
                If contas(0).IdParcela > 0 Then
                    lblDescricaoConta.Text &= vbNewLine
                    lblDescricaoConta.Text &= "Parcela Número " & contas(0).NumeroParcela.ToString
                Else
                    lblDescricaoConta.Text &= vbNewLine
                    lblDescricaoConta.Text &= "Sem Parcelamento"

                End If

                ' Partial mode overrides the enabling done above: the amount becomes editable,
                ' interest and fine are dropped, and the amount starts at zero so the cashier
                ' types what is being received.
                If pAdicionaParcial > 0 Then
                    textValor.Enabled = True
                    lblDescricaoConta.Text &= vbNewLine
                    lblDescricaoConta.Text &= "ADICIONAR RECEBIMENTO PARCIAL"
                    textJuros.Text = ""
                    textJuros.Enabled = False
                    textMulta.Text = ""
                    textMulta.Enabled = False
                    ' After the boxes are cleared, whose TextChanged handlers refill the total.
                    textValor.Text = 0
                Else
                    textValor.Enabled = False
                End If

            Else
                textValor.Text = FormatNumber(contas.Sum(Function(i) i.Valor), 2)
                lblDescricaoConta.Text = "Pagamento de Várias Contas"
            End If

            ' Focus and selection let the cashier overwrite the amount at once.
            textValor.Focus()
            textValor.SelectAll()
        Else
            Close()
        End If

    End Sub
    ''' <summary>
    ''' Fetches the branch's payment methods as an XML string, using the endpoint, organization,
    ''' branch and web-service credentials from the PDV configuration, and binds them to the combo;
    ''' the combo's SelectedValue is the id later sent with every payment call.
    ''' </summary>
    Private Sub carregaFormasPagamento()
        Dim proxy As New ServiceReferenceClientes.clientesSoapClient
        Dim cfg As New configuracoesPDV
        Dim cfgs = cfg.listaConfiguracoesPDV
        proxy = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", cfgs.EndPointCliente)
        Dim formasPagamento As String = proxy.listaFormasPagamentoFilial(cfgs.IdOrganizacao, cfgs.IdFilial, cfgs.UserWS, cfgs.PassWS)
        Dim r2 As TextReader = New StringReader(formasPagamento)
        ' The explicit root name must match the root element of the service's XML, otherwise
        ' Deserialize throws.
        Dim x2 As XmlSerializer = New XmlSerializer(GetType(List(Of formasPagamentoFiliais)), New XmlRootAttribute("formasPagamentoFiliais"))
        Dim cp2 As New List(Of formasPagamentoFiliais)
        cp2 = (CType(x2.Deserialize(r2), List(Of formasPagamentoFiliais)))

        dropFormaPagamento.DataSource = cp2
        dropFormaPagamento.DisplayMember = "FormaPagamento"
        dropFormaPagamento.ValueMember = "IdFormaPagamentoFilal"

    End Sub
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' F5 confirms and F4 closes, mirroring the two buttons.
    ''' </summary>
    Private Sub frm_paga_conta_receber_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.F5 Then
            confirmaPagamento()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The form is disabled while the service is called and the Finally block re-enables it on
    ''' every path; any exception, including a failed call or malformed JSON, ends in a single ERRO
    ''' message.
    ''' </summary>
    Private Sub confirmaPagamento()

        Try

            Me.Enabled = False
            ' The amount must be numeric and above zero; otherwise focus returns to the amount
            ' with its text selected.
            If IsNumeric(textValor.Text) Then
                If CDbl(textValor.Text) > 0 Then
                    Dim principal As principal
                    principal = Application.OpenForms("principal")
                    ' An operator id of zero or less is read as the cash register not being open,
                    ' and no payment is sent.
                    If CDbl(principal.objOperador.IdOperador) > 0 Then

                        Dim resultado As String = ""
                        Dim proxy As New ServiceReferenceClientes.clientesSoapClient
                        Dim cfg As New configuracoesPDV
                        Dim cfgs = cfg.listaConfiguracoesPDV
                        proxy = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", cfgs.EndPointCliente)

                        ' The partial check must come first, because a partial payment is also a
                        ' single-account case; the typed amount is sent as text.
                        If AdicionaParcial > 0 And contas.Count = 1 Then
                            resultado = proxy.adicionaPagamentoParcialContaReceber(cfgs.IdOrganizacao, cfgs.IdFilial, textValor.Text, principal.objOperador.IdOperador, principal.configPDV.NumeroCaixa, contas.Item(0).NumeroParcela, contas.Item(0).IdConta, contas.Item(0).IdParcela, dropFormaPagamento.SelectedValue)
                            ' The single-account services answer "1" for success and otherwise
                            ' return a message that is shown as is.
                            If resultado = "1" Then
                                MsgBox("Pagamento Confirmado Com Sucesso!", MsgBoxStyle.OkOnly, "")
                            Else
                                MsgBox("" & resultado & "", MsgBoxStyle.Information, "")
                            End If

                            Me.Enabled = True ' a disabled form ignores Close under Mono
                            Me.Close()
                        ElseIf contas.Count = 1 Then
                            ' Interest and fine that are not numeric, such as cleared boxes, are
                            ' sent as 0.
                            resultado = proxy.pagaContaReceber(cfgs.IdOrganizacao, contas.Item(0).IdConta, contas.Item(0).IdParcela, contas.Item(0).NumeroParcela, dropFormaPagamento.SelectedValue, principal.configPDV.NumeroCaixa, principal.objOperador.IdOperador, cfgs.UserWS, cfgs.PassWS, IIf(IsNumeric(textJuros.Text), textJuros.Text, 0), IIf(IsNumeric(textMulta.Text), textMulta.Text, 0))
                            If resultado = "1" Then
                                MsgBox("Pagamento Confirmado Com Sucesso!", MsgBoxStyle.OkOnly, "")
                            Else
                                MsgBox("" & resultado & "", MsgBoxStyle.Information, "")
                            End If

                            Me.Enabled = True ' a disabled form ignores Close under Mono
                            Me.Close()
                        ElseIf contas.Count > 1 Then
                            ' Every account carries the same payment method id and name, since one
                            ' method is chosen for the whole batch.
                            For Each Item As listaContasParaPagar In contas
                                Item.IdFormaPagamentoFilial = dropFormaPagamento.SelectedValue
                                Item.NomeFormaPagamento = dropFormaPagamento.SelectedItem.FormaPagamento
                            Next
                            Dim js As JavaScriptSerializer = New JavaScriptSerializer()
                            Dim jsonContas As String = js.Serialize(contas)
                            resultado = proxy.pagaVariasContasReceber(cfgs.IdOrganizacao, jsonContas)

                            ' The batch service answers with JSON; GetProperty throws if status,
                            ' mensagem or valorPago is missing and GetString throws if one is not
                            ' a string, and both reach the Catch.
                            Using jsonDoc As JsonDocument = JsonDocument.Parse(resultado)
                                Dim root = jsonDoc.RootElement
                                Dim status As String = root.GetProperty("status").GetString()
                                Dim mensagem As String = root.GetProperty("mensagem").GetString()
                                Dim valorPago As String = root.GetProperty("valorPago").GetString()

                                If status = "1" Then
                                    MsgBox("Pagamento Confirmado Com Sucesso!", MsgBoxStyle.OkOnly, "")
                                Else
                                    MsgBox("" & mensagem & "", MsgBoxStyle.Information, "")

                                End If
                                ' Whether a receipt is printed depends only on the amount the
                                ' service reports as paid, not on the status.
                                If CDbl(valorPago) > 0 Then
                                    'IMPRIMIR COMPROVANTE
                                    Dim idsContasEnvolvidas As String = String.Join(", ", contas.Select(Function(c) If(c.NumeroParcela > 0, $"{c.IdConta}/{c.NumeroParcela}", c.IdConta.ToString())))
                                    ' Account references come from the line above, e.g. account 12
                                    ' instalment 3 and account 15 without instalments give "12/3,
                                    ' 15".
                                    imprimeComprovante(valorPago, dropFormaPagamento.SelectedItem.FormaPagamento, idsContasEnvolvidas)
                                End If
                                Me.Enabled = True ' a disabled form ignores Close under Mono
                                Me.Close()

                            End Using
                        End If

                    Else
                        MsgBox("Caixa não está aberto! só pode pagar conta a receber com o caixa aberto", MsgBoxStyle.Critical, "")
                    End If
                    ' Runs after the operator check whatever its outcome, asking the listing form,
                    ' found by name among the open forms, to reload its accounts.
                    Dim frm_visualiza_conta_receber As frm_visualiza_conta_receber
                    frm_visualiza_conta_receber = Application.OpenForms("frm_visualiza_conta_receber")
                    frm_visualiza_conta_receber.buscaContaReceber()

                Else
                    MsgBox("Informe um valor válido!", MsgBoxStyle.Critical, "")
                    textValor.Focus()
                    textValor.SelectAll()
                End If
            Else
                MsgBox("Informe um valor válido!", MsgBoxStyle.Critical, "")
                textValor.Focus()
                textValor.SelectAll()
            End If

        Catch ex As Exception
            MsgBox("ERRO " & ex.Message & "", MsgBoxStyle.Critical, "")
        Finally
            Me.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Builds the receipt text piece by piece, each piece wrapped to 40 columns and preceded by a
    ''' newline, and hands it to the generic printer's receipt method; AtivaFocuApp is called with
    ''' this form before and after printing. A total of zero or less prints nothing and shows a
    ''' message.
    ''' </summary>
    Private Sub imprimeComprovante(totalPago As Double, formaPagamento As String, idsContasEnvolvidas As String)
        If totalPago > 0 Then

            Dim cupomNaoFiscal As String = ""
            Dim cp As New cupomNaoFiscalImpressoraGenerica
            configuracoesPDV.AtivaFocuApp(Me)
            cupomNaoFiscal &= vbNewLine
            cupomNaoFiscal &= QuebrarTexto("VALOR PAGO: R$ " & FormatNumber(totalPago, 2), 40)
            Dim principal As principal
            principal = Application.OpenForms("principal")
            ' The operator line is included only for an operator id above zero.
            If CDbl(principal.objOperador.IdOperador) > 0 Then
                cupomNaoFiscal &= vbNewLine
                cupomNaoFiscal &= QuebrarTexto("Operador " & principal.objOperador.IdOperador & " - " & principal.objOperador.NomeOperador, 40)
            End If

            cupomNaoFiscal &= vbNewLine
            cupomNaoFiscal &= QuebrarTexto("Pago em " & formaPagamento.ToUpper, 40)
            cupomNaoFiscal &= vbNewLine
            cupomNaoFiscal &= QuebrarTexto("Data: " & FormatDateTime(Date.Now, DateFormat.ShortDate) & " " & FormatDateTime(Date.Now, DateFormat.ShortTime), 40)
            cupomNaoFiscal &= vbNewLine
            cupomNaoFiscal &= vbNewLine
            cupomNaoFiscal &= QuebrarTexto("Contas a Receber: " & idsContasEnvolvidas, 40)

            cp.imprimeReciboPagamento(cupomNaoFiscal)
            configuracoesPDV.AtivaFocuApp(Me)
        Else
            MsgBox("Não foi selecionado contas pagas!", MsgBoxStyle.Information, "")
        End If

    End Sub

    ''' <summary>
    ''' Greedy word wrap on single spaces: a word joins the current line while line length plus word
    ''' length plus one separator stays within the limit; otherwise the line is emitted with CR LF
    ''' and the word starts a new one, so words longer than the limit are never split. With limit
    ''' 10, "aa bbb cccc dd" gives "aa bbb", CR LF, "cccc dd".
    ''' </summary>
    Private Function QuebrarTexto(ByVal texto As String, ByVal limite As Integer) As String
        Dim textoQuebrado As String = ""
        Dim palavras As String() = texto.Split(" "c)
        Dim linhaAtual As String = ""

        For Each palavra As String In palavras
            If (linhaAtual.Length + palavra.Length + 1) <= limite Then
                If linhaAtual = "" Then
                    linhaAtual = palavra
                Else
                    linhaAtual &= " " & palavra
                End If
            Else
                textoQuebrado &= linhaAtual & vbCr & vbLf
                linhaAtual = palavra
            End If
        Next

        ' Flushes the final line, which gets no trailing line break; callers add their own before
        ' each piece.
        If linhaAtual <> "" Then
            textoQuebrado &= linhaAtual
        End If

        Return textoQuebrado
    End Function

    Private Sub btConfirmar_Click(sender As Object, e As EventArgs) Handles btConfirmar.Click
        confirmaPagamento()
    End Sub

    ''' <summary>
    ''' Recomputes the total from the base, counting a non-numeric interest or fine as 0, e.g. base
    ''' 100, interest 5 and fine 2 give 107 with two decimals; both handlers use the same formula,
    ''' so editing either box reflects both.
    ''' </summary>
    Private Sub textJuros_TextChanged(sender As Object, e As EventArgs) Handles textJuros.TextChanged
        textValor.Text = FormatNumber(ValorOriginal + IIf(IsNumeric(textJuros.Text), textJuros.Text, 0) + IIf(IsNumeric(textMulta.Text), textMulta.Text, 0), 2)
    End Sub

    Private Sub textMulta_TextChanged(sender As Object, e As EventArgs) Handles textMulta.TextChanged
        textValor.Text = FormatNumber(ValorOriginal + IIf(IsNumeric(textJuros.Text), textJuros.Text, 0) + IIf(IsNumeric(textMulta.Text), textMulta.Text, 0), 2)
    End Sub
End Class
