''' <summary>
''' Holds one usage record as auto-properties with no logic or validation: customer, organization,
''' branch, register and staff ids, a date, origin, status, amount and points as Decimal, coupon
''' number and type, a CPF, and the FcxJson text.
''' </summary>
Public Class ProgramaFidelidadeHistoricoUtilizacao
    Public Property IdCliente As Integer
    Public Property IdOrganizacao As Integer
    Public Property IdFilial As Integer
    Public Property DataUtilizacao As Date
    Public Property OrigemUtilizacao As String
    Public Property ValorUtilizado As Decimal
    Public Property Caixa As Integer
    Public Property IdOperador As Integer
    Public Property IdFuncionario As Integer
    Public Property IdVendedor As Integer
    Public Property Status As String
    Public Property FcxJson As String
    Public Property NumeroCupom As Integer
    Public Property TipoCupom As String
    Public Property Pontos As Decimal
    Public Property CPFCliente As String

End Class
