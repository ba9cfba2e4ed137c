''' <summary>
''' A receivable chosen to be paid at the till. Sent as JSON to the back office
''' (pagaVariasContasReceber), so the property names are part of the message.
''' </summary>
Public Class listaContasParaPagar
    Public Property IdConta As Integer
    Public Property IdParcela As Integer
    Public Property NumeroParcela As Integer
    Public Property Valor As Double
    Public Property IdFormaPagamentoFilial As Integer
    Public Property NomeFormaPagamento As String
    Public Property IdOperador As Integer
    Public Property NumeroCx As Integer
End Class
