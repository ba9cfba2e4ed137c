Imports System.Diagnostics
Imports System.IO

<Collection("Ambiente")>
Public Class ConfiguracoesBalancaTests

    ''' <summary>F12 opens the settings screen only behind the manager password: today's ddMMyyyy and the organisation id.</summary>
    <Fact>
    Public Sub F12AbreConfiguracoesSoComASenhaDoDia()
        Dim p = Ambiente.Principal
        Dim abriu As Boolean = False
        ' The wrong password 12345 is tried first and must give exactly one "Senha inválida!". The
        ' second try is today's date as ddMMyyyy followed by 1, the organisation id.
        Ambiente.AoAbrir("frm_senha_gerencial", Sub(f)
                                                     Dim senha = CType(f, frm_senha_gerencial)
                                                     senha.textSenhaGerente.Text = "12345"
                                                     senha.btOK.PerformClick()
                                                     senha.textSenhaGerente.Text = Date.Now.ToString("ddMMyyyy") & "1"
                                                     senha.btOK.PerformClick()
                                                 End Sub)
        Ambiente.AoAbrir("frm_configuracoes_pdv", Sub(f)
                                                       abriu = True
                                                       f.Close()
                                                   End Sub)
        ' Counting the messages first lets the test check only the messages raised after this
        ' point.
        Dim antes = Ambiente.Mensagens.Count
        Ambiente.NaUI(Sub()
                          If p.cupomAberto Then p.resetaControlesAbreCaixa()
                          Ambiente.Chama(p, "principal_KeyUp", p, New KeyEventArgs(Keys.F12))
                      End Sub)
        Assert.True(abriu)
        ' Exactly one new message, the one for the wrong try, proves that the second try opened
        ' the settings without another complaint.
        Assert.Equal({"Senha inválida!"}, Ambiente.Mensagens.Skip(antes).ToArray())
    End Sub

    ''' <summary>Funções' database button on an existing database: the scripts run again and the tables keep their rows.</summary>
    <Fact>
    Public Sub FuncoesAtualizaOBancoExistente()
        Dim antes = Ambiente.Mensagens.Count
        Ambiente.NaUI(Sub()
                          Using funcoes As New frm_funcoes
                              Ambiente.Chama(funcoes, "btCriaAtualizaBD_Click", funcoes, EventArgs.Empty)
                          End Using
                      End Sub)
        ' The last message recorded after the button must carry both result lines. Trim removes
        ' whitespace around them.
        Assert.Equal("Tabelas Criadas com Sucesso" & vbNewLine & "Tabelas Atualizadas com Sucesso", Ambiente.Mensagens.Skip(antes).Last().Trim())
        ' After the scripts run again, the connection test on the same server must still answer
        ' OK.
        Assert.Equal("OK", New BancoDeDados().testaConexaoBanco("REDE", "127.0.0.1", "SQLEXPRESS", "sa", "fcx", Ambiente.Principal.configPDV.MSSQLServerPorta))
    End Sub

    ''' <summary>
    ''' The checkout scale (stubs/balanca on a pseudo-terminal) at the shipped port, a name the settings screen's
    ''' upper-casing keeps, in the program's working folder, is asked for the weight, which becomes the quantity.
    ''' </summary>
    <Fact>
    Public Sub PesoDaBalancaViraQuantidade()
        ' The port name is also a path relative to the working folder, where the stub creates the
        ' pseudo-terminal. It must already be upper case, because the settings screen upper-cases
        ' it.
        Dim porta As String = Ambiente.Principal.configPDV.BalancaCheckoutPorta
        Assert.Equal(porta.ToUpper(), porta)
        Using balanca = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(Ambiente.Raiz, "stubs/balanca/balanca.py") & """ " & porta & " 1.250") With {.UseShellExecute = False})
            ' The test polls for the port file for up to 50 × 100 ms = 5 s before reading the
            ' scale.
            For i = 1 To 50
                If File.Exists(porta) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Try
                Dim qtd As String = Ambiente.NaUI(Function()
                                                      Ambiente.Principal.msgBoxDadosRetornadoBalanca = 0
                                                      Ambiente.Principal.leBalanca(porta, "9600", "8")
                                                      Return Ambiente.Principal.textQtd.Text
                                                  End Function)
                ' The stub reports 1.250. Principal shows the quantity with a comma as the decimal
                ' separator, so the box reads 1,250.
                Assert.Equal("1,250", qtd)
            Finally
                ' Finally stops the stub and removes the port file even when the read or the
                ' assert fails, so a later run can create the file again.
                balanca.Kill()
                File.Delete(porta)
            End Try
        End Using
    End Sub
End Class
