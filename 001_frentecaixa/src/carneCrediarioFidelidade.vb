''' <summary>
''' Prints a store-credit payment booklet for one purchase, holding the coupon id, customer id and
''' name, purchase date and list of installments. imprimeCarne only forwards to the private builder.
''' The builder reads the PDV configuration, writes a header, one block per installment with blank
''' signature and payment-date fields, and a closing marker. It then sends the whole text to the
''' non-fiscal printer named in the configuration and returns that routine's result code. The
''' printed data comes from the cc argument, not from the instance the method is called on.
''' </summary>
Public Class carneCrediarioFidelidade
    Inherits acessaBancos

    Private _idCupom As Integer
    Private _nomeCliente As String
    Private _idCliente As Integer

    Private _dataCompra As String
    Private _parcelasDetalhadas As List(Of parcelasCarneFidelidade)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy constructor. The installment list is assigned by reference, so both objects share one
    ''' list and a change to it shows in both.
    ''' </summary>
    Public Sub New(cc As carneCrediarioFidelidade)
        Me.IdCupom = cc.IdCupom
        Me.IdCliente = cc.IdCliente
        Me.DataCompra = cc.DataCompra
        Me.NomeCliente = cc.NomeCliente
        Me.ParcelasDetalhadas = cc.ParcelasDetalhadas
    End Sub

    Public Property IdCupom As Integer
        Get
            Return Me._idCupom
        End Get
        Set(value As Integer)
            Me._idCupom = value
        End Set
    End Property

    Public Property NomeCliente As String
        Get
            Return Me._nomeCliente
        End Get
        Set(value As String)
            Me._nomeCliente = value
        End Set
    End Property
    Public Property IdCliente As Integer
        Get
            Return Me._idCliente
        End Get
        Set(value As Integer)
            Me._idCliente = value
        End Set
    End Property

    Public Function imprimeCarne(cc As carneCrediarioFidelidade, numeroCupom As Integer) As Integer
        Return imprimeCarnePrivate(cc, numeroCupom)
    End Function

    Private Function imprimeCarnePrivate(cc As carneCrediarioFidelidade, numeroCupom As Integer) As Integer

        ' Configuration is loaded again on every call. It supplies the first header line and the
        ' printer name used at the end.
        Dim conf As New configuracoesPDV
        conf = conf.listaConfiguracoesPDV()

        ' Every text line starts with a tag ending in a hyphen, and the blank vbNewLine lines
        ' carry no tag. Nothing is printed until the whole string is built.
        Dim texto As String = ""
        texto = texto & "FORMAT_CARNE_FANTASIA-" & conf.cabelhoNaoFiscal_LINHA_1 & vbNewLine
        texto = texto & "CARNE_TITULO-" & "CREDIÁRIO LOJA" & vbNewLine


        ' The coupon number shown comes from numeroCupom, not from cc.IdCupom.
        texto = texto & "CARNE_TITULO_CLIENTE-Cupom " & numeroCupom.ToString() & vbNewLine

        texto = texto & "CARNE_TITULO_CLIENTE-Data da compra: " & cc.DataCompra & vbNewLine

        ' Only the first 16 characters of the name are kept before cleaning. A shorter name is
        ' taken whole by Mid.
        texto = texto & "CARNE_TITULO_CLIENTE-Cliente: " & cc.IdCliente.ToString() & " " & configuracoesPDV.limpaStringTotalAcentosEspacos(Mid(cc.NomeCliente, 1, 16)) & vbNewLine
        texto = texto & vbNewLine

        For Each item As parcelasCarneFidelidade In cc.ParcelasDetalhadas

            texto = texto & "-----------------------------------------" & vbNewLine

            ' The total comes from the list's Count, not from a stored field. With three
            ' installments, the second prints as PARCELA 2 de 3, so the list must hold every
            ' installment of the purchase.
            texto = texto & "CARNE_NUMERO_PARCELA-" & "PARCELA " & item.NumeroParcela & " de " & cc.ParcelasDetalhadas.Count & vbNewLine

            ' The value is printed with two decimals and the current culture's separators.
            texto = texto & "CARNE_TEXTO_PARCELAS-" & "VALOR: " & FormatNumber(item.ValorParcela, 2) & vbNewLine
            texto = texto & "CARNE_TEXTO_PARCELAS-" & "Vencimento em: "

            ' Vencimento is a string that is converted to a Date here, so it must be in a form the
            ' current culture can read.
            texto = texto & FormatDateTime(item.Vencimento, DateFormat.ShortDate) & vbNewLine
            texto = texto & vbNewLine

            texto = texto & "CARNE_TEXTO_PARCELAS-" & "_______________________" & vbNewLine
            texto = texto & "CARNE_TEXTO_PARCELAS-" & "Autenticação Loja" & vbNewLine
            texto = texto & "CARNE_TEXTO_PARCELAS-" & "Data de pagamento:" & vbNewLine
            texto = texto & "CARNE_TEXTO_PARCELAS-" & "_____/_____/_____" & vbNewLine
            texto = texto & vbNewLine

            texto = texto & "CARNE_TEXTO_PARCELAS-" & "_______________________" & vbNewLine
            texto = texto & "CARNE_TEXTO_PARCELAS-" & "Operador de Caixa" & vbNewLine

            texto = texto & "-----------------------------------------" & vbNewLine
            texto = texto & vbNewLine
            texto = texto & vbNewLine
        Next

        texto = texto & "******************FIM********************" & vbNewLine

        Dim impGenerica As New cupomNaoFiscalImpressoraGenerica
        ' The printer routine's integer result is returned unchanged to the caller.
        Dim retornoImpressao As Integer = impGenerica.ImprimeCupomGenerico(texto, conf.NomeImpressoraNAOFiscal)

        Return retornoImpressao


    End Function


    Public Property DataCompra As String
        Get
            Return Me._dataCompra
        End Get
        Set(value As String)
            Me._dataCompra = value
        End Set
    End Property

    Public Property ParcelasDetalhadas As List(Of parcelasCarneFidelidade)
        Get
            Return Me._parcelasDetalhadas
        End Get
        Set(value As List(Of parcelasCarneFidelidade))
            Me._parcelasDetalhadas = value
        End Set
    End Property

End Class
