Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class principal

    ''' <summary>
    ''' Asks the back office (ApiGeneral) whether the organisation and branch of the settings may
    ''' use the program. Unless the answer says active, the operator is told and the program ends.
    ''' Reads the settings itself, because configPDV is not loaded yet when the constructor runs.
    ''' </summary>
    Public Sub verificaStatusOrganizacao()
        Dim mensagem As String
        Try
            Dim config As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            Dim apiGeneral As New ServiceReferenceApiGeneral.ApiGeneralSoapClient("ApiGeneralSoap", config.EndPointApiGeneral)
            Dim retorno As ServiceReferenceApiGeneral.RetornoStatusOrganizacaoV2 = apiGeneral.verificaStatusOrganizacaoV3(config.IdOrganizacao, config.IdFilial)
            If retorno IsNot Nothing AndAlso retorno.Ativa Then
                Exit Sub
            End If
            mensagem = If(retorno Is Nothing, "", retorno.Mensagem)
        Catch ex As Exception
            mensagem = "Não foi possível verificar a situação da organização: " & ex.Message
        End Try
        ' The form's timers stop first: nothing else may run while the operator reads the message.
        components.Dispose()
        MsgBox("Organização bloqueada para uso do Frente de Caixa." & vbNewLine & mensagem, MsgBoxStyle.Critical, "Frente de Caixa")
        Environment.Exit(0)
    End Sub

    Private Sub TimerVerificaStatusOrganizacao_Tick(sender As Object, e As EventArgs) Handles TimerVerificaStatusOrganizacao.Tick
        If Not BackgroundWorkerVerificaStatusOrganizacao.IsBusy Then
            BackgroundWorkerVerificaStatusOrganizacao.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorkerVerificaStatusOrganizacao_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerVerificaStatusOrganizacao.DoWork
        verificaStatusOrganizacao()
    End Sub

    ''' <summary>
    ''' Asks the checkout scale on the serial port for the weight (ENQ) and puts it, in kg, in the
    ''' item quantity. With msgBoxDadosRetornadoBalanca = 1 (the settings and Funções test buttons)
    ''' the raw reply is shown as well.
    ''' </summary>
    Public Sub leBalanca(porta As String, baudRate As String, qtdBits As String)
        Try
            If portaCom Is Nothing OrElse portaCom.PortName <> porta Then
                If portaCom IsNot Nothing Then portaCom.Close()
                portaCom = New SerialPort(porta, CInt(baudRate), Parity.None, CInt(qtdBits), StopBits.One)
            End If
            If Not portaCom.IsOpen Then
                portaCom.Open()
            End If
            portaCom.DiscardInBuffer()
            portaCom.Write(Chr(5))
            Thread.Sleep(If(IsNumeric(configPDV.BalancaCheckoutVelocidadeLeitura), CInt(configPDV.BalancaCheckoutVelocidadeLeitura), 300))
            Dim dados As String = portaCom.ReadExisting()
            If msgBoxDadosRetornadoBalanca = 1 Then
                MsgBox("Dados retornados pela balança: " & dados, MsgBoxStyle.Information, "")
            End If
            ' The scale answers STX, the weight and ETX: "01.250" in kg, or "01250" in grams.
            Dim peso As Match = Regex.Match(dados, "\d+([.,]\d+)?")
            If peso.Success Then
                Dim kg As Double = If(peso.Groups(1).Success, Double.Parse(peso.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture), CDbl(peso.Value) / 1000)
                If kg > 0 Then
                    textQtd.Text = FormatNumber(kg, 3)
                Else
                    MsgBox("Balança sem peso!", MsgBoxStyle.Exclamation, "")
                End If
            Else
                MsgBox("Balança não retornou o peso!", MsgBoxStyle.Exclamation, "")
            End If
        Catch ex As Exception
            MsgBox("Erro ao ler a balança na porta " & porta & ": " & ex.Message, MsgBoxStyle.Critical, "")
        End Try
    End Sub
End Class
