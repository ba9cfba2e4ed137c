Public Class frm_clientes_entrega_cadastro_edicao
    ''' <summary>
    ''' Client chosen or saved (its IdCliente), 0 for a sale or budget without a client (F4), -1 when
    ''' the form is left with Esc or closed (principal then keeps the sale open).
    ''' </summary>
    Public retornoCliente As Integer = -1
    Private idCliente As Integer = 0

    Public Sub New(cliente As ClienteEntrega)
        InitializeComponent()
        If cliente IsNot Nothing Then preencheCliente(cliente)
    End Sub

    Private Sub preencheCliente(cli As ClienteEntrega)
        idCliente = cli.IdCliente
        textTelefone.Text = cli.Telefone
        textNome.Text = cli.Nome
        textDocumento.Text = cli.Documento
        textEndereco.Text = cli.Endereco
        textNumero.Text = cli.Numero
        textBairro.Text = cli.Bairro
        textCidade.Text = cli.Cidade
        textUF.Text = cli.UF
        textObs.Text = cli.Obs
    End Sub

    ''' <summary>
    ''' A phone already stored loads that client for editing; an unknown one starts a new client
    ''' with what was typed.
    ''' </summary>
    Public Sub buscaCliente(telefone As String)
        If Trim(telefone) = "" Then Exit Sub
        Dim lista As List(Of ClienteEntrega) = New BancoDadosClientesEntrega().listaClienteEntrega(0, Trim(telefone), "")
        If lista.Count > 0 Then
            preencheCliente(lista(0))
        Else
            idCliente = 0
        End If
    End Sub

    Private Sub gravaCliente()
        If Trim(textTelefone.Text) = "" Or Trim(textNome.Text) = "" Then
            MsgBox("Informe o telefone e o nome do cliente!", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        ' Only the digits of the document are kept, so an 11- or 15-digit one is masked by gravaCliente.
        Dim cli As New ClienteEntrega With {.IdCliente = idCliente, .Telefone = Trim(textTelefone.Text), .Nome = textNome.Text, .Documento = configSistema.ExtractNumbers(textDocumento.Text),
            .Endereco = textEndereco.Text, .Numero = textNumero.Text, .Bairro = textBairro.Text, .Cidade = textCidade.Text, .UF = textUF.Text, .Obs = textObs.Text}
        Dim banco As New BancoDadosClientesEntrega
        If banco.gravaCliente(cli) > 0 Then
            ' A new client's id is made inside gravaCliente: the newest row with this phone is it.
            If idCliente = 0 Then idCliente = banco.listaClienteEntrega(0, cli.Telefone, "").Max(Function(c) c.IdCliente)
            retornoCliente = idCliente
            Me.Close()
        Else
            MsgBox("Erro ao gravar cliente!", MsgBoxStyle.Critical, "")
        End If
    End Sub

    Private Sub buscaRapida()
        Dim frm As New frm_clientes_entrega_busca_rapida
        frm.ShowDialog()
    End Sub

    Private Sub textTelefone_KeyUp(sender As Object, e As KeyEventArgs) Handles textTelefone.KeyUp
        If e.KeyCode = Keys.Enter Then buscaCliente(textTelefone.Text)
    End Sub

    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        gravaCliente()
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        buscaRapida()
    End Sub

    Private Sub btSemCliente_Click(sender As Object, e As EventArgs) Handles btSemCliente.Click
        retornoCliente = 0
        Me.Close()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_clientes_entrega_cadastro_edicao_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F2 Then
            buscaRapida()
        ElseIf e.KeyCode = Keys.F5 Then
            gravaCliente()
        ElseIf e.KeyCode = Keys.F4 Then
            retornoCliente = 0
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
