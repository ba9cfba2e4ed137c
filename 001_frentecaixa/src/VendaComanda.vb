''' <summary>
''' Groups two data classes for a comanda sale: a header that holds a list of item records, and the
''' item record itself. Each class has an empty constructor and a copy constructor that copies
''' selected properties one by one.
''' </summary>
Public Class VendaComanda

    Public Class VendasComandaPDV

        Public Sub New()

        End Sub

        ''' <summary>
        ''' IdVendaComanda is not among the copied values, so the copy keeps its default of 0.
        ''' </summary>
        Public Sub New(vc As VendasComandaPDV)
            Me.IdOrganizacao = vc.IdOrganizacao
            Me.IdFilial = vc.IdFilial
            Me.NumeroComanda = vc.NumeroComanda
            Me.IdVendedor = vc.IdVendedor
            Me.ComandaFechada = vc.ComandaFechada
            Me.DocumentoCliente = vc.DocumentoCliente
            Me.NotaFiscalPaulista = vc.NotaFiscalPaulista
            Me.EnderecoCliente = vc.EnderecoCliente
            ' List is a reference type, so the copy and the source share one item list, and adding
            ' or removing an item through either shows in both.
            Me.ItensVenda = vc.ItensVenda
            Me.PrePagaPagamentoEncomendas = vc.PrePagaPagamentoEncomendas
            Me.Observacoes = vc.Observacoes
        End Sub

        Public Property IdOrganizacao As Integer
        Public Property IdFilial As Integer
        Public Property NumeroComanda As Integer
        Public Property IdVendaComanda As Integer
        Public Property IdVendedor As Integer
        Public Property ComandaFechada As Integer
        Public Property DocumentoCliente As String
        Public Property NotaFiscalPaulista As Integer
        Public Property EnderecoCliente As String
        Public Property ItensVenda As List(Of VendasComandaPDVItens)
        Public Property PrePagaPagamentoEncomendas As String
        Public Property Observacoes As String
    End Class

    Public Class VendasComandaPDVItens
        Public Sub New()

        End Sub

        ''' <summary>
        ''' DescontoCalculado, CodigoVariacao and SequenciaVariacao are not copied, so the copy
        ''' leaves them at 0 and Nothing.
        ''' </summary>
        Public Sub New(vc As VendasComandaPDVItens)
            Me.IdOrganizacao = vc.IdOrganizacao
            Me.IdFilial = vc.IdFilial
            Me.IdVendaComanda = vc.IdVendaComanda
            Me.Codigo = vc.Codigo
            Me.IdSKU = vc.IdSKU
            Me.Sequencia = vc.Sequencia
            Me.Preco = vc.Preco
            Me.Qtd = vc.Qtd
            Me.NumeroComanda = vc.NumeroComanda
            Me.ParaEncomenda = vc.ParaEncomenda
        End Sub

        Public Property IdOrganizacao As Integer
        Public Property IdFilial As Integer
        Public Property IdVendaComanda As Integer
        Public Property Codigo As String
        Public Property IdSKU As Integer
        Public Property Sequencia As Integer
        Public Property Preco As Double
        Public Property Qtd As Double
        Public Property NumeroComanda As Integer
        Public Property ParaEncomenda As String
        Public Property DescontoCalculado As Double
        Public Property CodigoVariacao As String
        Public Property SequenciaVariacao As String
    End Class
End Class
