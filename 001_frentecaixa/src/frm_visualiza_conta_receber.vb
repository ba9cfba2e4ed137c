' Lets the cashier search receivable accounts through a SOAP web service, shows them in a grid
' with totals, and starts payments or receipt prints from the chosen rows. buscaContaReceber sends
' the filters, turns the XML reply into a list of contaReceber, reformats dates, fills lblTotais
' and binds the list to gdvContaPrincipal. Clicks on grid columns 13, 14 and 15 and the two
' multi-row buttons read values back from the bound rows by column name. The "Acoes" checkbox
' column feeds somaContasSelecionadas, btPagarVariasContas and btImprimirReciboGeral. Option
' Compare Text makes every string comparison here case-insensitive, so "true" and "True" match
' alike.
Option Compare Text

Imports System.Xml.Serialization
Imports System.IO

Public Class frm_visualiza_conta_receber

    ''' <summary>
    ''' Filled only by the client lookup dialog and shown in the totals text when the search filters
    ''' by a client.
    ''' </summary>
    Dim nomeClienteSelecionado As String = ""
    ''' <summary>
    ''' Exchange id given to the constructor. It is sent with every search, and a value above zero
    ''' starts a search as soon as the form is built.
    ''' </summary>
    Dim idTroca As Integer
    Public Sub New(pIdTroca As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblTotais.Text = ""
        lblTotalSelecionado.Text = ""
        Me.textCodigoContaReceber.Focus()
        ' "Todas" is the choice that buscaContaReceber turns into an empty payment-status filter.
        dropStatusPagamento.SelectedItem = "Todas"
        Me.idTroca = pIdTroca

        ' With an exchange id, the launch-date range is set to today and the search runs at once,
        ' so the form opens with results already loaded.
        If idTroca > 0 Then
            textDataLancamentoDe.Text = Date.Now
            textDataLancamentoAte.Text = Date.Now
            textNumeroTrocas.Text = idTroca.ToString()

            buscaContaReceber()
        End If

    End Sub


    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click

        buscaContaReceber()
    End Sub

    ''' <summary>
    ''' Toggle state for btSelecionarTodas. Each search resets it to False, so the next click after
    ''' a search checks every row.
    ''' </summary>
    Private marcaTodos As Boolean = False
    ''' <summary>
    ''' Runs one full search: it clears the earlier state, calls the clientes service, then either
    ''' binds and totals the reply or shows the error text. The buttons stay disabled until Finally,
    ''' whatever the outcome.
    ''' </summary>
    Public Sub buscaContaReceber()
        Try
            marcaTodos = False
            ' TryCast leaves chkAll as Nothing when the grid has no control named "chkHeader", and
            ' the reset is then skipped.
            Dim chkAll = TryCast(gdvContaPrincipal.Controls("chkHeader"), CheckBox)
            If chkAll IsNot Nothing Then
                chkAll.Checked = False
            End If
            lblTotais.Text = ""
            lblTotalSelecionado.Text = ""

            ' Unbinding first means that a failed call leaves an empty grid and not the rows of
            ' the previous search.
            Me.gdvContaPrincipal.DataSource = Nothing
            Me.btBuscar.Enabled = False
            Me.btFechar.Enabled = False

            ' Empty or non-numeric text becomes 0. A cleared client lookup writes "0" to
            ' textCliente, so it also ends up as 0.
            Dim idConta As Integer = IIf(IsNumeric(Me.textCodigoContaReceber.Text), Me.textCodigoContaReceber.Text, 0)
            Dim idCliente As Integer = IIf(IsNumeric(Me.textCliente.Text), Me.textCliente.Text, 0)
            ' Nothing or "Todas" gives "". "Pagas" gives the Boolean True, which becomes the
            ' string "True". Any other choice gives "False".
            Dim statusPagamento As String = IIf(dropStatusPagamento.SelectedItem Is Nothing, "", IIf(dropStatusPagamento.SelectedItem = "Todas", "", IIf(dropStatusPagamento.SelectedItem = "Pagas", True, False)))

            Dim objWsCliente As New ServiceReferenceClientes.clientesSoapClient
            Dim config As New configuracoesPDV
            Dim configAcesso = config.listaConfiguracoesPDV
            ' The client is rebuilt with the endpoint from the PDV configuration, which replaces
            ' the default instance made above.
            objWsCliente = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", configAcesso.EndPointCliente)

            ' A date filter is sent only when its masked box is complete. A partly typed date is
            ' sent as an empty string.
            Dim retornoConta As String = objWsCliente.listaContaReceberParaPagamentoCaixa(
                 configAcesso.IdOrganizacao,
                 idConta,
                 idCliente,
                 IIf(Me.textDataLancamentoDe.MaskCompleted, textDataLancamentoDe.Text, ""),
                 IIf(Me.textDataLancamentoAte.MaskCompleted, textDataLancamentoAte.Text, ""),
                 IIf(Me.textDataVendimentoDe.MaskCompleted, textDataVendimentoDe.Text, ""),
                 IIf(Me.textDataVendimentoAte.MaskCompleted, textDataVendimentoAte.Text, ""),
                 configAcesso.UserWS,
                 configAcesso.PassWS, statusPagamento,
                 IIf(Me.textPagamentoDe.MaskCompleted, textPagamentoDe.Text, ""),
                 IIf(Me.textPagamentoAte.MaskCompleted, textPagamentoAte.Text, ""),
                 idTroca)

            ' The service marks failures with the text "ERRO-" inside the reply string. Any other
            ' reply is parsed as XML.
            If retornoConta.IndexOf("ERRO-") < 0 Then
                Dim rdr As New IO.StringReader(retornoConta)

                ' The root element must be "ListaContasReceber", and child element names must
                ' match contaReceber property names for the values to load.
                Dim x As New XmlSerializer(GetType(List(Of contaReceber)), New XmlRootAttribute("ListaContasReceber"))
                Dim BancoConhecimento As New List(Of contaReceber)
                BancoConhecimento = CType(x.Deserialize(rdr), List(Of contaReceber))

                If BancoConhecimento.Count > 0 Then
                    For Each contaReceber In BancoConhecimento
                        ' Empty due dates and payment dates are kept as they are. DataLancamento
                        ' is converted without a check, so an unparsable value throws and ends in
                        ' the Catch below.
                        If contaReceber.DataVencimento <> "" Then
                            contaReceber.DataVencimento = FormatDateTime(contaReceber.DataVencimento, DateFormat.ShortDate)
                        End If
                        If contaReceber.DataPagamento <> "" Then
                            contaReceber.DataPagamento = FormatDateTime(contaReceber.DataPagamento, DateFormat.ShortDate)
                        End If
                        contaReceber.DataLancamento = FormatDateTime(contaReceber.DataLancamento, DateFormat.ShortDate)
                        ' Mid copes with names shorter than 10 characters and returns them whole.
                        contaReceber.NomeClienteCurto = Mid(contaReceber.NomeCliente, 1, 10)
                    Next

                    'CALCULA TOTAL EM CONTA COM PARCELAS
                    Dim value As Double = (From i In BancoConhecimento Where i.NumeroParcela > 0 Select (i.ValorParcela + i.Juros + i.Multa)).Sum
                    'CALCULA TOTAL EM CONTA SEM PARCELAS
                    Dim valueSemParcela As Double = (From i In BancoConhecimento Where i.NumeroParcela = 0 Select (i.ValorTotal + i.Juros + i.Multa)).Sum
                    ' Example: an installment with ValorParcela 100, Juros 1 and Multa 2 adds 103.
                    ' An account with no installments, ValorTotal 50 and no charges adds 50. The
                    ' label shows "Total 153,00" or "Total 153.00", depending on the culture's
                    ' number format.
                    Me.lblTotais.Text = "Total " + FormatNumber(value + valueSemParcela, 2)

                    'CALCULA TOTAL PAGO
                    Dim valuePago As Double = (From i In BancoConhecimento Select i.ValorPago).Sum
                    Me.lblTotais.Text += vbNewLine + "Total  Pago " + FormatNumber(valuePago, 2)

                    'CALCULA TOTAL EM ABERTO
                    Dim valueAberto As Double = (From i In BancoConhecimento Select (i.SaldoReceber + i.Juros + i.Multa)).Sum
                    Me.lblTotais.Text += vbNewLine + "Total  Não Pago " + FormatNumber(valueAberto, 2)

                    'CALCULA TOTAL JUROS MULTA
                    Dim valueJurosMulta As Double = (From i In BancoConhecimento Select (i.Juros + i.Multa)).Sum
                    Me.lblTotais.Text += vbNewLine + "Juros/Multa " + FormatNumber(valueJurosMulta, 2)


                    ' The client name line appears only when the search was filtered by a client
                    ' id, and it is cut to 100 characters together with its caption.
                    If idCliente > 0 Then
                        Me.lblTotais.Text += vbNewLine
                        Me.lblTotais.Text += Mid("Cliente Selecionado: " + nomeClienteSelecionado, 1, 100)
                    End If

                    ' The grid uses its designer columns. The cell lookups by name ("Acoes",
                    ' "ValorParcela", ...) and the fixed column indexes in the handlers below
                    ' depend on those columns.
                    Me.gdvContaPrincipal.AutoGenerateColumns = False
                    For Each contaReceber In BancoConhecimento
                        Dim saldo As Double = IIf(contaReceber.NumeroParcela > 0, contaReceber.ValorParcela, contaReceber.ValorTotal)

                        ' A row with no balance left is marked with the string "true", which
                        ' gdvContaPrincipal_CellFormatting shows as PAGO whatever the service sent
                        ' in ContaPaga.
                        If contaReceber.SaldoReceber <= 0 Then
                            contaReceber.ContaPaga = "true"
                        End If

                    Next

                    Me.gdvContaPrincipal.DataSource = BancoConhecimento
                Else
                    ' Reached when the XML parses to an empty list.
                    MsgBox("Conta a Receber Não Encontrada!", vbInformation)
                End If
            Else
                ' The focus returns to the account code field so the user can type a new search at
                ' once.
                textCodigoContaReceber.Focus()
                textCodigoContaReceber.SelectAll()
                MsgBox(retornoConta.Replace("ERRO-", ""), vbInformation)
            End If
        Catch ex As Exception
            textCodigoContaReceber.Focus()
            textCodigoContaReceber.SelectAll()
            MsgBox(ex.Message, vbCritical)
        Finally
            ' Runs after success, after an error reply and after an exception alike, so the form
            ' never stays locked.
            Me.btBuscar.Enabled = True
            Me.btFechar.Enabled = True
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F5 searches again with the current filters, and F4 closes the form.
    ''' </summary>
    Private Sub frm_visualiza_conta_receber_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Windows.Forms.Keys.F5 Then
            buscaContaReceber()
        End If
        If e.KeyCode = Windows.Forms.Keys.F4 Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' XmlSerializer target for one account or installment row. Dates and ContaPaga are strings so
    ''' that empty values can load and dates can be rewritten as short dates after loading.
    ''' </summary>
    Public Class contaReceber
        Public Property IdOrganizacao As Integer
        Public Property IdContaReceber As Integer
        Public Property IdParcelamentoConta As Integer
        Public Property ValorTotal As Double
        Public Property DataLancamento As String
        ''' <summary>
        ''' Compared with "true" by the grid formatter. buscaContaReceber sets it when SaldoReceber
        ''' is at most zero.
        ''' </summary>
        Public Property ContaPaga As String
        Public Property DataPagamento As String
        Public Property DataVencimento As String
        Public Property NumeroParcela As Integer
        Public Property QtdParcelamento As Integer
        Public Property ValorParcela As Double
        Public Property IdPessoa As Integer
        Public Property NomeCliente As String
        Public Property NomeClienteCurto As String
        Public Property SaldoReceber As Double
        Public Property ValorPago As Double
        ''' <summary>
        ''' A value above zero blocks the full-payment action in column 13.
        ''' </summary>
        Public Property TotalPagoNoParcial As Double
        Public Property IdOs As Integer
        Public Property Multa As Double
        Public Property Juros As Double
        Public Property QtdDiasPagamentoAberto As String

    End Class


    ''' <summary>
    ''' Asks the cupom service for the receipt of one account or installment. The reply is
    ''' "#"-separated, and its first field must be "OK". An empty reply does nothing, and any other
    ''' reply is shown as a message.
    ''' </summary>
    Private Sub imprimeRecibo(idConta As Integer, numeroParcela As Integer)

        Dim objWsCupom As New ServiceReferenceCupom.cupomSoapClient
        Dim config As New configuracoesPDV
        Dim configAcesso = config.listaConfiguracoesPDV
        objWsCupom = New ServiceReferenceCupom.cupomSoapClient("cupomSoap", configAcesso.EndPointCupom)


        Dim Retorno As String = objWsCupom.imprimeReciboContasReceber(configAcesso.IdOrganizacao,
                                                                      idConta,
                                                                      numeroParcela,
                                                                      configAcesso.UserWS,
                                                                      configAcesso.PassWS)


        If Retorno <> "" Then

            Dim dadosContaPagar() = Retorno.Split("#")
            Dim Escpos As String = ""

            If dadosContaPagar(0) = "OK" Then

                Dim cupomNaoFiscal As New cupomNaoFiscalImpressoraGenerica

                ' Each non-empty field after "OK" becomes one printed line. Example: "OK#A#B"
                ' prints "A" and "B", followed by the print date.
                For Each linhasProduto As String In dadosContaPagar
                    If linhasProduto <> "OK" And linhasProduto <> "" Then
                        Escpos += linhasProduto
                        Escpos += vbNewLine
                    End If
                Next
                Escpos += "Impresso em: " + FormatDateTime(Date.Now(), DateFormat.ShortDate)
                ' The same configuracoesPDV.AtivaFocuApp call comes before and after the print, as
                ' in btImprimirReciboGeral_Click.
                configuracoesPDV.AtivaFocuApp(Me)
                cupomNaoFiscal.imprimeReciboPagamento(Escpos)
                configuracoesPDV.AtivaFocuApp(Me)
            Else
                MsgBox(Retorno, vbExclamation)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Dispatches by fixed column index: 15 prints a receipt, 13 pays in full, 14 takes a partial
    ''' payment, and any other column toggles the row's "Acoes" checkbox. Reordering the designer
    ''' columns changes these actions.
    ''' </summary>
    Private Sub gdvContaPrincipal_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvContaPrincipal.CellContentClick

        If e.ColumnIndex = 15 Then
            Try
                ' The grid and buttons are locked during the synchronous service call and unlocked
                ' in Finally, even when printing throws.
                Me.btBuscar.Enabled = False
                Me.btFechar.Enabled = False
                Me.gdvContaPrincipal.Enabled = False

                Dim idConta As Integer = Me.gdvContaPrincipal.CurrentRow.Cells("IdContaReceber").Value
                Dim numeroParcela As Integer = Me.gdvContaPrincipal.CurrentRow.Cells("NumeroParcela").Value
                imprimeRecibo(idConta, numeroParcela)
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical)
            Finally
                Me.btBuscar.Enabled = True
                Me.btFechar.Enabled = True
                Me.gdvContaPrincipal.Enabled = True
            End Try
        ElseIf e.ColumnIndex = 13 Then
            ' The main form is found by name among the open forms. An IdOperador above zero is
            ' what this screen treats as an open cash register.
            Dim frmPrincipal = CType(Application.OpenForms("principal"), principal)

            If frmPrincipal.objOperador.IdOperador > 0 Then

                Dim valorPagoParcial As Double = Me.gdvContaPrincipal.CurrentRow.Cells("TotalPagoNoParcial").Value
                ' A row that already has partial receipts cannot be paid in full here. It must
                ' continue through column 14.
                If valorPagoParcial > 0 Then
                    MsgBox("Essa conta possui recebimentos parciais, continue adicionando recebimentos parciais para concluir o pagamento dela!", vbCritical)
                Else
                    Dim pagarAgora As listaContasParaPagar = New listaContasParaPagar

                    pagarAgora.IdConta = Me.gdvContaPrincipal.CurrentRow.Cells("IdContaReceber").Value
                    pagarAgora.IdParcela = Me.gdvContaPrincipal.CurrentRow.Cells("IdParcelamentoConta").Value
                    pagarAgora.NumeroParcela = Me.gdvContaPrincipal.CurrentRow.Cells("NumeroParcela").Value
                    ' The amount due is ValorParcela for an installment (NumeroParcela > 0),
                    ' otherwise ValorTotal of the whole account.
                    pagarAgora.Valor = IIf(Me.gdvContaPrincipal.CurrentRow.Cells("NumeroParcela").Value > 0, Me.gdvContaPrincipal.CurrentRow.Cells("ValorParcela").Value, Me.gdvContaPrincipal.CurrentRow.Cells("ValorTotal").Value)
                    Dim pagarLista As New List(Of listaContasParaPagar)
                    pagarLista.Add(pagarAgora)

                    ' One-item list with the row's own Juros and Multa. The second argument is 0
                    ' here and 1 in the column 14 branch, which otherwise builds the same list.
                    Dim pagarRecebidas As New frm_paga_conta_receber(pagarLista, 0, Me.gdvContaPrincipal.CurrentRow.Cells("Juros").Value, Me.gdvContaPrincipal.CurrentRow.Cells("Multa").Value)
                    pagarRecebidas.ShowDialog()
                End If
            Else
                MsgBox("Caixa não está aberto! só pode pagar conta a receber com o caixa aberto", vbCritical)
            End If
        ElseIf e.ColumnIndex = 14 Then
            Dim frmPrincipal = CType(Application.OpenForms("principal"), principal)

            If frmPrincipal.objOperador.IdOperador > 0 Then
                Dim receberDiferenca As New listaContasParaPagar

                ' Unlike column 13, this branch does not check TotalPagoNoParcial, so it also
                ' works on rows that already have partial payments.
                receberDiferenca.IdConta = Me.gdvContaPrincipal.CurrentRow.Cells("IdContaReceber").Value
                receberDiferenca.IdParcela = Me.gdvContaPrincipal.CurrentRow.Cells("IdParcelamentoConta").Value
                receberDiferenca.NumeroParcela = Me.gdvContaPrincipal.CurrentRow.Cells("NumeroParcela").Value
                receberDiferenca.Valor = IIf(Me.gdvContaPrincipal.CurrentRow.Cells("NumeroParcela").Value > 0, Me.gdvContaPrincipal.CurrentRow.Cells("ValorParcela").Value, Me.gdvContaPrincipal.CurrentRow.Cells("ValorTotal").Value)
                Dim pagarLista As New List(Of listaContasParaPagar)
                pagarLista.Add(receberDiferenca)

                Dim receberParcial As New frm_paga_conta_receber(pagarLista, 1, Me.gdvContaPrincipal.CurrentRow.Cells("Juros").Value, Me.gdvContaPrincipal.CurrentRow.Cells("Multa").Value)
                receberParcial.ShowDialog()
            Else
                MsgBox("Caixa não está aberto! só pode pagar conta a receber com o caixa aberto", vbCritical)
            End If
        Else
            ' Header clicks (RowIndex -1) are ignored. The value is flipped in code and committed
            ' with EndEdit before the selection total is computed.
            If e.RowIndex >= 0 Then
                Dim chk = TryCast(gdvContaPrincipal.Rows(e.RowIndex).Cells("Acoes"), DataGridViewCheckBoxCell)
                If chk IsNot Nothing Then
                    chk.Value = Not Convert.ToBoolean(chk.Value)
                    gdvContaPrincipal.EndEdit()
                    ' Blocks the UI thread for 300 ms before the sum is taken.
                    Threading.Thread.Sleep(300)
                    somaContasSelecionadas()
                End If
            End If
        End If

    End Sub

    Private Sub gdvContaPrincipal_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles gdvContaPrincipal.CellFormatting

        ' Column 11 displays ContaPaga. "true" in any case shows green PAGO, and anything else,
        ' including an empty value, shows red NÃO PAGO.
        If e.ColumnIndex = 11 Then 'coluna pago

            If e.Value = "true" Then
                e.Value = "PAGO"
                e.CellStyle.BackColor = Color.Green
                e.CellStyle.ForeColor = Color.White
            Else
                e.Value = "NÃO PAGO"
                e.CellStyle.BackColor = Color.Red
                e.CellStyle.ForeColor = Color.White
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the client lookup modally and copies its selection. The label shows the name only
    ''' until the next search rewrites lblTotais.
    ''' </summary>
    Private Sub btBuscarCliente_Click(sender As Object, e As EventArgs) Handles btBuscarCliente.Click

        Dim frmConsultaCliente As New frm_consultar_cliente
        frmConsultaCliente.ShowDialog()

        Me.textCliente.Text = frmConsultaCliente.idClienteSelecionado
        nomeClienteSelecionado = frmConsultaCliente.nomeClienteSelecionado

        If (frmConsultaCliente.idClienteSelecionado > 0) Then
            Me.lblTotais.Text = "Cliente Selecionado: " + nomeClienteSelecionado

        Else
            Me.lblTotais.Text = ""
        End If

        ' ShowDialog does not dispose the form, so its fields are read above and it is closed
        ' afterwards.
        frmConsultaCliente.Close()

    End Sub

    ''' <summary>
    ''' Builds one text receipt from the checked rows that have ValorPago above zero. Checked rows
    ''' with nothing paid are skipped, and the receipt prints only if something was paid.
    ''' </summary>
    Private Sub btImprimirReciboGeral_Click(sender As Object, e As EventArgs) Handles btImprimirReciboGeral.Click

        Dim MensagemVarioRecibo As String = "Descrição da(s) Conta(s) Paga(s):"
        MensagemVarioRecibo += vbNewLine
        Dim PrimeiraVez As Integer = 0
        Dim totalPago As Double = 0

        For Each row As DataGridViewRow In gdvContaPrincipal.Rows

            ' A checked Boolean cell converts to "True". An unset cell gives Nothing, which never
            ' equals "True".
            Dim acao As String = row.Cells("Acoes").Value

            If acao = "True" Then

                Dim valorPago As Double = row.Cells("ValorPago").Value
                Dim saldoReceber As Double = row.Cells("SaldoReceber").Value
                Dim juros As Double = row.Cells("Juros").Value
                Dim multa As Double = row.Cells("Multa").Value

                If valorPago > 0 Then

                    totalPago += valorPago
                    ' PrimeiraVez switches to 1 after the first included row, so the separator
                    ' goes between entries and never before the first one.
                    If PrimeiraVez = 1 Then
                        MensagemVarioRecibo += vbNewLine
                        MensagemVarioRecibo += "==============================="
                    End If
                    MensagemVarioRecibo += vbNewLine
                    MensagemVarioRecibo += "Valor: R$ " + FormatNumber(valorPago, 2).ToString
                    ' The remaining balance line is added only while something is still owed.
                    If saldoReceber > 0 Then
                        MensagemVarioRecibo += vbNewLine
                        MensagemVarioRecibo += "Falta:R$ " + FormatNumber(saldoReceber, 2).ToString
                    End If
                    MensagemVarioRecibo += vbNewLine
                    MensagemVarioRecibo += "Juros: R$ " + FormatNumber(juros, 2).ToString + " "
                    MensagemVarioRecibo += "Multa: R$ " + FormatNumber(multa, 2).ToString
                    MensagemVarioRecibo += vbNewLine
                    MensagemVarioRecibo += "Conta: " + row.Cells("IdContaReceber").Value.ToString
                    If row.Cells("NumeroParcela").Value > 0 Then
                        MensagemVarioRecibo += " PARCELA " + row.Cells("NumeroParcela").Value.ToString
                    End If
                    MensagemVarioRecibo += vbNewLine
                    ' An unparsable due date leaves "Vencida em:" with no date after it.
                    MensagemVarioRecibo += "Vencida em: " + If(IsDate(row.Cells("DataVencimento").Value), FormatDateTime(row.Cells("DataVencimento").Value, DateFormat.ShortDate), "")
                    If IsDate(row.Cells("DataPagamento").Value) Then
                        MensagemVarioRecibo += vbNewLine
                        MensagemVarioRecibo += "Paga em: " + FormatDateTime(row.Cells("DataPagamento").Value, DateFormat.ShortDate)
                    End If
                    If row.Cells("IdPessoa").Value > 0 Then
                        MensagemVarioRecibo += vbNewLine
                        ' The client name is cut to 26 characters.
                        MensagemVarioRecibo += "Cliente [" & row.Cells("IdPessoa").Value & "] " & Mid(row.Cells("NomeCliente").Value, 1, 26)
                    End If

                    PrimeiraVez = 1
                End If


            End If
        Next

        ' Example: two checked rows that paid 30 and 20 give "TOTAL PAGO: R$ 50,00" on the
        ' culture's format.
        If totalPago > 0 Then

            Dim objCupomNaoFiscal As New cupomNaoFiscalImpressoraGenerica
            configuracoesPDV.AtivaFocuApp(Me)
            MensagemVarioRecibo += vbNewLine
            MensagemVarioRecibo += vbNewLine
            MensagemVarioRecibo += "TOTAL PAGO: R$ " + FormatNumber(totalPago, 2)
            objCupomNaoFiscal.imprimeReciboPagamento(MensagemVarioRecibo)
            configuracoesPDV.AtivaFocuApp(Me)
        Else
            MsgBox("Não foi selecionado contas pagas!", vbInformation)
        End If
    End Sub


    ''' <summary>
    ''' Collects every checked row whose amount due equals its SaldoReceber, which means nothing has
    ''' been paid on it yet, and opens a single payment dialog with Juros and Multa as 0.
    ''' </summary>
    Private Sub btPagarVariasContas_Click(sender As Object, e As EventArgs) Handles btPagarVariasContas.Click

        Dim grupoPagamento As New List(Of listaContasParaPagar)
        For Each row As DataGridViewRow In gdvContaPrincipal.Rows
            Dim chk = TryCast(row.Cells("Acoes"), DataGridViewCheckBoxCell)
            If chk IsNot Nothing AndAlso chk.Value IsNot Nothing AndAlso CBool(chk.Value) Then
                Dim pagarAgora As listaContasParaPagar = New listaContasParaPagar

                ' The operator id and the register number come from the main form and are stored
                ' on each item.
                Dim frmPrincipal = CType(Application.OpenForms("principal"), principal)

                pagarAgora.IdOperador = frmPrincipal.objOperador.IdOperador
                pagarAgora.NumeroCx = frmPrincipal.configPDV.NumeroCaixa
                pagarAgora.IdConta = row.Cells("IdContaReceber").Value
                pagarAgora.IdParcela = row.Cells("IdParcelamentoConta").Value
                pagarAgora.NumeroParcela = row.Cells("NumeroParcela").Value
                pagarAgora.Valor = If(CInt(row.Cells("NumeroParcela").Value) > 0, CDbl(row.Cells("ValorParcela").Value), CDbl(row.Cells("ValorTotal").Value))
                Dim valor As Double = If(CDbl(row.Cells("NumeroParcela").Value) > 0, CDbl(row.Cells("ValorParcela").Value), CDbl(row.Cells("ValorTotal").Value))
                Dim saldoReceber As Double = row.Cells("SaldoReceber").Value

                ' Example: an installment of 100 with SaldoReceber 100 is added. With SaldoReceber
                ' 60 it is left out without any message.
                If valor = saldoReceber Then
                    grupoPagamento.Add(pagarAgora)
                End If

            End If
        Next

        ' When no row qualifies, no dialog opens and nothing is shown.
        If grupoPagamento.Count > 0 Then

            Dim pagarRecebidas As New frm_paga_conta_receber(grupoPagamento, 0, 0, 0)
            pagarRecebidas.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Sums the amount due (ValorParcela or ValorTotal) of the checked rows into
    ''' lblTotalSelecionado. Juros and Multa are not included.
    ''' </summary>
    Private Sub somaContasSelecionadas()

        Dim total As Decimal = 0

        For Each row As DataGridViewRow In gdvContaPrincipal.Rows
            Dim chk = TryCast(row.Cells("Acoes"), DataGridViewCheckBoxCell)
            If chk.Value IsNot Nothing AndAlso CBool(chk.Value) Then
                Dim numeroParcela As Double,
                    valorParcela As Double,
                    valorTotal As Double
                ' A cell that is empty or not numeric parses as 0. A row with an empty
                ' NumeroParcela is therefore summed by its ValorTotal.
                Double.TryParse(row.Cells("NumeroParcela").Value?.ToString(), numeroParcela)
                Double.TryParse(row.Cells("ValorParcela").Value?.ToString(), valorParcela)
                Double.TryParse(row.Cells("ValorTotal").Value?.ToString(), valorTotal)

                Dim valor As Double = If(numeroParcela > 0, valorParcela, valorTotal)
                total += valor

            End If
        Next

        lblTotalSelecionado.Text = "Total Selecionado:" + vbCrLf + FormatNumber(total, 2)

    End Sub

    ''' <summary>
    ''' Checks or unchecks every row together, alternating on each click, then refreshes the
    ''' selection total.
    ''' </summary>
    Private Sub btSelecionarTodas_Click(sender As Object, e As EventArgs) Handles btSelecionarTodas.Click
        Me.marcaTodos = Not Me.marcaTodos

        For Each row As DataGridViewRow In gdvContaPrincipal.Rows
            Dim chk = TryCast(row.Cells("Acoes"), DataGridViewCheckBoxCell)
            If chk IsNot Nothing Then
                chk.Value = Me.marcaTodos
            End If
        Next

        somaContasSelecionadas()
    End Sub

End Class
