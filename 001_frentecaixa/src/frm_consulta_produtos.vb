''' <summary>
''' A product lookup dialog that searches products by name, shows one page at a time in a grid, and
''' closes after copying the chosen row into public fields the caller can read. buscaProdutos is the
''' only loading path: it asks BancoDeDados for a total count, then for the rows of paginaAtual, and
''' derives the page count from the page size in the open "principal" form's configPDV, so that form
''' must be open. The paging buttons and typing in the name box change paginaAtual and then call
''' buscaProdutos again. Enter, F2 and double-click all lead to selecionaProduto.
''' </summary>
Public Class frm_consulta_produtos

    ''' <summary>
    ''' Filled by selecionaProduto just before closing; if the form closes any other way they keep
    ''' their earlier values.
    ''' </summary>
    Public nomeProd As String
    Public codigoProd As Long
    Public precoProd As Double
    Public sku As Integer

    Private paginaAtual As Integer = 1
    ''' <summary>
    ''' Set by each buscaProdutos call; it becomes 0 when the search finds nothing.
    ''' </summary>
    Private paginaMaxima As Integer

    Public Sub New()
        InitializeComponent()
        'mudança 16.2 - atribui o valor FALSE para a propriedade propria da grid que a
        'pone automaticamente para a ultima linha no evento Resize, isto estava estragando
        'o posicionamento da página
        gdvProdutos.AutoGenerateColumns = False

    End Sub

    Private Sub frm_consulta_produtos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        textNomeProduto.Focus()
        paginaAtual = 1 'sempre começa com ao carregar programa.
        ' An empty name lists products with no name filter, starting at page one.
        Call buscaProdutos("")
        textPaginaIR.Text = 1 'carrega o valor 1 para poder colocar "OWERWRITE" nos numeros.
    End Sub

    Private Sub buscaProdutos(pNomeProduto As String)
        Dim obj_bd As New BancoDeDados
        Dim qtdTotalRegistros As Integer

        ' The same method serves both queries: with -1 and 1 as the last arguments it returns the
        ' count, and with paginaAtual and 0 it returns that page's rows.
        qtdTotalRegistros = obj_bd.listaProdutos(pNomeProduto, 0, 0, -1, 1) 'contar Quantos registros o SELECT irá retorna com base nos parametros
        gdvProdutos.DataSource = obj_bd.listaProdutos(pNomeProduto, 0, 0, paginaAtual, 0)
        lblTTBuscaProdutosResultadoBusca.Text = qtdTotalRegistros.ToString

        Dim formPrincipal As principal = Application.OpenForms.Item("principal")

        ' Example: 45 records with QtdPagina 20 gives 2.25, rounded up to 3 pages.
        paginaMaxima = Math.Ceiling(qtdTotalRegistros / formPrincipal.configPDV.QtdPagina)
        If (qtdTotalRegistros > 0) Then

            'ajusta a descrição das paginas a serem visualisadas.
            lblInfoPaginacao.Text = paginaAtual & "/" & paginaMaxima.ToString
            lblTTPaginaIR.Visible = True
            textPaginaIR.Visible = True
            lblTTPaginaI2.Visible = True

        Else
            lblInfoPaginacao.Text = ""
            lblTTPaginaIR.Visible = False
            textPaginaIR.Visible = False
            lblTTPaginaI2.Visible = False
        End If

        ' The suffix depends on the rows on this page, while the number comes from the total. For
        ' example, 45 total with 20 shown reads "45 produtos encontrados". With zero rows the
        ' whole text is replaced.
        Select Case gdvProdutos.Rows.Count
            Case 0
                lblTTBuscaProdutosResultadoBusca.Text = " sem produtos para sua busca"
            Case 1
                lblTTBuscaProdutosResultadoBusca.Text &= " produto encontrado"
            Case Is > 1
                lblTTBuscaProdutosResultadoBusca.Text &= " produtos encontrados"
        End Select

    End Sub

    Private Sub gdvProdutos_KeyDown(sender As Object, e As KeyEventArgs) Handles gdvProdutos.KeyDown
        If e.KeyCode = Keys.Enter Then
            selecionaProduto()
        End If
        If e.KeyCode = Keys.F2 Then
            selecionaProduto()
        End If
        If e.KeyCode = Keys.Up Then
            ' Up on the first row sends focus back to the search box, the reverse of
            ' textNomeProduto_KeyDown.
            If gdvProdutos.CurrentRow IsNot Nothing AndAlso gdvProdutos.CurrentRow.Index = 0 Then
                textNomeProduto.Focus()
            End If
        End If
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Close()
    End Sub

    Private Sub selecionaProduto()
        If gdvProdutos.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' Cells are read by column position: 0 is the code, 3 the price, 6 the sku, and 1 and 4
        ' are joined with " - " for the name. Reordering the grid columns changes what the caller
        ' receives.
        codigoProd = gdvProdutos.CurrentRow.Cells(0).Value
        precoProd = gdvProdutos.CurrentRow.Cells(3).Value
        sku = gdvProdutos.CurrentRow.Cells(6).Value

        nomeProd = gdvProdutos.CurrentRow.Cells(1).Value
        nomeProd += " - " & gdvProdutos.CurrentRow.Cells(4).Value

        Close()
    End Sub

    Private Sub gdvProdutos_DoubleClick(sender As Object, e As EventArgs) Handles gdvProdutos.DoubleClick
        selecionaProduto()
    End Sub

    Private Sub frm_consulta_produtos_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F4 Then
            Close()
        End If
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub frm_consulta_produtos_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            selecionaProduto()
        End If
    End Sub

    Private Sub textNomeProduto_KeyDown(sender As Object, e As KeyEventArgs) Handles textNomeProduto.KeyDown
        If e.KeyCode = Keys.Down Then
            gdvProdutos.Focus()
        End If
    End Sub

    Private Sub btPaginaProxima_Click(sender As Object, e As EventArgs) Handles btPaginaProxima.Click
        paginaAtual += 1
        ' Keeps the page within the last page computed by the previous search.
        If paginaAtual > paginaMaxima Then
            paginaAtual = paginaMaxima
        End If
        textPaginaIR.Text = paginaAtual
        Call buscaProdutos(textNomeProduto.Text)
    End Sub

    Private Sub btPaginaAnterior_Click(sender As Object, e As EventArgs) Handles btPaginaAnterior.Click
        paginaAtual -= 1
        If paginaAtual <= 0 Then
            paginaAtual = 1
        End If
        textPaginaIR.Text = paginaAtual
        Call buscaProdutos(textNomeProduto.Text)
    End Sub

    Private Sub btPaginaFIM_Click(sender As Object, e As EventArgs) Handles btPaginaFIM.Click
        paginaAtual = paginaMaxima
        textPaginaIR.Text = paginaMaxima
        Call buscaProdutos(textNomeProduto.Text)
    End Sub

    Private Sub btPaginaInicio_Click(sender As Object, e As EventArgs) Handles btPaginaInicio.Click
        paginaAtual = 1
        textPaginaIR.Text = paginaAtual
        Call buscaProdutos(textNomeProduto.Text)
    End Sub

    Private Sub textNomeProduto_TextChanged(sender As Object, e As EventArgs) Handles textNomeProduto.TextChanged
        ' The page box is set to 1 first, so the clamps below leave it at 1. If paginaMaxima is 0,
        ' the first clamp sets 0 and the second restores 1. Each edit to the name therefore
        ' restarts the search on page one.
        textPaginaIR.Text = 1
        If IsNumeric(textPaginaIR.Text) Then
            'não é preciso fazer verificação se é NOTHING é o inicio do processo (Tamanho da string = 0)
            If textPaginaIR.Text > paginaMaxima Then
                textPaginaIR.Text = paginaMaxima
            End If
            If textPaginaIR.Text <= 0 Then
                textPaginaIR.Text = 1
            End If
        Else
            textPaginaIR.Text = ""  'é para limpar, mas ao limpar entra no SELECTCHANGE
            Exit Sub
        End If

        paginaAtual = textPaginaIR.Text
        Call buscaProdutos(textNomeProduto.Text)

    End Sub

    Private Sub gdvProdutos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles gdvProdutos.DataBindingComplete
        formataCelulas()
        ' No row is current after each bind, so F2 or Enter does nothing until the user moves onto
        ' a row.
        gdvProdutos.ClearSelection()
        gdvProdutos.CurrentCell = Nothing
    End Sub

    Private Sub formataCelulas()
        For Each s As DataGridViewRow In gdvProdutos.Rows
            ' The stock cell is read by column name. Empty or non-numeric values are skipped, and
            ' zero or negative stock, such as 0 or -3, turns the cell orange.
            Dim qtdEstoque As String = s.Cells("QtdEstoqueFilial").Value
            If IsNumeric(qtdEstoque) Then
                If (qtdEstoque <= 0) Then
                    s.Cells("QtdEstoqueFilial").Style.BackColor = Color.Orange
                End If
            End If
        Next
    End Sub

End Class
