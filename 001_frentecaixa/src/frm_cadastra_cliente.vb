' Looks up, fills in and saves a customer record. Typing a CPF and pressing Enter, or picking a
' customer by name, runs buscaCliente. It pings the service host, checks the CPF through the
' principal form, calls the SOAP customer service and maps the returned XML onto the fields and
' loyalty balances. addCliente checks the fields in a fixed order and sends a one-element JSON
' list to BancoDeDados. The validaCEP flag is shared state: a found customer or a successful CEP
' query sets it, clearDadosCliente clears it, and saving a complete CEP needs it. Option Compare
' Text makes the "UF" and "ERRO" string comparisons case-insensitive.
Option Compare Text

Imports System.IO
Imports Newtonsoft.Json 'json
Imports System.Net.NetworkInformation
Imports System.Xml.Serialization

Public Class frm_cadastra_cliente
	''' <summary>
	''' 0 means no customer is loaded. A positive id lets buscaCliente search without a complete
	''' CPF, and addCliente sends it back so an existing record is saved under the same id.
	''' </summary>
	Public idCliente As Integer = 0
    ''' <summary>
    ''' Loyalty balances of the found customer. buscaCliente fills these two only when the value
    ''' balance reaches the redemption minimum.
    ''' </summary>
    Public saldoClientePontos As Double = 0
    Public saldoClienteValor As Double = 0
    ''' <summary>
    ''' Holds the value balance when it is below the redemption minimum, so the other two balances
    ''' stay zero in that case.
    ''' </summary>
    Public saldoSemAtingirMinimoParaResgate As Double = 0
    ''' <summary>
    ''' True when Escape in the CPF field closed the form, False when F4 closed it.
    ''' </summary>
    Public escAcionado As Boolean
    ''' <summary>
    ''' True after a customer was found or a CEP query succeeded. addCliente rejects a complete CEP
    ''' while this is False.
    ''' </summary>
    Dim validaCEP As Boolean

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.textCPF.Focus() 'focus no primeiro campo     

        'coloca a lista de UF no combo de UF
        listaUF()

        ' The main form is found by name among the open forms. Its configPDV supplies the default
        ' UF and city.
        Dim principal As principal = Application.OpenForms("principal")
        If principal.configPDV.IdUFPadraoCadastroCliente > 0 Then
            ' The UF is set before listaCidades because listaCidades reads dropUF.SelectedItem to
            ' choose which cities to load.
            Me.dropUF.SelectedValue = principal.configPDV.IdUFPadraoCadastroCliente

            'carrega as cidades
            listaCidades()

            'seta o indice do combo da cidade
            If principal.configPDV.IdCidadePadraoCadastroCliente > 0 Then
                If principal.configPDV.IdCidadePadraoCadastroCliente > 0 Then
                    ' Starts at -1 so that, after the increment, count equals the current item's
                    ' index. Example: ids 0, 10, 20 and a default of 20 give count 2.
                    Dim count As Integer = -1
                    For Each item In Me.dropCidade.Items
                        count = count + 1
                        If item.IdCidade = principal.configPDV.IdCidadePadraoCadastroCliente Then
                            Exit For
                        End If
                    Next item
                    Me.dropCidade.SelectedIndex = count
                End If
            Else
                ' Index 0 is the "Cidade não informada" placeholder that listaCidades always puts
                ' first.
                Me.dropCidade.SelectedIndex = 0
            End If
        Else
            ' 0 is the value of the "UF" placeholder added by listaUF.
            Me.dropUF.SelectedValue = 0
        End If

    End Sub

    Private Sub btBuscarCliente_Click(sender As Object, e As EventArgs) Handles btBuscarCliente.Click
        buscaCliente()
    End Sub

    Private Sub buscaCliente()

        ' Synchronous ping of the service host. When it fails, only the label is updated and no
        ' web call is made.
        If Me.IsConnectedToInternet Then

            Try

                ' The Finally block re-enables the form on every path, including exceptions.
                Me.Enabled = False 'desabilita o form para demonstrar processamento

                'verifica se o cpf esta com a mascara completa
                If Me.textCPF.MaskCompleted Or idCliente > 0 Then

                    'variavel para validar o CPF
                    Dim cpfValido As Boolean = False

                    'cria instancia do principal para acessar a rotina de validação de cpf
                    Dim principal As principal = Application.OpenForms("principal")

                    'valida CPF
                    If Me.textCPF.MaskCompleted Then
                        ' ExtractNumbers removes the mask characters, so only the digits reach
                        ' validaCpf.
                        cpfValido = principal.validaCpf(configSistema.ExtractNumbers(Me.textCPF.Text))
                    Else
                        ' When only idCliente is known, as after a search by name, the CPF check
                        ' is skipped.
                        cpfValido = True
                    End If

                    'se o cpf é valido pesquisa
                    If cpfValido Then

                        Dim objCliente As ServiceReferenceClientes.clientesSoapClient
                        Dim objConfigPDV As New configuracoesPDV
                        Dim configPDV As configuracoesPDV
                        configPDV = objConfigPDV.listaConfiguracoesPDV
                        ' The endpoint address comes from the stored configuration, not from the
                        ' client's default settings.
                        objCliente = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", configPDV.EndPointCliente)
                        Dim respostaWS As String
                        Try
                            ' The CPF text is sent only when the mask is complete, otherwise an
                            ' empty string. The id is always sent, so a search by id alone works.
                            respostaWS = objCliente.listaClientesPDV(configPDV.IdOrganizacao, configPDV.IdFilial, configPDV.NumeroCaixa, configPDV.UserWS, configPDV.PassWS, "", IIf(Me.textCPF.MaskCompleted, Me.textCPF.Text, ""), idCliente, 0, 0)
                            objCliente.Close()
                        Catch
                            ' Abort releases the channel after a failed call. Throw then passes
                            ' the error to the outer Catch, which shows it.
                            objCliente.Abort()
                            Throw
                        End Try

                        ' The service answers either with a message carrying the "ERRO-" prefix or
                        ' with XML. An empty answer also goes to the message box branch.
                        If respostaWS.IndexOf("ERRO-") = -1 And respostaWS <> "" Then
                            ' Create a StringReader to Read XML String 
                            Dim stringReader As StringReader
                            stringReader = New StringReader(respostaWS)
                            Dim objXML As XmlSerializer
                            Dim listaClientes As New List(Of clientePDV)
                            ' The XML root must be named clientesPDV, and each child maps onto one
                            ' clientePDV.
                            objXML = New XmlSerializer(GetType(List(Of clientePDV)), New XmlRootAttribute("clientesPDV"))
                            listaClientes = objXML.Deserialize(stringReader)

                            ' Exactly one match is required. Zero or several matches clear the
                            ' form as "not found".
                            If listaClientes.Count = 1 Then
                                ' The stored customer's CEP counts as validated, so saving it back
                                ' is not blocked.
                                validaCEP = True
                                lblMsgRetorno.Text = "cliente encontrado"
                                lblMsgRetorno.ForeColor = Color.White
                                lblMsgRetorno.BackColor = Color.Green
                                Me.idCliente = listaClientes(0).idCliente
                                Me.textEmail.Text = listaClientes(0).Email
                                Me.textCelular.Text = listaClientes(0).Celular
                                Me.textNome.Text = listaClientes(0).nomeCliente
                                Me.textEndereco.Text = listaClientes(0).Endereco
                                Me.textNumero.Text = listaClientes(0).EnderecoNumero
                                Me.textBairro.Text = listaClientes(0).EnderecoBairro
                                Me.textCEP.Text = listaClientes(0).EnderecoCEP
                                ' Example: a value balance of 15 against a minimum of 10 copies
                                ' the points and the value. A balance of 8 zeroes both and stores
                                ' 8 as the amount short of the minimum.
                                If listaClientes(0).SaldoEmValorPontosCliente >= listaClientes(0).SaldoMinimoResgatePontuacaoCliente Then
                                    Me.saldoClientePontos = listaClientes(0).SaldoEmPontosCliente
                                    Me.saldoClienteValor = listaClientes(0).SaldoEmValorPontosCliente
                                    Me.saldoSemAtingirMinimoParaResgate = 0
                                Else
                                    Me.saldoClientePontos = 0
                                    Me.saldoClienteValor = 0
                                    Me.saldoSemAtingirMinimoParaResgate = listaClientes(0).SaldoEmValorPontosCliente
                                End If
                                Me.textDataNascimento.Text = listaClientes(0).DataNascimento
                                ' The UF is set before listaCidades so that the cities of this
                                ' customer's UF get loaded.
                                Me.dropUF.SelectedValue = listaClientes(0).IdUf

                                'carrega as cidades
                                listaCidades()

                                'seta o indice do combo da cidade
                                Dim count As Integer = -1
                                For Each item In Me.dropCidade.Items
                                    count = count + 1
                                    If item.IdCidade = listaClientes(0).IdCidadeIBGE Then
                                        Exit For
                                    End If
                                Next item
                                ' When no city matched, the loop leaves count on the last item.
                                ' This line falls back to the placeholder at index 0.
                                If Me.dropCidade.Items(count).IdCidade <> listaClientes(0).IdCidadeIBGE Then count = 0
                                Me.dropCidade.SelectedIndex = count

                            Else
                                clearDadosCliente()
                                lblMsgRetorno.Text = "cliente não encontrado"
                                lblMsgRetorno.ForeColor = Color.White
                                lblMsgRetorno.BackColor = Color.Red
                            End If
                        Else
                            ' Shows the service's message without its "ERRO-" prefix.
                            MsgBox(respostaWS.Replace("ERRO-", ""), MsgBoxStyle.Information, "")
                        End If
                    Else
                        MsgBox("CPF INVÁLIDO", MsgBoxStyle.Information, "")
                        clearDadosCliente()
                    End If
                Else
                    MsgBox("CPF INVÁLIDO", MsgBoxStyle.Information, "")
                    clearDadosCliente()
                End If
            Catch ex As Exception
                ' Shows the full exception text, stack included. This covers service, network and
                ' deserialization errors alike.
                MsgBox(ex.ToString)
            Finally
                Me.Enabled = True
            End Try
        Else
            lblMsgRetorno.Text = "Você está sem conexão com o servidor"
        End If

    End Sub

    ''' <summary>
    ''' Returns the form to the empty state. A value of 0 selects the placeholders in both combos.
    ''' The CPF text is selected so that typing replaces it.
    ''' </summary>
    Private Sub clearDadosCliente()
        idCliente = 0
        lblMsgRetorno.Text = ""
        Me.textNome.Text = ""
        Me.textEmail.Text = ""
        Me.textCelular.Text = ""
        Me.textEndereco.Text = ""
        Me.textNumero.Text = ""
        Me.textCEP.Text = ""
        Me.textBairro.Text = ""
        Me.textDataNascimento.Text = ""
        Me.dropUF.SelectedValue = 0
        Me.dropCidade.SelectedValue = 0
        Me.saldoClienteValor = 0
        Me.saldoClientePontos = 0
        validaCEP = False
        Me.textCPF.Focus()
        Me.textCPF.SelectAll()
    End Sub

    'rotinapara verificar se esta conectado
    Public Function IsConnectedToInternet() As Boolean

        'Returns True if connection is available
        ' The look-up goes to the back office, so its host is the one that must answer.
        Dim Hostname As String = New Uri(New configuracoesPDV().listaConfiguracoesPDV().EndPointCliente).Host
        Dim PingReply As PingReply

        ' Assigning the function name makes False the result of every path that does not reach
        ' Return True.
        IsConnectedToInternet = False 'Assume the worst
        Dim p As New Ping

        Try
            ' Send blocks, so the form waits here for up to three seconds.
            PingReply = p.Send(Hostname, 3000) 'Try to ping, time out after 3 seconds
            If PingReply.Status = IPStatus.Success Then
                Return True
            End If
        Catch ex As Exception
            ' An exception, such as a host that cannot be resolved, shows the message and the
            ' function returns False.
            MsgBox("EXISTE UM PROBLEMA NA SUA CONEXÃO COM A INTERNET: " & vbCrLf & ex.ToString)
        End Try

    End Function

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        addCliente()
    End Sub

    ''' <summary>
    ''' Checks the fields, builds a clientePDV, saves it as JSON and closes the form only when the
    ''' database returns a positive id. Errors are shown in a message box and the form stays open.
    ''' </summary>
    Private Sub addCliente()
        Try

            Dim bancoDeDados As New BancoDeDados
            Dim erroCadastro As String = ""

            ' The e-mail is checked only when filled in; the name, CEP, city and CPF checks
            ' below run after it when no error was found.
            If Not Me.textEmail.Text.Trim = "" Then
                ' Any non-blank e-mail must pass BancoDeDados.validaEnderecoEmail. A blank e-mail
                ' is allowed.
                If bancoDeDados.validaEnderecoEmail(Me.textEmail.Text) = False Then
                    erroCadastro = "E-mail inválido!"
                    Me.textEmail.Focus()
                End If
            End If
            If erroCadastro = "" Then
                ' Checks run in order and stop at the first failure, so only one message is shown.
                ' A complete CEP must have been validated by a lookup.
                If Me.textNome.Text.Trim = "" Then
                    erroCadastro = "Nome inválido!"
                    Me.textNome.Focus()
                ElseIf Me.textCEP.MaskCompleted = True And Not validaCEP Then
                    erroCadastro = "CEP inválido!"
                    Me.textCEP.Focus()
                ElseIf Me.dropCidade.SelectedValue = 0 Then
                    erroCadastro = "Selecione a Cidade!"
                    Me.dropCidade.Focus()
                Else
                    ' A complete, valid CPF is required to save, even though a search by id works
                    ' without one.
                    If Not Me.textCPF.MaskCompleted Then
                        erroCadastro = "CPF Inválido!"
                        Me.textCPF.Focus()
                    Else
                        Dim principal As principal = Application.OpenForms("principal")
                        Dim cpf As Boolean = principal.validaCpf(configSistema.ExtractNumbers(Me.textCPF.Text))

                        If Not cpf Then
                            erroCadastro = "CPF Inválido!"
                            Me.textCPF.Focus()
                        End If
                    End If
                End If
            End If

            'valida dados
            If erroCadastro = "" Then
                Dim listaClientes As New List(Of clientePDV)
                Dim cli As New clientePDV
                ' 0 for a new customer, or the id loaded by buscaCliente for an existing one.
                cli.idCliente = Me.idCliente
                cli.Documento = Me.textCPF.Text
                ' Names and address fields are stored in upper case, the e-mail in lower case.
                cli.nomeCliente = Me.textNome.Text.ToUpper
                ' A partly filled mask is not sent, so that property keeps its default value.
                If Me.textCelular.MaskCompleted = True Then
                    cli.Celular = Me.textCelular.Text
                End If
                cli.Email = Me.textEmail.Text.ToLower
                cli.Endereco = Me.textEndereco.Text.ToUpper
                cli.EnderecoNumero = Me.textNumero.Text.ToUpper
                cli.EnderecoBairro = Me.textBairro.Text.ToUpper
                If Me.textDataNascimento.MaskCompleted = True Then
                    cli.DataNascimento = Me.textDataNascimento.Text
                End If
                If Me.textCEP.MaskCompleted = True Then
                    cli.EnderecoCEP = Me.textCEP.Text
                End If
                cli.IdUf = Me.dropUF.SelectedValue
                cli.IdCidadeIBGE = Me.dropCidade.SelectedValue

                listaClientes.Add(cli)
                ' Serialized as a JSON array holding a single object, the form
                ' insertClienteCadastro receives.
                Dim json As String = JsonConvert.SerializeObject(listaClientes)
                Dim strValores As String = json.ToString
                Dim idRetornoBanco As Integer = bancoDeDados.insertClienteCadastro(strValores)
                ' A positive id returned by insertClienteCadastro means the save succeeded.
                ' Anything else keeps the form open with an error.
                If idRetornoBanco > 0 Then
                    Me.Close()
                Else
                    MsgBox("Erro ao Cadastrar o Cliente!", vbCritical, "")
                    Exit Sub
                End If
            Else
                MsgBox(erroCadastro, MsgBoxStyle.Information, "")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Exit Sub
        End Try
    End Sub

    Private Sub frm_cadastra_cliente_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        ' F5 saves, the same as the Save button.
        If e.KeyCode = Keys.F5 Then
            addCliente()
        End If
        If e.KeyCode = Keys.F4 Then
            ' F4 clears the fields and closes without marking Escape, unlike Escape in the CPF
            ' field.
            Me.escAcionado = False
            Me.clearDadosCliente()
            Me.Close()
        End If
    End Sub

    ' Mono's MaskedTextBox raises no KeyPress for the keys typed in it: there KeyDown hands Enter and Escape on to it.
    Private Sub textCPF_KeyDown(sender As Object, e As KeyEventArgs) Handles textCPF.KeyDown
        ' ChrW(e.KeyCode) turns Keys.Enter (13) and Keys.Escape (27) into the same characters that
        ' textCPF_KeyPress compares against.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape) Then textCPF_KeyPress(sender, New KeyPressEventArgs(ChrW(e.KeyCode)))
    End Sub

    Private Sub textCPF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textCPF.KeyPress
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Enter) Then
            buscaCliente()
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            'seta que apertou escape
            Dim principal As principal = Application.OpenForms("principal")
            ' Before closing, Escape puts the main form back into the SOLICITACLIENTE status.
            principal.statusCaixa = StatusCaixa.SOLICITACLIENTE
            Me.escAcionado = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears this form and also the customer held by the main form, through limpaClienteCadastro.
    ''' </summary>
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        clearDadosCliente()
        Dim principal As principal = Application.OpenForms("principal")
        principal.limpaClienteCadastro()
        Me.Close()

    End Sub

    Private Sub listaUF()

        Dim bancoDeDados As New BancoDeDados
        Dim listUF As List(Of UF) = bancoDeDados.listaUF()
        Dim uf As New UF
        uf.UF = "UF"
        uf.IdUf = 0
        ' The "UF" placeholder with id 0 is appended after the database rows. The code selects it
        ' by value rather than by index.
        listUF.Add(uf)
        Me.dropUF.DisplayMember = "UF"
        Me.dropUF.ValueMember = "IdUf"
        Me.dropUF.DataSource = listUF
        Me.dropUF.SelectedValue = 0
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on user changes, not when the code sets SelectedValue.
    ''' Code that changes the UF therefore calls listaCidades itself.
    ''' </summary>
    Private Sub dropUF_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles dropUF.SelectionChangeCommitted
        listaCidades()
    End Sub

    ''' <summary>
    ''' Rebinds the city combo. The placeholder with id 0 is always at index 0. Cities are added
    ''' only when a real UF is selected, so the "UF" placeholder or no selection leaves only the
    ''' placeholder.
    ''' </summary>
    Private Sub listaCidades()
        Dim objCidade As New cidadesIBGE
        objCidade.Cidade = "Cidade não informada"
        objCidade.IdCidade = 0
        Dim listCidades As New List(Of cidadesIBGE)
        listCidades.Add(objCidade)
        If Not Me.dropUF.SelectedItem Is Nothing Then
            If Me.dropUF.SelectedItem.UF <> "UF" And Me.dropUF.SelectedItem.UF <> "" Then
                Dim bancoDeDados As New BancoDeDados
                listCidades.AddRange(bancoDeDados.listaCidades(Me.dropUF.SelectedItem.UF, ""))
                ' The list always holds at least the placeholder, and every branch binds it the
                ' same way.
                If listCidades.Count > 0 Then
                    Me.dropCidade.DisplayMember = "Cidade"
                    Me.dropCidade.ValueMember = "IdCidade"
                    Me.dropCidade.DataSource = listCidades
                Else
                    Me.dropCidade.DisplayMember = "Cidade"
                    Me.dropCidade.ValueMember = "IdCidade"
                    Me.dropCidade.DataSource = listCidades
                End If
            Else
                Me.dropCidade.DisplayMember = "Cidade"
                Me.dropCidade.ValueMember = "IdCidade"
                Me.dropCidade.DataSource = listCidades
            End If
        Else
            Me.dropCidade.DisplayMember = "Cidade"
            Me.dropCidade.ValueMember = "IdCidade"
            Me.dropCidade.DataSource = listCidades
        End If
        ' After each reload, the placeholder is selected until a caller picks a city.
        Me.dropCidade.SelectedIndex = 0

    End Sub

    Private Sub btBuscaClienteNome_Click(sender As Object, e As EventArgs) Handles btBuscaClienteNome.Click
        Dim operadorCartao As New frm_consultar_cliente
        ' Modal dialog. Its selected document and id are read after it closes.
        operadorCartao.ShowDialog()
        If Not operadorCartao.documentoSelecionado = "" Or operadorCartao.idClienteSelecionado > 0 Then
            ' 14 characters is a fully masked CPF, for example "123.456.789-09": 11 digits and 3
            ' separators. A positive id is accepted without a full CPF.
            If operadorCartao.documentoSelecionado.Length = 14 Or operadorCartao.idClienteSelecionado > 0 Then
                Me.textCPF.Text = operadorCartao.documentoSelecionado
                ' Set before buscaCliente, so the lookup can search by id when the document is
                ' blank.
                Me.idCliente = operadorCartao.idClienteSelecionado
                buscaCliente()
            Else
                Me.textCPF.Text = ""
                clearDadosCliente()
            End If
        Else
            Me.textCPF.Text = ""
            clearDadosCliente()
        End If
    End Sub

    Private Sub btBuscarCEP_Click(sender As Object, e As EventArgs) Handles btBuscarCEP.Click
        Try
            ' The button is disabled while the query runs. Finally re-enables it, also after the
            ' Exit Sub branches.
            btBuscarCEP.Enabled = False

            If Me.textCEP.MaskCompleted Then

                Dim principal As principal = Application.OpenForms("principal")

                ' Unlike the customer client, this one uses the endpoint from the service
                ' reference's own configuration.
                Dim objCepPost As New ServiceReferenceCEP.cepSoapClient
                Dim respostaWS As String
                respostaWS = objCepPost.consultaCEP(principal.configPDV.IdOrganizacao, Me.textCEP.Text)

                Dim objCEP As Object = Nothing

                ' Mid is 1-based, so this compares the first four characters. Under Option Compare
                ' Text the comparison ignores case.
                If Not Mid(respostaWS, 1, 4) = "ERRO" Then
                    ' Deserializing to Object gives a Newtonsoft JSON object, read late-bound by
                    ' the keys logradouro, bairro, uf and codigo_ibge.
                    objCEP = JsonConvert.DeserializeObject(Of Object)(respostaWS)
                    validaCEP = True
                    Me.textEndereco.Text = objCEP("logradouro")
                    Me.textBairro.Text = objCEP("bairro")

                    If Not Me.dropUF.Items.Count = 0 Then
                        ' The UF is found by its displayed text, such as the abbreviation the
                        ' service returns.
                        Me.dropUF.SelectedIndex = Me.dropUF.FindStringExact(objCEP("uf"))

                        'busca cidade
                        listaCidades()
                        Dim bancoDeDados As New BancoDeDados
                        Dim listCidades As List(Of cidadesIBGE)
                        ' A second query filters the selected UF's cities by IBGE code. Only a
                        ' single match sets the city, so a match count other than one leaves the
                        ' placeholder that listaCidades selected.
                        listCidades = bancoDeDados.listaCidades(Me.dropUF.SelectedItem.UF, objCEP("codigo_ibge"))
                        If listCidades.Count = 1 Then
                            Me.dropCidade.SelectedValue = listCidades(0).IdCidade
                        End If
                    End If
                Else
                    MsgBox(respostaWS, MsgBoxStyle.Critical, "")
                    validaCEP = False
                    Exit Sub
                End If

            Else
                MsgBox("CEP INVÁLIDO, verifique se o CEP digitado está correto!", MsgBoxStyle.Critical, "")
                validaCEP = False
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception, including malformed JSON, shows a generic message and leaves
            ' validaCEP unchanged.
            MsgBox("Erro na busca de CEP, verifique se o CEP digitado está correto!", MsgBoxStyle.Critical, "")
        Finally
            btBuscarCEP.Enabled = True
        End Try

    End Sub

End Class
