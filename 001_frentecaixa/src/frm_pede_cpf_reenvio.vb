' Asks for a CPF or CNPJ, prefilled from the constructor, and closes once the box is blank or
' holds a valid document. OK and Enter both lead to preencheCpf, which calls verificaDoc; that
' uses the validators on the open principal form.
Option Compare Text
Public Class frm_pede_cpf_reenvio
    Sub New(doc As String)
        InitializeComponent()
        textCPFCNPJ.Text = doc
    End Sub
    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        preencheCpf()
    End Sub
    Private Sub preencheCpf()
        ' A blank box closes with no check; otherwise the form stays open until verificaDoc
        ' accepts the text.
        If textCPFCNPJ.Text.Trim <> "" Then
            If verificaDoc(textCPFCNPJ.Text) = True Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub
    Private Function verificaDoc(DOC As String) As Boolean
        Dim retorna As Boolean = False
        Dim objPrincipal As principal
        objPrincipal = CType(Application.OpenForms("principal"), principal)
        ' The length picks the check: 11 digits go to CPF, 14 to CNPJ, and any other length is
        ' rejected.
        If DOC.Length = 11 Then
            If Not objPrincipal.validaCpf(configSistema.ExtractNumbers(DOC)) Then
                MsgBox("CPF INVÁLIDO!", MsgBoxStyle.Critical, "")
                ' Selecting the text lets the user type over it.
                textCPFCNPJ.SelectAll()
                retorna = False
            Else
                retorna = True
            End If
        ElseIf DOC.Length = 14 Then
            If objPrincipal.validaCnpj(configSistema.ExtractNumbers(DOC)) = False Then
                MsgBox("CNPJ INVÁLIDO!", MsgBoxStyle.Critical, "")
                textCPFCNPJ.SelectAll()
                retorna = False
            Else
                retorna = True
            End If
        Else
            MsgBox("DOCUMENTO INVÁLIDO!" & vbCrLf & "Não foi reconhecido como CPF ou CNPJ", MsgBoxStyle.Critical, "")
            textCPFCNPJ.SelectAll()
            retorna = False
        End If
        Return retorna
    End Function
    Private Sub textCPFCNPJ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textCPFCNPJ.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            preencheCpf()
        End If
    End Sub
    Private Sub textCPFCNPJ_TextChanged(sender As Object, e As EventArgs) Handles textCPFCNPJ.TextChanged
        ' Keeps the box digits-only, so the length test counts digits.
        textCPFCNPJ.Text = configuracoesPDV.ExtractNumbers(textCPFCNPJ.Text)
    End Sub
End Class
