' Collects a cancellation reason and asks a SOAP service to cancel a receipt. The request uses the
' receipt, operator, register and sale date given to the constructor, plus configuration read from
' the open "principal" form. The OK button and F5 both run cancelaCupom, while F4 and the close
' button just close the form. A reply of "1" counts as success and disables OK, which also stops
' F5 from sending the request again.
Option Compare Text
Public Class frm_cancela_cupom_no_erp

    Dim numeroCupom As Integer
    Dim tipoCupom As String
    Dim idOperador As Integer
    Dim numeroCx As Integer
    ''' <summary>
    ''' Kept exactly as received and passed unchanged to the service call.
    ''' </summary>
    Dim dataVendaMesDiaAno As String

    Public Sub New(ByVal pNumeroCupom As Integer, ByVal pTipoCupom As String, pIdOperador As Integer, pNumeroCx As Integer, ByVal pDataVendaMesDiaAno As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        numeroCupom = pNumeroCupom
        tipoCupom = pTipoCupom
        idOperador = pIdOperador
        numeroCx = pNumeroCx
        dataVendaMesDiaAno = pDataVendaMesDiaAno
    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        cancelaCupom()

    End Sub

    Sub cancelaCupom()
        Try
            ' Disabling the form blocks a second click or key press while the request runs; the
            ' outer Finally re-enables it on every path.
            Me.Enabled = False
            ' A reason made only of spaces counts as empty, so the service is never called without
            ' a reason.
            If textMotivoCancelamento.Text.Trim = "" Then
                MsgBox("Informe o motivo do cancelamento!", 16)
                Me.Enabled = True
                textMotivoCancelamento.Focus()

            Else
                Dim serviceRef As New ServiceReferenceCupom.cupomSoapClient
                Try
                    ' If no open form is named "principal", this is Nothing and the next line
                    ' throws, which the outer Catch reports.
                    Dim principal As principal = Application.OpenForms.Item("principal")
                    Dim retorno As String = serviceRef.cancelaCupomRetaguarda(numeroCupom, dataVendaMesDiaAno, principal.configPDV.IdOrganizacao, numeroCx, principal.configPDV.UserWS, principal.configPDV.PassWS, principal.configPDV.IdFilial, tipoCupom, System.Environment.MachineName, principal.configPDV.GetIPv4Address, principal.configPDV.GetMacAddress, idOperador, textMotivoCancelamento.Text.Trim, 0)
                    ' Only the reply "1" is success; any other reply text is shown to the user as
                    ' the error detail.
                    If retorno = "1" Then
                        ' F5 also checks btOk.Enabled, so after a success neither path can resend
                        ' the cancellation.
                        btOk.Enabled = False
                        MsgBox("Cupom Cancelado com Sucesso!", 64)

                    Else
                        MsgBox("Erro ao cancelar cupom!" & vbNewLine & retorno, 16)

                    End If
                Finally
                    ' A faulted channel cannot be closed normally, so it is aborted instead.
                    If serviceRef.State = System.ServiceModel.CommunicationState.Faulted Then
                        serviceRef.Abort()
                    Else
                        serviceRef.Close()
                    End If
                End Try
            End If
        Catch ex As Exception
            MsgBox("ERRO " & ex.Message, 16)

        Finally
            Me.Enabled = True

        End Try

    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()

    End Sub

    Private Sub frm_cancela_cupom_no_erp_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.F5 AndAlso btOk.Enabled Then
            cancelaCupom()

        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()

        End If
    End Sub
End Class
