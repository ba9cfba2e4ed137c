' Shows one quote (orcamento) as a report in a ReportViewer for laser printing, built as soon as
' the form is constructed. The quote is fetched by id and, only when exactly one record matches,
' its items are loaded and both lists are bound to the named datasets of rdlc\orcamento.rdlc.
' Option Compare Text makes the status text comparison case-insensitive.
Option Compare Text

Imports Microsoft.Reporting.WinForms

Public Class frm_orcamento_imprime_laser

    Sub New(idOrcamento As Integer, status As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        geraRelatorio(idOrcamento, status)
    End Sub

    Private Sub frm_orcamento_imprime_laser_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub geraRelatorio(idOrcamento As Integer, status As String)


        Try


            ' The form stays disabled while the data loads; the Finally block re-enables it
            ' whether or not an error occurs.
            Me.Enabled = False

            Dim banco As New BancoDadosOrcamento
            ' A status of "False" (in any case) sends 1 as the last filter argument; any other
            ' text, such as "True", sends 0.
            Dim listOrcamento As List(Of Orcamentos) = banco.listaOrcamentos(idOrcamento, 0, "", "", "", 0, False, IIf(status = "False", 1, 0))


            ' When no quote or more than one quote matches, the viewer is left empty and no
            ' message is shown.
            If listOrcamento.Count = 1 Then

                Dim listItens As List(Of OrcamentoItens) = banco.listaItensOrcamento(idOrcamento)
                ''''DADOS EMPRESA 
                Dim empresa As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
                With Me.repOrcamento.LocalReport
                    ' The report file must be in an rdlc folder under the application's base
                    ' directory.
                    .ReportPath = AppDomain.CurrentDomain.BaseDirectory() & "rdlc\orcamento.rdlc"
                End With

                ' These names must match the datasets declared in the rdlc file, or the report
                ' will not render.
                Dim dataSource As New Microsoft.Reporting.WinForms.ReportDataSource("DataSetDataOrcamento", listOrcamento)
                Dim dataSourceItens As New Microsoft.Reporting.WinForms.ReportDataSource("DataSetDataOrcamentoItens", listItens)

                Me.repOrcamento.LocalReport.DisplayName = "ORCAMENTO " & idOrcamento.ToString()


                ' Clearing first keeps earlier sources from piling up next to the new ones.
                Me.repOrcamento.LocalReport.DataSources.Clear()
                Me.repOrcamento.LocalReport.DataSources.Add(dataSource)
                Me.repOrcamento.LocalReport.DataSources.Add(dataSourceItens)


                Me.repOrcamento.RefreshReport()

            End If

        Catch ex As Exception
            Me.Enabled = True
            MessageBox.Show("Erro ao gerar o relatório: " & ex.Message, "Orçamento", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally


            Me.Enabled = True
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click

        Me.Close()

    End Sub

    Private Sub frm_orcamento_imprime_laser_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        ' F4 closes the form, just as the close button does.
        If e.KeyCode = System.Windows.Forms.Keys.F4 Then
            Me.Close()
        End If
    End Sub

End Class
