''' <summary>
''' Looks up the salesperson code for the password typed into the form when OK is clicked, stores it
''' in idVendedor and closes, so the caller reads idVendedor once the form has closed.
''' </summary>
Public Class frm_orcamento_senha_vendedor
    Public idVendedor As Integer
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns 0 unless exactly one salesperson matches, since the Integer starts at 0.
    ''' </summary>
    Private Function listaVendedor(senha As String) As Integer

        Dim vendedor As Integer

        Dim banco As New BancoDeDados
        Dim listOrcamento As List(Of vendedores) = banco.listaVendedores(0, senha)

        If listOrcamento.Count = 1 Then

            vendedor = listOrcamento(0).CodigoVendedor

        End If

        Return vendedor
    End Function

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' An empty or unmatched password still closes the form, leaving idVendedor at 0.
        idVendedor = listaVendedor(textSenhaVendedor.Text)
        Me.Close()
    End Sub

  
End Class
