' Searches service orders (OS) for one picked date through a SOAP web service and lists them in a
' grid. Clicking a set column on a row asks for a CPF/CNPJ and issues a fiscal coupon for that
' order through SAT. Both paths read the configuration of the open "principal" form. Issuing sets
' principal.importaIdOS to the row's order id while sending and resets it to 0 afterwards.
Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

Public Class frm_busca_os

    ''' <summary>
    ''' Built once and shared, because a serializer made with a root override generates a new
    ''' assembly on every construction. "OSPDV" must match the root element the service returns.
    ''' </summary>
    Private Shared ReadOnly serializerOSPDV As XmlSerializer = New XmlSerializer(GetType(List(Of OSPDV)), New XmlRootAttribute("OSPDV"))

    Private Sub frm_busca_os_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblCountRegistros.Text = ""

    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        busca()
    End Sub

    ''' <summary>
    ''' Fetches the list as an XML string, then either shows the service's error text or binds the
    ''' deserialized list to the grid.
    ''' </summary>
    Private Sub busca()

        lblCountRegistros.Text = ""

        Try
            ' Keeps the form inert during the blocking service call, so no second search or row
            ' click can start; Finally turns it back on.
            Me.Enabled = False

            Dim ServiceReferenceOS As New ServiceReferenceOS.os_pdvSoapClient

            Dim xLista As New List(Of OSPDV)
            Dim principal As principal = Application.OpenForms("principal")

            Dim xDataInicial As String = Me.dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy")
            Dim xDataFinal As String = Me.dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy")

            Dim xStringOSs As String
            Try
                ' On failure the client is aborted and the exception rethrown, so the outer Catch
                ' logs it and shows it.
                xStringOSs = ServiceReferenceOS.listaProdutosOS(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, xDataInicial, xDataFinal, principal.configPDV.UserWS, principal.configPDV.PassWS)
                ServiceReferenceOS.Close()
            Catch
                ServiceReferenceOS.Abort()
                Throw
            End Try

            Dim reader As StringReader = New StringReader(xStringOSs)
            Dim serializer As XmlSerializer = serializerOSPDV

            ' Failures come back as plain text containing "ERRO-" rather than XML, so this check
            ' must run before deserializing. The grid is cleared and the message is shown without
            ' the marker.
            If xStringOSs.IndexOf("ERRO-") >= 0 Then
                ' Stops the grid from adding its own columns, so only the designer-defined columns
                ' show the OSPDV properties.
                gdvCupons.AutoGenerateColumns = False
                gdvCupons.DataSource = Nothing

                MsgBox(xStringOSs.Replace("ERRO-", ""), MsgBoxStyle.Information, "")
            Else
                xLista = CType(serializer.Deserialize(reader), List(Of OSPDV))

                gdvCupons.AutoGenerateColumns = False
                gdvCupons.DataSource = xLista

                ' Picks the singular or plural label: 1 row gives "1 registro retornado" and 3
                ' rows give "3 registros retornados".
                lblCountRegistros.Text = IIf(gdvCupons.Rows.Count > 1, gdvCupons.Rows.Count & " registros retornados", gdvCupons.Rows.Count & " registro retornado")

            End If
        Catch ex As Exception
            Me.Enabled = True
            configuracoesPDV.gravaLogLocal("ERRO AO CARREGAR OS NA BUSCA DE OS" & vbNewLine & ex.ToString)
            MsgBox(ex.Message.ToCharArray, MsgBoxStyle.Critical)
        Finally
            Me.Enabled = True
            btBuscar.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Turns the current grid row into coupon lines plus one payment, builds the CF-e XML and sends
    ''' it.
    ''' </summary>
    Private Sub enviaSat(cpfCnpj As String)

        Dim principal As principal = Application.OpenForms("principal")

        Try

            ' Set before anything is built. Finally clears it whether the send succeeds, fails or
            ' throws.
            principal.importaIdOS = CType(gdvCupons.CurrentRow.Cells("IdOs").Value, Integer)


            Dim cupomFiscalLista As New List(Of cupomFiscal)

            ' The Itens cell holds the deserialized product list. Each product becomes one coupon
            ' line, and every line carries the same CPF/CNPJ.
            For Each i As OSProdutos In gdvCupons.CurrentRow.Cells("Itens").Value
                Dim cf As New cupomFiscal

                cf.CodigoProdutoRetaguarda = i.IdProduto
                cf.ItemCodigoEAN = i.CodigoEAN
                cf.ItemDescricao = i.NomeProduto
                cf.ItemQtd = i.Qtd
                cf.ItemValor = i.Preco


                cf.CnpjCpf = cpfCnpj


                cupomFiscalLista.Add(cf)

            Next


            Dim formaPgto As New List(Of formasPagamentoCupom)
            Dim f As New formasPagamentoCupom
            f.CodigoBandeiraCartao = 0
            f.Desconto = 0
            f.IdCliente = 0
            f.NomeFormaPagamento = gdvCupons.CurrentRow.Cells("FormaPagamento").Value
            f.NumeroAutorizacaoCartaoCredito = ""
            f.QtdParcelamento = 0
            ' One payment covers the whole coupon, for example 2 × 10.50 + 1 × 4.00 = 25.00.
            f.ValorPago = cupomFiscalLista.Sum(Function(i) i.ItemQtd * i.ItemValor)
            formaPgto.Add(f)


            Dim objEnvioCfe As New CFeSatFiscal


            ' The resulting text reads like " VINCULACAO  OS N. 15 Data da OS … CX 3 FILIAL 2".
            Dim infoAdicional As String = " "


            infoAdicional += "VINCULACAO "
            infoAdicional += " "

            infoAdicional += "OS N. " & gdvCupons.CurrentRow.Cells("IdOs").Value & " Data da OS " & gdvCupons.CurrentRow.Cells("Data").Value
            infoAdicional += " "
            infoAdicional += "CX " & principal.configPDV.NumeroCaixa.ToString & " FILIAL " & principal.configPDV.IdFilial.ToString


            ' The same lines, payment and text are reused if the local SAT retry below has to
            ' regenerate the XML with False.
            Dim retornoCfe As String = objEnvioCfe.geraXml(0,
                              True,
                              cupomFiscalLista,
                              formaPgto,
                              infoAdicional,
                              principal.configPDV.NumeroCaixa)


            Dim sucessoEnvioSAT As Boolean


            ' "ERROXMLSAT-" in the result means the XML could not be built, so nothing is sent.
            If retornoCfe.IndexOf("ERROXMLSAT-") < 0 Then

                Dim idCfeSefaz As String
                ' Starts at 1 and becomes 0 only when the print question is enabled and answered
                ' No. Only the local SAT call receives it.
                Dim idGerenteTabela As Integer = 1

                If principal.configPDV.AtivaPerguntaImpressaoTicketSimNao = 1 Then
                    Dim iResp = MsgBox("Imprime Cupom?", MsgBoxStyle.YesNo)

                    If iResp = MsgBoxResult.No Then
                        idGerenteTabela = 0
                    End If

                End If

                ' With SatServer 0 the XML is saved for sending over the network. An empty return
                ' means success, and any other return is error text.
                If principal.configPDV.SatServer = 0 Then
                    idCfeSefaz = objEnvioCfe.salvaXmlSatRedeEnviar(retornoCfe, principal.configPDV.NumeroCaixa, 0)

                    If idCfeSefaz = "" Then
                        sucessoEnvioSAT = True

                    Else
                        sucessoEnvioSAT = False

                        MsgBox("ERRO:" & vbNewLine & idCfeSefaz, vbCritical)

                    End If


                Else
                    ' The SAT of this till issues it, as frm_busca_pedidos_erp does (again without cEAN on 1460); importaIdOS ties it to the OS.
                    idCfeSefaz = objEnvioCfe.EnviaVendaSAT(principal.configPDV.geraNumeroSessaoSatFiscal(), principal.configPDV.SatFiscalCodigoAtivacao, retornoCfe, 0, 0, "", idGerenteTabela, 0, principal.configPDV.NumeroCaixa, "", "", 0, 0, 0, 0, "", "")
                    ' Retries once when the third "|"-separated field is "1460", for example
                    ' "x|y|1460|…". The retry's result replaces the first one.
                    If idCfeSefaz.Split("|").Length >= 3 AndAlso idCfeSefaz.Split("|")(2) = "1460" Then idCfeSefaz = objEnvioCfe.EnviaVendaSAT(principal.configPDV.geraNumeroSessaoSatFiscal(), principal.configPDV.SatFiscalCodigoAtivacao, objEnvioCfe.geraXml(0, False, cupomFiscalLista, formaPgto, infoAdicional, principal.configPDV.NumeroCaixa), 0, 0, "", idGerenteTabela, 0, principal.configPDV.NumeroCaixa, "", "", 0, 0, 0, 0, "", "")
                    ' Only an exact "OK" counts as success. Any other return is shown as an error.
                    sucessoEnvioSAT = (idCfeSefaz = "OK")
                    If Not sucessoEnvioSAT Then MsgBox("ERRO:" & vbNewLine & idCfeSefaz, vbCritical)
                End If

            Else

                sucessoEnvioSAT = False

                MsgBox("ERRO:" & vbNewLine & retornoCfe, vbCritical)

            End If

        Catch ex As Exception
            MsgBox("ERRO: " & ex.Message, vbCritical)
        Finally
            principal.importaIdOS = 0

        End Try

    End Sub

    ''' <summary>
    ''' Shape of each order in the service XML. The property names must match its element names, and
    ''' the grid columns bind to them.
    ''' </summary>
    Public Class OSPDV

        Public Property IdOs As String
        Public Property NomeCliente As String
        Public Property Documento As String
        Public Property Data As String
        Public Property TotalOS As Double
        Public Property TotalProdutos As Double
        Public Property FormaPagamento As String
        Public Property Itens As List(Of OSProdutos)
        Public Property QtdCFesEmitidos As Integer

    End Class

    ''' <summary>
    ''' One product of an order, deserialized into OSPDV.Itens. enviaSat reads IdProduto, CodigoEAN,
    ''' NomeProduto, Qtd and Preco.
    ''' </summary>
    Public Class OSProdutos
        Public Property IdOsProduto As Int32
        Public Property IdOs As Int32
        Public Property IdOrganizacao As Int32
        Public Property IdFilial As Int32
        Public Property Sequencia As Int32
        Public Property IdProduto As Int32
        Public Property Preco As Decimal
        Public Property Qtd As Decimal
        Public Property PrecoCusto As Decimal
        Public Property NomeProduto As String
        Public Property CodigoEAN As String

        Public Property NCM As String

        Public Property UnidadeVenda As String


        Public Property CFOPInterEstadual As String
    End Class


    Private Sub frm_busca_os_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

        ' F5 repeats the search for the selected date, and F4 closes the form.
        If e.KeyCode = Keys.F5 Then
            busca()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If

    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub gdvCupons_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvCupons.CellContentClick

        ' Only clicks on column index 8 emit. RowIndex -1 is the header row, which is ignored.
        If e.ColumnIndex = 8 And e.RowIndex <> -1 Then

            Me.Enabled = False

            configuracoesPDV.AtivaFocuApp(Me)

            Dim cpf As String = gdvCupons.CurrentRow.Cells("Documento").Value

            ' The dialog is prefilled with the row's Documento. After it closes, its trimmed text
            ' is used however it was closed.
            Dim fPedeCpf As New frm_pede_cpf_reenvio(cpf)
            fPedeCpf.ShowDialog()


            cpf = fPedeCpf.textCPFCNPJ.Text.Trim

            enviaSat(cpf)

            configuracoesPDV.AtivaFocuApp(Me)

            Me.Enabled = True


        End If

        ' Runs for every cell click, not only for emission clicks.
        configuracoesPDV.AtivaFocuApp(Me)

    End Sub

End Class
