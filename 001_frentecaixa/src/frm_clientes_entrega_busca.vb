''' <summary>
''' Search window for delivery customers. Typing in the name box, the search button and F5 each
''' reload the grid through buscaCliente. Double-clicking a data column opens the edit form for that
''' row's customer, and clicking the first column asks before deleting it. Both row actions read the
''' customer code from the second cell, so the grid's column order matters.
''' </summary>
Public Class frm_clientes_entrega_busca
    Public Sub New()
        InitializeComponent()
    End Sub


    Private Sub textNomeBuscar_TextChanged(sender As Object, e As EventArgs) Handles textNomeBuscar.TextChanged
        buscaCliente(textNomeBuscar.Text)
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        buscaCliente(textNomeBuscar.Text)
    End Sub

    Public Sub buscaCliente(nome)
        Dim al As List(Of ClienteEntrega) = New BancoDadosClientesEntrega().listaClienteEntrega(0, "", nome)
        ' Columns come from the designer; without this the grid would add a column per property of
        ' ClienteEntrega.
        gdvClientes.AutoGenerateColumns = False
        gdvClientes.DataSource = al
    End Sub

    Private Sub gdvClientes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvClientes.CellDoubleClick
        ' Column 0 belongs to the delete action in CellClick, and row -1 is the header.
        If e.ColumnIndex > 0 And e.RowIndex <> -1 Then

            Dim codigo As Integer = gdvClientes.CurrentRow.Cells(1).Value

            Dim c As List(Of ClienteEntrega) = New BancoDadosClientesEntrega().listaClienteEntrega(codigo, "", "")
            ' The editor opens only when exactly one record matches the code.
            If (c.Count = 1) Then
                Dim frm = New frm_clientes_entrega_cadastro_edicao(c(0))
                frm.ShowDialog()
            End If

        End If
    End Sub

    Private Sub gdvClientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvClientes.CellClick
        If e.ColumnIndex = 0 And e.RowIndex <> -1 Then
            Dim c As MsgBoxResult = MsgBox("Confirma excluir cliente?", MsgBoxStyle.YesNo, "")
            If c = MsgBoxResult.Yes Then
                Dim codigo As Integer = gdvClientes.CurrentRow.Cells(1).Value
                Dim n As Integer = New BancoDadosClientesEntrega().deletaCliente(codigo)
                ' A count of zero means nothing was removed.
                If (n > 0) Then
                    buscaCliente(textNomeBuscar.Text)
                Else
                    MsgBox("Erro ao remover cliente", MsgBoxStyle.Critical, "")
                End If

            End If
        End If
    End Sub

    Private Sub frm_busca_clientes_entrega_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            buscaCliente(textNomeBuscar.Text)
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub
End Class
