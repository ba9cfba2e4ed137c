' Imports the items of a service order (OS) into the sale screen of the open "principal" form. The
' OS number typed here goes to a SOAP service, and the XML reply is deserialized into a list of
' cupomFiscalItensPDV. Every item is checked against the local product database before anything is
' registered. Only when all items pass does the code switch the main form to SAT or TICKET mode
' and register the items one by one. The OS number is recorded and this form closes only when a
' receipt is open and no registration failed. F5 or Enter runs the import again, and F4 closes the
' form.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization

Public Class frm_importa_itens_os

    ''' <summary>
    ''' Seller id taken from the first imported item. It is set only after every item has passed
    ''' validation, and it keeps its previous value when an import is rejected.
    ''' </summary>
    Public codigoVendedor As Integer

    ''' <summary>
    ''' Target type for XmlSerializer. Each item element in the service reply maps onto these
    ''' properties by their names.
    ''' </summary>
    Public Class cupomFiscalItensPDV
        Private _IdProduto As Integer
        Property IdProduto() As Integer
            Get
                Return _IdProduto
            End Get
            Set(ByVal value As Integer)
                _IdProduto = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text. Numeric comparisons and CDbl below convert it on use, so non-numeric text
        ''' raises an exception, and the outer handler shows that exception.
        ''' </summary>
        Private _Preco As String
        Property Preco() As String
            Get
                Return _Preco
            End Get
            Set(ByVal value As String)
                _Preco = value
            End Set
        End Property

        Private _qtd As Decimal
        Property QTD() As Decimal
            Get
                Return _qtd
            End Get
            Set(ByVal value As Decimal)
                _qtd = value
            End Set
        End Property

        Private _codigoBarras As String
        Property CodigoBarras() As String
            Get
                Return _codigoBarras
            End Get
            Set(ByVal value As String)
                _codigoBarras = value
            End Set
        End Property

        Private _idVendedor As Integer

        Property IdVendedor() As Integer
            Get
                Return _idVendedor
            End Get
            Set(ByVal value As Integer)
                _idVendedor = value
            End Set
        End Property

    End Class

    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Me.Close()
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        preencheCupom()
    End Sub

    ''' <summary>
    ''' Runs the whole import. Any exception, including a missing "principal" form (OpenForms
    ''' returns Nothing) or an OS number too large for CInt, ends in the outer Catch, and Finally
    ''' always re-enables the form.
    ''' </summary>
    Private Sub preencheCupom()

        Try

            ' Non-numeric input does nothing at all: no message is shown and the service is not
            ' called.
            If IsNumeric(textNumeroOS.Text) Then

                Me.Enabled = False

                Dim objFormulario As principal = Application.OpenForms.Item("principal")

                Dim wsSyrirex As New ServiceReferenceCupom.cupomSoapClient
                Dim Orcamento As String = ""
                ' The client is closed after a successful call. On a failure it is aborted
                ' instead, and the exception is rethrown to the outer handler.
                Try
                    Orcamento = wsSyrirex.listaItensOsCupom(objFormulario.configPDV.IdOrganizacao, CInt(textNumeroOS.Text), objFormulario.configPDV.UserWS, objFormulario.configPDV.PassWS)
                    wsSyrirex.Close()
                Catch
                    wsSyrirex.Abort()
                    Throw
                End Try

                Dim cupomFiscalItens As New List(Of cupomFiscalItensPDV)

                ' An empty reply silently ends the import.
                If Orcamento <> "" Then

                    If Orcamento.IndexOf("ERRO-") = -1 Then
                        Dim stream_1 As New StringReader(Orcamento)
                        ' The root element must be named cupomFiscalItensPDV, or deserialization
                        ' throws.
                        Dim xmlSerializer_1 As New Xml.Serialization.XmlSerializer(GetType(List(Of cupomFiscalItensPDV)),
                                                                                   New XmlRootAttribute("cupomFiscalItensPDV"))
                        cupomFiscalItens = xmlSerializer_1.Deserialize(stream_1)

                        'Verifica se existe item com código não cadastrado...

                        Dim condGoFim As Boolean = True


                        Dim bd As New BancoDeDados
                        ' An empty item list ends the import without any message.
                        If cupomFiscalItens.Count > 0 Then

                            ' Import is allowed only when the fiscal printer name contains "SAT-"
                            ' or "TICKET". IndexOf is case-sensitive even under Option Compare
                            ' Text.
                            If objFormulario.configPDV.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Or
                               objFormulario.configPDV.NomeImpressoraFiscal.IndexOf("TICKET") >= 0 Then

                                'Verifica se o que esta faltando é código ou preço...
                                Dim msgAltertas As String = ""
                                ' Set to 1 once any message has been added, so later messages get a
                                ' "; " separator.
                                Dim contaItensMsg As Integer = 0
                                ' This first pass checks every item before any is registered, so a
                                ' single bad item blocks the whole OS. All problems are gathered
                                ' into one message.
                                For Each itenscupom In cupomFiscalItens
                                    ' An item is rejected here when code, price or quantity
                                    ' is zero or less. Otherwise it goes to the product
                                    ' lookup.
                                    If itenscupom.IdProduto <= 0 Or itenscupom.Preco <= 0 Or itenscupom.QTD <= 0 Then

                                        If contaItensMsg = 1 Then
                                            msgAltertas = msgAltertas & "; "
                                        End If
                                        ' Example: SKU 10 with price 0 followed by unknown SKU 20
                                        ' gives "Falta código, preço ou qtd no => SKU: 10; SKU não
                                        ' encontrado => SKU: 20".
                                        msgAltertas = msgAltertas & "Falta código, preço ou qtd no => SKU: " & itenscupom.IdProduto.ToString()
                                        condGoFim = False
                                        contaItensMsg = 1

                                    Else
                                        ' checa se o código esta correto..
                                        Dim chkProduto = bd.coletaInformacoesDoItemParaVenda(itenscupom.CodigoBarras, itenscupom.IdProduto)
                                        ' A lookup returning Nothing means the barcode/id pair is
                                        ' not in the local database.
                                        If chkProduto Is Nothing Then

                                            If contaItensMsg = 1 Then
                                                msgAltertas = msgAltertas & "; "
                                            End If
                                            msgAltertas = msgAltertas & "SKU não encontrado => SKU: " & itenscupom.IdProduto.ToString()
                                            condGoFim = False
                                            contaItensMsg = 1
                                        End If

                                    End If
                                Next

                                If msgAltertas <> "" Then
                                    MsgBox(msgAltertas, MsgBoxStyle.Exclamation)
                                End If

                                ' False as soon as any item failed validation. In that case
                                ' nothing is registered and the form stays open.
                                If condGoFim Then

                                    codigoVendedor = cupomFiscalItens(0).IdVendedor

                                    ' When the printer name contains both markers, SAT wins,
                                    ' because "SAT-" is tested first.
                                    If objFormulario.configPDV.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Then
                                        objFormulario.imprimeNaoFiscal = 0
                                        objFormulario.satAtivado = 1
                                    Else
                                        objFormulario.imprimeNaoFiscal = 1
                                        objFormulario.satAtivado = 0
                                    End If

                                    ' Called once, before the first item is registered.
                                    objFormulario.preparaFormVenda(0, 1, 0, 0, 0, 0)

                                    Dim falhouRegistro As Boolean = False

                                    For Each item In cupomFiscalItens

                                        Dim objProduto As New produtoPDV
                                        ' Each product is looked up a second time. If that lookup
                                        ' now returns Nothing, the item is skipped without any
                                        ' message.
                                        objProduto = bd.coletaInformacoesDoItemParaVenda(item.CodigoBarras, item.IdProduto)

                                        Dim registraVenda As Integer

                                        If Not objProduto Is Nothing Then
                                            objProduto.PrecoProduto = item.Preco
                                            objProduto.QtdProduto = item.QTD

                                            ' Example: QTD 2 and Preco "5" give a totalItem of 10.
                                            ' That total, the unit price and the quantity are
                                            ' written to the main form's fields before
                                            ' registraVenda is called.
                                            Dim totalItem = CDbl(item.QTD) * CDbl(item.Preco)

                                            objFormulario.lblTotalItem.Text = totalItem
                                            objFormulario.textPrecoUnitario.Text = item.Preco
                                            objFormulario.textQtd.Text = item.QTD


                                            registraVenda = objFormulario.registraVenda(objProduto)
                                            ' A result of zero or less stops the loop at that
                                            ' item, so the items after it are not registered.
                                            If Not registraVenda > 0 Then
                                                falhouRegistro = True
                                                Exit For
                                            End If


                                        End If
                                    Next

                                    ' The OS number is recorded and the form closes only when the
                                    ' receipt is open, holds at least one item and every
                                    ' registration succeeded.
                                    If objFormulario.CupomFiscal.Count > 0 And objFormulario.cupomAberto = True And Not falhouRegistro Then
                                        ' Set only on full success, so a partial import leaves
                                        ' importaIdOS unchanged.
                                        objFormulario.importaIdOS = CInt(textNumeroOS.Text)

                                        If objFormulario.textCaixaEntrada.Visible = True Then
                                            objFormulario.textCaixaEntrada.Focus()
                                        End If

                                        Me.Enabled = True ' a disabled form ignores Close under Mono
                                        Me.Close()

                                    End If

                                End If
                            Else
                                MsgBox("Importação é possível somente quando o CFe, SAT FISCAL ou TICKET esta ativo!", MsgBoxStyle.Exclamation)
                            End If
                        End If
                    Else
                        ' Only the first "ERRO-" is removed, and the rest is shown. For example,
                        ' "ERRO-OS inexistente" becomes "OS inexistente".
                        Dim msg As String = Orcamento.Remove(Orcamento.IndexOf("ERRO-"), 5)
                        MsgBox(msg, MsgBoxStyle.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub frm_importa_itens_os_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        ' F5 and Enter both rerun the import, and F4 closes the form, just as btSair does.
        If e.KeyCode = Keys.F5 Then
            preencheCupom()
        End If

        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If

        If e.KeyCode = Keys.Enter Then
            preencheCupom()
        End If

    End Sub
End Class
