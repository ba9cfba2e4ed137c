Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class principal

    ''' <summary>
    ''' Asks the back office (ApiGeneral) whether the organisation and branch of the settings may
    ''' use the program. Unless the answer says active, the operator is told and the program ends.
    ''' Reads the settings itself, because configPDV is not loaded yet when the constructor runs.
    ''' </summary>
    Public Sub verificaStatusOrganizacao()
        Dim mensagem As String
        Try
            Dim config As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            Dim apiGeneral As New ServiceReferenceApiGeneral.ApiGeneralSoapClient("ApiGeneralSoap", config.EndPointApiGeneral)
            Dim retorno As ServiceReferenceApiGeneral.RetornoStatusOrganizacaoV2 = apiGeneral.verificaStatusOrganizacaoV3(config.IdOrganizacao, config.IdFilial)
            If retorno IsNot Nothing AndAlso retorno.Ativa Then
                Exit Sub
            End If
            mensagem = If(retorno Is Nothing, "", retorno.Mensagem)
        Catch ex As Exception
            mensagem = "Não foi possível verificar a situação da organização: " & ex.Message
        End Try
        ' The form's timers stop first: nothing else may run while the operator reads the message.
        components.Dispose()
        MsgBox("Organização bloqueada para uso do Frente de Caixa." & vbNewLine & mensagem, MsgBoxStyle.Critical, "Frente de Caixa")
        Environment.Exit(0)
    End Sub

    Private Sub TimerVerificaStatusOrganizacao_Tick(sender As Object, e As EventArgs) Handles TimerVerificaStatusOrganizacao.Tick
        If Not BackgroundWorkerVerificaStatusOrganizacao.IsBusy Then
            BackgroundWorkerVerificaStatusOrganizacao.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorkerVerificaStatusOrganizacao_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerVerificaStatusOrganizacao.DoWork
        verificaStatusOrganizacao()
    End Sub

    ''' <summary>
    ''' Asks the checkout scale on the serial port for the weight (ENQ) and puts it, in kg, in the
    ''' item quantity. With msgBoxDadosRetornadoBalanca = 1 (the settings and Funções test buttons)
    ''' the raw reply is shown as well.
    ''' </summary>
    Public Sub leBalanca(porta As String, baudRate As String, qtdBits As String)
        Try
            If portaCom Is Nothing OrElse portaCom.PortName <> porta Then
                If portaCom IsNot Nothing Then portaCom.Close()
                portaCom = New SerialPort(porta, CInt(baudRate), Parity.None, CInt(qtdBits), StopBits.One)
            End If
            If Not portaCom.IsOpen Then
                portaCom.Open()
            End If
            portaCom.DiscardInBuffer()
            portaCom.Write(Chr(5))
            Thread.Sleep(If(IsNumeric(configPDV.BalancaCheckoutVelocidadeLeitura), CInt(configPDV.BalancaCheckoutVelocidadeLeitura), 300))
            Dim dados As String = portaCom.ReadExisting()
            If msgBoxDadosRetornadoBalanca = 1 Then
                MsgBox("Dados retornados pela balança: " & dados, MsgBoxStyle.Information, "")
            End If
            ' The scale answers STX, the weight and ETX: "01.250" in kg, or "01250" in grams.
            Dim peso As Match = Regex.Match(dados, "\d+([.,]\d+)?")
            If peso.Success Then
                Dim kg As Double = If(peso.Groups(1).Success, Double.Parse(peso.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture), CDbl(peso.Value) / 1000)
                If kg > 0 Then
                    textQtd.Text = FormatNumber(kg, 3)
                Else
                    MsgBox("Balança sem peso!", MsgBoxStyle.Exclamation, "")
                End If
            Else
                MsgBox("Balança não retornou o peso!", MsgBoxStyle.Exclamation, "")
            End If
        Catch ex As Exception
            MsgBox("Erro ao ler a balança na porta " & porta & ": " & ex.Message, MsgBoxStyle.Critical, "")
        End Try
    End Sub

    Private Sub btMinimize_Click(sender As Object, e As EventArgs) Handles btMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub textCodigoProduto_Enter(sender As Object, e As EventArgs) Handles textCodigoProduto.Enter
        textCodigoProduto.BackColor = Color.Yellow
        textCodigoProduto.SelectAll()
    End Sub

    Private Sub textQtd_Leave(sender As Object, e As EventArgs) Handles textQtd.Leave
        textQtd.BackColor = Color.White
        somaItem()
        bloqueiaQtdPreco()
    End Sub

    Private Sub textPrecoUnitario_DoubleClick(sender As Object, e As EventArgs) Handles textPrecoUnitario.DoubleClick
        textPrecoUnitario.SelectAll()
    End Sub

    ''' <summary>
    ''' While a question is still asked (its label shown), the answer box takes the focus back.
    ''' Deferred, since focus must not be set inside Leave.
    ''' </summary>
    Private Sub textCaixaEntrada_Leave(sender As Object, e As EventArgs) Handles textCaixaEntrada.Leave
        If Not IsHandleCreated Then Exit Sub
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             If textCaixaEntrada.Visible And lblCaixaEntrada.Visible Then textCaixaEntrada.Focus()
                                         End Sub))
    End Sub

    ''' <summary>
    ''' Once, 10 s after start: programs opened with the system may have taken the front, so the
    ''' till takes it back as principal_Load does.
    ''' </summary>
    Private Sub TimerLoadFCX_Tick(sender As Object, e As EventArgs) Handles TimerLoadFCX.Tick
        TimerLoadFCX.Enabled = False
        Me.TopMost = True
        configuracoesPDV.AtivaFocuApp(Me)
        Me.TopMost = False
    End Sub

    Private Sub TimerAtualizaEstoqueItens_Tick(sender As Object, e As EventArgs) Handles TimerAtualizaEstoqueItens.Tick
        If configPDV.AtivaIntegracaoEstoque = "1" And Not BackgroundWorkerAtualizaEstoqueProdutos.IsBusy Then
            BackgroundWorkerAtualizaEstoqueProdutos.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorkerAtualizaEstoqueProdutos_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerAtualizaEstoqueProdutos.DoWork
        Dim bd As New BancoDeDados
        bd.atualizaEstoqueItens()
    End Sub

    Private Sub TimerCargaAutomaticaProdutos_Tick(sender As Object, e As EventArgs) Handles TimerCargaAutomaticaProdutos.Tick
        If configPDV.QtdItensCargaAutomatica > 0 And Not BackgroundWorkerCargaProdutosAutomatica.IsBusy Then
            BackgroundWorkerCargaProdutosAutomatica.RunWorkerAsync(configPDV.QtdItensCargaAutomatica)
        End If
    End Sub

    Private Sub BackgroundWorkerCargaProdutosAutomatica_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerCargaProdutosAutomatica.DoWork
        SetLabelTextCargaAutomatica("Carga automática em andamento...")
        Dim retorno As String = New BancoDeDados().cargaAutomaticaProdutos(e.Argument)
        qtdCarasAutomaticasDesdQueProgramaFoiAberto += 1
        SetLabelTextCargaAutomatica(retorno & " (" & qtdCarasAutomaticasDesdQueProgramaFoiAberto & "ª carga), próxima às " & Date.Now.AddMilliseconds(TimerCargaAutomaticaProdutos.Interval).ToShortTimeString)
    End Sub

    ''' <summary>
    ''' Encomenda slips left as text in the local printing folder go to the receipt printer and
    ''' are removed once printed; the timer waits while they print.
    ''' </summary>
    Private Sub TimerMonitoraDiretorioImpressao_Tick(sender As Object, e As EventArgs) Handles TimerMonitoraDiretorioImpressao.Tick
        If configPDV.AtivaDiretorioImpressaoLocalParaEncomenda = "1" AndAlso IO.Directory.Exists(configPDV.DiretorioImpressaoLocalParaEncomenda) Then
            TimerMonitoraDiretorioImpressao.Enabled = False
            Try
                For Each arquivo As String In IO.Directory.GetFiles(configPDV.DiretorioImpressaoLocalParaEncomenda, "*.txt")
                    If New cupomNaoFiscalImpressoraGenerica().ImprimeCupomGenerico(IO.File.ReadAllText(arquivo), configPDV.NomeImpressoraNAOFiscal) = 1 Then
                        IO.File.Delete(arquivo)
                    End If
                Next
            Catch ex As Exception
                configuracoesPDV.gravaLogLocal("ERRO AO IMPRIMIR ENCOMENDA DO DIRETÓRIO LOCAL: " & ex.ToString)
            End Try
            TimerMonitoraDiretorioImpressao.Enabled = True
        End If
    End Sub

    Private Sub TimerLeDiretorioNFCE_Tick(sender As Object, e As EventArgs) Handles TimerLeDiretorioNFCE.Tick
        If Not BackgroundWorkerDiretorioImpressaoNFCE.IsBusy Then
            BackgroundWorkerDiretorioImpressaoNFCE.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Prints each NFC-e PDF that salvaNFCeParaImpressao left in IMPRESSAO_NFCE and removes it; a
    ''' failed print is logged (the NFC-e is reprinted from F6 > Alt+N).
    ''' </summary>
    Private Sub BackgroundWorkerDiretorioImpressaoNFCE_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerDiretorioImpressaoNFCE.DoWork
        Dim diretorio As String = AppDomain.CurrentDomain.BaseDirectory & "IMPRESSAO_NFCE\"
        If IO.Directory.Exists(diretorio) Then
            For Each arquivo As String In IO.Directory.GetFiles(diretorio, "*.pdf")
                Dim retorno As String = New cupomNaoFiscalImpressoraGenerica().imprimirPDF(arquivo, configPDV.NomeImpressoraNAOFiscal)
                If retorno <> "OK" Then
                    configuracoesPDV.gravaLogLocal("NFCE NÃO IMPRESSA " & arquivo & ": " & retorno)
                End If
                IO.File.Delete(arquivo)
            Next
        End If
    End Sub

    ''' <summary>
    ''' SAT in network (started by enviaSATRede): the SAT server sends the tills' sales and
    ''' cancellations, a till reads the replies left for it.
    ''' </summary>
    Private Sub TimerMonitoraSAT_Tick(sender As Object, e As EventArgs) Handles TimerMonitoraSAT.Tick
        If configPDV.SatServer = 1 Then
            If Not BackgroundWorkerSatRedeEnvia.IsBusy Then BackgroundWorkerSatRedeEnvia.RunWorkerAsync()
        ElseIf Not BackgroundWorkerSatRedeRecebe.IsBusy Then
            BackgroundWorkerSatRedeRecebe.RunWorkerAsync()
        End If
        If Not BackgroundWorkerEnviaRecebeCancelamentos.IsBusy Then
            BackgroundWorkerEnviaRecebeCancelamentos.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorkerSatRedeEnvia_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerSatRedeEnvia.DoWork
        Dim sat As New CFeSatFiscal
        sat.enviaSatRedeSatServer()
    End Sub

    Private Sub BackgroundWorkerSatRedeRecebe_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerSatRedeRecebe.DoWork
        Dim sat As New CFeSatFiscal
        sat.recebeSatRedeSatServer()
    End Sub

    Private Sub BackgroundWorkerEnviaRecebeCancelamentos_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerEnviaRecebeCancelamentos.DoWork
        Dim sat As New CFeSatFiscal
        If configPDV.SatServer = 1 Then
            sat.enviaCancelamentoSatRede()
        Else
            sat.trataRetornoCancelamentoSATRede()
        End If
    End Sub
End Class
