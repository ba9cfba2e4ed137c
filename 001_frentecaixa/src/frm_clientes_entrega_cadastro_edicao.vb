Public Class frm_clientes_entrega_cadastro_edicao
    Public retornoCliente As Integer

    Public Sub New(cliente As ClienteEntrega)
        InitializeComponent()
    End Sub

    Public Sub buscaCliente(telefone As String)
    End Sub
End Class
