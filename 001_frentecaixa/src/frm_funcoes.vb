' Serves as the point-of-sale functions menu: a form that opens other dialogs from keyboard
' shortcuts and runs maintenance jobs from buttons, such as reloading records, downloading scale
' files, loading states and cities, switching web service hosts and starting the updater. Load
' reads the terminal configuration to decide which buttons and panels are usable. Most handlers
' get the running "principal" form through Application.OpenForms to read its operator,
' configuration and state. Long jobs run between desativaPaineis and ativaPaineis, which disable
' and re-enable the whole form. Option Compare Text makes every string = and <> in this file
' case-insensitive; Split, IndexOf and Replace are not affected by it.
Option Compare Text

Imports AutoUpdaterDotNET
Imports Newtonsoft.Json
Imports System.IO
Imports System.Net

Public Class frm_funcoes

    ''' <summary>
    ''' Holds one non-empty field of the SAT status response; the KeyUp handler builds a list of
    ''' these and passes it to the result dialog. The second constructor copies Valor from another
    ''' instance.
    ''' </summary>
    Public Class DadosConsultaStatusOperacionalSAT
        Public Sub New()
        End Sub
        Public Sub New(ByVal dadosConsultaStatusOperacionalSAT As DadosConsultaStatusOperacionalSAT)
            Valor = dadosConsultaStatusOperacionalSAT.Valor
        End Sub
        Public Property Valor As String
    End Class


    ''' <summary>
    ''' Reads the configuration fresh from listaConfiguracoesPDV rather than from principal, so the
    ''' buttons reflect the stored settings each time the form opens.
    ''' </summary>
    Private Sub frm_funcoes_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim objConfigPDV As New configuracoesPDV
        objConfigPDV = objConfigPDV.listaConfiguracoesPDV()


        configuracoesPDV.AtivaFocuApp(Me)

        ' The network SAT log and queue buttons are usable only when SatServer is exactly 1; any
        ' other value disables both.
        If objConfigPDV.SatServer = 1 Then
            btFilaSATREDE.Enabled = True
            btAbrirLogSATRede.Enabled = True
        Else
            btFilaSATREDE.Enabled = False
            btAbrirLogSATRede.Enabled = False
        End If

        ' The load panel is enabled only when the database server is this machine, by name or IPv4
        ' address, or the SQL mode is "LOCAL" (matched in any case because of Option Compare
        ' Text). VB's Or does not short-circuit, so GetIPv4Address runs even when the name already
        ' matches.
        If objConfigPDV.MSSQLServerServidor = Environment.MachineName Or
            objConfigPDV.MSSQLServerServidor = objConfigPDV.GetIPv4Address() Or
            objConfigPDV.SQLLocalouRede = "LOCAL" Then
            panelCargas.Enabled = True
        Else
            panelCargas.Enabled = False
        End If

        ' Stock loading is offered only when AtivaIntegracaoEstoque is the string "1"; the click
        ' handler checks the same flag again on principal's configuration.
        If objConfigPDV.AtivaIntegracaoEstoque = "1" Then
            btCarregarEstoque.Enabled = True
        Else
            btCarregarEstoque.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each key is tested in its own If, so one event goes through every test. The plain-key tests
    ''' ignore modifiers, so Alt+C also opens the coupon list and Alt+F4 also closes the form.
    ''' </summary>
    Private Sub frm_funcoes_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.C Then
            Dim frm_lista_cupons_sat_fiscal As New frm_lista_cupons_sat_fiscal
            frm_lista_cupons_sat_fiscal.ShowDialog()
        End If

        If e.KeyCode = Keys.K Then
            Dim frm_envia_cupons_cfe_manual As New frm_envia_cupons_cfe_manual
            frm_envia_cupons_cfe_manual.ShowDialog()
        End If

        If e.KeyCode = Keys.S Then
            Dim CFeSatFiscal As New CFeSatFiscal
            ' The status reply is treated as fields separated by "|".
            Dim retornoStatusOperacional As String = CFeSatFiscal.consultarStatusOperacional()
            If retornoStatusOperacional.Split("|").Length > 0 Then
                Dim listaStatus As New List(Of DadosConsultaStatusOperacionalSAT)

                ' Empty fields are dropped. For example, "a||b|" splits into "a", "", "b", "" and
                ' yields two entries, "a" and "b".
                For Each car As String In retornoStatusOperacional.Split("|")
                    Dim objDadosConsultaStatusOperacionalSAT As New DadosConsultaStatusOperacionalSAT
                    If car.ToString <> "" Then
                        objDadosConsultaStatusOperacionalSAT.Valor = car
                        listaStatus.Add(objDadosConsultaStatusOperacionalSAT)
                    End If
                Next
                ' An empty list means the reply had no non-empty field: a blank reply shows the
                ' no-response message, and a reply made only of pipes such as "||" is shown as raw
                ' text.
                If listaStatus.Count > 0 Then
                    Dim frm_retorno_consulta_sat As New frm_retorno_consulta_sat(listaStatus)
                    frm_retorno_consulta_sat.ShowDialog()
                Else
                    If Trim(retornoStatusOperacional) = "" Then
                        MsgBox("SEM RETORNO DO SAT FISCAL", MsgBoxStyle.Critical, "")
                    Else
                        MsgBox("SAT FISCAL " & vbCrLf & retornoStatusOperacional, MsgBoxStyle.Critical, "")
                    End If
                End If
            Else
                If Trim(retornoStatusOperacional) = "" Then
                    MsgBox("SEM RETORNO DO SAT FISCAL", MsgBoxStyle.Critical, "")
                Else
                    MsgBox("SAT FISCAL " & vbCrLf & retornoStatusOperacional, MsgBoxStyle.Critical, "")
                End If
            End If
        End If

        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F12 Then
            ' A cash withdrawal needs an open till, which here means principal's operator id is
            ' greater than zero.
            Dim objPrincipal As principal = Application.OpenForms("principal")
            If objPrincipal.objOperador.IdOperador > 0 Then
                Dim frm_efetua_sangria As New frm_efetua_sangria
                frm_efetua_sangria.ShowDialog()
            Else
                MsgBox("Para fazer sangria é necessário o caixa estar aberto!", MsgBoxStyle.Information, "")
            End If
        End If

        ' Prints the drawer slip on the non-fiscal printer and then closes this form.
        If e.KeyCode = Keys.F3 Then
            abreGavetaNaoFiscal()
            Me.Close()
        End If

        ' The shortcuts in this block fire only when Alt is the sole modifier held; Alt+Shift, for
        ' instance, does not match.
        If e.Modifiers = Keys.Alt Then
            'imprime um documento de recibo não fiscal
            If e.KeyCode = Keys.P Then
                Dim frm_visualiza_conta_receber As New frm_visualiza_conta_receber(0)
                frm_visualiza_conta_receber.ShowDialog()
            End If

            If e.KeyCode = Keys.F10 Then
                Dim frm_consultar_cliente As New frm_consultar_cliente
                frm_consultar_cliente.ShowDialog()
            End If

            If e.KeyCode = Keys.T Then
                Dim frm_trocas As New frm_trocas
                frm_trocas.ShowDialog()
            End If

            If e.KeyCode = Keys.R Then
                Dim frm_busca_itens_ticket_resgatar As New frm_busca_itens_ticket_resgatar
                frm_busca_itens_ticket_resgatar.ShowDialog()
                ' After the ticket dialog closes, focus goes back to principal's entry box, but
                ' only if that box is visible.
                Dim objPrincipal As principal = Application.OpenForms("principal")
                If objPrincipal.textCaixaEntrada.Visible = True Then
                    objPrincipal.textCaixaEntrada.Focus()
                End If
            End If
            If e.KeyCode = Keys.E Then
                Dim frm_encomenda_resgatar As New frm_encomenda_buscar_para_entrega
                frm_encomenda_resgatar.ShowDialog()
            End If
            If e.KeyCode = Keys.M Then
                Dim frm_manutencao_tickets As New frm_manutencao_tickets
                frm_manutencao_tickets.ShowDialog()
            End If

            If e.KeyCode = Keys.O Then
                Dim frm_busca_os As New frm_busca_os
                frm_busca_os.ShowDialog()
            End If

            If e.KeyCode = Keys.A Then
                Dim frm_clientes_entrega_busca As New frm_clientes_entrega_busca
                frm_clientes_entrega_busca.ShowDialog()
            End If

            If e.KeyCode = Keys.L Then
                Dim frm_busca_pedidos_erp As New frm_busca_pedidos_erp
                frm_busca_pedidos_erp.ShowDialog()
            End If

            If e.KeyCode = Keys.F Then
                Dim frm_busca_aberturas_fechamento As New frm_busca_aberturas_fechamento
                frm_busca_aberturas_fechamento.ShowDialog()
            End If

            If e.KeyCode = Keys.N Then
                Dim frm_manutencao_nfce As New frm_manutencao_nfce
                frm_manutencao_nfce.ShowDialog()
            End If

            If e.KeyCode = Keys.U Then
                Dim objeto = MsgBox("Confirma excluir o log dos números de cupons já gerados?", MsgBoxStyle.YesNo, "")
                If objeto = MsgBoxResult.Yes Then
                    desativaPaineis()
                    ' The form stays disabled while the folders are deleted. Only a result above
                    ' zero shows the success message; on failure the function has already logged
                    ' the error and no message appears.
                    If excluiLogsNumerosCuponsGerados() > 0 Then
                        MsgBox("LOG DOS NÚMEROS DE CUPONS GERADOS EXCLUÍDO COM SUCESSO!", MsgBoxStyle.OkOnly, "")
                    End If
                    ativaPaineis()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Declared without a return type, so the result is an Object. It returns 1 when the deletes
    ''' finish, including when neither folder exists, and -1 when an exception is caught. Both
    ''' folders are removed recursively in order, so a failure on the first skips the second.
    ''' </summary>
    Private Function excluiLogsNumerosCuponsGerados()
        Try
            'exclui log de número de cupom gerados
            Dim PATH_LOG_ID_CUPOM As String = AppDomain.CurrentDomain.BaseDirectory & "LOG_IDS_CUPONS_GERADOS\"
            If System.IO.Directory.Exists(PATH_LOG_ID_CUPOM) Then
                System.IO.Directory.Delete(PATH_LOG_ID_CUPOM, True)
            End If
            'exclui log da sessão do sat fiscal
            Dim PATH_LOG_SESSAO_SAT As String = AppDomain.CurrentDomain.BaseDirectory & "LOG_SESSAO_SAT\"
            If System.IO.Directory.Exists(PATH_LOG_SESSAO_SAT) Then
                System.IO.Directory.Delete(PATH_LOG_SESSAO_SAT, True)
            End If
            Return 1
        Catch ex As Exception
            Dim retorno As Integer = -1
            configuracoesPDV.gravaLogLocal("ERRO AO EXCLUIR MANUALMENTE EM FUNÇÕES O LOG DOS NUMEROS DE CUPOM GERADOS" & vbCrLf & ex.ToString)
            Return retorno
        End Try
    End Function

    ''' <summary>
    ''' Builds the text slip between two dashed lines: a timestamp in the current culture's format,
    ''' then either the operator id and name or a no-opening line. The no-opening line is used when
    ''' the id is Nothing or not above zero. The slip is sent to the printer named in principal's
    ''' NomeImpressoraNAOFiscal setting.
    ''' </summary>
    Private Sub abreGavetaNaoFiscal()
        Dim objPrincipal As principal = Application.OpenForms("principal")
        Dim stGaveta As String = ""
        stGaveta += "-----------------------------------------"
        stGaveta += vbCrLf
        stGaveta += "ABERTURA DE GAVETA EM " & DateTime.Now.ToString()
        stGaveta += vbCrLf
        If objPrincipal.objOperador.IdOperador IsNot Nothing Then
            If objPrincipal.objOperador.IdOperador > 0 Then
                stGaveta += "OPERADOR " & objPrincipal.objOperador.IdOperador.ToString() & " " & objPrincipal.objOperador.NomeOperador
            Else
                stGaveta += "CAIXA SEM ABERTURA DE OPERADORA"
            End If
        Else
            stGaveta += "CAIXA SEM ABERTURA DE OPERADORA"
        End If
        stGaveta += vbCrLf
        stGaveta += "-----------------------------------------"
        stGaveta += vbCrLf

        Dim objImpGenerico As New cupomNaoFiscalImpressoraGenerica()
        objImpGenerico.ImprimeCupomGenerico(stGaveta, objPrincipal.configPDV.NomeImpressoraNAOFiscal)
    End Sub

    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Me.Close()
    End Sub

    Private Sub btLogIntegracao_Click(sender As Object, e As EventArgs) Handles btLogIntegracao.Click
        Dim frm_exibe_log_integracao_erp As New frm_exibe_log_integracao_erp
        frm_exibe_log_integracao_erp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Starts the general product load with argument 0. Only the result "1" opens the load log
    ''' dialog; any other result shows the error. Focus is reapplied to this form in both cases.
    ''' </summary>
    Sub carregaCadastrados()
        Dim bd As New BancoDeDados()
        Dim carga = bd.carregaProdutosGeral(0)
        If carga = "1" Then
            Dim frmTelaCarga As New frm_log_tela_carga()
            frmTelaCarga.ShowDialog()
        Else
            MsgBox("Erro ao iniciar carga geral, POR FAVOR, TENTE NOVAMENTE, se PERSISTIR o erro, avise o SUPORTE TÉCNICO!", MsgBoxStyle.Critical, "")
        End If

        configuracoesPDV.AtivaFocuApp(Me)
    End Sub

    ''' <summary>
    ''' Returns an Object string with one line per list, each beginning with vbCrLf, ready to be
    ''' appended to a message. Each count maps to a line: 0 means nothing to load, -1 means error,
    ''' and above 0 means success; any other negative adds no line. For example, 5 operators and 0
    ''' sellers give two lines.
    ''' </summary>
    Public Function carregaOperadoresVendedores()
        Dim msg As String = ""

        Dim bd As New BancoDeDados
        Dim carregaOperadores As Integer = bd.carregaOperadores()
        If carregaOperadores = 0 Then
            msg += vbCrLf & "Não existem operadores para carregar!"
        ElseIf carregaOperadores = -1 Then
            msg += vbCrLf & "Erro ao carregar operadores!"
        ElseIf carregaOperadores > 0 Then
            msg += vbCrLf & "Operadores carregado com sucesso!"
        End If

        Dim carregaVendedores As Integer = bd.carregaVendedores()
        If carregaVendedores = 0 Then
            msg += vbCrLf & "Não existem vendedores para carregar!"
        ElseIf carregaVendedores = -1 Then
            msg += vbCrLf & "Erro ao carregar vendedores!"
        ElseIf carregaVendedores > 0 Then
            msg += vbCrLf & "Vendedores carregados com sucesso!"
        End If

        Return msg
    End Function

    Private Sub btIntegraAB_Click(sender As Object, e As EventArgs) Handles btIntegraAB.Click
        Dim objeto = MsgBox("Confirma integração de fechamentos e aberturas?", MsgBoxStyle.YesNo, "")
        If objeto = MsgBoxResult.Yes Then
            desativaPaineis()
            Dim aberturaFechamentoOperador As New aberturaFechamentoOperador()
            aberturaFechamentoOperador.integraAberturaFechamento()
            ativaPaineis()
        End If
    End Sub

    ''' <summary>
    ''' Disables the entire form, not only its panels, so every button and key is blocked until
    ''' ativaPaineis runs. Callers without Try/Finally re-enable only if their work returns
    ''' normally.
    ''' </summary>
    Private Sub desativaPaineis()
        Me.Enabled = False
    End Sub

    Private Sub ativaPaineis()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Try/Finally re-enables the form even when the download throws; the full exception text is
    ''' shown to the user.
    ''' </summary>
    Private Sub btGeraCargaBalanca_Click(sender As Object, e As EventArgs) Handles btGeraCargaBalanca.Click
        Try
            desativaPaineis()
            efetuaCargaBalanca()
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "")
        Finally
            ativaPaineis()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, checks that the scale folder is set and exists, then downloads the
    ''' item (PLU) file and the nutrition file from URLs that the product web service returns. Each
    ''' file that is downloaded with content sets its own flag, and the closing message reports
    ''' which flags were set.
    ''' </summary>
    Public Sub efetuaCargaBalanca()
        Dim objeto = MsgBox("Confirma carregar arquivo para a balança?", MsgBoxStyle.YesNo, "")
        If objeto = MsgBoxResult.Yes Then
            Dim objConfigPDV As New configuracoesPDV()
            objConfigPDV = objConfigPDV.listaConfiguracoesPDV()
            If objConfigPDV.DiretorioBalanca = "" Then
                MsgBox("Diretório do arquivo da balança não configurado!", MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
            If Not Directory.Exists(objConfigPDV.DiretorioBalanca) Then
                MsgBox("Diretório da balança informado não existe!", MsgBoxStyle.Critical, "")
                Exit Sub
            End If
            Dim produtoCli As New ServiceReferenceProdutos.produtosSoapClient
            Dim dadosArquivoBalanca As Boolean = False
            Dim dadosArquivoNutricao As Boolean = False
            'BAIXA O ARQUIVO DE PLU
            Dim urlArquivoBalanca As String = produtoCli.listaUltimoArquivoBalancaGerado(objConfigPDV.IdOrganizacao, objConfigPDV.IdFilial, objConfigPDV.UserWS, objConfigPDV.PassWS)
            If urlArquivoBalanca <> "" Then
                ' The saved name is the text after the first "-" and before any second "-" in the
                ' last URL segment. For example, ".../77-ITENS.TXT" gives "ITENS.TXT" and
                ' ".../a-b-c" gives "b". A segment with no "-" throws, and the caller's Catch
                ' reports the error.
                Dim listaCar = urlArquivoBalanca.Split("/")
                Dim tot = listaCar.Length - 1
                Dim nomeArquivoBalanca As String = urlArquivoBalanca.Split("/")(tot)
                Dim nomeArquivoBalancaSemExtensao As String = nomeArquivoBalanca.Split("-")(1)
                Dim webClientBalanca As New System.Net.WebClient()
                Dim stringArquivoBalanca As String = webClientBalanca.DownloadString(urlArquivoBalanca)
                If stringArquivoBalanca <> "" Then
                    If Not File.Exists(objConfigPDV.DiretorioBalanca & "/" & nomeArquivoBalancaSemExtensao) Then
                        File.CreateText(objConfigPDV.DiretorioBalanca & "/" & nomeArquivoBalancaSemExtensao).Dispose()
                    End If
                    ' WriteAllText without an encoding writes UTF-8 with no byte-order mark and
                    ' replaces any earlier content of the file.
                    File.WriteAllText(objConfigPDV.DiretorioBalanca & "/" & nomeArquivoBalancaSemExtensao, stringArquivoBalanca)
                    dadosArquivoBalanca = True
                End If
            End If

            Dim urlArquivoNutricao As String = produtoCli.listaArquivoNutricaoBalancaGerado(objConfigPDV.IdOrganizacao, objConfigPDV.IdFilial, objConfigPDV.UserWS, objConfigPDV.PassWS)
            If urlArquivoNutricao <> "" Then
                Dim webClientNutricao As New System.Net.WebClient()
                Dim stringNutricao As String = webClientNutricao.DownloadString(urlArquivoNutricao)
                If stringNutricao <> "" Then
                    ' The nutrition data always goes to INFNUTRI.txt in the scale folder. It is
                    ' written with Encoding.UTF8, which adds a byte-order mark, unlike the item
                    ' file.
                    File.WriteAllText(objConfigPDV.DiretorioBalanca & "\" & "INFNUTRI.txt", stringNutricao, System.Text.Encoding.UTF8)
                    dadosArquivoNutricao = True
                End If
            End If

            Dim textoMensagem As String
            ' For example, if only the item file had content, the message is "Itens baixados com
            ' sucesso!"; if neither had content, the message says nothing was found on the server.
            If (dadosArquivoBalanca AndAlso dadosArquivoNutricao) Then
                textoMensagem = "Itens e nutrição baixados com sucesso!"
            ElseIf dadosArquivoBalanca Then
                textoMensagem = "Itens baixados com sucesso!"
            ElseIf dadosArquivoNutricao Then
                textoMensagem = "Nutrição baixada com sucesso!"
            Else
                textoMensagem = "Nenhum arquivo encontrado no servidor."
            End If

            MsgBox(textoMensagem, MsgBoxStyle.Information, "")
        End If
    End Sub

    ''' <summary>
    ''' When the folder does not exist nothing happens and no message is shown. The folder goes
    ''' as this system writes it: Mono reads a trailing backslash on Explorer's command line as an
    ''' escape.
    ''' </summary>
    Private Sub btAbrirLogSATRede_Click(sender As Object, e As EventArgs) Handles btAbrirLogSATRede.Click
        Dim inicial As String = AppDomain.CurrentDomain.BaseDirectory & "LOG_SAT_REDE\"
        If Directory.Exists(inicial) Then
            Process.Start("explorer.exe", Path.GetFullPath(inicial))
        End If
    End Sub
    ''' <summary>
    ''' Opens the network SAT send queue folder; the button is enabled only when SatServer is 1. If
    ''' the folder is missing, nothing happens.
    ''' </summary>
    Private Sub btFilaSATREDE_Click(sender As Object, e As EventArgs) Handles btFilaSATREDE.Click
        Dim inicial As String = AppDomain.CurrentDomain.BaseDirectory & "SAT-SERVER\ENVIAR\"
        If Directory.Exists(inicial) Then
            Process.Start("explorer.exe", Path.GetFullPath(inicial))
        End If
    End Sub

    ''' <summary>
    ''' The network SAT send runs on principal, and this form stays disabled until the call returns.
    ''' </summary>
    Private Sub btForcarSatRede_Click(sender As Object, e As EventArgs) Handles btForcarSatRede.Click
        desativaPaineis()
        Dim obj As principal = Application.OpenForms("principal")
        obj.enviaSATRede()
        ativaPaineis()
    End Sub

    Private Sub btCargaGera_Click(sender As Object, e As EventArgs) Handles btCargaGera.Click
        Dim objeto = MsgBox("Confirma a realização de CARGA GERAL DE CADASTROS?", MsgBoxStyle.YesNo, "")
        If objeto = MsgBoxResult.Yes Then
            desativaPaineis()
            carregaCadastrados()
            ativaPaineis()
        End If
    End Sub

    Private Sub btCarregarCadastrosClientesParaEntrega_Click(sender As Object, e As EventArgs) Handles btCarregarCadastrosClientesParaEntrega.Click
        Dim objeto = MsgBox("Confirma CARREGAR CADASTRO DE CLIENTES PARA ENTREGA?", MsgBoxStyle.YesNo, "")
        If objeto = MsgBoxResult.Yes Then
            desativaPaineis()
            Dim obj As principal = Application.OpenForms("principal")
            ' The delivery client load runs only when principal reports
            ' statusSincronizacaoPagamentos as 0. Otherwise the user is told to wait for pending
            ' coupon payments to sync.
            If obj.statusSincronizacaoPagamentos = 0 Then
                Dim bdclientes As New BancoDadosClientesEntrega()
                Dim carga As Integer = bdclientes.carregaCadastrosClientesEntrega()
                ' The result maps to messages: above 0 means loaded, -1 means error, and 0 or any
                ' other negative means no clients.
                If carga > 0 Then
                    MsgBox("Carga de Cadastros de Clientes para Entrega Efetuada!", MsgBoxStyle.OkOnly, "")
                ElseIf carga = -1 Then
                    MsgBox("ERRO AO CARREGAR CLIENTES PARA ENTREGA!", MsgBoxStyle.Critical, "")
                Else
                    MsgBox("Sem Clientes Para Carregar!", MsgBoxStyle.OkOnly, "")
                End If
            Else
                MsgBox("Sincronização de Cadastros Pendentes [Pagamentos de Cupons], aguarde uma sincronização com sucesso [verifique no rodapé do frente de caixa]", MsgBoxStyle.Information, "")
            End If

            ativaPaineis()
        End If
    End Sub


    Private Sub btCarregarVendedoresOperadores_Click(sender As Object, e As EventArgs) Handles btCarregarVendedoresOperadores.Click
        Dim objeto = MsgBox("Confirma CARREGAR CADASTRO DE OPERADORES E VENDEDORES?", MsgBoxStyle.YesNo, "")
        If objeto = MsgBoxResult.Yes Then
            desativaPaineis()
            Dim msg As String = ""
            Dim bd As New BancoDeDados
            ' The message collects the operator and seller lines from carregaOperadoresVendedores.
            ' Focus is reapplied before the message box so the dialog opens over this form.
            msg += carregaOperadoresVendedores()
            configuracoesPDV.AtivaFocuApp(Me)
            MsgBox(msg, MsgBoxStyle.Information, "")
            ativaPaineis()
        End If
    End Sub

    Private Sub btSolicitaCargaCaixa_Click(sender As Object, e As EventArgs) Handles btSolicitaCargaCaixa.Click
        Dim objeto = MsgBox("Confirma SOLICITAÇÃO DE CARGA PARA ESTE CAIXA? [AUTOMÁTICA]", MsgBoxStyle.YesNo, "")
        If objeto = MsgBoxResult.Yes Then
            Try
                desativaPaineis()
                Dim produtoCli As New ServiceReferenceProdutos.produtosSoapClient
                Dim objConfigPDV As New configuracoesPDV()
                objConfigPDV = objConfigPDV.listaConfiguracoesPDV()

                ' Sends this terminal's organisation, branch and till number to the product web
                ' service and shows its reply text unchanged. A thrown exception shows only its
                ' Message, and Finally re-enables the form either way.
                Dim retorno As String = produtoCli.solicitaCargaGeraCaixa(objConfigPDV.IdOrganizacao, objConfigPDV.IdFilial, objConfigPDV.NumeroCaixa, objConfigPDV.UserWS, objConfigPDV.PassWS)
                MsgBox(retorno, MsgBoxStyle.Information, "")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Finally
                ativaPaineis()
            End Try

        End If
    End Sub

    Private Sub btLeDadosParaTratarCheckOut_Click(sender As Object, e As EventArgs) Handles btLeDadosParaTratarCheckOut.Click
        Dim principal As principal = Application.OpenForms("principal")
        ' Sets principal's msgBoxDadosRetornadoBalanca to 1 before the read, then calls leBalanca
        ' with the checkout scale's port, baud rate and bit count from principal's configuration.
        principal.msgBoxDadosRetornadoBalanca = 1
        principal.leBalanca(principal.configPDV.BalancaCheckoutPorta, principal.configPDV.BalancaCheckoutBoundRate, principal.configPDV.BalancaCheckoutQtdBits)
    End Sub

    ''' <summary>
    ''' Process.Close only frees the Process component's resources. Environment.Exit(0) is what ends
    ''' the application, so code after a FECHAR call does not run.
    ''' </summary>
    Private Sub FECHAR()
        Me.Close()
        System.Diagnostics.Process.GetCurrentProcess().Close()
        System.Environment.Exit(0)
    End Sub

    ''' <summary>
    ''' Replaces the local states (UF) table and then the cities table with lists from the clients
    ''' web service. The service is built on the endpoint named in the configuration. Each section
    ''' adds lines to one summary message. Finally re-enables the form, but with no Catch an
    ''' exception still leaves the handler after that.
    ''' </summary>
    Private Sub btCarregarUFCidades_Click(sender As Object, e As EventArgs) Handles btCarregarUFCidades.Click
        Dim obj = MsgBox("Confirma carregar UFS e CIDADES?" & vbCrLf & "Esse processo irá demorar de 5 a 15 minutos.", MsgBoxStyle.YesNo, "")
        If obj = MsgBoxResult.Yes Then
            Dim fullMsg As String = ""
            desativaPaineis()
            Try
            Dim clientesObj As New ServiceReferenceClientes.clientesSoapClient
            'Atualiza UFs
            Dim configPDV As New configuracoesPDV
            configPDV = configPDV.listaConfiguracoesPDV()
            clientesObj = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", configPDV.EndPointCliente)

            Dim listaUFSCli As String = clientesObj.listaUFIBGE
            Dim cadastrados As Integer = 0
            If listaUFSCli <> "" Then
                ' The reply is JSON for a list of UF records. The local table is cleared first,
                ' and inserts run only if that delete returned zero or more.
                Dim listUF As List(Of UF) = JsonConvert.DeserializeObject(Of List(Of UF))(listaUFSCli)
                If listUF.Count > 0 Then
                    Dim bd As New BancoDeDados()
                    Dim deletado = bd.deletaUF()
                    If deletado >= 0 Then
                        For Each objUF As UF In listUF
                            bd.insereUF(objUF.IdUf, objUF.UF)
                            ' The counter goes up once per record sent to insereUF, whatever that
                            ' call returns.
                            cadastrados += 1
                        Next
                    Else
                        fullMsg += "Erro ao excluir UFs localmente"
                        fullMsg += vbCrLf
                    End If
                    fullMsg += "UFs cadastrados: " & cadastrados.ToString()
                    fullMsg += vbCrLf
                Else
                    fullMsg += "UFs não encontrados!"
                    fullMsg += vbCrLf
                End If
            Else
                ' Assignment here rather than append gives the same result, because the message is
                ' still empty at this point.
                fullMsg = "UFs não encontrados!"
                fullMsg += vbCrLf
            End If

            'Atualiza Cidades
            Dim listaCidadesCli As String = clientesObj.listaCidadesIBGE("")
            If listaCidadesCli <> "" Then
                Dim listCidades As List(Of cidadesIBGE) = JsonConvert.DeserializeObject(Of List(Of cidadesIBGE))(listaCidadesCli)
                Dim cadastradosCidades As Integer = 0
                If listCidades.Count > 0 Then
                    Dim bd As New BancoDeDados()
                    Dim deleteCidades = bd.deletaCidades()
                    If deleteCidades >= 0 Then
                        For Each cidade As cidadesIBGE In listCidades
                            bd.insereCidade(cidade.IdCidade, cidade.UF, cidade.Cidade, cidade.CodigoIbge)
                            cadastradosCidades += 1
                        Next
                    Else
                        fullMsg += "Erro ao excluir Cidades localmente"
                        fullMsg += vbCrLf
                    End If
                    fullMsg += "Cidades cadastradas: " & cadastradosCidades.ToString()
                    fullMsg += vbCrLf
                Else
                    fullMsg += "Cidades não encontradas!"
                    fullMsg += vbCrLf
                End If
            Else
                fullMsg += "Cidades não encontradas!"
                fullMsg += vbCrLf
            End If


            MsgBox("Processo concluído! Verifque se os UFs e Cidades foram carregados!" & vbCrLf & fullMsg, MsgBoxStyle.Information, "")
            Finally
                ativaPaineis()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Uses the configuration already loaded in principal, not a fresh read. The local variable
    ''' named configuracoesPDV hides the class name, so atualizaCriaBD is called on this new
    ''' instance.
    ''' </summary>
    Private Sub btCriaAtualizaBD_Click(sender As Object, e As EventArgs) Handles btCriaAtualizaBD.Click
        Me.Enabled = False
        Dim configuracoesPDV As New configuracoesPDV
        Dim objPrincipal As principal = Application.OpenForms("principal")
        Dim msg As String = configuracoesPDV.atualizaCriaBD(objPrincipal.configPDV.SQLLocalouRede, objPrincipal.configPDV.MSSQLServerServidor, objPrincipal.configPDV.MSSQLServerInstancia, objPrincipal.configPDV.MSSQLServerUsuario, objPrincipal.configPDV.MSSQLServerSenha, objPrincipal.configPDV.MSSQLServerPorta)
        MsgBox(msg, MsgBoxStyle.Information, "")
        Me.Enabled = True

    End Sub

    Private Sub btAlterarServidoresWS_Click(sender As Object, e As EventArgs) Handles btAlterarServidoresWS.Click
        'alterna os servidores dos web services
        alteraServidoresWS()
    End Sub
    ''' <summary>
    ''' Runs only when principal has no coupon open. For each of the six endpoints, ".com.br"
    ''' becomes ".net" or the reverse. Because ".com.br" is checked first, an endpoint containing
    ''' both is changed only in that direction. For example, "ws.x.com.br/svc" becomes
    ''' "ws.x.net/svc", and a second run restores it. Replace changes every occurrence, and an
    ''' endpoint with neither is left as is.
    ''' </summary>
    Private Sub alteraServidoresWS()
        Dim objPrincipal As principal = Application.OpenForms("principal")
        If objPrincipal.cupomAberto = False Then
            Dim configPDV As New configuracoesPDV
            configPDV = configPDV.listaConfiguracoesPDV()
            If configPDV.EndPointApiGeneral.IndexOf(".com.br") >= 0 Then
                configPDV.EndPointApiGeneral = configPDV.EndPointApiGeneral.Replace(".com.br", ".net")
            ElseIf configPDV.EndPointApiGeneral.IndexOf(".net") >= 0 Then
                configPDV.EndPointApiGeneral = configPDV.EndPointApiGeneral.Replace(".net", ".com.br")
            End If

            If configPDV.EndPointCFE.IndexOf(".com.br") >= 0 Then
                configPDV.EndPointCFE = configPDV.EndPointCFE.Replace(".com.br", ".net")
            ElseIf configPDV.EndPointCFE.IndexOf(".net") >= 0 Then
                configPDV.EndPointCFE = configPDV.EndPointCFE.Replace(".net", ".com.br")
            End If

            If configPDV.EndPointCliente.IndexOf(".com.br") >= 0 Then
                configPDV.EndPointCliente = configPDV.EndPointCliente.Replace(".com.br", ".net")
            ElseIf configPDV.EndPointCliente.IndexOf(".net") >= 0 Then
                configPDV.EndPointCliente = configPDV.EndPointCliente.Replace(".net", ".com.br")
            End If

            If configPDV.EndPointCupom.IndexOf(".com.br") >= 0 Then
                configPDV.EndPointCupom = configPDV.EndPointCupom.Replace(".com.br", ".net")
            ElseIf configPDV.EndPointCupom.IndexOf(".net") >= 0 Then
                configPDV.EndPointCupom = configPDV.EndPointCupom.Replace(".net", ".com.br")
            End If

            If configPDV.EndPointOperador.IndexOf(".com.br") >= 0 Then
                configPDV.EndPointOperador = configPDV.EndPointOperador.Replace(".com.br", ".net")
            ElseIf configPDV.EndPointOperador.IndexOf(".net") >= 0 Then
                configPDV.EndPointOperador = configPDV.EndPointOperador.Replace(".net", ".com.br")
            End If

            If configPDV.EndPointProduto.IndexOf(".com.br") >= 0 Then
                configPDV.EndPointProduto = configPDV.EndPointProduto.Replace(".com.br", ".net")
            ElseIf configPDV.EndPointProduto.IndexOf(".net") >= 0 Then
                configPDV.EndPointProduto = configPDV.EndPointProduto.Replace(".net", ".com.br")
            End If
            ' Only a result above zero announces the change and ends the process, so the new
            ' endpoints are used on the next start. Otherwise no message is shown and the program
            ' keeps running.
            Dim result As Integer = configPDV.atualizaXml(configPDV)
            If result > 0 Then
                MsgBox("Servidores WS Alterados, o programa será fechado, abra ele novamente!", MsgBoxStyle.Exclamation, "")
                FECHAR()
            End If
        Else
            MsgBox("NÃO É POSSIVEL ALTERAR OS SERVIDORES COM CUPOM ABERTO!", MsgBoxStyle.Critical, "")
        End If

    End Sub

    Private Sub btCarregarEstoque_Click(sender As Object, e As EventArgs) Handles btCarregarEstoque.Click
        Dim obj = MsgBox("Confirma carregar estoque?", MsgBoxStyle.YesNo, "")
        If obj = MsgBoxResult.Yes Then
            desativaPaineis()
            Dim bd As New BancoDeDados()
            Dim objPrincipal As principal = Application.OpenForms("principal")
            ' Rechecks the stock flag on principal's configuration. The finished message appears
            ' whatever atualizaEstoqueItens did.
            If objPrincipal.configPDV.AtivaIntegracaoEstoque = "1" Then
                'carrega estoque
                bd.atualizaEstoqueItens()
                MsgBox("Integração Finalizada", MsgBoxStyle.Exclamation, "")
            Else
                MsgBox("Integração de Estoque não está Ativada", MsgBoxStyle.Exclamation, "")
            End If
            ativaPaineis()
        End If

    End Sub

    Private Sub btAtualizarSistema_Click(sender As Object, e As EventArgs) Handles btAtualizarSistema.Click
        Dim objPrincipal As principal = Application.OpenForms("principal")
        AutoUpdater.InstalledVersion = New Version(objPrincipal.lblVersao.Text)
        AutoUpdater.Start("https://atualizacoes.example/updatefx.xml")
    End Sub

    Private Sub btCarregarClientesFebraban_Click(sender As Object, e As EventArgs) Handles btCarregarClientesFebraban.Click
        Dim obj = MsgBox("Confirma carregar Bancos Febraban?", MsgBoxStyle.YesNo, "")
        If obj = MsgBoxResult.Yes Then
            desativaPaineis()
            Dim bd As New BancoDeDados()
            ' Only a result above zero counts as success; zero or any negative shows the error
            ' message.
            If bd.carregaBancoFebraban() > 0 Then
                MsgBox("Bancos Febraban Carregados com Sucesso", MsgBoxStyle.Exclamation, "")
            Else
                MsgBox("Erro ao Carregar Bancos Febraban", MsgBoxStyle.Critical, "")
            End If

            ativaPaineis()
        End If

    End Sub
End Class
