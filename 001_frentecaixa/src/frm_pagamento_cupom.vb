Public Class frm_pagamento_cupom
    Public listaValoresPagoCupom As New List(Of valoresPagosPagamentoCupom)
    Public carneLojaFidelidade As carneCrediarioFidelidade
    Public descontoPagamento As Double
    Public jaAdicionadoFinalizadora As Boolean

    Public Sub New(idOperador As Integer, numeroECF As String, numeroCaixa As Integer, nomeOperador As String, idCliente As Integer, total As String)
        InitializeComponent()
    End Sub

    Public Sub bindValoresPagos()
    End Sub

    Public Sub somaValores()
    End Sub

    Public Function validaValoresFidelidade(valor As Double) As Boolean
    End Function
End Class
