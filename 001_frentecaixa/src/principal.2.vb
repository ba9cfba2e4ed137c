' Option Compare Text makes the form's =, <> and Select Case string tests case-insensitive, so
' "ok" or "daruma" also match, while String.IndexOf calls stay case-sensitive. This form keeps the
' till's sale state and runs its startup. Load validates or restores the config file, reads
' configPDV, sets the timers, checks the store and till ids, and loads the operator session to
' open or close the till screen. By the configured printer name it then loads a printer library or
' starts the network SAT exchange. enviaSATRede sets up the shared SAT folders for the server or
' client role and starts TimerMonitoraSAT. preparaVendaF3F8 starts a new sale or resets item
' entry, depending on cupomAberto.
Option Compare Text

Imports System.Drawing.Color
Imports System.Drawing.Image
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Threading

Imports System.IO
Imports System.Net.Http
Imports Newtonsoft.Json
Imports frente_caixa.PreVendasBuscaLista
Imports System.Web.Script.Serialization

Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Partial Public Class principal
    Inherits System.Windows.Forms.Form

    Public CupomFiscal As New List(Of cupomFiscal)
    ''' <summary>
    ''' preparaVendaF3F8 reads this flag: False starts a new sale, True only resets the item entry
    ''' controls.
    ''' </summary>
    Public cupomAberto As Boolean = False
    ''' <summary>
    ''' principal_Load replaces this with the operator found for this till; an IdOperador of 0 there
    ''' means no open session.
    ''' </summary>
    Public objOperador As New operador
    Public sequenciaItem As Integer = 0
    Dim objProduto As New produtoPDV
    Public imprimeNaoFiscal As Integer = 0

    Public idNumeroECF As Integer = 0
    Public codigoVendedor As Integer = 0

    Public itensAvulsosCanceladosSat As Boolean = False
    Public descontoComanda As Double = 0
    Public arquivosSATRede As New List(Of CFeSatFiscal.contaEnviosSATRede)
    Public importaIdOS As Integer = 0
    Public statusSincronizacaoPagamentos As Integer = -1
    Public idOrcamentoVenda As Integer = 0
    Public idClienteEntregaOrcamento As Integer = 0
    Public idClienteCadastro As Integer = 0
    Public cpfClienteCadastro As String = ""
    Public nomeClienteCadastro As String = ""
    Public saldoClienteEmPontos As Double = 0
    Public saldoClienteEmValor As Double = 0
    ''' <summary>
    ''' principal_Load fills this from configPDV.SatFiscalUltimaSessaoControle.
    ''' </summary>
    Public numeroUltimaSessaoSAT As Integer = 0
    Public Sub New()
        ' Mono's HttpWebRequest resumes on the UI context that a service call made on this thread
        ' blocks, so the call stalls until its timeout; no code here needs that context.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' The form's own constructor already installed one on this thread.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' Esta chamada é exigida pelo designer.
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer controls already exist, and before the
        ' Load event fires.
        verificaStatusOrganizacao()
        ' Adicione qualquer inicialização após a chamada InitializeComponent().
    End Sub
    Private produtoBalanca As Integer = 0

    Private Sub principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sets the UI thread's culture to Brazilian formats (comma decimal separator, day-first
        ' dates) for all formatting and parsing done later on this thread.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")

        ' Mono stacks the background picture over the controls listed before it (the key bar, the till
        ' prompts, the items list): each control is brought to the front again, in the form's own order.
        For Each controle As Control In Controls.Cast(Of Control)().Reverse().ToList()
            controle.BringToFront()
        Next

        ' Briefly making the form topmost pulls it in front of other windows; TopMost is turned
        ' off again so other windows can cover it later.
        Me.TopMost = True
        Me.MaximizeBox = True
        configuracoesPDV.AtivaFocuApp(Me)
        Me.TopMost = False
        Me.lblSincronizaERP.Text = ""

        Me.lblMsgRodapePrincipal.Text = ""
        Me.lblInfoCxRodape.Text = ""
        Me.lblPanelSuperior.Text = ""

        Me.lblCaixaEntrada.Text = ""
        Me.lblNomeVendedor.Text = ""
        Me.lblTotalItem.Text = ""
        Me.lblTotalCompra.Text = ""
        Me.lblUnd.Text = ""
        Me.lblCargaAutomatica.Text = ""
        limpaClienteCadastro()

        Me.lblInfoRodape.Text = "F8 INICIA VENDA | F11 CONSULTAR PRODUTOS | F5 PAGAR "
        Me.lblInfoRodape.Text &= "| ALT+F9 CANCELA CUPOM | ALT+W CANCELA ITEM | ALT+F2 ABRIR CAIXA | ALT+S SAIDA OPERADOR "
        Me.lblInfoRodape.Text &= "| F6 FUNÇÕES | F1 ORÇAMENTO | F4 FECHAR"
        Me.lblVersao.Text = "30.4.181"

        Me.lblNumeroCupomFiscal.Visible = False
        Me.PanelTituloNumeroCupom.Visible = False
        ' Zero marks that no receipt is open, matching the hidden receipt-number label and panel.
        numeroCupomFiscalAberto = 0
        Me.panelNomeTopoEmissao.Visible = False
        Me.lblNomeTE.Visible = False
        Me.textCaixaEntrada.Visible = False

        ocultaExibeTipoVenda()

        Dim data_local As DateTime = DateTime.Now

        Me.lblHorario.Text = String.Format(FormatDateTime(data_local, DateFormat.ShortTime), "HH:mm")

        Dim temErro As Boolean

        ' Cleanup errors are shown but do not stop the load.
        Try
            configuracoesPDV.limpaLog_e_ArquivosTemporarios()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
        End Try

        ' Runs before configPDV is read, so a missing or blank config file is restored first.
        validaConteudoArquivoConfiguracaoBaixaUltimoERP()

        ' temErro stays True unless one of the id checks below fails; False makes the form close
        ' after the checks.
        temErro = True

        configPDV = New configuracoesPDV().listaConfiguracoesPDV

        numeroUltimaSessaoSAT = configPDV.SatFiscalUltimaSessaoControle

        ' A TempoSincronizador of 0 uses a 15000 ms default and a positive value is used as
        ' milliseconds; a negative value leaves the designer interval unchanged.
        If configPDV.TempoSincronizador = 0 Then
            Me.TimerSincronizacao.Interval = 15000
        ElseIf configPDV.TempoSincronizador > 0 Then
            Me.TimerSincronizacao.Interval = configPDV.TempoSincronizador
        End If

        If configPDV.QtdItensCargaAutomatica > 0 Then
            ' The time shown is now plus the timer interval; with an interval of 600000 ms, at
            ' 10:00 it shows 10:10.
            SetLabelTextCargaAutomatica("Carga automática às " & Date.Now.AddMilliseconds(Me.TimerCargaAutomaticaProdutos.Interval).ToShortTimeString & ", irá consultar " & configPDV.QtdItensCargaAutomatica.ToString & " produtos")
        End If

        ' Any printer name containing "NFCE" enables the directory-reading timer; this IndexOf
        ' test is case-sensitive.
        If configPDV.NomeImpressoraFiscal.IndexOf("NFCE") > -1 Then
            TimerLeDiretorioNFCE.Enabled = True
        Else
            TimerLeDiretorioNFCE.Enabled = False
        End If

        configSistema.removePastaInicial()

        ' IsNumeric guards the numeric comparisons on the next line. And (not AndAlso) evaluates
        ' all four tests either way.
        If (IsNumeric(configPDV.NumeroCaixa) And IsNumeric(configPDV.NumeroECF) And IsNumeric(configPDV.IdOrganizacao) And IsNumeric(configPDV.IdFilial)) Then
            ' ECF number 0 is accepted, but till, organization and branch must be at least 1.
            If configPDV.NumeroCaixa > 0 And configPDV.NumeroECF >= 0 And configPDV.IdOrganizacao > 0 And configPDV.IdFilial > 0 Then

                ' Both warnings only inform; loading continues even with no database location.
                If configPDV.SQLLocalouRede Is Nothing Then
                    If configPDV.ArquivoExistente = 1 Then
                        If configPDV.SQLLocalouRede Is Nothing Then
                            MsgBox("ACESSE AS CONFIGURAÇÕES DO FRENTE DE CAIXA E DETERMINE A LOCALIZAÇÃO DO BANCO DE DADOS, FECHE O PROGRAMA E ABRA NOVAMENTE", MsgBoxStyle.Critical, "ATENÇÃO!!!")
                        End If
                    Else
                        MsgBox("CONFIGURAÇÃO AUSENTE!", MsgBoxStyle.Critical, "ATENÇÃO!!!")
                    End If
                End If

                Dim bancoDeDados As New BancoDeDados()
                objOperador = bancoDeDados.buscarOperadorAbertoFechado(False, configPDV.NumeroCaixa)

                ' With no operator returned, the printer setup is skipped, but the receipt labels
                ' below are still cleared.
                If Not objOperador Is Nothing Then

                    lblCaixaEntrada.Text = ""
                    ' The SAT server marker and data version are added only when the printer name
                    ' contains "SAT" and SatServer is 1.
                    lblInfoCxRodape.Text = configPDV.NomeImpressoraFiscal & " " & IIf(configPDV.NomeImpressoraFiscal.IndexOf("SAT") >= 0, IIf(configPDV.SatServer = 1, "[SAT SERVER] " & configPDV.SatFiscalVersaoDadosEnt, ""), "")

                    If objOperador.IdOperador = 0 Then
                        fechaTelaCaixa()
                    Else
                        abreTelaCaixa(1)
                        ' Convert.ToInt32 throws if the stored opening id is not numeric.
                        idUnicoAberturaLocal = Convert.ToInt32(objOperador.IdUnicoAbertura)
                        objOperador.IdOperador = objOperador.IdOperador
                        objOperador.NomeOperador = objOperador.NomeOperador
                        lblOperador.Text = "Operador: " & objOperador.IdOperador & " - " & Mid(objOperador.NomeOperador, 1, 12) & " CX " & configPDV.NumeroCaixa
                    End If

                    ' Each printer branch sets this True when its library load ran without an
                    ' exception, and False when the file is missing or an exception occurs.
                    Dim erroLoadLibrary As Boolean = False
                    Dim diretorioInicial As String = AppDomain.CurrentDomain.BaseDirectory
                    ' Exact names pick a printer library, compared case-insensitively. Any other
                    ' name, including the "SAT-" models, falls to Case Else.
                    Select Case configPDV.NomeImpressoraFiscal

                        Case "DARUMA" ' validado

                            Try
                                Dim lpResultado As Long
                                'Quando existir mais de uma dll, tem que verificar qual diretorio está configurado!
                                Dim libraryPath As String = diretorioInicial & "\DLL_IMPRESSORAS_FISCAIS\DARUMA_32_BITS\DarumaFrameWork.dll"

                                ' The library is loaded only when the file exists; otherwise the
                                ' branch just records the failure.
                                If IO.File.Exists(libraryPath) Then
                                    lpResultado = manipulaImpressoraFiscalDaruma.LoadLibrary(libraryPath)
                                    manipulaImpressoraFiscalDaruma.eDefinirProduto_Daruma("ECF")
                                    erroLoadLibrary = True
                                Else
                                    erroLoadLibrary = False
                                End If

                            Catch ex As Exception
                                erroLoadLibrary = False
                            End Try

                        Case "BEMATECH" 'validado

                            Try
                                Dim lpResultado As Long
                                Dim libraryPath As String = diretorioInicial & "\DLL_IMPRESSORAS_FISCAIS\BEMAFI_32_BITS\BemaFI32.dll"

                                If Not IO.File.Exists(libraryPath) Then
                                    erroLoadLibrary = False
                                Else
                                    lpResultado = manipulaImpressoraFiscalBematech.LoadLibrary(libraryPath)
                                    erroLoadLibrary = True
                                End If

                            Catch ex As Exception
                                erroLoadLibrary = False
                            End Try

                        Case "ELGIN"

                            Try
                                Dim lpResultado As Long
                                Dim libraryPath As String = diretorioInicial & "\DLL_IMPRESSORAS_FISCAIS\ELGIN\Leitura.dll"
                                ' Both libraries in this branch are loaded without an existence
                                ' check, so a missing file reaches the Catch; their return values
                                ' are summed.
                                lpResultado = manipulaImpressoraFiscalElgin.LoadLibrary(libraryPath)
                                'daqui pra baixo só é pra geração dll elgin 4.22.6
                                libraryPath = diretorioInicial & "\DLL_IMPRESSORAS_FISCAIS\ELGIN\elgin.dll"
                                lpResultado = lpResultado + manipulaImpressoraFiscalElgin.LoadLibrary(libraryPath)
                                erroLoadLibrary = True

                            Catch ex As Exception
                                erroLoadLibrary = False
                            End Try

                        ' This printer type loads no library.
                        Case "TICKET"
                            erroLoadLibrary = False

                        Case Else

                            ' SAT models match by the "SAT-" substring. Only the server (SatServer
                            ' 1) tests the device here: a blank reply and any reply other than
                            ' "OK" get different messages. Then enviaSATRede runs for every role.
                            If Not configPDV.NomeImpressoraFiscal.IndexOf("SAT-") < 0 Then

                                If configPDV.SatServer = 1 Then
                                    Dim CFeSatFiscal As New CFeSatFiscal
                                    Dim retornoVerificacao As String = CFeSatFiscal.verificaComunicacaoSAT()

                                    If retornoVerificacao <> "OK" Then
                                        If Trim(retornoVerificacao) = "" Then
                                            MsgBox("SEM RETORNO DO SAT FISCAL", MsgBoxStyle.Critical, "")
                                        Else
                                            MsgBox("SAT FISCAL " & vbNewLine & retornoVerificacao, MsgBoxStyle.Critical, "")
                                        End If
                                    End If

                                End If

                                enviaSATRede()

                            End If

                    End Select

                End If

                Me.lblNumeroCupomFiscal.Text = ""
                Me.PanelTituloNumeroCupom.Visible = False

            Else
                MsgBox("Verifique Código da Organização, Código da Filial, Número do Caixa e Número do ECF!", MsgBoxStyle.Critical, "Frente de Caixa EvviVo")
                temErro = False
            End If
        Else
            MsgBox("Verifique Código da Organização, Código da Filial, Número do Caixa e Número do ECF!", MsgBoxStyle.Critical, "Frente de Caixa EvviVo")
            temErro = False
        End If

        ' Close is requested from inside Load; the rest of this handler still runs before the form
        ' closes.
        If Not temErro Then
            Me.lblTItem.Visible = False
            Me.Close()
        End If

        imagemInicial()

        Me.TopMost = True
        Me.MaximizeBox = True
        configuracoesPDV.AtivaFocuApp(Me)
        Me.TopMost = False

        ' The organization id goes in front of the text set earlier and the database location
        ' after it, so with organization 7 the label reads "ORG 7 <printer text> BD <location>".
        Me.lblInfoCxRodape.Text = "ORG " & configPDV.IdOrganizacao.ToString & " " & Me.lblInfoCxRodape.Text & " BD " & configPDV.SQLLocalouRede

    End Sub

    ''' <summary>
    ''' Restores the default configuration when config_frente_caixa.xml is missing, or when its text
    ''' is empty after trimming and removing null characters and carriage returns. A file holding
    ''' only spaces and null characters is restored. Errors are shown and not rethrown.
    ''' </summary>
    Private Sub validaConteudoArquivoConfiguracaoBaixaUltimoERP()

        Try
            Dim diretorioInicial As String = AppDomain.CurrentDomain.BaseDirectory
            Dim arquivoPath As String = diretorioInicial & "config_frente_caixa.xml"

            If IO.File.Exists(arquivoPath) Then
                Dim conteudoArquivo As String = IO.File.ReadAllText(arquivoPath)
                Dim conteudoAjustado As String = conteudoArquivo.Trim().Replace(vbNullChar, "").Replace(vbCr, "").Replace(vbCrLf, "")

                If conteudoAjustado.Trim = "" Then
                    Dim novaConfiguracao As New configuracoesPDV()
                    novaConfiguracao.restauraConfig()
                ElseIf conteudoAjustado Is Nothing Then
                    Dim novaConfiguracao As New configuracoesPDV()
                    novaConfiguracao.restauraConfig()
                End If

            Else
                Dim novaConfiguracao As New configuracoesPDV()
                novaConfiguracao.restauraConfig()

            End If

        Catch ex As Exception
            MsgBox("Erro ao validar arquivo de configuração:" & ex.Message, MsgBoxStyle.Critical, "Frente de Caixa")
        End Try

    End Sub

    ''' <summary>
    ''' Public entry point so code outside this form can restart the network SAT setup.
    ''' </summary>
    Public Sub enviaSATRede()
        enviaSATRedePrivate()
    End Sub

    Private Sub enviaSATRedePrivate()

        ' Nothing happens unless SAT in network mode is switched on.
        If configPDV.SatEmRede = 1 Then
            Try

                Dim diretorioSatServerRede As String = configPDV.SatServerCaminhoRede & "\SAT-SERVER\ENVIAR\"

                ' SatServer 1 owns the device and sends from ENVIAR. SatServer 0 is a client and
                ' reads from RETORNO. Any other value creates no folders and starts no timer.
                ' With no network folder set, no folders are created and only the warning below runs.
                If configPDV.SatServerCaminhoRede <> "" Then
                If configPDV.SatServer = 1 Then

                    If Not System.IO.Directory.Exists(diretorioSatServerRede) Then
                        System.IO.Directory.CreateDirectory(diretorioSatServerRede)
                    End If

                    Dim clisitef As New CFeSatFiscal
                    clisitef.enviaSatRedeSatServer()

                    TimerMonitoraSAT.Enabled = True

                ElseIf configPDV.SatServer = 0 Then

                    Dim diretorioSatServerRetorno As String = configPDV.SatServerCaminhoRede & "\SAT-SERVER\RETORNO\"

                    If Not System.IO.Directory.Exists(diretorioSatServerRetorno) Then
                        System.IO.Directory.CreateDirectory(diretorioSatServerRetorno)
                    End If

                    Dim clisitef As New CFeSatFiscal
                    clisitef.recebeSatRedeSatServer()

                    TimerMonitoraSAT.Enabled = True

                End If

                ' The server uses one shared cancellation folder, and each client uses a subfolder
                ' named after its till number. Till 3 reads
                ' ...\SAT-SERVER\CANCELAMENTO_ENVIA_RECEBE\3\.
                Dim diretorioPathCancelamento As String = configPDV.SatServerCaminhoRede & "\SAT-SERVER\CANCELAMENTO_ENVIA_RECEBE\"
                Dim diretorioPathCancelamentoERP As String = configPDV.SatServerCaminhoRede & "\SAT-SERVER\CANCELAMENTO_ENVIA_RECEBE\" & configPDV.NumeroCaixa & "\"

                If configPDV.SatServer = 1 Then
                    If Not System.IO.Directory.Exists(diretorioPathCancelamento) Then
                        System.IO.Directory.CreateDirectory(diretorioPathCancelamento)
                    End If

                    Dim clisitef As New CFeSatFiscal
                    clisitef.enviaCancelamentoSatRede()
                    TimerMonitoraSAT.Enabled = True

                ElseIf configPDV.SatServer = 0 Then

                    If Not System.IO.Directory.Exists(diretorioPathCancelamentoERP) Then
                        System.IO.Directory.CreateDirectory(diretorioPathCancelamentoERP)
                    End If

                    Dim clisitef As New CFeSatFiscal
                    clisitef.trataRetornoCancelamentoSATRede()
                    TimerMonitoraSAT.Enabled = True

                End If
                End If

                ' Checked after the folder setup; with an empty network path only this warning
                ' runs, worded for the client or the server role.
                If configPDV.SatServer = 0 And configPDV.SatEmRede = 1 Then

                    If configPDV.SatServerCaminhoRede = "" Then
                        MsgBox("Está faltando informar o diretório do SAT EM REDE do computador de onde o SAT ESTÁ INSTALADO, este computador aqui está configurado para acessar o SAT EM REDE!", MsgBoxStyle.Critical, "")
                    End If

                ElseIf configPDV.SatServer = 1 And configPDV.SatEmRede = 1 Then

                    If configPDV.SatServerCaminhoRede = "" Then
                        MsgBox("Está faltando informar o diretório do SAT EM REDE, este computador aqui está configurado para ser o SERVIDOR DO SAT!", MsgBoxStyle.Critical, "")
                    End If

                End If

            Catch ex As Exception
                ' The full exception text, stack included, is shown, and startup continues.
                MsgBox("ERRO DO SAT EM REDE:" & vbNewLine & vbNewLine & ex.ToString, MsgBoxStyle.Critical, "")
            End Try
        End If

    End Sub


    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        fechaFrmPrincipal()
    End Sub

    ''' <summary>
    ''' With no receipt open, it clears the entry box and the stored CPF/CNPJ and prepares a new
    ''' sale with all six arguments at zero. With a receipt open, it only resets the item entry and
    ''' returns focus to the product code box.
    ''' </summary>
    Private Sub preparaVendaF3F8()
        If Me.cupomAberto = False Then
            Me.textCaixaEntrada.Text = ""
            cpfOUcnpj = ""
            preparaFormVenda(0, 0, 0, 0, 0, 0)
        Else
            limpaControlesAddProduto()
            Me.textCodigoProduto.Focus()
        End If
    End Sub


End Class
