Imports System.Diagnostics
Imports System.IO

<Collection("Ambiente")>
Public Class InicioTests

    <Fact>
    Public Sub InicioCarregaConfiguracaoAtrasDaVerificacaoDaOrganizacao()
        ' Principal's footer is filled at start-up from the loaded settings. It must start with
        ' organisation 1 and end with the REDE database mode.
        Dim rodape As String = Ambiente.NaUI(Function() Ambiente.Principal.lblInfoCxRodape.Text)
        Assert.StartsWith("ORG 1 SAT-BEMATECH", rodape)
        Assert.EndsWith("BD REDE", rodape)
    End Sub

    ''' <summary>
    ''' The program started on its own against an organisation the back office blocks: it tells the
    ''' operator and ends once the message is closed.
    ''' </summary>
    <Fact>
    Public Sub OrganizacaoBloqueadaEncerraOPrograma()
        ' The program and its settings are copied into a temporary folder named after this
        ' environment's back-office port, so only the copy gets the altered settings.
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "fcx-bloqueada-" & Ambiente.PortaRetaguarda)
        Directory.CreateDirectory(pasta)
        For Each arquivo In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory).Where(Function(a) {".exe", ".dll", ".config", ".so", ".xml"}.Contains(Path.GetExtension(a)))
            File.Copy(arquivo, Path.Combine(pasta, Path.GetFileName(arquivo)), True)
        Next
        Dim config As String = Path.Combine(pasta, "config_frente_caixa.xml")
        ' Only the copied settings switch to organisation 2, the one the test expects the back
        ' office to block.
        File.WriteAllText(config, File.ReadAllText(config).Replace("<IdOrganizacao>1<", "<IdOrganizacao>2<"))
        Using programa = Process.Start(New ProcessStartInfo("mono", "frentecaixa.exe") With {.WorkingDirectory = pasta, .UseShellExecute = False})
            Dim janela As String = ""
            ' The loop polls xdotool once a second for up to 60 s for a visible window titled
            ' exactly "Frente de Caixa", and stops early if the program has already exited.
            For i = 1 To 60
                janela = Executa("xdotool", "search --onlyvisible --name ""^Frente de Caixa$""")
                If janela <> "" OrElse programa.HasExited Then Exit For
                Threading.Thread.Sleep(1000)
            Next
            Assert.NotEqual("", janela)
            ' Return goes to the first window id found, closing the message. The program must then
            ' exit within 20 s.
            Executa("xdotool", "key --window " & janela.Split(vbLf)(0) & " Return")
            Assert.True(programa.WaitForExit(20000))
        End Using
    End Sub

    ''' <summary>
    ''' This helper returns the trimmed standard output. An empty string means xdotool found no
    ''' window.
    ''' </summary>
    Private Shared Function Executa(programa As String, argumentos As String) As String
        Using p = Process.Start(New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim saida = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return saida.Trim()
        End Using
    End Function
End Class
