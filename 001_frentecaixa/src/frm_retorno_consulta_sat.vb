Public Class frm_retorno_consulta_sat

    ''' <summary>
    ''' Each item's Valor property fills the single designer column; headers are hidden, so rows
    ''' read as plain lines.
    ''' </summary>
    Public Sub New(ByVal dados As List(Of frm_funcoes.DadosConsultaStatusOperacionalSAT))

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        gdvRetornoSAT.DataSource = dados
        gdvRetornoSAT.AutoGenerateColumns = False

    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()

    End Sub

    Private Sub frm_retorno_consulta_sat_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.F4 Then
            Me.Close()

        End If
    End Sub
End Class
