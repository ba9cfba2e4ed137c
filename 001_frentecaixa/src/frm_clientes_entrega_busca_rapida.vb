''' <summary>
''' Searches delivery customers by name and refills the grid on every keystroke, on the search
''' button or on F5, and closes on F4 or the close button. Clicking the first column of a data row
''' ends the search. If the registration form is open, that row's phone (cell 4) goes into the form
''' and starts its lookup; otherwise the row's cell 1 and cell 2 values stay in the public fields
''' for the caller to read after closing.
''' </summary>
Public Class frm_clientes_entrega_busca_rapida
    ''' <summary>
    ''' Keeps its default of 0 unless a row is picked while the registration form is closed.
    ''' </summary>
    Public retornoCliente As Integer
    Public nomeCliente As String
    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        buscarCliente(textNome.Text)
    End Sub
    Private Sub textNome_TextChanged(sender As Object, e As EventArgs) Handles textNome.TextChanged
        buscarCliente(textNome.Text)
    End Sub
    Public Sub buscarCliente(nome As String)
        ' Only the name argument varies here; the first two arguments are always 0 and an empty
        ' string.
        Dim listaClientes = New BancoDadosClientesEntrega().listaClienteEntrega(0, "", nome)
        ' Keeps the grid to its designer-defined columns instead of adding one per list property.
        gdvClientes.AutoGenerateColumns = False
        gdvClientes.DataSource = listaClientes
    End Sub
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    Private Sub frm_clientes_entrega_cadastro_edicao_busca_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            buscarCliente(textNome.Text)
        End If
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub gdvClientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvClientes.CellClick
        ' Reacts only to column 0, and row index -1 (the header) is skipped.
        If e.ColumnIndex = 0 And e.RowIndex <> -1 Then
            'verificando se existe o form vinculado
            If Application.OpenForms.Item("frm_clientes_entrega_cadastro_edicao") IsNot Nothing Then
                Dim telefoneReturn As String = gdvClientes.CurrentRow.Cells(4).Value
                Dim form As frm_clientes_entrega_cadastro_edicao = DirectCast(Application.OpenForms.Item("frm_clientes_entrega_cadastro_edicao"), frm_clientes_entrega_cadastro_edicao)
                form.textTelefone.Text = telefoneReturn
                form.buscaCliente(telefoneReturn)
                Me.Close()
            Else
                retornoCliente = gdvClientes.CurrentRow.Cells(1).Value
                nomeCliente = gdvClientes.CurrentRow.Cells(2).Value
                Me.Close()
            End If
        End If
    End Sub
End Class
