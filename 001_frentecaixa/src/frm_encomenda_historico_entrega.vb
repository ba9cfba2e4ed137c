' Shows the delivery history of one order and lets the user reprint a delivery receipt for chosen
' items. The constructor asks the order SOAP service for the history, using the organisation and
' credentials from the open "principal" form, then binds the JSON result to the grid. The print
' button gathers checked rows with a positive quantity and passes them to the open
' "frm_encomenda_buscar_para_entrega" form, which does the printing.
Option Compare Text

Public Class frm_encomenda_historico_entrega
    Sub New(ByVal idEncomenda As Integer)
        InitializeComponent()
        ' Runs after InitializeComponent because it binds to gdvItens, which must already exist.
        listaItensEntregues(idEncomenda)
    End Sub
    Private Sub listaItensEntregues(ByVal idEncomenda As Integer)
        ' Found by name, so the "principal" form must be open or the call below fails.
        Dim princ As principal = Application.OpenForms.Item("principal")
        Dim api As New ServiceReferenceEncomenda.encomendaSoapClient
        Dim returnStr As String = ""
        Dim itensHistorico As New List(Of HistoricoRetiradasItensEncomendas)
        returnStr = api.listaHistoricoEntregasEncomenda(princ.configPDV.IdOrganizacao, idEncomenda, princ.configPDV.UserWS, princ.configPDV.PassWS)
        api.Close()
        itensHistorico = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of HistoricoRetiradasItensEncomendas))(returnStr)
        ' Only the columns defined in the designer are shown, not one per property.
        gdvItens.AutoGenerateColumns = False
        Me.gdvItens.DataSource = itensHistorico

    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        MyBase.Close()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        Dim itensParaImprimir As New List(Of HistoricoRetiradasItensEncomendas)
        For Each row As DataGridViewRow In gdvItens.Rows
            Dim cell As DataGridViewCheckBoxCell = row.Cells("Selecionar")
            ' EditingCellFormattedValue also picks up a checkbox ticked but not yet committed.
            If cell.EditingCellFormattedValue = True Then
                Dim item As New HistoricoRetiradasItensEncomendas
                item.IdProduto = row.Cells("SKU").Value
                item.NomeProduto = row.Cells("NomeProduto").Value
                item.Qtd = row.Cells("Qtd").Value
                ' A row with Qtd 0, a negative value or Nothing is left out, even when it is
                ' checked.
                If item.Qtd > 0 Then
                    itensParaImprimir.Add(item)
                End If
            End If
        Next

        ' If nothing qualifies, no receipt is requested.
        If itensParaImprimir.Count > 0 Then
            Dim tela As frm_encomenda_buscar_para_entrega = Application.OpenForms.Item("frm_encomenda_buscar_para_entrega")
            tela.imprimeComprovanteEntrega(itensParaImprimir)
        End If
    End Sub

    Private Sub gdvItens_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles gdvItens.DataBindingComplete
        ' Keeps the first row from showing as selected once the data is bound.
        gdvItens.ClearSelection()
        gdvItens.CurrentCell = Nothing

    End Sub

End Class
    ''' <summary>
    ''' Printing fills only IdProduto, NomeProduto and Qtd.
    ''' </summary>
    Public Class HistoricoRetiradasItensEncomendas
        Public Property IdHistorico As Integer
        Public Property IdOrganizacao As Nullable(Of Integer)
        Public Property IdFilial As Nullable(Of Integer)
        Public Property IdEncomenda As Nullable(Of Integer)
        Public Property IdEncomendaProduto As Nullable(Of Integer)
        Public Property IdProduto As Nullable(Of Integer)
        Public Property NomeProduto As String
        Public Property IdOperador As Nullable(Of Integer)
        Public Property Qtd As Nullable(Of Decimal)
        Public Property DataRegistroBD As Nullable(Of Date)
        Public Property IdControleEntrega As Nullable(Of Integer)

    End Class
