' Lists the till openings and closings of one selected day from a SOAP operators service and
' prints a non-fiscal conference slip for a chosen row. The Buscar button and F5 run efetuaBusca,
' which disables the form during the call, turns the returned JSON into a DataTable and binds it
' to the grid. DataBindingComplete then clears the selection. Clicking the first column of a data
' row asks the service for that record's details and builds the slip as plain text from the first
' element of the returned JSON array. It then sends the text to the non-fiscal printer named in
' the configuration. Both paths read their settings from the open form named "principal".
Option Compare Text

Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

Public Class frm_busca_aberturas_fechamento
    ''' <summary>
    ''' Holds one payment method name and its amount; the second constructor copies both properties
    ''' from another instance.
    ''' </summary>
    Public Class finalizadorasFrenteCaixaConferenciaFechamento
        Public Property Nome As String
        Public Property Valor As Double

        Public Sub New()
        End Sub
        Public Sub New(ByVal ff As finalizadorasFrenteCaixaConferenciaFechamento)
            Me.Nome = ff.Nome
            Me.Valor = ff.Valor
        End Sub

    End Class


    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Public Sub efetuaBusca()
        Try
            ' The form stays disabled while the blocking service call runs, and the Finally block
            ' re-enables it even when the call or the binding fails.
            Me.Enabled = False

            ' If no form named "principal" is open, Item returns Nothing, and reading configPDV
            ' throws; the outer Catch shows that error as a message box.
            Dim principalAp As principal = CType(Application.OpenForms.Item("principal"), principal)

            Dim wOperadores As New ServiceReferenceOperadores.operadoresSoapClient
            Dim resultJSon As String = Nothing
            Try
                ' Start and end are both the selection's start date, so only one day is queried
                ' even when the calendar range covers several days.
                resultJSon = wOperadores.listaAberturasFechamentos(principalAp.configPDV.IdOrganizacao, principalAp.configPDV.IdFilial, dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy"), dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy"), principalAp.configPDV.UserWS, principalAp.configPDV.PassWS)
                wOperadores.Close()
            Catch
                ' A faulted client is aborted rather than closed, and the exception is rethrown so
                ' the outer handler reports it.
                wOperadores.Abort()
                Throw
            End Try
            Dim lista As DataTable = JsonConvert.DeserializeObject(Of DataTable)(resultJSon) ' a table, whose columns Mono's grid binding sees

            ' Only the columns defined on the grid are shown, and column 0 is the one that
            ' CellClick treats as the print trigger.
            gdvFechamentos.AutoGenerateColumns = False
            gdvFechamentos.DataSource = lista
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ERRO")
        Finally
            Me.Enabled = True
        End Try
    End Sub


    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        efetuaBusca()
    End Sub

    Private Sub gdvFechamentos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvFechamentos.CellClick
        ' The header row has RowIndex -1, so header clicks and clicks on other columns do nothing.
        If e.RowIndex > -1 Then
            If e.ColumnIndex = 0 Then
                configuracoesPDV.AtivaFocuApp(Me)
                Try
                    Dim IdAberturaFechamento As Integer = gdvFechamentos.CurrentRow.Cells("IdAberturaFechamento").Value
                    Dim principalAp As principal = CType(Application.OpenForms.Item("principal"), principal)

                    Dim wOperadores As New ServiceReferenceOperadores.operadoresSoapClient
                    Dim resultJSon As String = Nothing
                    Try
                        resultJSon = wOperadores.listaInfoDaAberturaFechamento(principalAp.configPDV.IdOrganizacao, IdAberturaFechamento, principalAp.configPDV.UserWS, principalAp.configPDV.PassWS)
                        wOperadores.Close()
                    Catch
                        wOperadores.Abort()
                        Throw
                    End Try
                    ' Deserializing to Object yields a JSON array read through late binding; only
                    ' element 0 is used, and an empty array makes info(0) throw, which ends in the
                    ' error message.
                    Dim info As Object = JsonConvert.DeserializeObject(Of Object)(resultJSon)

                    Dim msg As String = ""

                    ' A non-blank first header line is written with the literal prefix
                    ' FORMAT_CCF_FANTASIA-, which reaches ImprimeCupomGenerico as part of the
                    ' text.
                    If Trim(principalAp.configPDV.cabelhoNaoFiscal_LINHA_1) <> "" Then
                        msg += "FORMAT_CCF_FANTASIA-" + principalAp.configPDV.cabelhoNaoFiscal_LINHA_1
                        msg += vbNewLine
                    End If

                    msg += "BORDERÔ DE CONFERÊNCIA DE CAIXA"
                    msg += vbNewLine

                    msg += "ERP " & info(0).Item("IdAberturaFechamento") & " LOCAL " & info(0).Item("IdUnicoAberturaLoca")
                    msg += vbNewLine

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "OPERADOR: " & info(0).Item("IdOperador") & " " & info(0).Item("NomeOperador")
                    msg += vbNewLine

                    msg += "Caixa N.º " & info(0).Item("NumeroCaixa")
                    msg += vbNewLine

                    msg += "Aberto em:  " & info(0).Item("DataHoraAbertura")
                    msg += vbNewLine

                    msg += "Fechado em: " & info(0).Item("DataHoraFechamento")
                    msg += vbNewLine

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "FINALIZADORAS:"
                    msg += vbNewLine
                    msg += "(já contabilizadas no caixa)"
                    msg += vbNewLine

                    For Each ff In info(0).Item("DadosParaFechamentoFinalizadoras")
                        ' Name and value are each left-aligned and padded to 20 characters, and
                        ' longer names are not cut; "DINHEIRO" with 150.5 prints DINHEIRO, then
                        ' padding, then 150.50 using the current culture's separators.
                        msg += String.Format("{0,-20} {1,-20}", ff.Item("Nome"), FormatNumber(ff.Item("Valor").ToString, 2))
                        msg += vbNewLine
                    Next

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "Suprimento: " + FormatNumber(info(0).Item("Suprimento").ToString, 2)
                    msg += vbNewLine

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "VENDAS REALIZADAS:"
                    msg += vbNewLine
                    ' The total covers only this sales section; rows of 100 and 50.25 give TOTAL
                    ' 150.25.
                    Dim TVendas As Double = 0
                    For Each ff In info(0).Item("DadosParaFechamentoVendaRealizadaPorFormaDePagamento")
                        msg += String.Format("{0,-20} {1,-20}", ff.Item("Nome"), FormatNumber(ff.Item("Valor").ToString, 2))
                        msg += vbNewLine
                        TVendas = TVendas + CDbl(ff.Item("Valor").ToString) ' Mono's VB runtime adds no JValue to a Double: read as text, as above
                    Next
                    msg += String.Format("{0,-20} {1,-20}", "TOTAL", FormatNumber(TVendas, 2))
                    msg += vbNewLine

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "SANGRIAS REALIZADAS:"
                    msg += vbNewLine

                    For Each ff In info(0).Item("DadosParaFechamentoNoCaixaSangrias")
                        ' An empty observation is printed as "não informada".
                        msg += "Desc: " & IIf(ff.Item("Observacoes").ToString.Length > 0, ff.Item("Observacoes"), "não informada")
                        msg += vbNewLine
                        msg += "Valor " + FormatNumber(ff.Item("ValorSangira").ToString, 2)
                        msg += vbNewLine
                    Next

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "RECEBIDOS NO CONTAS A RECEBER:"
                    msg += vbNewLine

                    ' This instance is used only for QuebrarPorLinhas, which wraps each
                    ' description and client line at 40 characters.
                    Dim conf As New configSistema

                    For Each ff In info(0).Item("DadosParaFechamentoNoCaixaContasReceber")
                        msg += conf.QuebrarPorLinhas("Desc: " & IIf(ff.Item("Descricao").ToString.Length > 0, ff.Item("Descricao"), "não informada"), 40)
                        msg += vbNewLine

                        If ff.Item("NomeCliente") <> "" Then
                            ' Mid keeps at most the first 30 characters of the client name before
                            ' wrapping.
                            msg += conf.QuebrarPorLinhas("Cliente " + Mid(ff.Item("NomeCliente"), 1, 30), 40)
                            msg += vbNewLine
                        End If

                        msg += "Valor: " + FormatNumber(ff.Item("ValorPago").ToString, 2)
                        msg += vbNewLine

                    Next

                    msg += vbNewLine

                    msg += "------------------------------------"
                    msg += vbNewLine

                    msg += "Impresso em: " + Date.Now
                    msg += vbNewLine
                    msg += vbNewLine

                    Dim impCupomNaoFiscal As New cupomNaoFiscalImpressoraGenerica
                    ' The finished text goes to the printer configured as NomeImpressoraNAOFiscal.
                    impCupomNaoFiscal.ImprimeCupomGenerico(msg, principalAp.configPDV.NomeImpressoraNAOFiscal)

                    configuracoesPDV.AtivaFocuApp(Me)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "ERRO")
                Finally
                    Me.Enabled = True
                    ' Focus is restored here as well, so the application regains it after a
                    ' printing error too.
                    configuracoesPDV.AtivaFocuApp(Me)
                End Try
            End If
        End If
    End Sub

    Private Sub frm_busca_aberturas_fechamento_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' F4 closes the form and F5 reruns the search.
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F5 Then
            Call efetuaBusca()
        End If
    End Sub

    Private Sub gdvFechamentos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles gdvFechamentos.DataBindingComplete
        ' Without this, binding would leave the first row selected and current after every search.
        gdvFechamentos.ClearSelection()
        gdvFechamentos.CurrentCell = Nothing
    End Sub
End Class
