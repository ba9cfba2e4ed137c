' Small dialog that asks for an item number and, when Enter is pressed with a numeric entry,
' passes it as an integer to principal.cancelaItem. Blank or non-numeric entries show an error
' message, and either the close button or F4 dismisses the dialog.
Option Compare Text

Imports System.Windows.Forms

Public Class frm_cencela_item
    Dim configSistema As New configSistema
   
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        textNumeroItem.Focus()
    End Sub
    Private Sub frm_cencelaItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        textNumeroItem.Text = ""
        textNumeroItem.Focus()

        lblTituloInfo.Text = "Informe o número do item para ser"
        lblTituloInfo.Text += vbNewLine + "cancelado e pressione ENTER"

    End Sub
    Private Sub frm_cencelaItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        If e.KeyChar = (ChrW(Keys.Enter)) Then
            If textNumeroItem.Text <> "" Then
                ' IsNumeric also accepts decimals, and CInt then rounds them, so "2.7" cancels
                ' item 3. The dialog stays open after the call, so several items can be cancelled
                ' in turn.
                If IsNumeric(textNumeroItem.Text) Then
                    principal.cancelaItem(CInt(textNumeroItem.Text))
                Else
                    MsgBox("N.º do item inválido!", vbInformation, "")
                End If
            Else
                MsgBox("N.º do item inválido!", vbInformation, "")
            End If
        End If


    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_cencelaItem_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub
End Class
