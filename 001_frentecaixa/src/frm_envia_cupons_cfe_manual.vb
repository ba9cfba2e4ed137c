''' <summary>
''' Checks that a year-and-month entry is complete, then passes its digits to a CFeSatFiscal listing
''' call, reporting problems by message box.
''' </summary>
Public Class frm_envia_cupons_cfe_manual
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click

        If Me.textData.MaskCompleted Then
            Try

                Dim cupon As New CFeSatFiscal()

                cupon.listaCFEDiretorio(configSistema.ExtractNumbers(textData.Text))

            Catch ex As Exception

                ' An exception from the listing call is shown as an information message instead of
                ' propagating, so the form stays open.
                MsgBox(ex.Message, MsgBoxStyle.Information, "")

            End Try
        Else
            MsgBox("Informe ano e mês!", MsgBoxStyle.Information, "")
        End If

    End Sub
End Class
