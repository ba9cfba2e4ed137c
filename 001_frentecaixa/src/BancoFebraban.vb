''' <summary>
''' Plain data holder pairing a bank's numeric id with its number and name.
''' </summary>
Public Class BancoFebraban
    Public Property IdBanco As Integer
    Public Property NumeroBanco As String
    Public Property NomeBanco As String
End Class
