Option Compare Text

Public Class frm_senha_gerencial
    ''' <summary>
    ''' Result the caller reads after the form closes: 1 when the system-admin check passes, the
    ''' matched operator's IdOperador otherwise, and unchanged if the form closes without a valid
    ''' password.
    ''' </summary>
    Public retornoInt As Integer

    ''' <summary>
    ''' Set once in the constructor; login uses it to choose between the date-based admin password
    ''' and an operator lookup.
    ''' </summary>
    Dim admSistema As Boolean
    Public Sub New(pAdmSistema As Boolean)

        InitializeComponent()

        admSistema = pAdmSistema

    End Sub
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        login()
    End Sub
    Sub login()

        ' Needs the form named principal to be open, because the admin branch reads its configPDV.
        Dim principal = CType(Application.OpenForms("principal"), principal)

        If admSistema Then
            ' The expected password is today's date as eight digits (ddMMyyyy) followed directly
            ' by IdOrganizacao.
            Dim senha As String = Convert.ToDateTime(DateTime.Now).ToString("ddMMyyyy") & principal.configPDV.IdOrganizacao


            If textSenhaGerente.Text = senha Then


                retornoInt = 1

                Me.Close()

            Else

                textSenhaGerente.Focus()
                textSenhaGerente.SelectAll()
                MsgBox("Senha inválida!", MsgBoxStyle.Information, "")

            End If
        Else

            ' Blank or whitespace-only input is rejected without querying the database.
            If Me.textSenhaGerente.Text.Trim() <> "" Then

                Dim operador = New BancoDeDados().listaOperadores(0, Me.textSenhaGerente.Text.Trim())

                ' Only exactly one matching operator is accepted; zero or several matches count as
                ' invalid.
                If operador.Count = 1 Then

                    retornoInt = operador(0).IdOperador

                    Me.Close()

                Else

                    textSenhaGerente.Focus()
                    textSenhaGerente.SelectAll()
                    MsgBox("Senha inválida!", MsgBoxStyle.Information, "")

                End If
            Else

                textSenhaGerente.Focus()
                MsgBox("Senha inválida!", MsgBoxStyle.Information, "")

            End If

        End If

    End Sub

    Private Sub frm_senha_gerencial_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' F4 cancels and F5 submits.
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            login()
        End If
    End Sub

    Private Sub textSenhaGerente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textSenhaGerente.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            login()
        End If
    End Sub
End Class
