' Lets the cashier choose a salesperson by typing a code. Each edit looks the code up through
' BancoDeDados.listaVendedores and keeps the name and code only when exactly one match comes back.
' The fields nomeVendedor and codigoVendedor carry that result from the TextChanged handler to the
' Enter handler. Enter writes the salesperson into the open "principal" form and closes, while F4,
' Escape and the close button close without changing anything.
Option Compare Text
Public Class frm_vendedor

    Dim nomeVendedor As String
    ''' <summary>
    ''' Zero means no valid salesperson is selected; Enter requires a value above zero.
    ''' </summary>
    Dim codigoVendedor As Integer = 0

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        lblNomeVendedor.Text = ""

    End Sub

    Private Sub textCodigoVendedor_TextChanged(sender As Object, e As EventArgs) Handles textCodigoVendedor.TextChanged

        If IsNumeric(textCodigoVendedor.Text) Then
            Dim bd As New BancoDeDados
            Dim codigoDigitado As Integer
            ' IsNumeric can accept text that Integer.TryParse rejects, such as a value too large
            ' for Integer. In that case the lookup is skipped and an empty list resets the
            ' selection.
            Dim vendedores As List(Of vendedores) = If(Integer.TryParse(textCodigoVendedor.Text, codigoDigitado), bd.listaVendedores(codigoDigitado, ""), New List(Of vendedores))
            If vendedores.Count = 1 Then
                lblNomeVendedor.Text = vendedores(0).NomeVendedor
                nomeVendedor = vendedores(0).NomeVendedor
                codigoVendedor = vendedores(0).CodigoVendedor

            Else
                ' Zero matches, or more than one, clear the selection so a stale name cannot be
                ' confirmed.
                codigoVendedor = 0
                nomeVendedor = ""
                lblNomeVendedor.Text = ""

            End If

        Else
            codigoVendedor = 0
            nomeVendedor = ""
            ' Non-numeric input is wiped from the box rather than left in place.
            textCodigoVendedor.Text = ""
            lblNomeVendedor.Text = ""

        End If
    End Sub

    Private Sub frm_vendedor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Then
            ' The text is checked again because the fields only reflect the last lookup.
            If IsNumeric(textCodigoVendedor.Text) And nomeVendedor <> "" And codigoVendedor > 0 Then
                Dim principal As principal = Application.OpenForms.Item("principal")
                principal.lblNomeVendedor.Text = "Vendedor: " & nomeVendedor
                principal.codigoVendedor = codigoVendedor
                Me.Close()

            Else
                MsgBox("Vendedor inválido!", 48)

            End If
        End If
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        closeFechar()

    End Sub

    Private Sub closeFechar()
        Me.Close()

    End Sub

    Private Sub frm_vendedor_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F4 Then
            closeFechar()

        End If

        If e.KeyCode = Keys.Escape Then
            closeFechar()

        End If
    End Sub
End Class
