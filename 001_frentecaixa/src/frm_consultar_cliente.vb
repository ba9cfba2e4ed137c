' Looks up clients by name through the clients SOAP service and lets the user pick one.
' buscaCliente reads the PDV settings, calls the service at the configured endpoint, turns the
' returned XML into a list and binds it to the grid. Pressing Enter or double-clicking a row
' copies the document, id and name into the public fields and closes the form, where the caller
' reads them. F4 closes the form, F5 or Enter searches, and the Down arrow moves focus from the
' search box to the grid.
Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

Public Class frm_consultar_cliente

    ''' <summary>
    ''' If the form closes with no row chosen, these keep their defaults (0 and Nothing).
    ''' </summary>
    Public idClienteSelecionado As Integer
    Public documentoSelecionado As String
    Public nomeClienteSelecionado As String

    ''' <summary>
    ''' Shared and created once because an XmlSerializer built with an XmlRootAttribute generates a
    ''' new assembly on each construction.
    ''' </summary>
    Private Shared serializadorClientesPDV As XmlSerializer

    Public Sub New()

        InitializeComponent()
        Me.textNomeClienteBuscar.Focus()

    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        buscaCliente()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub buscaCliente()

        If Trim(textNomeClienteBuscar.Text) <> "" Then

            Dim Clientes As New List(Of clientePDV)
            Dim servicoClientes As ServiceReferenceClientes.clientesSoapClient = Nothing

            Try

                Me.Enabled = False

                servicoClientes = New ServiceReferenceClientes.clientesSoapClient

                Dim configPDV As New configuracoesPDV
                configPDV = configPDV.listaConfiguracoesPDV()

                servicoClientes.Close()
                ' The first client is only a placeholder; this one uses the "clientesSoap" binding
                ' with the endpoint address from the PDV settings.
                servicoClientes = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", configPDV.EndPointCliente)

                Dim Retorno As String = servicoClientes.listaClientesPDV(configPDV.IdOrganizacao, configPDV.IdFilial, configPDV.NumeroCaixa, configPDV.UserWS, configPDV.PassWS, textNomeClienteBuscar.Text, "", 0, 0, 0)

                ' An error is signalled by "ERRO-" anywhere in the reply. An empty reply also goes
                ' to the message branch, so "ERRO-Sem clientes" would show "Sem clientes".
                If Retorno.IndexOf("ERRO-") = -1 And Retorno <> "" Then

                    Dim Leitura As StringReader = New StringReader(Retorno)
                    If serializadorClientesPDV Is Nothing Then
                        serializadorClientesPDV = New XmlSerializer(GetType(List(Of clientePDV)), New XmlRootAttribute("clientesPDV"))
                    End If
                    Dim Serializador As XmlSerializer = serializadorClientesPDV
                    ' The XML root must be "clientesPDV"; a mismatch throws, and the Catch below
                    ' reports it.
                    Clientes = Serializador.Deserialize(Leitura)

                    ' Only the designer's columns appear, and selecionaCliente reads them by the
                    ' names Documento, idCliente and nomeCliente.
                    gdvClientes.AutoGenerateColumns = False
                    gdvClientes.DataSource = Clientes

                Else

                    MsgBox(Retorno.Replace("ERRO-", ""), vbInformation, "")

                End If

            Catch ex As Exception

                MsgBox("ERRO: " & vbNewLine & ex.ToString(), vbInformation, "")
                Me.textNomeClienteBuscar.Focus()

            Finally

                Me.Enabled = True

                If servicoClientes IsNot Nothing Then
                    Try
                        ' A faulted channel throws on Close, so it is aborted instead, and Abort
                        ' is also the fallback if Close fails.
                        If servicoClientes.State = System.ServiceModel.CommunicationState.Faulted Then
                            servicoClientes.Abort()
                        Else
                            servicoClientes.Close()
                        End If
                    Catch
                        servicoClientes.Abort()
                    End Try
                End If

            End Try

        Else
            MsgBox("Informe um nome ou parte de um nome para busca!", vbInformation, "")
            Me.textNomeClienteBuscar.Focus()
        End If

    End Sub

    Private Sub frm_consultar_cliente_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.F4 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            buscaCliente()
        End If

    End Sub

    Private Sub frm_consultar_cliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Then
            buscaCliente()
        End If

    End Sub

    Private Sub textNomeClienteBuscar_KeyUp(sender As Object, e As KeyEventArgs) Handles textNomeClienteBuscar.KeyUp

        If e.KeyCode = Keys.Down Then
            Me.gdvClientes.Focus()
        End If

    End Sub

    Private Sub gdvClientes_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles gdvClientes.PreviewKeyDown

        If e.KeyCode = Keys.Enter Then
            selecionaCliente()
        End If

    End Sub

    Private Sub selecionaCliente()

        ' There is no current row when the grid is empty or just after binding, because
        ' DataBindingComplete clears it.
        If Me.gdvClientes.CurrentRow Is Nothing Then
            Exit Sub
        End If

        documentoSelecionado = Me.gdvClientes.CurrentRow.Cells("Documento").Value
        idClienteSelecionado = Me.gdvClientes.CurrentRow.Cells("idCliente").Value
        nomeClienteSelecionado = Me.gdvClientes.CurrentRow.Cells("nomeCliente").Value

        Me.Close()

    End Sub

    Private Sub gdvClientes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvClientes.CellDoubleClick

        ' A RowIndex of -1 is the header row, so double-clicking a column header selects nothing.
        If e.RowIndex <> -1 Then
            selecionaCliente()
        End If

    End Sub

    Private Sub gdvClientes_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles gdvClientes.DataBindingComplete

        ' No row starts out current, so Enter does nothing until the user moves to a row.
        gdvClientes.ClearSelection()
        gdvClientes.CurrentCell = Nothing

    End Sub

End Class
