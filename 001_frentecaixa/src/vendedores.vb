' Holds one seller's code and name, and a second constructor copies both values from another
' instance.
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization

Public Class vendedores
    Inherits frente_caixa.acessaBancos

    Private _codigoVendedor As Integer
    Private _nomeVendedor As String

    ''' <summary>
    ''' Leaves the code at 0 and the name as Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies both properties from vend; passing Nothing throws a NullReferenceException.
    ''' </summary>
    Public Sub New(vend As vendedores)
        CodigoVendedor = vend.CodigoVendedor
        NomeVendedor = vend.NomeVendedor
    End Sub

    Property CodigoVendedor As Integer
        Get
            Return _codigoVendedor
        End Get
        Set(value As Integer)
            _codigoVendedor = value
        End Set
    End Property

    Property NomeVendedor As String
        Get
            Return _nomeVendedor
        End Get
        Set(value As String)
            _nomeVendedor = value
        End Set
    End Property
End Class
