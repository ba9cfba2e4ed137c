' Records a cash withdrawal of a typed amount, which the confirmation message calls a sangria,
' with an optional note. On OK the form takes the open session id, the operator and the till
' details from the open principal form, saves the record through BancoDeDados, and prints a
' receipt when a non-fiscal printer name is configured. Enter moves from the amount field to the
' note and from the note to OK; F4 or the close button closes the form. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Public Class frm_efetua_sangria
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frm_efetua_sangria_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        registraSangria()
    End Sub
    ''' <summary>
    ''' If the amount is not numeric, nothing happens and no message is shown. The fields are
    ''' cleared only after a save that is also printed.
    ''' </summary>
    Private Sub registraSangria()
        Dim resp As MsgBoxResult
        Dim sangria As sangria = New sangria

        If IsNumeric(textValorSangria.Text) Then
            ' FormatNumber rounds only the value shown in the prompt, so 10.456 is offered as
            ' 10.46. The record is filled from the raw text further down.
            Dim vlr As Decimal = FormatNumber(textValorSangria.Text, 2)
            resp = MsgBox("Confirma efetuar a sangria (RETIRADA) do valor de " & vlr & "?", MsgBoxStyle.YesNo)

            If resp = MsgBoxResult.Yes Then
                sangria.IdAberturaFechamento = CType(Application.OpenForms("principal"), principal).idUnicoAberturaLocal
                ' A session id of zero or less means no operator session is open, so nothing is
                ' saved.
                If sangria.IdAberturaFechamento > 0 Then
                    Dim f1 As principal = Application.OpenForms("principal")
                    sangria.ValorSangria = textValorSangria.Text
                    sangria.DataSangria = Date.Now
                    sangria.IdOperador = f1.objOperador.IdOperador
                    sangria.OBS = textObs.Text.ToUpper()

                    Dim configPDV As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
                    ' insereSangria returns the new record id, and any value above zero is treated
                    ' as success. The till number, ECF number, IPv4 address, MAC address and
                    ' machine name are saved with the record.
                    Dim idSangria As Integer = New BancoDeDados().insereSangria(sangria, f1.configPDV.NumeroCaixa, f1.configPDV.NumeroECF, f1.configPDV.GetIPv4Address(), f1.configPDV.GetMacAddress(), Environment.MachineName)
                    If idSangria > 0 Then

                        ' The printer name comes from the configuration loaded on the line above,
                        ' not from the principal form's copy. When the name is empty, the record
                        ' is still saved but the fields keep their values.
                        If configPDV.NomeImpressoraNAOFiscal <> "" Then
                            configuracoesPDV.AtivaFocuApp(Me)
                            imprimeSangriaNaoFiscal(sangria, f1.objOperador.IdOperador, f1.objOperador.NomeOperador, f1.configPDV.NumeroCaixa)
                            configuracoesPDV.AtivaFocuApp(Me)

                            Me.textValorSangria.Text = ""
                            Me.textObs.Text = ""

                            MsgBox("Sangria Efetuada com Sucesso!", MsgBoxStyle.Information)
                            Me.btFechar.Focus()
                        Else
                            MsgBox("Sangria efetuada, porém naõ foi impresso o comprovante, sem impressora definida, não é necessário realizar outra sangria!", MsgBoxStyle.Information)
                        End If
                    Else
                        MsgBox("Houve um Erro, Sangria Não Efetuada!", MsgBoxStyle.Critical)
                    End If
                Else
                    MsgBox("Sangria pode ser efetuada somente com operador aberto!", MsgBoxStyle.Critical)
                End If


            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the receipt as one string with a CRLF after each line, including the tagged header
    ''' and title lines, and hands it with the printer name to ImprimeCupomGenerico. The note is
    ''' read from textObs as typed, so it prints without the uppercasing applied to OBS.
    ''' </summary>
    Private Sub imprimeSangriaNaoFiscal(sang As sangria, codigoOperador As Integer, nomeOperador As String, cx As Integer)
        Dim relat As String = ""
        Dim configPDV As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()

        relat = relat + "FORMAT_CCF_FANTASIA-" & configPDV.cabelhoNaoFiscal_LINHA_1 & vbCrLf & vbCrLf

        relat = relat + "TITULOSANGRIA-" + "SANGRIA" + vbCrLf

        relat = relat + "Descrição:" + vbCrLf
        relat = relat + textObs.Text + vbCrLf & vbCrLf

        relat = relat + "VALOR: " + FormatNumber(sang.ValorSangria, 2) + vbCrLf
        ' Joining the date with + turns it into text in the current culture's format.
        relat = relat + "DATA: " + sang.DataSangria + vbCrLf
        relat = relat + "CONTROLE ÚNICO ABERTURA: " + CType(sang.IdAberturaFechamento, String) + vbCrLf
        relat = relat + "OPERADOR " & codigoOperador.ToString + " - " & nomeOperador & vbCrLf

        relat = relat + "CAIXA: " & cx.ToString & vbCrLf & vbCrLf
        relat = relat + "_________________________________________" & vbCrLf & vbCrLf
        relat = relat + "NOME E ASSINATURA FISCAL RESPONSÁVEL" & vbCrLf & vbCrLf

        relat = relat + "-----------------------------------------" & vbCrLf
        relat = relat + "Mantenha este comprovante em" + vbCrLf

        relat = relat + "local seguro!" + vbCrLf
        relat = relat + "Impresso em " + FormatDateTime(Date.Now, DateFormat.ShortDate) + " " + FormatDateTime(Date.Now, DateFormat.ShortTime) + vbCrLf

        relat = relat + "-----------------------------------------" & vbCrLf

        Dim impressora As cupomNaoFiscalImpressoraGenerica = New cupomNaoFiscalImpressoraGenerica()
        impressora.ImprimeCupomGenerico(relat, configPDV.NomeImpressoraNAOFiscal)

    End Sub

    ''' <summary>
    ''' Enter moves on to the note only when the amount is numeric; otherwise focus stays in the
    ''' amount field.
    ''' </summary>
    Private Sub textValorSangria_KeyUp(sender As Object, e As KeyEventArgs) Handles textValorSangria.KeyUp
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(textValorSangria.Text) Then
                Me.textObs.Focus()
            End If
        End If
    End Sub

    Private Sub textObs_KeyUp(sender As Object, e As KeyEventArgs) Handles textObs.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.btOk.Focus()
        End If
    End Sub
End Class
