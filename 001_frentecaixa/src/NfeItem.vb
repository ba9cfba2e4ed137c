''' <summary>
''' Holds one item's codes, description, units, quantity, price and amounts as auto-implemented
''' properties. The Double? and Integer? members default to Nothing, so an unset value differs from
''' an explicit zero, while Qtd and PrecoVenda start at 0. SubTotal is stored, not computed.
''' </summary>
Public Class NfeItem
	Property CodigoPersonalizado As String
	Property Ean As String
	Property DescricaoProduto As String
	Property Ncm As String
	Property Cfop As String
	Property UnidadeVenda As String
	Property Qtd As Double
	Property PrecoVenda As Double
	Property UndTributada As String
	Property QtdTributada As Double?
	Property ValorTributado As Double?
	Property FreteValor As Double?
	Property CodigoCSOSN As String
	Property ValorPis As Double?
	Property ValorCofins As Double?
	Property ValorSeguro As Double?
	Property ValorOutro As Double?
	Property IndTot As Integer?
	Property ValorDesconto As Double?
	Property SubTotal As Double?
	Property SubTotalOutros As Double?
End Class
