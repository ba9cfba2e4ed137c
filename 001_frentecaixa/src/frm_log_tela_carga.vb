' Shows a running log of a background load of registration data. Each Timer tick starts the
' BackgroundWorker unless a run is still busy. Each run checks for pending load files, loads them,
' every 18th counter value requests a full product load again, and on the first run loads
' operators and sellers. The fields condicaoFim, contadores and carregaOutros carry state between
' runs. SetLabelText lets the worker thread append text safely to the log box.
Option Compare Text

Public Class frm_log_tela_carga

    Delegate Sub SetText(ByVal [text] As String)
    Delegate Sub SetTextCallback(ByVal [text] As String)


    ''' <summary>
    ''' 1 until files are first found, 2 after a run loaded files, and 0 when a later run finds
    ''' none. At 0 the timer stops.
    ''' </summary>
    Dim condicaoFim As Integer
    ''' <summary>
    ''' When this counter reaches 18, it is reset to 1 and then incremented to 2. The full load
    ''' request therefore repeats every 17 completed runs after the first. A failed run skips the
    ''' increment.
    ''' </summary>
    Dim contadores As Integer = 1

    Dim carregaOutros As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        panelTextInfo.Text = ""
        SetLabelText("Preparando carga..." & vbCrLf)

        condicaoFim = 1
    End Sub

    ''' <summary>
    ''' Invoke runs this method again on the UI thread and waits for it to finish. The text is then
    ''' appended, and the caret moves to the end so the newest line stays visible.
    ''' </summary>
    Sub SetLabelText(ByVal [text] As String)

        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.panelTextInfo.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetLabelText)
            Me.panelTextInfo.Invoke(d, New Object() {[text]})
        Else

            panelTextInfo.Text = panelTextInfo.Text & text

            panelTextInfo.SelectionStart = panelTextInfo.Text.Length
            panelTextInfo.ScrollToCaret()

        End If
    End Sub

    Private Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        Try

            SetLabelText("[" & contadores.ToString & "] Buscando arquivos para carregar... às " & Date.Now.ToShortTimeString & " hs" & vbCrLf)

            Dim bd As New BancoDeDados

            Dim produtosAcarregar As String = bd.consultaArquivosCargaCarregar()

            ' The returned text is converted to a number. A positive count loads files, zero may
            ' finish the load, and non-numeric text throws.
            If produtosAcarregar > 0 Then

                SetLabelText("Encontrado arquivos para importar..." & vbCrLf)

                SetLabelText("Aguarde, carregando..." & vbCrLf)

                SetLabelText(bd.baixaArquivosCarregaCargaProdutos(0) & vbCrLf)

                SetLabelText("Aguarde 10 segundos, procurando mais atualizações..." & vbCrLf)

                condicaoFim = 2
            ElseIf produtosAcarregar = 0 Then

                If condicaoFim = 2 Then
                    SetLabelText("Atualização de produtos finalizada..." & vbCrLf)
                    condicaoFim = 0
                End If

            End If

            If contadores = 18 Then

                contadores = 1
                Dim cargaCadastros As New BancoDeDados
                If cargaCadastros.carregaProdutosGeral(0) = "1" Then
                    SetLabelText("Carga solicitada novamente para o servidor..." & vbCrLf)
                End If

            End If

            ' Runs only once, because carregaOutros is set after a successful load of operators
            ' and sellers.
            If carregaOutros = False Then

                'Carrega Operadores e Vendedores
                Dim frmPrinc As frm_funcoes = Application.OpenForms.Item("frm_funcoes")

                SetLabelText("Carregando operadores e vendedores...")
                Dim resultOpVendedores As String = frmPrinc.carregaOperadoresVendedores() & vbCrLf
                SetLabelText(resultOpVendedores)
                SetLabelText("Aguarde..." & vbCrLf)

                carregaOutros = True

            End If

            If condicaoFim = 0 Then
                Me.Timer.Enabled = False
                SetLabelText("***Pronto, carga concluida!***" & vbCrLf)
            End If

            contadores += 1

        Catch ex As Exception
            ' Any error is logged and stops the timer, so polling does not resume on its own.
            SetLabelText("ERRO " & ex.Message)
            Me.Timer.Enabled = False
        End Try

    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        ' Skips the tick when the previous run is still busy, so runs never overlap.
        If Not BackgroundWorker.IsBusy Then
            BackgroundWorker.RunWorkerAsync()
        End If

    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click

        Dim confirmaFechar As MsgBoxResult = MsgBox("Confirma fechar a tela de carga de cadastros?", MsgBoxStyle.YesNo)
        If confirmaFechar = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub

End Class
