' Lets the cashier choose a loyalty-card customer and pay an amount of the sale with the loyalty
' card, optionally split into installments with due dates and a cheque per installment. The
' constructor receives the amount to cover and fills the installment choices from PDV
' configuration. A customer search binds matching customers; when exactly one is found, its
' closing day is stored and the installment grid is recomputed. Selecting a customer checks the
' totals against the open payment form, hands that form a carnê when installments are configured,
' appends a FIDELIDADE entry to its list of paid values and closes this form.
Option Compare Text

Imports System.Data.SqlClient
Imports IntegracaoApiErp
Imports System.Web.Script.Serialization

Public Class frm_cartao_fidelidade
#Region "DECLARAÇÃO DE OBJETOS"
    ''' <summary>
    ''' Created with the form; the searches build their own BancoDeDados instance instead of using
    ''' this one.
    ''' </summary>
    Dim objbBanco As New BancoDeDados
    ''' <summary>
    ''' Used only for ExtractNumbers, which strips the mask characters before a CPF/CNPJ check.
    ''' </summary>
    Dim configSistema As New configSistema
    Dim configPdv As configuracoesPDV
    ''' <summary>
    ''' Payment lines passed in by the caller and kept here; the new loyalty entry is added to the
    ''' payment form's own list instead.
    ''' </summary>
    Dim listaFinalizadoras As List(Of valoresPagosPagamentoCupom)
    ''' <summary>
    ''' Amount this loyalty payment must cover. It is split into installments, checked against the
    ''' grid total, and sent as the entry value and as a parameter of the customer query.
    ''' </summary>
    Dim valorPago As Decimal = 0D
#End Region
#Region "VARIÁVEIS GLOBAIS"
    ''' <summary>
    ''' "PF" selects CPF search (14-character masked text) and "PJ" selects CNPJ search (18
    ''' characters); empty until the constructor or Load sets it.
    ''' </summary>
    Public tipoBuscaDocCliente As String
    ''' <summary>
    ''' Closing day of the single customer found by the last search; 0 means no fixed day, and the
    ''' due dates then keep today's day of month.
    ''' </summary>
    Dim diaVencimentoCliente As Integer
#End Region
#Region "CLASS"
    ''' <summary>
    ''' Row model bound to the installment grid by calculaParcela; the grid's NumeroParcela,
    ''' Vencimento and Valor cells are read back from it.
    ''' </summary>
    Public Class VencimentoParcelamentoFidelidade
        Property NumeroParcela As Integer
        Property Vencimento As String
        Property Valor As Double
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copy constructor that copies the three values into a new instance.
        ''' </summary>
        Public Sub New(ByVal vp As VencimentoParcelamentoFidelidade)
            NumeroParcela = vp.NumeroParcela
            Valor = vp.Valor
            Vencimento = vp.Vencimento
        End Sub
    End Class
#End Region
    ''' <summary>
    ''' Takes the existing payment lines and the amount to pay with the loyalty card, which has to
    ''' be set before any search because the query receives it.
    ''' </summary>
    Sub New(ByVal finalizadoras As List(Of valoresPagosPagamentoCupom), ByVal vpPago As Decimal)
        ' Essa chamada é exigida pelo designer.
        InitializeComponent()
        ' Adicione qualquer inicialização após a chamada InitializeComponent().
        dataGridClientes.ClearSelection()
        dataGridClientes.Rows.Clear()

        listaFinalizadoras = finalizadoras
        valorPago = vpPago
        ' A configured maximum of N offers choices "1x" to "Nx", with the installment count as the
        ' value; with 0 or less the dropdown is hidden and no installments are asked for.
        configPdv = New configuracoesPDV().listaConfiguracoesPDV
        If configPdv.MaximoParcelamentoCartaoFidelidade > 0 Then
            dropParcelamento.Visible = True
            Dim listaOption As List(Of numeroParcelamentoDisponivel) = New List(Of numeroParcelamentoDisponivel)
            For i As Integer = 1 To configPdv.MaximoParcelamentoCartaoFidelidade Step 1
                Dim opcao As numeroParcelamentoDisponivel = New numeroParcelamentoDisponivel
                opcao.NomeParcelamento = i & "x"
                opcao.NumeroParcela = i
                listaOption.Add(New numeroParcelamentoDisponivel(opcao))
            Next
            dropParcelamento.ValueMember = "NumeroParcela"
            dropParcelamento.DisplayMember = "NomeParcelamento"
            dropParcelamento.DataSource = listaOption
        Else
            dropParcelamento.Visible = False
        End If

        Dim principal As principal
        principal = Application.OpenForms("principal")
        ' When the main form already holds a customer document, the search runs at once, and the
        ' text length then picks the mode: 14 characters is a masked CPF, 18 a masked CNPJ.
        If principal.documentoClienteComanda <> "" Then
            buscarCliente(principal.documentoClienteComanda, 0)

            If principal.documentoClienteComanda.Length = 14 Then
                tipoBuscaDocCliente = "PF"
                ativaSelecaoTipoPESSOA()
                textDocCPFCNPJ.Text = principal.documentoClienteComanda
            ElseIf principal.documentoClienteComanda.Length = 18 Then
                tipoBuscaDocCliente = "PJ"
                ativaSelecaoTipoPESSOA()
                textDocCPFCNPJ.Text = principal.documentoClienteComanda
            End If
        End If
    End Sub
    ''' <summary>
    ''' Defaults to CPF search only when the constructor did not set a type from the main form's
    ''' document.
    ''' </summary>
    Private Sub frm_cartao_fidelidade_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        textDocCPFCNPJ.Focus()
        If tipoBuscaDocCliente = "" Then
            tipoBuscaDocCliente = "PF"
            btTipoCliente.Text = "BUSCA POR CPF ATIVADA"
            textDocCPFCNPJ.Mask = "999,999,999-99"
        End If
        textDocCPFCNPJ.Focus()
        ' Labels each installment row's button cell so a cheque can be attached.
        For Each dr As DataGridViewRow In gdvParcelamento.Rows
            dr.Cells("CHEQUEADD").Value = "Adicionar"
        Next

    End Sub

    Private Sub btSelecionarCliente_Click(sender As Object, e As EventArgs) Handles btSelecionarCliente.Click
        selectCliente()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns an empty string when every installment row is valid, otherwise the message for the
    ''' first bad row. The first loop stops at the first row whose number, value or due date does
    ''' not parse.
    ''' </summary>
    Private Function validaParcelamentoFidelidade() As String
        Dim validation As String = ""

        For Each dr As DataGridViewRow In gdvParcelamento.Rows
            If Not IsNumeric(dr.Cells("NumeroParcela").Value) Then
                validation = "Numero de parcela inválida!"
                Exit For
            End If
            If Not IsNumeric(dr.Cells("Valor").Value) Then
                validation = "Valor da parcela inválido!"
                Exit For
            End If
            If Not IsDate(dr.Cells("Vencimento").Value) Then
                validation = "Data da parcela inválida"
                Exit For
            End If
        Next

        If validation = "" Then
            Dim totalParcela As Double = 0
            For Each dr As DataGridViewRow In gdvParcelamento.Rows
                If Not IsNumeric(dr.Cells("Valor").Value) Then
                    totalParcela += 0
                Else
                    totalParcela += dr.Cells("Valor").Value
                End If
            Next
            ' Passes when the grid total falls short of the amount by at most five hundredths; the
            ' string is converted to a number, with the comma as decimal separator. With 100.00
            ' due, a total of 99.97 passes (0.03 short) but 99.90 fails (0.10 short). The next
            ' branch passes totals at least 0.01 above the amount.
            If Convert.ToDouble(valorPago) - totalParcela <= "0,05" Then
                validation = ""
            ElseIf totalParcela - Convert.ToDouble(valorPago) >= "0,01" Then
                validation = ""
            Else
                validation = "O valor digitado está menor que o valor devido!"
            End If
        End If


        Return validation
    End Function
    ''' <summary>
    ''' Builds the installment plan for the customer in the current client row and the coupon open
    ''' on the main form, and gives it to the open payment form. The function's return value is set
    ''' through its own name, and any exception is shown in a message box and returns False.
    ''' </summary>
    Private Function addCarne() As Boolean
        Try
            Dim principal As principal
            Dim carneFidelidade As carneCrediarioFidelidade

            principal = Application.OpenForms("principal")

            carneFidelidade = New carneCrediarioFidelidade
            carneFidelidade.IdCliente = dataGridClientes.CurrentRow.Cells(0).Value
            carneFidelidade.NomeCliente = dataGridClientes.CurrentRow.Cells(1).Value
            carneFidelidade.DataCompra = FormatDateTime(Date.Now, DateFormat.ShortDate)

            carneFidelidade.ParcelasDetalhadas = New List(Of parcelasCarneFidelidade)

            carneFidelidade.IdCupom = CType(Application.OpenForms("principal"), principal).numeroCupomFiscalAberto


            For Each dr As DataGridViewRow In gdvParcelamento.Rows
                Dim parcelaFidelidade As parcelasCarneFidelidade = New parcelasCarneFidelidade()

                parcelaFidelidade.NumeroParcela = dr.Cells("NumeroParcela").Value

                ' A cheque due date typed for the row takes priority and is also written back into
                ' the row's Vencimento cell; otherwise the row's own due date is used.
                If Not dr.Cells("CHEQUEVENCIMENTO").Value Is Nothing Then
                    If dr.Cells("CHEQUEVENCIMENTO").Value <> "" Then
                        parcelaFidelidade.Vencimento = FormatDateTime(dr.Cells("CHEQUEVENCIMENTO").Value, DateFormat.ShortDate)
                        dr.Cells("Vencimento").Value = parcelaFidelidade.Vencimento
                    Else
                        parcelaFidelidade.Vencimento = FormatDateTime(dr.Cells("Vencimento").Value, DateFormat.ShortDate)
                    End If
                Else
                    parcelaFidelidade.Vencimento = FormatDateTime(dr.Cells("Vencimento").Value, DateFormat.ShortDate)
                End If

                parcelaFidelidade.ValorParcela = FormatNumber(dr.Cells("Valor").Value, 2)
                ' "FF" when the main form's imprimeNaoFiscal is 0, otherwise "NF".
                parcelaFidelidade.TipoCupom = IIf(principal.imprimeNaoFiscal = 0, "FF", "NF")

                ' Empty cheque cells become empty strings, so rows without a cheque still give a
                ' complete installment.
                parcelaFidelidade.ChequeNumero = IIf(dr.Cells("CHEQUENUMERO").Value Is Nothing, "", dr.Cells("CHEQUENUMERO").Value)
                parcelaFidelidade.ChequeNomeEmitente = IIf(dr.Cells("CHEQUEEMITENTE").Value Is Nothing, "", dr.Cells("CHEQUEEMITENTE").Value)
                parcelaFidelidade.ChequeNumeroBanco = IIf(dr.Cells("CHEQUENUMEROBANCO").Value Is Nothing, "", dr.Cells("CHEQUENUMEROBANCO").Value)

                carneFidelidade.ParcelasDetalhadas.Add(New parcelasCarneFidelidade(parcelaFidelidade))
            Next

            With CType(Application.OpenForms("frm_pagamento_cupom"), frm_pagamento_cupom)
                .carneLojaFidelidade = carneFidelidade
                addCarne = True
            End With
        Catch ex As Exception
            MsgBox("ERRO GERAÇÃO DO CARNE FIDELIDADE: " & vbNewLine & ex.ToString)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Builds the FIDELIDADE payment line from the customer in the current client row. When
    ''' installments are configured, a count must be chosen, the grid must pass
    ''' validaParcelamentoFidelidade, and the carnê must be built before the line is added.
    ''' </summary>
    Private Sub addPagamento()
        Dim idCliente As Integer = dataGridClientes.CurrentRow.Cells(0).Value
        Dim documentoCliente As String = dataGridClientes.CurrentRow.Cells(2).Value
        Dim diaVencimento As Integer


        ' Bandeira and authorization are 0 because this payment has no card network.
        Dim vpFidelidade As valoresPagosPagamentoCupom = New valoresPagosPagamentoCupom()
        vpFidelidade.CodigoBandeira = 0
        vpFidelidade.NomeFormaPagamento = "FIDELIDADE"
        vpFidelidade.DocumentoClienteFidelidade = documentoCliente
        vpFidelidade.IdClienteFidelidade = idCliente
        vpFidelidade.NomeClienteFidelidade = dataGridClientes.CurrentRow.Cells(1).Value
        vpFidelidade.NumeroAutorizacao = 0

        vpFidelidade.NumeroParcelamento = dropParcelamento.SelectedValue
        vpFidelidade.Valor = valorPago

        Dim auxConfigPdv As configuracoesPDV
        ' Configuration is read again here instead of reusing configPdv from the constructor.
        auxConfigPdv = New configuracoesPDV().listaConfiguracoesPDV

        Dim permitProceed As Boolean = False
        If auxConfigPdv.MaximoParcelamentoCartaoFidelidade > 0 Then
            'tem que ser maior que zero
            'validar todos os valores do parcelamento -> valor, vencimento e numero
            If dropParcelamento.SelectedValue > 0 Then
                Dim msgValidateParcelamento As String = validaParcelamentoFidelidade()
                If msgValidateParcelamento = "" Then
                    vpFidelidade.NumeroParcelamento = dropParcelamento.SelectedValue

                    permitProceed = addCarne()
                Else
                    permitProceed = False
                    MsgBox(msgValidateParcelamento, MsgBoxStyle.Critical, "")
                End If
            Else
                permitProceed = False
                dropParcelamento.Focus()
                MsgBox("Selecione o parcelamento", MsgBoxStyle.Critical, "")
            End If
        Else
            ' Without installment configuration the payment goes through with no grid check and no
            ' carnê.
            permitProceed = True
        End If

        If permitProceed Then

            Dim frmPagamento As frm_pagamento_cupom
            frmPagamento = Application.OpenForms("frm_pagamento_cupom")
            frmPagamento.lblCliente.Text = dataGridClientes.CurrentRow.Cells(0).Value
            frmPagamento.lblNomeCliente.Text = dataGridClientes.CurrentRow.Cells(1).Value

            ' The sequence continues the payment form's numbering: with two lines already paid,
            ' this one gets 3.
            vpFidelidade.Sequencia = frmPagamento.listaValoresPagoCupom.Count + 1
            frmPagamento.listaValoresPagoCupom.Add(New valoresPagosPagamentoCupom(vpFidelidade))
            frmPagamento.textCartaoFidelidade.Focus()
            ' Rebinding and re-summing make the payment form show the new line and the updated
            ' totals before this form closes.
            frmPagamento.bindValoresPagos()
            frmPagamento.somaValores()

            diaVencimento = dataGridClientes.CurrentRow.Cells("DiaFechamentoFidelidade").Value

            ' Tells the payment form that a finalizer has already been added.
            frmPagamento.jaAdicionadoFinalizadora = True

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shortcuts: F2 selects the customer, F4 or Esc closes, F5 searches the typed document once
    ''' the mask is full, and F7 opens the customer consultation.
    ''' </summary>
    Private Sub frm_cartao_fidelidade_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            selectCliente()
        End If
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            If textDocCPFCNPJ.MaskCompleted Then
                buscarCliente(textDocCPFCNPJ.Text, 0)
            End If
        End If
        If e.KeyCode = Keys.F7 Then
            buscaCliente()
        End If
    End Sub
    ''' <summary>
    ''' Entry point for every select action: button, double-click, F2 and Enter. It first asks the
    ''' payment form whether the amounts typed in the installment grid, added to its other values,
    ''' stay within the sale total. Non-numeric cells count as zero.
    ''' </summary>
    Public Sub selectCliente()
        Dim frmPagamento As frm_pagamento_cupom = Application.OpenForms("frm_pagamento_cupom")
        Dim valorDigitadoDetalhado As Double = 0
        For Each dr As DataGridViewRow In gdvParcelamento.Rows
            valorDigitadoDetalhado += IIf(IsNumeric(dr.Cells("Valor").Value), dr.Cells("Valor").Value, 0)
        Next

        If frmPagamento.validaValoresFidelidade(valorDigitadoDetalhado) Then
            'seleciona cliente 
            If configPdv.MaximoParcelamentoCartaoFidelidade <= 0 OrElse dropParcelamento.SelectedValue > 0 Then
                selectClientePrivate()
            Else
                MsgBox("SELECIONE A QUANTIDADE DE PARCELAS!", vbInformation, "")
            End If
        Else
            MsgBox("O VALOR QUE ESTÁ INFORMANDO NO FIDELIDADE SOMADO AOS DEMAIS VALORES QUE TAMBÉM JÁ INFORMOU, SUPERA O VALOR TOTAL DA COMPRA!", vbInformation, "")
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when the search bound no customers, since addPagamento reads the current row.
    ''' </summary>
    Private Sub selectClientePrivate()
        If dataGridClientes.RowCount > 0 Then
            addPagamento()
        End If
    End Sub

    Private Sub dataGridClientes_DoubleClick(sender As Object, e As EventArgs) Handles dataGridClientes.DoubleClick
        selectCliente()
    End Sub
    ''' <summary>
    ''' Rebuilds the installment grid from valorPago, the selected count and the customer's closing
    ''' day. If any row already has a cheque number, it asks first, because rebinding the grid
    ''' discards all cheque data typed in it.
    ''' </summary>
    Private Sub calculaParcela()
        Dim checkChequeInformedMessage As Integer = 0
        For Each dr As DataGridViewRow In gdvParcelamento.Rows
            If dr.Cells("CHEQUENUMERO").Value <> "" Then
                checkChequeInformedMessage = 1
                Exit For
            End If
        Next
        If checkChequeInformedMessage = 1 Then
            Dim respostaAlteraCheques As MsgBoxResult
            respostaAlteraCheques = MsgBox("ATENÇÃO!" & vbNewLine & "VOCÊ ADICIONOU CHEQUES, tem certeza que deseja alterar as parcelas? caso confirme essa operação, os dados dos cheques já informados serão apagados e terá que digitar novamente, ok?", vbYesNo + vbInformation, "")
            If respostaAlteraCheques = vbYes Then
                checkChequeInformedMessage = 0
            End If
        End If
        If checkChequeInformedMessage = 0 Then
            If dropParcelamento.SelectedValue > 0 Then

                Dim valorParcela As Decimal
                Dim valoraCompararParcelas As Double = 0
                Dim listaParcela As List(Of VencimentoParcelamentoFidelidade) = New List(Of VencimentoParcelamentoFidelidade)
                ' With 100.00 and 3 installments each row gets 33.33, adding up to 99.99; the 0.01
                ' difference is then added to the first installment, giving 33.34.
                valorParcela = valorPago / dropParcelamento.SelectedValue
                For p As Integer = 1 To dropParcelamento.SelectedValue Step 1
                    Dim vp As VencimentoParcelamentoFidelidade = New VencimentoParcelamentoFidelidade()
                    vp.NumeroParcela = p
                    vp.Valor = FormatNumber(valorParcela, 2)
                    valoraCompararParcelas += vp.Valor

                    Dim dataVencimento As Date
                    dataVencimento = Date.Now

                    ' Installment p falls due p months from today.
                    dataVencimento = dataVencimento.AddMonths(p)
                    ' With a closing day set, the day is moved to that day and clamped to the
                    ' month's last day: day 31 becomes the 30th in April and the 28th or 29th in
                    ' February. The date is rebuilt from a day/month/year string.
                    If diaVencimentoCliente > 0 Then
                        If diaVencimentoCliente > Date.DaysInMonth(dataVencimento.Year, dataVencimento.Month) Then
                            dataVencimento = Date.DaysInMonth(dataVencimento.Year, dataVencimento.Month) & "/" & dataVencimento.Month & "/" & dataVencimento.Year
                        Else
                            dataVencimento = diaVencimentoCliente & "/" & dataVencimento.Month & "/" & dataVencimento.Year
                        End If
                    End If
                    ' If moving the day put the date in the past, p more months are added.
                    If DateTime.Compare(dataVencimento, Date.Now) < 0 Then
                        dataVencimento = dataVencimento.AddMonths(p)
                    End If
                    vp.Vencimento = FormatDateTime(dataVencimento, DateFormat.ShortDate)
                    listaParcela.Add(vp)
                Next
                ' Rounding each installment to two decimals can leave the sum off by cents; the
                ' whole difference, positive or negative, goes into the first installment so the
                ' grid adds up to valorPago.
                Dim diferencaComValoresParaComparar As Double = valorPago - valoraCompararParcelas
                If diferencaComValoresParaComparar > 0 Then
                    listaParcela(0).Valor = FormatNumber(listaParcela(0).Valor + diferencaComValoresParaComparar, 2)
                ElseIf diferencaComValoresParaComparar < 0 Then
                    diferencaComValoresParaComparar = diferencaComValoresParaComparar * -1
                    listaParcela(0).Valor = FormatNumber(listaParcela(0).Valor - diferencaComValoresParaComparar, 2)
                End If

                gdvParcelamento.DataSource = listaParcela
                gdvParcelamento.AutoGenerateColumns = False

                ' Rebinding creates new rows, so the cheque button label must be set again.
                For Each dr As DataGridViewRow In gdvParcelamento.Rows
                    dr.Cells("CHEQUEADD").Value = "Adicionar"
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Changing the count recalculates the grid at once, with the cheque warning when cheques
    ''' exist.
    ''' </summary>
    Private Sub dropParcelamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dropParcelamento.SelectedIndexChanged
        calculaParcela()
    End Sub


    Private Sub btBuscarCliente_Click(sender As Object, e As EventArgs) Handles btBuscarCliente.Click
        If textDocCPFCNPJ.MaskCompleted Then
            buscarCliente(textDocCPFCNPJ.Text, 0)
        Else
            MsgBox("CPF/CNPJ Incorreto!", vbInformation, "")
        End If
    End Sub
    ''' <summary>
    ''' Public entry used by the constructor and the consultation flow. A document search needs a
    ''' valid CPF/CNPJ; an id above zero searches by id whatever the document is.
    ''' </summary>
    Public Sub buscarCliente(ByVal documento As String, ByVal idCliente As Integer)
        buscarClientePrivate(documento, idCliente)
    End Sub
    Private Sub buscarClientePrivate(ByVal documento As String, ByVal idCliente As Integer)
        Dim docValido As Boolean

        Dim principal As principal = Application.OpenForms("principal")

        ' The length of the masked text chooses the check: 14 characters for a CPF, 18 for a CNPJ;
        ' any other length leaves docValido False.
        If documento.Length = 14 Then
            docValido = principal.validaCpf(configSistema.ExtractNumbers(documento))

        ElseIf documento.Length = 18 Then
            docValido = principal.validaCnpj(configSistema.ExtractNumbers(documento))
        End If
        If docValido Or idCliente > 0 Then
            ' Buttons and the installment dropdown stay disabled while the query runs, so nothing
            ' can be selected or recalculated mid-search.
            btBuscarCliente.Enabled = False
            btSelecionarCliente.Enabled = False
            btFechar.Enabled = False
            btTipoCliente.Enabled = False
            dropParcelamento.Enabled = False

            Dim bancoDados As BancoDeDados = New BancoDeDados()
            Dim listaClientes As List(Of clientePDV) = New List(Of clientePDV)

            ' The id takes priority over the document when both are available.
            If idCliente > 0 Then
                listaClientes = bancoDados.buscaClienteFidelidade("", "", idCliente, valorPago)
            ElseIf docValido Then
                listaClientes = bancoDados.buscaClienteFidelidade("", documento, idCliente, valorPago)
            End If

            ' Only a single match sets the closing day and recalculates the installments. With
            ' several matches or none, the previous closing day and grid are kept.
            If listaClientes.Count = 1 Then
                diaVencimentoCliente = listaClientes.Item(0).DiaFechamentoFidelidade
                calculaParcela()
            End If
            dataGridClientes.AutoGenerateColumns = False
            dataGridClientes.DataSource = listaClientes

            btBuscarCliente.Enabled = True
            btFechar.Enabled = True
            btSelecionarCliente.Enabled = True
            btTipoCliente.Enabled = True
            dropParcelamento.Enabled = True
        Else
            MsgBox("CPF/CNPJ Incorreto!", vbInformation, "")
        End If

    End Sub
    ''' <summary>
    ''' Toggles between CPF and CNPJ search and clears the text so no digits from the other mask
    ''' remain.
    ''' </summary>
    Private Sub btTipoCliente_Click(sender As Object, e As EventArgs) Handles btTipoCliente.Click
        textDocCPFCNPJ.Text = ""

        If tipoBuscaDocCliente = "PF" Then
            tipoBuscaDocCliente = "PJ"
        ElseIf tipoBuscaDocCliente = "PJ" Then
            tipoBuscaDocCliente = "PF"
        End If
        ativaSelecaoTipoPESSOA()
    End Sub
    ''' <summary>
    ''' The masks produce the 14- and 18-character texts that the length checks elsewhere rely on.
    ''' </summary>
    Public Sub ativaSelecaoTipoPESSOA()

        If tipoBuscaDocCliente = "PF" Then
            btTipoCliente.Text = "BUSCA POR CPF ATIVADA"
            textDocCPFCNPJ.Mask = "000,000,000-00"
        ElseIf tipoBuscaDocCliente = "PJ" Then
            btTipoCliente.Text = "BUSCA POR CNPJ ATIVADA"
            textDocCPFCNPJ.Mask = "00,000,000/0000-00"
        End If
        textDocCPFCNPJ.Focus()
    End Sub

    Private Sub btConsultarCliente_Click(sender As Object, e As EventArgs) Handles btConsultarCliente.Click
        buscaCliente()
    End Sub
    ''' <summary>
    ''' Opens the consultation dialog modally. When a document comes back, it sets the search type
    ''' from its length, shows it in the masked box and searches with the returned id as well.
    ''' </summary>
    Private Sub buscaCliente()
        Dim frmConsultaCliente As frm_consultar_cliente = New frm_consultar_cliente()
        frmConsultaCliente.ShowDialog()
        If frmConsultaCliente.documentoSelecionado IsNot Nothing Or IsNumeric(frmConsultaCliente.documentoSelecionado) Then
            If frmConsultaCliente.documentoSelecionado.Length = 14 Then
                tipoBuscaDocCliente = "PF"
            ElseIf frmConsultaCliente.documentoSelecionado.Length = 18 Then
                tipoBuscaDocCliente = "PJ"
            End If
            ativaSelecaoTipoPESSOA()

            textDocCPFCNPJ.Text = frmConsultaCliente.documentoSelecionado
            buscarCliente(textDocCPFCNPJ.Text, frmConsultaCliente.idClienteSelecionado)
        End If
    End Sub
    Private Sub dataGridClientes_KeyUp(sender As Object, e As KeyEventArgs) Handles dataGridClientes.KeyUp
        If e.KeyCode = Keys.F2 Then
            selectCliente()
        End If
    End Sub

    ''' <summary>
    ''' Enter is caught in PreviewKeyDown so it selects the customer before the grid handles the
    ''' key.
    ''' </summary>
    Private Sub dataGridClientes_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dataGridClientes.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            selectCliente()
        End If
    End Sub

    Private Sub textDocCPFCNPJ_KeyDown(sender As Object, e As KeyEventArgs) Handles textDocCPFCNPJ.KeyDown
        If e.KeyCode = Keys.Enter Then
            selectCliente()
        End If
    End Sub

    ''' <summary>
    ''' Only the CHEQUEADD button column in data rows reacts; clicks on the header row (index -1)
    ''' are ignored.
    ''' </summary>
    Private Sub gdvParcelamento_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvParcelamento.CellContentClick
        If Not e.RowIndex = -1 Then
            'VERIFICA QUAL BOTÃO ESTÁ SENDO ACIONADO
            If e.ColumnIndex = gdvParcelamento.Columns("CHEQUEADD").Index Then ''a button column

                ' With a cheque number and issuer already filled in, the button offers to remove
                ' the cheque and clears its three fields after confirmation.
                If gdvParcelamento.CurrentRow.Cells("CHEQUENUMERO").Value <> "" And gdvParcelamento.CurrentRow.Cells("CHEQUEEMITENTE").Value <> "" Then
                    Dim resposta As MsgBoxResult
                    resposta = MsgBox("Confirma remover o cheque associado a essa parcela?", vbYesNo, "")
                    If resposta = vbYes Then
                        gdvParcelamento.CurrentRow.Cells("CHEQUENUMERO").Value = ""
                        gdvParcelamento.CurrentRow.Cells("CHEQUEEMITENTE").Value = ""
                        gdvParcelamento.CurrentRow.Cells("CHEQUENUMEROBANCO").Value = ""
                        gdvParcelamento.CurrentRow.Cells("CHEQUEADD").Value = "Adicionar"
                    End If
                Else

                    'se me encontrar o parcelamento, caso eu não tenha cadastrado ainda, vou usar esse parcelamento aqui para poder o cliente configurar o cheque dele para esse parcelamento
                    Dim frmChequeFidelidade As frm_pagamento_fidelidade_cheque
                    ' Otherwise the cheque dialog opens for this installment's number and due
                    ' date, but only when the due date is filled and parses as a date.
                    Dim numeroParcela As Integer = gdvParcelamento.CurrentRow.Cells("NumeroParcela").Value
                    Dim vencimentoParcela As String = gdvParcelamento.CurrentRow.Cells("Vencimento").Value
                    If Not vencimentoParcela = "" Then

                        If IsDate(vencimentoParcela) Then
                            frmChequeFidelidade = New frm_pagamento_fidelidade_cheque(numeroParcela, vencimentoParcela)
                            frmChequeFidelidade.ShowDialog()
                        Else
                            MsgBox("Data da parcela inválida", vbCritical, "")
                        End If

                    End If
                End If
            End If

        End If
    End Sub

End Class
