' Represents one installment of a loyalty store-credit sale, with the till and machine that
' recorded it, and uploads pending installments to the remote coupon service.
' integraParcelamentoFidelidade reads the locally stored installments through BancoDeDados and
' maps each to a contaReceberParcelamento. Each record is serialized to XML and sent through the
' SOAP client at the configured endpoint. The local record is deleted once the service returns a
' positive value, and errors are appended to logIntegracaoERP on the open principal form.
' listaExcluir keeps the accepted local ids on the instance and is reused by later calls on the
' same object.
Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

Public Class parcelasCarneFidelidade
    Inherits acessaBancos

    Private _idParcelaLocal As Integer
    Private _idCupom As Integer
    Private _numeroParcela As Integer
    Private _valorParcela As Decimal
    Private _vencimento As String
    Private _tipoCupom As String
    Private _chequeNumero As String
    Private _chequeNumeroBanco As String
    Private _chequeNomeEmitente As String

    Private _idShaParcela As String
    Private _idShaPagamento As String

    ''' <summary>
    ''' Till and machine data go to the service as separate arguments, not inside the XML.
    ''' </summary>
    Private _numeroCaixa As Integer
    Private _ip As String
    Private _macAddress As String
    Private _nomeMaquinaRegistro As String

    ''' <summary>
    ''' Ids of installments already accepted. Because the list lives on the instance, a later call
    ''' on the same object skips the upload for these ids and only retries the local delete.
    ''' </summary>
    Private listaExcluir As List(Of Integer) = New List(Of Integer)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies every public property. listaExcluir is not copied, so the copy starts with an empty
    ''' list.
    ''' </summary>
    Public Sub New(cf As parcelasCarneFidelidade)
        Me.IdParcelaLocal = cf.IdParcelaLocal
        Me.NumeroParcela = cf.NumeroParcela
        Me.ValorParcela = cf.ValorParcela
        Me.Vencimento = cf.Vencimento
        Me.IdCupom = cf.IdCupom
        Me.TipoCupom = cf.TipoCupom
        Me.ChequeNomeEmitente = cf.ChequeNomeEmitente
        Me.ChequeNumero = cf.ChequeNumero
        Me.ChequeNumeroBanco = cf.ChequeNumeroBanco

        Me.IP = cf.IP
        Me.MacAddress = cf.MacAddress
        Me.NomeMaquinaRegistro = cf.NomeMaquinaRegistro

        Me.IdShaParcela = cf.IdShaParcela
        Me.IdShaPagamento = cf.IdShaPagamento


        Me.NumeroCaixa = cf.NumeroCaixa
    End Sub

    Public Property IdParcelaLocal As Integer
        Get
            Return Me._idParcelaLocal
        End Get
        Set(value As Integer)
            Me._idParcelaLocal = value
        End Set
    End Property

    Public Property IdCupom As Integer
        Get
            Return Me._idCupom
        End Get
        Set(value As Integer)
            Me._idCupom = value
        End Set
    End Property

    Public Property NumeroParcela As Integer
        Get
            Return Me._numeroParcela
        End Get
        Set(value As Integer)
            Me._numeroParcela = value
        End Set
    End Property

    Public Property ValorParcela As Decimal
        Get
            Return Me._valorParcela
        End Get
        Set(value As Decimal)
            Me._valorParcela = value
        End Set
    End Property

    Public Property Vencimento As String
        Get
            Return Me._vencimento
        End Get
        Set(value As String)
            Me._vencimento = value
        End Set
    End Property

    Public Property TipoCupom As String
        Get
            Return Me._tipoCupom
        End Get
        Set(value As String)
            Me._tipoCupom = value
        End Set
    End Property

    Public Property ChequeNumero As String
        Get
            Return Me._chequeNumero
        End Get
        Set(value As String)
            Me._chequeNumero = value
        End Set
    End Property

    Public Property ChequeNumeroBanco As String
        Get
            Return Me._chequeNumeroBanco
        End Get
        Set(value As String)
            Me._chequeNumeroBanco = value
        End Set
    End Property

    Public Property ChequeNomeEmitente As String
        Get
            Return Me._chequeNomeEmitente
        End Get
        Set(value As String)
            Me._chequeNomeEmitente = value
        End Set
    End Property

    Public Property IdShaParcela As String
        Get
            Return Me._idShaParcela
        End Get
        Set(value As String)
            Me._idShaParcela = value
        End Set
    End Property

    Public Property IdShaPagamento As String
        Get
            Return Me._idShaPagamento
        End Get
        Set(value As String)
            Me._idShaPagamento = value
        End Set
    End Property

    Public Property NumeroCaixa As Integer
        Get
            Return Me._numeroCaixa
        End Get
        Set(value As Integer)
            Me._numeroCaixa = value
        End Set
    End Property

    Public Property IP As String
        Get
            Return Me._ip
        End Get
        Set(value As String)
            Me._ip = value
        End Set
    End Property

    Public Property MacAddress As String
        Get
            Return Me._macAddress
        End Get
        Set(value As String)
            Me._macAddress = value
        End Set
    End Property

    Public Property NomeMaquinaRegistro As String
        Get
            Return Me._nomeMaquinaRegistro
        End Get
        Set(value As String)
            Me._nomeMaquinaRegistro = value
        End Set
    End Property

    Public Function integraParcelamentoFidelidade()

        Dim lc As New BancoDeDados
        ' All locally stored installments are handled in one pass. With an empty list the loop
        ' does not run and the method returns 0, the default value of retorno.
        Dim listaParcelasFidelidade As List(Of parcelasCarneFidelidade) = lc.listaParcelasFidelidade()

        Dim listaReceberParcelaFidelidade As New List(Of contaReceberParcelamento)

        Dim c As New configuracoesPDV
        c = c.listaConfiguracoesPDV()

        Dim retorno As Integer

        For Each p As parcelasCarneFidelidade In listaParcelasFidelidade
            ' Each installment becomes an unpaid receivable with IdContaReceber 0. Its coupon
            ' number comes from IdCupom.
            Dim rp As New contaReceberParcelamento(c.IdOrganizacao)

            rp.IdOrganizacao = c.IdOrganizacao
            rp.IdFilial = c.IdFilial
            rp.NumeroParcela = p.NumeroParcela
            rp.ParcelaPaga = False
            rp.ValorParcela = p.ValorParcela
            rp.DataVencimento = p.Vencimento
            rp.IdContaReceber = 0
            rp.TipoCupom = p.TipoCupom
            rp.NumeroCupom = p.IdCupom
            rp.ChequeNumeroBanco = p.ChequeNumeroBanco
            rp.ChequeNumero = p.ChequeNumero
            rp.ChequeNomeEmitente = p.ChequeNomeEmitente


            rp.IdShaParcela = p.IdShaParcela
            rp.IdShaPagamento = p.IdShaPagamento

            listaReceberParcelaFidelidade.Add(New contaReceberParcelamento(rp))

            Dim stringwriter = New StringWriter()

            ' XmlSerializer uses the record's runtime type, and the resulting XML text is what the
            ' service receives.
            Dim xml = New XmlSerializer(rp.GetType())
            xml.Serialize(stringwriter, rp)

            Dim ws As ServiceReferenceCupom.cupomSoapClient

            Try
                ' A failure to create the client is logged and ends the whole loop, leaving the
                ' remaining installments undeleted.
                ws = New ServiceReferenceCupom.cupomSoapClient("cupomSoap", c.EndPointCupom)
            Catch ex As Exception
                CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR PARCELAMENTO CUPOM => " & vbNewLine & p.IdParcelaLocal.ToString() & vbNewLine & ex.ToString() & vbNewLine & vbNewLine
                Exit For
            End Try

            ' The service is called only for ids not yet accepted. Otherwise retorno keeps the
            ' value from the previous installment.
            If listaExcluir.FindAll(Function(i) i = p.IdParcelaLocal).Count = 0 Then
                retorno = ws.insereParcelasPagamentoFidelidadeV2(stringwriter.ToString(), c.IdOrganizacao, 0, p.NomeMaquinaRegistro, p.IP, p.MacAddress, p.NumeroCaixa)
            End If
            ws.Close()

            ' Success means a positive return or an id accepted earlier. The id is recorded before
            ' the delete, so if the delete fails, this instance does not send that installment
            ' again.
            If retorno > 0 OrElse listaExcluir.Contains(p.IdParcelaLocal) Then
                listaExcluir.Add(p.IdParcelaLocal)

                Dim bd As New BancoDeDados
                ' A delete result of zero or less is logged and stops the loop.
                If bd.deletaParcelaFidelidadeLocal(p.IdParcelaLocal) <= 0 Then
                    CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR PARCELAMENTO CUPOM => " & vbNewLine & "ERRO AO EXCLUIR SUBIR PARCELA ID LOCAL " & p.IdParcelaLocal.ToString() & vbNewLine & vbNewLine & vbNewLine
                    Exit For
                End If
            Else
                ' A failed upload is logged with -1 as the result, and the loop continues with the
                ' next installment.
                retorno = -1
                CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR PARCELAMENTO CUPOM => " & vbNewLine & "ERRO AO SUBIR PARCELA ID LOCAL " & p.IdParcelaLocal.ToString() & vbNewLine & vbNewLine & vbNewLine
            End If

        Next


        ' Returns the last result: a positive service value, -1 when the last installment handled
        ' failed, or 0 when no call was made. For example, if installment 7 gets 1 and installment
        ' 8 gets 0, 7 is deleted locally, 8 is logged and -1 is returned.
        Return retorno
    End Function


End Class
