Public Class frm_pede_wpp
    ''' <summary>
    ''' Stays empty unless a complete number was entered.
    ''' </summary>
    Public numWpp As String = ""

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        textWpp.Focus()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        validaFechar()
    End Sub

    Private Sub textCPFCNPJ_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Enter) Then
            validaFechar()
        End If
    End Sub

    Private Sub validaFechar()
        ' The mask's last digit is optional, so 10 or 11 digits complete it; partial input leaves
        ' numWpp empty.
        If textWpp.MaskCompleted Then
            numWpp = configSistema.ExtractNumbers(textWpp.Text)
        Else
            numWpp = ""
        End If
        Me.Close()
    End Sub

    ' Mono's MaskedTextBox raises no KeyPress for the keys typed in it: there KeyDown hands Enter on to it.
    Private Sub textWpp_KeyDown(sender As Object, e As KeyEventArgs) Handles textWpp.KeyDown
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso e.KeyCode = Keys.Enter Then textWpp_KeyPress(sender, New KeyPressEventArgs(ChrW(e.KeyCode)))
    End Sub

    Private Sub textWpp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles textWpp.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            validaFechar()
        End If
    End Sub
End Class
