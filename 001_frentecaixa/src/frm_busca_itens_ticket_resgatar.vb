' Fetches the items of an earlier coupon by its number from a SOAP service and deserializes the
' XML reply into a list. Each item is checked against the local database. Only if every item
' passes are they replayed into the open "principal" form as non-fiscal sale lines. The Buscar
' button, F5 and Enter all run the same routine, and F4 closes the form. Results go through the
' main form's state and through codigoVendedor. On success this form and the open frm_funcoes form
' are both closed.
Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

Public Class frm_busca_itens_ticket_resgatar
    ''' <summary>
    ''' Set from the first deserialized item only, so a coupon whose items name several sellers
    ''' records just the first one.
    ''' </summary>
    Public codigoVendedor As Integer

    ''' <summary>
    ''' Mirrors one XML item element. Preco is text and is parsed later with CDbl, which follows the
    ''' current culture.
    ''' </summary>
    Public Class cupomFiscalItensPDV
        Public Property IdProduto As Integer
        Public Property Preco As String
        Public Property QTD As Decimal
        Public Property CodigoBarras As String
        Public Property IdVendedor As Integer
    End Class

    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Me.Close()
    End Sub

    Private Sub busca_itens_ticket_resgatar_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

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

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        preencheCupom()
    End Sub

    ''' <summary>
    ''' A text that is not numeric makes this do nothing, with no message shown.
    ''' </summary>
    Private Sub preencheCupom()
        Try
            If IsNumeric(textNumeroCupom.Text) Then
                ' Disabling the form blocks repeated key or button triggers during the web call.
                ' The outer Finally re-enables it on every path.
                Me.Enabled = False

                'Captura variaveis form papel cupom pdv
                Dim formPapelCupom As principal
                ' OpenForms returns Nothing when no form has that name, and the configPDV access
                ' then throws. The outer Catch shows that error.
                formPapelCupom = Application.OpenForms().Item("principal")
                Dim ws_cupom As New ServiceReferenceCupom.cupomSoapClient
                Dim itensCupom As String = ""
                Try
                    ' IsNumeric accepts values that CInt rounds or cannot fit. For example, "12.5"
                    ' becomes 12 by banker's rounding, and a huge number throws OverflowException.
                    itensCupom = ws_cupom.listaItensCupom(formPapelCupom.configPDV.IdOrganizacao, formPapelCupom.configPDV.IdFilial, CInt(textNumeroCupom.Text), formPapelCupom.configPDV.NumeroCaixa, "NF", formPapelCupom.configPDV.UserWS, formPapelCupom.configPDV.PassWS, "")
                Finally
                    ' A faulted channel must be aborted, because calling Close on it would throw.
                    If ws_cupom.State = System.ServiceModel.CommunicationState.Faulted Then
                        ws_cupom.Abort()
                    Else
                        ws_cupom.Close()
                    End If
                End Try

                Dim cuponsItens As List(Of cupomFiscalItensPDV)
                cuponsItens = New List(Of cupomFiscalItensPDV)

                ' An empty reply ends the routine silently.
                If itensCupom <> "" Then
                    ' The text "ERRO-" anywhere in the reply marks the whole reply as an error
                    ' message.
                    If itensCupom.IndexOf("ERRO-") = -1 Then
                        Dim sr As New System.IO.StringReader(itensCupom)
                        Dim xs As XmlSerializer
                        ' The root is named cupomFiscalItensPDV, and each list element defaults to
                        ' the type name, so the XML nests elements of the same name.
                        xs = New XmlSerializer(GetType(List(Of cupomFiscalItensPDV)), New XmlRootAttribute("cupomFiscalItensPDV"))
                        cuponsItens = xs.Deserialize(sr)

                        Dim podeGerarVenda As Boolean = True

                        Dim bd As New BancoDeDados
                        If cuponsItens.Count > 0 Then
                            'Verificando se tem os dados necessarios
                            Dim msg As String = ""
                            Dim qtdErrosIniciaLinha As Integer = 0
                            ' All items are checked before deciding, so one message lists every
                            ' problem found.
                            For Each cc In cuponsItens
                                ' Because Or is used, this branch is taken when id, price or
                                ' quantity is zero or less. CDbl is still evaluated for
                                ' every item, so a non-numeric Preco throws.
                                If (cc.IdProduto <= 0 Or CDbl(cc.Preco) <= 0 Or cc.QTD <= 0) Then
                                    If (qtdErrosIniciaLinha = 1) Then msg += "; "
                                    msg += "Falta código, preço ou qtd no => SKU: " & cc.IdProduto.ToString
                                    podeGerarVenda = False
                                    qtdErrosIniciaLinha = 1
                                Else
                                    ' Nothing from the local lookup means the item is unknown. The
                                    ' same lookup runs again when items are registered.
                                    If bd.coletaInformacoesDoItemParaVenda(cc.CodigoBarras, cc.IdProduto) Is Nothing Then
                                        If (qtdErrosIniciaLinha = 1) Then msg += "; "
                                        msg += "SKU não encontrado => SKU: " & cc.IdProduto.ToString
                                        podeGerarVenda = False
                                    End If
                                    qtdErrosIniciaLinha = 1
                                End If
                            Next

                            If msg <> "" Then MsgBox(msg, 48, "")

                            ' All or nothing: one bad item stops every item from being registered.
                            If podeGerarVenda = True Then

                                'Captura variaveis form 
                                Dim formPrincipal As principal
                                formPrincipal = Application.OpenForms().Item("principal")

                                codigoVendedor = cuponsItens(0).IdVendedor

                                'Carrega funcoes form
                                formPrincipal.preparaFormVenda(0, 1, 0, 0, 0, 0)

                                For Each cuponsItem In cuponsItens
                                    Dim produto As New produtoPDV
                                    produto = bd.coletaInformacoesDoItemParaVenda(cuponsItem.CodigoBarras, cuponsItem.IdProduto)

                                    If produto IsNot Nothing Then
                                        'Passa valor do Papel de Cupom

                                        produto.PrecoProduto = cuponsItem.Preco
                                        produto.QtdProduto = CStr(cuponsItem.QTD)
                                        ' For example, QTD 2 and Preco "3,50" under a
                                        ' comma-decimal culture give 7.
                                        formPrincipal.lblTotalItem.Text = CStr(Convert.ToDouble(cuponsItem.QTD) * CDbl(cuponsItem.Preco))
                                        formPrincipal.textPrecoUnitario.Text = cuponsItem.Preco
                                        formPrincipal.textQtd.Text = CStr(cuponsItem.QTD)

                                        'Imprime em modo nao fiscal
                                        formPrincipal.imprimeNaoFiscal = 1

                                        ' A result of zero or less stops the remaining items, and
                                        ' the lines already registered stay in the sale.
                                        If formPrincipal.registraVenda(produto) <= 0 Then Exit For
                                    End If
                                Next

                                'Se foi efetuado registro de itens, finaliza o form
                                If formPrincipal.CupomFiscal.Count > 0 And formPrincipal.cupomAberto = True Then
                                    If formPrincipal.textCaixaEntrada.Visible = True Then formPrincipal.textCaixaEntrada.Focus()

                                    'Sai do form
                                    Dim formFunc As frm_funcoes = Application.OpenForms().Item("frm_funcoes")
                                    formFunc.Close()
                                    Me.Enabled = True ' a disabled form ignores Close under Mono
                                    Me.Close()
                                End If
                            End If
                        End If
                    Else
                        ' Only the first "ERRO-" marker is removed. For example, "ERRO-Cupom
                        ' inexistente" becomes "Cupom inexistente".
                        Dim erro = itensCupom.Remove(itensCupom.IndexOf("ERRO-"), 5)
                        MsgBox(erro, 64, "")
                    End If
                End If
            End If
        Catch ex As Exception
            ' The full ToString, including the stack trace, is shown to the user.
            MsgBox(ex.ToString, 16, "")
        Finally
            Me.Enabled = True
        End Try
    End Sub
End Class
