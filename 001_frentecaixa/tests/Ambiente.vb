Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Shared set-up of the program's tests: starts the SQL Server and back-office stand-ins on free
''' loopback ports, writes config_frente_caixa.xml beside the tests, unblocks the organisation
''' (the test's own call of realizaBloqueioDesbloqueioOrganizacao), creates the database and opens
''' principal on a UI thread of its own, as the program does. Message boxes and dialogs are answered
''' by a timer on that thread: Mensagens keeps what the program said, Respostas the answers to give
''' (Yes or OK when empty), AoAbrir what to do when a form opens.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public Shared ReadOnly Raiz As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public Shared PortaRetaguarda As Integer
    Public Shared Principal As principal
    Public Shared ReadOnly Mensagens As New List(Of String)
    Public Shared ReadOnly Respostas As New Queue(Of DialogResult)
    Private Shared ReadOnly acoes As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private Shared fechaDialogos As Boolean
    Private ReadOnly processos As New List(Of Process)
    Private uiThread As Thread

    Public Sub New()
        ' The program joins file names to BaseDirectory, which ends with a separator when it runs on
        ' its own; the test runner's domain gives it without one.
        Dim setup As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(AppDomain.CurrentDomain)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
        ' The program's WCF endpoints were read from this assembly's configuration when the runner started: the back
        ' office listens where they point (scripts/test.sh sets a free port there before the run).
        Dim configuracao As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
        PortaRetaguarda = CInt(Text.RegularExpressions.Regex.Match(File.ReadAllText(configuracao), "127\.0\.0\.1:(\d+)/webservice").Groups(1).Value)
        Dim portaSql As Integer = PortaLivre()
        Dim dadosSql As String = Path.Combine(Path.GetTempPath(), "fcx-testes-" & portaSql)
        Directory.CreateDirectory(dadosSql)
        Inicia("stubs/Retaguarda/bin/Debug/net10.0/Retaguarda.dll", "--urls http://127.0.0.1:" & PortaRetaguarda, PortaRetaguarda)
        Inicia("stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll", portaSql & " """ & dadosSql & """", portaSql)

        Dim base As String = AppDomain.CurrentDomain.BaseDirectory
        ' The shipped settings, with this machine's name as the database server as the build writes it.
        Dim config As String = File.ReadAllText(Path.Combine(Raiz, "001_frentecaixa/src/config_frente_caixa.xml"))
        config = config.Replace("127.0.0.1:8085", "127.0.0.1:" & PortaRetaguarda).Replace("<MSSQLServerPorta>14330<", "<MSSQLServerPorta>" & portaSql & "<") _
            .Replace("<MSSQLServerServidor><", "<MSSQLServerServidor>" & Environment.MachineName & "<")
        File.WriteAllText(Path.Combine(base, "config_frente_caixa.xml"), config)

        Dim api As New ServiceReferenceApiGeneral.ApiGeneralSoapClient("ApiGeneralSoap", "http://127.0.0.1:" & PortaRetaguarda & "/webservice/ApiGeneral.asmx")
        api.realizaBloqueioDesbloqueioOrganizacao("1", "", "DESBLOQUEIO", "", "")

        Dim pronto As New ManualResetEvent(False)
        Dim erro As Exception = Nothing
        uiThread = New Thread(Sub()
                                  Try
                                      Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
                                      Dim respondedor As New System.Windows.Forms.Timer With {.Interval = 50}
                                      AddHandler respondedor.Tick, AddressOf Responde
                                      respondedor.Start()
                                      ' The database as the Funções button creates it, before the till opens on it.
                                      Call New configuracoesPDV().atualizaCriaBD("REDE", Environment.MachineName, "SQLEXPRESS", "sa", "fcx", portaSql.ToString())
                                      ' The default instance, as the program's start creates it (other code reaches it as My.Forms.principal).
                                      Principal = Global.frente_caixa.My.MyProject.Forms.principal
                                      Principal.Show()
                                  Catch ex As Exception
                                      erro = ex
                                  End Try
                                  pronto.Set()
                                  If erro Is Nothing Then Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        pronto.WaitOne()
        If erro IsNot Nothing Then Throw New Exception("principal não abriu", erro)
    End Sub

    ''' <summary>Runs the action on principal's thread, as a key press or click would.</summary>
    Public Shared Sub NaUI(acao As Action)
        NaUI(Function()
                 acao()
                 Return True
             End Function)
    End Sub

    ''' <summary>
    ''' A dialog left open by a failed test would hold principal's thread for good: after 3 minutes the
    ''' call fails and the dialogs open on that thread are closed.
    ''' </summary>
    Public Shared Function NaUI(Of T)(funcao As Func(Of T)) As T
        If Not Principal.InvokeRequired Then Return funcao()
        Dim chamada = Principal.BeginInvoke(funcao)
        If Not chamada.AsyncWaitHandle.WaitOne(180000) Then
            fechaDialogos = True
            Throw New TimeoutException("principal's thread did not return: a dialog was left open")
        End If
        Return CType(Principal.EndInvoke(chamada), T)
    End Function

    ''' <summary>When a form with this name opens (also a modal one), the action runs once on it.</summary>
    Public Shared Sub AoAbrir(nomeForm As String, acao As Action(Of Form))
        SyncLock acoes
            acoes.Add(New KeyValuePair(Of String, Action(Of Form))(nomeForm, acao))
        End SyncLock
    End Sub

    ''' <summary>Calls a member of the program by name, public or not (event handlers are private).</summary>
    Public Shared Function Chama(alvo As Object, metodo As String, ParamArray argumentos As Object()) As Object
        Dim m = alvo.GetType().GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Return m.Invoke(alvo, argumentos)
    End Function

    Private Shared Sub Responde(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If fechaDialogos AndAlso f IsNot Principal Then
                f.Close()
                Continue For
            End If
            If f.GetType().Name = "MessageBoxForm" Then
                If f.Tag IsNot Nothing Then Continue For
                f.Tag = "respondida"
                Dim texto As String = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)
                Dim botoes As MessageBoxButtons = f.GetType().GetField("msgbox_buttons", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)
                SyncLock Mensagens
                    Mensagens.Add(texto)
                End SyncLock
                f.DialogResult = If(Respostas.Count > 0, Respostas.Dequeue(), If(botoes = MessageBoxButtons.YesNo OrElse botoes = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK))
            Else
                Dim acao As Action(Of Form) = Nothing
                SyncLock acoes
                    Dim i = acoes.FindIndex(Function(a) a.Key = f.Name)
                    If i >= 0 AndAlso f.Visible Then
                        acao = acoes(i).Value
                        acoes.RemoveAt(i)
                    End If
                End SyncLock
                ' Posted, not run here: a dialog the action opens must not hold up this timer's next tick.
                If acao IsNot Nothing Then f.BeginInvoke(acao, f)
            End If
        Next
        If Application.OpenForms.Count <= 1 Then fechaDialogos = False
    End Sub

    Private Shared Function PortaLivre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim porta = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return porta
    End Function

    Private Sub Inicia(dll As String, argumentos As String, porta As Integer)
        Dim p = Process.Start(New ProcessStartInfo("dotnet", """" & Path.Combine(Raiz, dll) & """ " & argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = Path.Combine(Raiz, Path.GetDirectoryName(dll))})
        processos.Add(p)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        For i = 1 To 300
            Try
                Using c As New TcpClient("127.0.0.1", porta)
                    Return
                End Using
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Throw New Exception(dll & " não abriu a porta " & porta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Forms go while the UI thread runs: finalized at the runner's exit they can end it before the results are written.
        NaUI(Sub()
                 For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                     f.Dispose()
                 Next
                 GC.Collect()
                 GC.WaitForPendingFinalizers()
             End Sub)
        For Each p In processos
            If Not p.HasExited Then p.Kill()
        Next
    End Sub
End Class

<CollectionDefinition("Ambiente")>
Public Class ColecaoAmbiente
    Implements ICollectionFixture(Of Ambiente)
End Class
