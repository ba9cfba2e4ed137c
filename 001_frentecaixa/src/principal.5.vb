' Drives the cashier form of a point-of-sale till. It handles Enter and Escape in the shared input
' box, operator exit, cancelling one item or the whole open sale, resetting per-sale state,
' checking CPF and CNPJ check digits, the periodic ERP sync, and the item-entry and wallpaper
' visuals. The meaning of the input box depends on opCaixaEntrada, and the sale items live in
' CupomFiscal, whose first item carries the SAT update number used by every SAT call here. Sync
' runs off the UI thread, so every label update goes through SetLabelText. Option Compare Text
' makes every = and <> between strings in this file case-insensitive.
Option Compare Text

Imports System.IO

Partial Public Class principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each opCaixaEntrada check below reads the field afresh rather than using ElseIf, so if an
    ''' earlier branch changes opCaixaEntrada, a later check in the same keypress sees the new
    ''' value.
    ''' </summary>
    Private Sub textCaixaEntrada_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textCaixaEntrada.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Then

            If opCaixaEntrada = OpcaoCaixaEntrada.ABRIR_CAIXA_PEDE_OPERADOR Then
                buscaOperadorNaAbertura()
            End If

            ' An empty box does nothing, non-numeric text shows an error, and a zero or negative
            ' amount falls through with no message and leaves the text in place.
            If opCaixaEntrada = OpcaoCaixaEntrada.ABRIR_CAIXA_PEDE_SUPRIMENTO Then
                If textCaixaEntrada.Text <> "" Then
                    If IsNumeric(textCaixaEntrada.Text) Then
                        If Convert.ToDecimal(textCaixaEntrada.Text) > 0 Then
                            If statusCaixa = StatusCaixa.FECHADO Then
                                ' The float receipt goes to the non-fiscal printer only when a
                                ' printer name is configured, and it is printed before the opening
                                ' is recorded.
                                If configPDV.NomeImpressoraNAOFiscal <> "" Then
                                    Dim obj_cupomNaoFiscal As New cupomNaoFiscalImpressoraGenerica
                                    obj_cupomNaoFiscal.imprimeSuprimentoInicial(textCaixaEntrada.Text, FormatDateTime(Date.Now, DateFormat.GeneralDate), configPDV.NumeroCaixa)
                                End If

                                Dim obj_bd As New BancoDeDados
                                ' A return above zero counts as success. The operator is then
                                ' reloaded to get the IdUnicoAbertura that identifies this
                                ' opening.
                                If obj_bd.registraAberturaCaixa(objOperador.IdOperador, textCaixaEntrada.Text, objOperador.NomeOperador, 0, 0, 0) > 0 Then
                                    objOperador = obj_bd.buscarOperadorAbertoFechado(False, configPDV.NumeroCaixa)
                                    idUnicoAberturaLocal = Convert.ToInt32(objOperador.IdUnicoAbertura)
                                    ' An id of 0 stops here before statusCaixa becomes ABERTO, so
                                    ' the screen stays closed even though the opening record was
                                    ' already written.
                                    If idUnicoAberturaLocal = 0 Then
                                        MsgBox("Erro ao determinar o operador de caixa, comunique o suporte técnico!", vbCritical)
                                        Exit Sub
                                    End If
                                    statusCaixa = StatusCaixa.ABERTO
                                    textCaixaEntrada.Text = ""
                                    textCaixaEntrada.Visible = False
                                    lblCaixaEntrada.Text = ""
                                    ' Passes 1, the same argument resetaControlesAbreCaixa uses
                                    ' for the open-till screen.
                                    abreTelaCaixa(1)
                                Else
                                    MsgBox("HOUVE UM ERRO, COMUNIQUE O SUPORTE, CAIXA NÃO ABERTO!", vbCritical, "")
                                    textCaixaEntrada.Text = ""
                                End If
                            Else
                                MsgBox("Caixa já está aberto!", vbInformation, "")
                                textCaixaEntrada.Text = ""
                            End If
                        End If
                    Else
                        MsgBox("SUPRIMENTO INVÁLIDO", vbCritical, "")
                    End If
                End If
            End If

            If opCaixaEntrada = OpcaoCaixaEntrada.PERGUNTA_NFP Then
                verificaDoc(textCaixaEntrada.Text)
            End If

        End If

        ' Escape cancels whichever prompt is active, and verificaStatusCaixa redraws the screen
        ' from the current status.
        If e.KeyChar = Chr(Keys.Escape) Then
            lblCaixaEntrada.Visible = False
            textCaixaEntrada.Visible = False
            lblOperador.Text = ""
            verificaStatusCaixa()
        End If

    End Sub

    ''' <summary>
    ''' Only acts when the current sale has no items and the till is open; otherwise it returns
    ''' without any message.
    ''' </summary>
    Private Sub saidaOperadora()

        If CupomFiscal.Count = 0 And statusCaixa = StatusCaixa.ABERTO Then
            Dim bd = New BancoDeDados

            If MsgBox("CONFIRMA SAIDA DE OPERADOR?", vbYesNo, "") = vbYes Then
                If bd.registraSaidaOperador(objOperador.IdOperador, objOperador.IdUnicoAbertura, 0, 0, 0, configPDV.NumeroCaixa) > 0 Then
                    ' Replaces the operator with an empty one before the screen closes. The
                    ' open/close records are then pushed straight away with the same call the
                    ' background sync uses, and its return value is not checked here.
                    objOperador = New operador
                    fechaTelaCaixa()
                    Dim integraOperadorBD As New aberturaFechamentoOperador
                    integraOperadorBD.integraAberturaFechamento()
                    MsgBox("SAÍDA DE OPERADOR EFETUADA COM SUCESSO!", vbInformation, "")
                Else
                    MsgBox("HOUVE UM ERRO, NÃO FOI EFETUADA A SAÍDA DO OPERADOR", vbCritical, "")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the item-cancel dialog modally. The numbered overload does the removal and closes that
    ''' dialog through Application.OpenForms.
    ''' </summary>
    Public Sub cancelaItem()
        If cupomAberto = True Then
            If CupomFiscal IsNot Nothing Then
                If CupomFiscal.Count > 0 Then
                    frm_cencela_item.ShowDialog()
                Else
                    MsgBox("Você precisa ter itens vendidos para conseguir cancelar algum item!", vbExclamation, "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Numbers of zero or less are ignored. The FindAll test only decides between processing the
    ''' item and showing "not found"; the loop then handles the first item with that sequence and
    ''' leaves.
    ''' </summary>
    Public Sub cancelaItem(numeroItem As Integer)
        If numeroItem > 0 Then
            If CupomFiscal.FindAll(Function(x) x.ItemSquencia = numeroItem).Count > 0 Then
                For Each itemCupom As cupomFiscal In CupomFiscal
                    If itemCupom.ItemSquencia = numeroItem Then
                        Dim senhaGEstenteExclusaoVenda As Boolean = True
                        Dim idSenhaGerente As Integer = 0
                        ' When the manager password is required, a retornoInt of zero or less
                        ' refuses the cancellation. Without the password, idSenhaGerente stays 0
                        ' and is written with the cancel record.
                        If configPDV.AtivaSenhaExclusaoVenda = "1" Then
                            Dim frm_senha_gerente As New frm_senha_gerencial(False)
                            frm_senha_gerente.ShowDialog()
                            idSenhaGerente = frm_senha_gerente.retornoInt
                            If idSenhaGerente <= 0 Then
                                senhaGEstenteExclusaoVenda = False
                            End If
                        End If
                        If senhaGEstenteExclusaoVenda Then
                            ' Mode 0 writes the cancellation to the local database first and only
                            ' then asks SAT to drop the item. If satAtivado is neither 0 nor 1,
                            ' nothing is cancelled but the display is still refreshed.
                            If satAtivado = 0 Then
                                Dim bd_local = New BancoDeDados
                                If bd_local.registraCancelamentoBancoLocalItem(itemCupom.IdCupomFiscalImpressora, itemCupom.ItemSquencia, itemCupom.CodigoProdutoRetaguarda, IIf(imprimeNaoFiscal = 0, "FF", "NF"), configPDV.NumeroCaixa, configPDV.GetIPv4Address, configPDV.GetMacAddress, Environment.MachineName, idSenhaGerente, itemCupom.ItemQtd, itemCupom.ItemValor, objOperador.IdOperador) > 0 Then
                                    Dim satVendasCancelaItem = New CFeSatFiscal
                                    ' The update number comes from the first item because all
                                    ' items of the open sale share it.
                                    Dim retornoCancelaItem As Integer = satVendasCancelaItem.cancelaItemUnicoCupomTemporario(CupomFiscal.Item(0).SatFiscalAtualizacaoNumeroCupom, itemCupom.ItemSquencia, configPDV.NumeroCaixa)
                                    ' A -1 means the local record exists but the item stays in
                                    ' CupomFiscal. Any result of 0 or more removes it.
                                    If retornoCancelaItem = -1 Then
                                        MsgBox("Item cancelado registrado em banco local, mas houve um erro ao excluir o item da venda!", MsgBoxStyle.Critical, "")
                                    End If
                                    If retornoCancelaItem >= 0 Then
                                        frm_cencela_item.textNumeroItem.Clear()
                                        ' RemoveAll changes the list being enumerated. This works
                                        ' only because Exit For leaves the loop before the
                                        ' enumerator advances again.
                                        CupomFiscal.RemoveAll(Function(x) x.ItemSquencia = numeroItem)
                                        If Application.OpenForms("frm_cencela_item") IsNot Nothing Then
                                            Application.OpenForms("frm_cencela_item").Close()
                                        End If
                                    End If
                                Else
                                    MsgBox("Erro ao excluir item da venda no banco de dados local!", vbCritical, "")
                                End If
                            ElseIf satAtivado = 1 Then
                                ' Mode 1 writes no local cancel record here and needs a result
                                ' above zero, which is stricter than mode 0's zero-or-more.
                                Dim satVendasCancelaItem = New CFeSatFiscal
                                'PARA CANCELAR ITEM SAT TEM QUE SER IGUAL AO NUMERO DO CUPOM ATUAL, NÃO TEM COMO MUDAR....
                                If CupomFiscal.Item(0).SatFiscalAtualizacaoNumeroCupom > 0 And itemCupom.ItemSquencia > 0 Then
                                    If satVendasCancelaItem.cancelaItemUnicoCupomTemporario(CupomFiscal.Item(0).SatFiscalAtualizacaoNumeroCupom, itemCupom.ItemSquencia, configPDV.NumeroCaixa) > 0 Then
                                        frm_cencela_item.textNumeroItem.Clear()
                                        ' Flags that single items were dropped from the SAT coupon
                                        ' during this sale.
                                        itensAvulsosCanceladosSat = True
                                        CupomFiscal.RemoveAll(Function(x) x.ItemSquencia = numeroItem)
                                        If Application.OpenForms("frm_cencela_item") IsNot Nothing Then
                                            Application.OpenForms("frm_cencela_item").Close()
                                        End If
                                    Else
                                        MsgBox("Erro ao excluir item da venda no banco de dados local!", vbCritical, "")
                                    End If
                                Else
                                    MsgBox("Item não excluído, sem número de atualização de cupom ou sem sequencia de item!", vbCritical, "")
                                End If
                            End If
                            Exit For
                        End If
                    End If
                Next
                ' Refreshes the display whenever the item number existed, whether or not the
                ' cancellation succeeded.
                leColecaoCupomFiscalMostraDipley()
            Else
                MsgBox("Item não encontrado!", vbCritical, "")
            End If
        End If
    End Sub

    Private Sub btCancelaCupom_Click(sender As Object, e As EventArgs)
        cancelaCupom()
    End Sub

    ''' <summary>
    ''' Writes a local cancel record for every item, then cancels the temporary SAT coupon and
    ''' resets the sale. Any negative item result blocks the SAT step, while 0 is accepted.
    ''' </summary>
    Private Sub cancelaCupom()
        If MsgBox("Confirma cancelamento do Último Cupom?", vbYesNo, "") = vbYes Then

            Dim jaRegistrouCancelamentoFiscal As Integer = 0

            Dim senhaGEstenteExclusaoVenda As Boolean = True
            Dim idSenhaGerente As Integer = 0

            If configPDV.AtivaSenhaExclusaoVenda = "1" Then
                Dim frm_senha_gerente As New frm_senha_gerencial(False)
                frm_senha_gerente.ShowDialog()
                idSenhaGerente = frm_senha_gerente.retornoInt
                If idSenhaGerente <= 0 Then
                    senhaGEstenteExclusaoVenda = False
                End If
            End If

            If senhaGEstenteExclusaoVenda Then
                'Vou fazer primeiro o registro dos cancelamentos dos itens
                'Pois os itens individuais, uma vez cancelados, não são finalizados aqui por este metodo;

                For Each item_fiscal As cupomFiscal In CupomFiscal
                    Dim BDLocalCancelaItens = New BancoDeDados
                    'Cancela todos os itens
                    If BDLocalCancelaItens.registraCancelamentoBancoLocalItem(item_fiscal.IdCupomFiscalImpressora, item_fiscal.ItemSquencia, item_fiscal.CodigoProdutoRetaguarda, IIf(imprimeNaoFiscal = 0, "FF", "NF"), configPDV.NumeroCaixa, configPDV.GetIPv4Address, configPDV.GetMacAddress, Environment.MachineName, idSenhaGerente, item_fiscal.ItemQtd, item_fiscal.ItemValor, objOperador.IdOperador) < 0 Then
                        jaRegistrouCancelamentoFiscal = -1
                    End If
                Next
                ' The item records are already written at this point, even if the check below
                ' finds no SAT coupon and only shows the notice.
                If jaRegistrouCancelamentoFiscal >= 0 Then
                    If idControleGeracaoSat > 0 Then
                        Dim obj_cfe As New CFeSatFiscal
                        ' IIf is an ordinary function, so efetuaCancelamentoCupomTemporario is
                        ' called even when the list is empty; the empty case only changes the
                        ' value to 1. A negative result leaves the sale intact with no message.
                        Dim vendaCancelada As Integer = IIf(CupomFiscal.Count > 0, obj_cfe.efetuaCancelamentoCupomTemporario(idControleGeracaoSat, configPDV.NumeroCaixa), 1)
                        If vendaCancelada >= 0 Then
                            resetaControlesAbreCaixa()
                        End If
                    Else
                        MsgBox("Atenção!" & vbCrLf & _
                               "Você não tem cupom aberto para ser cancelado!" & vbCrLf & vbCrLf & _
                               "Caso você queira cancelar o último CUPOM FISCAL, por favor, utilize a opção de cancelamento disponível no menu de FUNÇÕES.", vbInformation, "")
                    End If
                Else
                    MsgBox("Houve um erro!" & vbCrLf & "Não foi possivel gravar o cancelamento no banco de dados local!", vbCritical, "")
                End If
            End If
        End If
    End Sub

    'Responsável por resetar todos os valores de controles dos cupons após cancelamento/fechamento do cupom
    Public Sub resetaControlesAbreCaixa()
        lblNomeTotalCompra.Text = "Total da Compra"
        ' Zeroes every per-sale field. abreTelaCaixa and exibeNumeroCupomTela run last, so they
        ' redraw after CupomFiscal and numeroCupomFiscalAberto are already cleared.
        efetuaPausa = 0
        idVendaComanda = 0
        obsTicket = ""
        PrePagaPagamentoEncomendas = ""
        descontoComanda = 0
        CupomFiscal.Clear()
        sequenciaItem = 0
        cupomAberto = False
        limpaControlesAddProduto()
        lblTotalItem.Text = ""
        lblTItem.Text = ""
        lblTotalCompra.Text = ""
        numeroCupomFiscalAberto = 0
        idControleGeracaoSat = 0 'Serve para controlar o número de atualização do SAT
        idOrcamentoVenda = 0
        limpaClienteCadastro()
        abreTelaCaixa(1) 'Em aberto é = 1
        exibeNumeroCupomTela()
        ' Set to Nothing rather than emptied, so readers of itensEncomendaPosPaga must test for
        ' Nothing.
        itensEncomendaPosPaga = Nothing
        textQtd.BackColor = Color.White
    End Sub

    Public Sub verificaDoc(DOC As String)
        verificaDocPrivate(DOC)
    End Sub

    Private Sub verificaDocPrivate(doc As String)
        ' The document is first passed through configSistema.ExtractNumbers, and only its
        ' resulting length picks the check: 11 means CPF, 14 means CNPJ, and anything else is
        ' rejected.
        doc = configSistema.ExtractNumbers(doc)

        ' The emptiness test reads the input box, not the doc argument, so an empty box clears the
        ' document whatever string was passed.
        If textCaixaEntrada.Text.Trim <> "" Then
            If doc.Length = 11 Then
                If validaCpf(doc) = False Then
                    MsgBox("CPF INVÁLIDO!", vbCritical, "")
                    textCaixaEntrada.Text = ""
                    cpfOUcnpj = ""
                Else
                    cpfOUcnpj = doc
                    lblCaixaEntrada.Text = ""
                    abreTelaVender()
                End If
            ElseIf doc.Length = 14 Then
                If validaCnpj(doc) = False Then
                    MsgBox("CNPJ INVÁLIDO!", vbCritical, "")
                    textCaixaEntrada.Text = ""
                    cpfOUcnpj = ""
                Else
                    cpfOUcnpj = doc
                    lblCaixaEntrada.Text = ""
                    abreTelaVender()
                End If
            Else
                MsgBox("DOCUMENTO INVÁLIDO!", vbCritical, "")
                textCaixaEntrada.Text = ""
                cpfOUcnpj = ""
            End If

            ' Every item receives the result, including an empty string after a rejection, so a
            ' bad entry also wipes a document entered earlier.
            For Each itemCupom As cupomFiscal In CupomFiscal
                itemCupom.CnpjCpf = cpfOUcnpj
            Next
        Else
            cpfOUcnpj = ""
        End If


        ' With items in the sale, the SAT coupon is updated even with an empty document. With no
        ' items, the value only waits in cpfOUcnpj.
        If CupomFiscal.Count > 0 Then
            atualizaDocumentoCPFCNPJFiscal(cpfOUcnpj)
        End If
    End Sub

    Private Sub atualizaDocumentoCPFCNPJFiscal(doc As String)
        Dim satAtualizaCPFCNPJFiscal = New CFeSatFiscal
        ' Uses the first item's update number; a result of zero or less is reported as failure.
        If satAtualizaCPFCNPJFiscal.atualizaCPFCNPJCupom(doc, CupomFiscal.Item(0).SatFiscalAtualizacaoNumeroCupom, configPDV.NumeroCaixa) <= 0 Then
            MsgBox("Não foi possivel atualizar o CPF no cupom" & vbCrLf & "Avise o suporte técnico!", vbCritical, "")
        End If
    End Sub

    ''' <summary>
    ''' Requires at least 11 characters, or Substring throws. Val turns a non-digit into 0. Pass i=0
    ''' weights the first 9 digits 10 down to 2, and pass i=1 weights the first 10 digits 11 down to
    ''' 2.
    ''' </summary>
    Function validaCpf(CPF As String) As Boolean
        Dim sum As Integer
        Dim r As Integer
        Dim num As Integer
        For i = 0 To 1
            sum = 0
            For num = 0 To 8 + i
                sum = sum + Val(CPF.Substring(num, 1)) * (10 + i - num)
            Next num
            ' Computes 11 minus the sum mod 11. For example, a sum of 162 gives 162 mod 11 = 8, so
            ' r = 3, and that must equal the tenth digit. A result of 10 or 11 becomes 0.
            r = 11 - (sum - Int(sum / 11) * 11)
            If r = 10 Or r = 11 Then
                r = 0
            End If
            If r <> Val(CPF.Substring(9 + i, 1)) Then
                Return (False)
            End If
        Next i
        Return (True)
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean because no return type is declared. Needs 14 characters, and CInt
    ''' throws on a non-digit character. The first check digit weights digits 0–11 with
    ''' 5,4,3,2,9,8,7,6,5,4,3,2.
    ''' </summary>
    Public Function validaCnpj(cnpj As String)
        Dim numeros(13) As Integer
        Dim soma As Integer
        Dim resultado As Integer
        Dim digito As Integer
        For i As Integer = 0 To numeros.Length - 1
            numeros(i) = CInt(cnpj.Substring(i, 1))
        Next
        soma =
            numeros(0) * 5 +
            numeros(1) * 4 +
            numeros(2) * 3 +
            numeros(3) * 2 +
            numeros(4) * 9 +
            numeros(5) * 8 +
            numeros(6) * 7 +
            numeros(7) * 6 +
            numeros(8) * 5 +
            numeros(9) * 4 +
            numeros(10) * 3 +
            numeros(11) * 2

        ' Reduces the sum to its remainder mod 11. A remainder of 0 or 1 gives digit 0, otherwise
        ' 11 minus it; for example, 102 leaves 3, giving 8.
        soma = soma - (11 * (Int(soma / 11)))
        If soma = 0 Or soma = 1 Then
            resultado = 0
        Else
            resultado = 11 - soma
        End If

        If resultado = numeros(12) Then
            ' The second check digit repeats the method over digits 0–12, with weights shifted to
            ' start at 6.
            soma =
                numeros(0) * 6 +
                numeros(1) * 5 +
                numeros(2) * 4 +
                numeros(3) * 3 +
                numeros(4) * 2 +
                numeros(5) * 9 +
                numeros(6) * 8 +
                numeros(7) * 7 +
                numeros(8) * 6 +
                numeros(9) * 5 +
                numeros(10) * 4 +
                numeros(11) * 3 +
                numeros(12) * 2

            soma = soma - (11 * (Int(soma / 11)))

            If soma = 0 Or soma = 1 Then
                digito = 0
            Else
                digito = 11 - soma
            End If

            If digito = numeros(13) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Sub textPrecoUnitario_Leave(sender As Object, e As EventArgs) Handles textPrecoUnitario.Leave
        textPrecoUnitario.BackColor = Color.White
        If IsNumeric(textPrecoUnitario.Text) Then
            ' FormatNumber applies the current culture's grouping and two decimals. Non-numeric
            ' text is left as typed but still reaches somaItem.
            textPrecoUnitario.Text = FormatNumber(textPrecoUnitario.Text, 2)
        End If
        somaItem()
        bloqueiaQtdPreco()
    End Sub

    Private Sub textPrecoUnitario_Enter(sender As Object, e As EventArgs) Handles textPrecoUnitario.Enter
        textPrecoUnitario.BackColor = Color.Yellow
        textPrecoUnitario.SelectAll()
        ' Entering either quantity or price field turns it yellow and selects its text for
        ' overwriting, and bloqueiaQtdPreco runs each time.
        bloqueiaQtdPreco()
    End Sub

    Private Sub textQtd_Enter(sender As Object, e As EventArgs) Handles textQtd.Enter
        textQtd.BackColor = Color.Yellow
        textQtd.SelectAll()
        bloqueiaQtdPreco()
    End Sub

    Private Sub btConsultar_Click(sender As Object, e As EventArgs)
        Dim frm_consulta As New frm_consulta_produtos()
        frm_consulta.ShowDialog()

        ' The chosen product is used only while the till is in VENDER status and the search
        ' returned a positive code.
        If statusCaixa = StatusCaixa.VENDER Then
            If frm_consulta.codigoProd > 0 Then
                textCodigoProduto.Text = frm_consulta.codigoProd
                coletaInfoProduto()
                textCodigoProduto.Enabled = True
                frm_consulta.Close()
            End If
        End If
    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles TimerSincronizacao.Tick

        ' String.Format treats the FormatDateTime short-time text as the format string, which has
        ' no placeholders. "HH:mm" is therefore ignored, and the label shows the short time.
        lblHorario.Text = String.Format(FormatDateTime(Date.Now, 4), "HH:mm")
        If configPDV.IntegraWS = 1 Then
            ' Skipping while the worker is busy stops ticks from stacking sync runs; see the
            ' DoWork note on why IsBusy covers the whole run.
            If BackgroundWorker.IsBusy <> True Then
                ' Start the asynchronous operation.
                BackgroundWorker.RunWorkerAsync()
            End If
        Else
            lblSincronizaERP.Text = "Sincronização Não Habilitada"
            lblSincronizaERP.Text += vbNewLine
            lblSincronizaERP.Text += FormatDateTime(Date.Now, 2) & " " & FormatDateTime(Date.Now, 4)
        End If
    End Sub

    Private Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        ' DoWork starts this thread and waits for it, so IsBusy in Timer_Tick stays true while
        ' SincronizaERP is still running.
        Dim workThread As New System.Threading.Thread(AddressOf SincronizaERP)
        workThread.Start()
        workThread.Join()
    End Sub

    Public Sub SincronizaERP()
        SincronizaERPPrivate()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so UI changes go only through SetLabelText. The sync runs only on
    ''' the database server, matched by machine name or IPv4, or when SQL is configured as LOCAL.
    ''' Each step runs even if an earlier one failed.
    ''' </summary>
    Private Sub SincronizaERPPrivate()

        'Verifica se este é o servidor do banco de dados, pois a sincronização so acontece em servidores

        If configPDV.MSSQLServerServidor = Environment.MachineName Or configPDV.MSSQLServerServidor = configPDV.GetIPv4Address Or configPDV.SQLLocalouRede = "LOCAL" Then

            ' The log text is restarted with a timestamp on every run.
            logIntegracaoERP = Date.Now & vbCrLf
            SetLabelText("Sincronizando...")

            'Integração dos Pagamentos dos Cupons Fiscais Registrados nas Finalizadoras
            Dim obj_bd_local = New BancoDeDados
            SetLabelText("Enviando Finalizadoras de Cupons")
            Dim retWsFincalizadorasCupons As Integer = obj_bd_local.sobePagamentoCupons
            ' The raw result is overwritten just below: 0 stays 0, and anything else, including a
            ' positive count, is stored as -1.
            statusSincronizacaoPagamentos = retWsFincalizadorasCupons
            If retWsFincalizadorasCupons = 0 Then
                statusSincronizacaoPagamentos = 0
            Else
                statusSincronizacaoPagamentos = -1
            End If

            SetLabelText("Enviando Itens de Cupons")
            Dim retWsVenda As Integer = obj_bd_local.sobeVenda 'Envia itens de venda não integrados

            SetLabelText("Enviando Itens Cancelados")
            Dim retWsSincronizaWSCupomItensCancelados As Integer = obj_bd_local.sobeCuponsItensCancelados 'Envia itens cancelados não integrados

            SetLabelText("Enviando Cupons Cancelados")
            Dim retwsCuponsCancelados As Integer = obj_bd_local.sobeCuponsCancelados 'Envia Cupons Cancelados não integrados

            'Envio dos cupons de entrada e saida de operador
            Dim obj_ws_aberturaFechamentoOperador = New aberturaFechamentoOperador
            Dim retWsAberturaFechamentoOperador As Integer = obj_ws_aberturaFechamentoOperador.integraAberturaFechamento 'Envia entradas e saida de operador não integradas

            Dim resultadoIntegraSAT As Integer = 0
            Dim resIntegraSatCanceladas As Integer = 0
            Dim obj_sat As New CFeSatFiscal

            SetLabelText("Enviando SAT")
            resultadoIntegraSAT = obj_sat.enviaCuponsServidor
            SetLabelText("Enviando SAT Cancelados")
            resIntegraSatCanceladas = obj_sat.enviaWSCancelamentoCupomSat

            'Integra Sangrias e Suprimentos
            Dim retornoSangria As Integer = 0
            retornoSangria = New BancoDeDados().integraSangria()

            'Integra Parcelamento Carne Fidelidade
            Dim obj_carneParcelas As New parcelasCarneFidelidade
            Dim retornoCarneParcelas As Integer = 0
            SetLabelText("Enviando Fidelidade")
            retornoCarneParcelas = obj_carneParcelas.integraParcelamentoFidelidade

            'Verifica o log do Sat em REde
            Dim retornoLOGSatRede As Integer = 0
            If configPDV.SatServer = "1" Then
                SetLabelText("Verificando LOG DO SAT EM REDE")
                ' Any .txt file waiting in LOG_SAT_REDE is turned into -1, so it marks the whole
                ' run as a sync error.
                If verificaLOGSATREDE() > 0 Then
                    retornoLOGSatRede = -1
                End If
            End If

            Dim retornoPontosClientes As Integer = 0
            Dim retornoCadastroClientes As Integer = 0
            Dim retornoOrcamento As Integer = 0
            retornoCadastroClientes = obj_bd_local.sincronizaCadastrosClientes
            retornoPontosClientes = obj_bd_local.sincronizaPontuacaoClientes
            retornoOrcamento = obj_bd_local.sincronizaOrcamento
            SetLabelText("Aguarde...")
            Dim retornoLabelSincronizacao As String = ""

            'verifica status da sincronizacao
            If retWsFincalizadorasCupons < 0 Or retWsVenda < 0 Or retWsSincronizaWSCupomItensCancelados < 0 Or retwsCuponsCancelados < 0 Or retornoSangria < 0 Or retWsAberturaFechamentoOperador < 0 Or retornoCarneParcelas < 0 Or resultadoIntegraSAT < 0 Or resIntegraSatCanceladas < 0 Or retornoLOGSatRede < 0 Or retornoCadastroClientes < 0 Or retornoPontosClientes < 0 Or retornoOrcamento < 0 Then
                retornoLabelSincronizacao = "Erro na Sincronização"
            Else
                Dim somatorioItensIntegrao As Integer = retWsFincalizadorasCupons + retWsVenda + retWsSincronizaWSCupomItensCancelados + retwsCuponsCancelados + retornoSangria + retWsAberturaFechamentoOperador + retornoCarneParcelas + resultadoIntegraSAT + resIntegraSatCanceladas + retornoLOGSatRede + retornoCadastroClientes + retornoPontosClientes + retornoOrcamento
                If somatorioItensIntegrao = 0 Then
                    retornoLabelSincronizacao = "Sem Registros Para Enviar"
                Else
                    retornoLabelSincronizacao = "Sincronização em Andamento, aguarde!"
                End If

            End If
            ' Appends each step's raw return code after its short tag, so the label shows which
            ' step failed or still had records.
            retornoLabelSincronizacao += " - IV " & retWsVenda & " IC " & retWsSincronizaWSCupomItensCancelados & " CC " & retwsCuponsCancelados & " PC " & retWsFincalizadorasCupons & " SG " & retornoSangria & " IF " & retWsAberturaFechamentoOperador & " SR " & retornoLOGSatRede
            retornoLabelSincronizacao += " FI " & retornoCarneParcelas & " CL " & retornoCadastroClientes & " PO " & retornoPontosClientes & " OR " & retornoOrcamento
            retornoLabelSincronizacao += " SAT " & resultadoIntegraSAT & " SATC " & resIntegraSatCanceladas

            SetLabelText(retornoLabelSincronizacao)

        Else
            SetLabelText("Caixa em Rede, este não é o servidor")
        End If
    End Sub

    ''' <summary>
    ''' Returns a boxed 1 when the folder holds at least one .txt file, and 0 when the folder is
    ''' missing or has none.
    ''' </summary>
    Private Function verificaLOGSATREDE()
        Dim dirLogSATRede = AppDomain.CurrentDomain.BaseDirectory & "LOG_SAT_REDE\"

        If IO.Directory.Exists(dirLogSATRede) Then
            'Verifica se existe algum arquivo no diretório
            Dim arquivosSATLOG() As String = IO.Directory.GetFiles(dirLogSATRede, "*.txt")
            If arquivosSATLOG.Length > 0 Then
                Return 1
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' From another thread, re-invokes itself on the UI thread through the string delegate
    ''' frm_log_tela_carga.SetText. Control.Invoke blocks until the label is set, so sync steps and
    ''' label updates stay in order.
    ''' </summary>
    Private Sub SetLabelText(ByVal text As String)
        If (Me.lblSincronizaERP.InvokeRequired) Then
            Dim d = New frm_log_tela_carga.SetText(AddressOf SetLabelText)
            Me.lblSincronizaERP.Invoke(d, New Object() {text})
        Else
            Me.lblSincronizaERP.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Uses the same UI-thread marshalling as SetLabelText, for lblCargaAutomatica.
    ''' </summary>
    Private Sub SetLabelTextCargaAutomatica(ByVal text As String)
        If (Me.lblCargaAutomatica.InvokeRequired) Then
            Dim d = New frm_log_tela_carga.SetText(AddressOf SetLabelTextCargaAutomatica)
            Me.lblCargaAutomatica.Invoke(d, New Object() {text})
        Else
            Me.lblCargaAutomatica.Text = text
        End If
    End Sub

    Private Sub textCodigoProduto_Leave(sender As Object, e As EventArgs) Handles textCodigoProduto.Leave
        textCodigoProduto.BackColor = Color.White
    End Sub

    Private Sub exibeTipoVenda()
        ' imprimeNaoFiscal 0 shows FISCAL and 1 shows TICKET. Any other value keeps the previous
        ' text but still shows the panel.
        If imprimeNaoFiscal = 0 Then
            lblNomeTE.Text = "FISCAL"
        ElseIf imprimeNaoFiscal = 1 Then
            lblNomeTE.Text = "TICKET"
        End If
        panelNomeTopoEmissao.Visible = True
        lblNomeTE.Visible = True
    End Sub

    Public Sub ocultaExibeTipoVenda()
        lblNomeTE.Text = ""
        panelNomeTopoEmissao.Visible = False
        lblNomeTE.Visible = False
    End Sub


    Private Sub exibeOcultaRegistroItem(acao As Integer)
        '0 - oculta AÇÃO
        '1 - exibe AÇÃO
        If acao = 0 Then
            imagemInicial()
            lblCodigoItem.Visible = False
            lblDescricaoItem.Visible = False
            textDescricaoProduto.Visible = False
            lblQtdItem.Visible = False
            textQtd.Visible = False
            lblPrecoItem.Visible = False
            textPrecoUnitario.Visible = False
            lblUnd.Visible = False
            textCodigoProduto.Visible = False
            PanelTotais.Visible = False
            textCaixaEntrada.Visible = False
        Else
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\wallpapper_venda\bg_pdv.png") Then
                ' The old image is disposed only after the new one is assigned, so the control
                ' never paints a disposed image. Disposing also frees the handle and file lock
                ' that Image.FromFile holds.
                Dim imagemAnteriorVenda As Image = PictureBoxBackGroud.BackgroundImage
                PictureBoxBackGroud.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\wallpapper_venda\bg_pdv.png")
                If imagemAnteriorVenda IsNot Nothing Then imagemAnteriorVenda.Dispose()
                PictureBoxBackGroud.BackgroundImageLayout = ImageLayout.Tile
            End If
            lblCodigoItem.Visible = True
            lblDescricaoItem.Visible = True
            textDescricaoProduto.Visible = True
            lblQtdItem.Visible = True
            textQtd.Visible = True
            lblPrecoItem.Visible = True
            textPrecoUnitario.Visible = True
            lblUnd.Visible = True
            textCodigoProduto.Visible = True
            PanelTotais.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows arquivos(0), the first entry GetFiles returns, tiled as the background. An existing
    ''' but empty folder leaves the current background, and a missing folder clears it.
    ''' </summary>
    Public Sub imagemInicial()
        Dim dirFiguras As String = AppDomain.CurrentDomain.BaseDirectory & "\wallpapper\"

        If IO.Directory.Exists(dirFiguras) Then
            'Verifica se existe algum arquivo no diretório 
            Dim dirinfo As New IO.DirectoryInfo(dirFiguras)
            Dim arquivos() As IO.FileInfo = dirinfo.GetFiles("*")

            Dim bdOrdena = From e In arquivos Order By e.Name
            If arquivos.Count > 0 Then

                If arquivos.Count > 0 Then
                    Dim imagemAnterior As Image = PictureBoxBackGroud.BackgroundImage
                    PictureBoxBackGroud.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\wallpapper\" & arquivos(0).Name)
                    If imagemAnterior IsNot Nothing Then imagemAnterior.Dispose()
                    PictureBoxBackGroud.BackgroundImageLayout = ImageLayout.Tile
                End If
            End If
        Else
            PictureBoxBackGroud.BackgroundImage = Nothing
        End If
    End Sub


End Class
