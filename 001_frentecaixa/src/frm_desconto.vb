' Applies a discount to the open frm_pagamento_cupom form, either as a percentage (button or F1)
' or as a fixed amount (button or F2). The constructor stores a points-based cap and reads the
' PDV's maximum discount percentage from configuracoesPDV. descontoPercentual and descontoValor
' check these caps later. A discount above the PDV maximum opens frm_senha_gerencial, and a
' positive retornoInt lets it through. An accepted discount is added to compra.descontoPagamento
' and shown in lblDesconto. Totals are then recomputed through somaValores, and this form closes.
Imports System.Windows.Forms

Public Class frm_desconto

    ''' <summary>
    ''' Points balance, in currency, that the discount may not exceed. A value of 0 means there is
    ''' no points cap.
    ''' </summary>
    Dim limiteDescontoPontuacao As Double = 0
    ''' <summary>
    ''' Maximum discount percentage allowed without manager authorisation. A value of 0 means no
    ''' limit.
    ''' </summary>
    Dim limiteDescontoMaximo As Double = 0

    Sub New(pLimiteDescontoPontuacao As Double)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        limiteDescontoPontuacao = pLimiteDescontoPontuacao

        lblInfoDesconto.Text = ""
        If pLimiteDescontoPontuacao > 0 Then
            ' Only the fixed-value path checks the points balance, so the percentage button is
            ' turned off while a points cap applies.
            btDescontoPer.Enabled = False
            lblInfoDesconto.Text = "Desconto Máximo em Pontuação:"
            lblInfoDesconto.Text += vbNewLine
            lblInfoDesconto.Text += "R$ " + FormatNumber(pLimiteDescontoPontuacao, 2)
        End If
        'limite de desconto no pdv 
        Dim configPDV = New configuracoesPDV()
        configPDV = configPDV.listaConfiguracoesPDV()

        ' The configured value is kept only when it is numeric and above zero. Otherwise the field
        ' stays 0 and no password is ever requested.
        If (IsNumeric(configPDV.LimiteDescontoMaximo)) Then
            If (configPDV.LimiteDescontoMaximo > 0) Then
                limiteDescontoMaximo = configPDV.LimiteDescontoMaximo
            End If

        End If
    End Sub

    Private Sub btDescontoPer_Click(sender As Object, e As EventArgs) Handles btDescontoPer.Click
        descontoPercentual()
    End Sub
    Private Sub descontoPercentual()
        If (IsNumeric(textValorDesconto.Text)) Then

            'limite maximo de desconto no PDV
            If (limiteDescontoMaximo > 0) Then
                ' The entered text is compared numerically with the percentage limit. For example,
                ' with a limit of 10, entering 15 asks for the manager password.
                If (textValorDesconto.Text > limiteDescontoMaximo) Then
                    Dim formSenha = New frm_senha_gerencial(False)
                    formSenha.ShowDialog()
                    If (formSenha.retornoInt <= 0) Then
                        ' A refused authorisation sets the entry to 0, so the check below skips
                        ' applying it and the form stays open.
                        textValorDesconto.Text = 0
                    End If

                End If

            End If

            If (textValorDesconto.Text > 0) Then
                Dim compra = CType(Application.OpenForms("frm_pagamento_cupom"), frm_pagamento_cupom)

                ' A discount is applied only while no payments are recorded. Otherwise nothing
                ' happens and no message is shown.
                If (compra.listaValoresPagoCupom.Count = 0) Then
                    If (IsNumeric(compra.lblTotalCompra.Text)) Then
                        ' For example, a total of 200 with 5 entered gives 200 × 5 / 100 = 10.00,
                        ' rounded to two places.
                        Dim valor = CDec(FormatNumber((compra.lblTotalCompra.Text * textValorDesconto.Text / 100), 2))
                        ' This rejects any discount larger than the total, which for a percentage
                        ' means above 100.
                        If (compra.lblTotalCompra.Text - valor >= 0) Then
                            ' The discount is added to any earlier one, so repeated discounts
                            ' stack.
                            compra.descontoPagamento += CDbl(FormatNumber(valor, 2))
                            compra.lblDesconto.Text = "desconto: " + FormatNumber(compra.descontoPagamento, 2)
                            compra.somaValores()
                            Me.Close()
                        Else
                            MsgBox("Desconto inválido!", MsgBoxStyle.Exclamation, "Frente de Caixa")
                        End If

                    End If
                End If
            End If
        Else
            textValorDesconto.Text = ""
            MsgBox("Desconto inválido!", MsgBoxStyle.Exclamation, "Frente de Caixa")
        End If
    End Sub

    Private Sub frm_desconto_Load(sender As Object, e As EventArgs) Handles Me.Load
        textValorDesconto.Focus()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        textValorDesconto.Text = ""
        Me.Close()
    End Sub

    Private Sub btDescontoValor_Click(sender As Object, e As EventArgs) Handles btDescontoValor.Click
        descontoValor()

    End Sub
    Private Sub descontoValor()

        If (IsNumeric(textValorDesconto.Text)) Then
            Dim compra = CType(Application.OpenForms("frm_pagamento_cupom"), frm_pagamento_cupom)

            ' A fixed amount may not exceed the displayed purchase total.
            If (Convert.ToDouble(textValorDesconto.Text) > Convert.ToDouble(compra.lblTotalCompra.Text)) Then
                MsgBox("Desconto não pode ser superior ao total da compra!", MsgBoxStyle.Exclamation, "Frente de Caixa")

            Else
                Dim continua As Boolean = True
                ' When a points cap is present, it replaces the PDV percentage check entirely.
                If (limiteDescontoPontuacao > 0) Then
                    If (CDbl(textValorDesconto.Text) > limiteDescontoPontuacao) Then
                        continua = False
                        MsgBox("Desconto não pode ser superior ao saldo em pontuação!", MsgBoxStyle.Exclamation, "Frente de Caixa")
                    End If
                Else 'limite maximo de desconto no PDV
                    If (limiteDescontoMaximo > 0) Then
                        ' The amount is converted to a percentage of the total. For example, 30
                        ' off 200 gives 15.00, which with a limit of 10 requires the password.
                        Dim porcentoDesconto = CDbl(FormatNumber(((CDbl(textValorDesconto.Text) / Convert.ToDouble(compra.lblTotalCompra.Text)) * 100), 2))
                        If (porcentoDesconto > limiteDescontoMaximo) Then
                            Dim formSenha = New frm_senha_gerencial(False)
                            formSenha.ShowDialog()
                            If (formSenha.retornoInt > 0) Then
                                continua = True
                            Else
                                continua = False
                                ' Refusal leaves 0 in the box and keeps the form open.
                                textValorDesconto.Text = 0
                            End If

                        End If

                    End If
                End If

                If (continua) Then
                    If (compra.listaValoresPagoCupom.Count = 0) Then
                        If (IsNumeric(compra.lblTotalCompra.Text)) Then
                            Dim valor = CDec(textValorDesconto.Text)
                            ' The subtraction converts the label text to a number, and the
                            ' discount is accepted only if the remaining total is zero or above.
                            If (compra.lblTotalCompra.Text - valor >= 0) Then
                                compra.descontoPagamento += CDbl(FormatNumber(valor, 2))
                                compra.lblDesconto.Text = "desconto: " + FormatNumber(compra.descontoPagamento, 2)
                                compra.somaValores()
                                Me.Close()
                            Else
                                MsgBox("Desconto inválido!", MsgBoxStyle.Exclamation, "Frente de Caixa")
                            End If

                        End If
                    End If
                End If

            End If
        Else
            textValorDesconto.Text = ""
            MsgBox("Desconto inválido!", MsgBoxStyle.Exclamation, "Frente de Caixa")
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts in the entry box: F1 applies a percentage, F2 applies a fixed value, and
    ''' Esc closes without applying anything.
    ''' </summary>
    Private Sub textValorDesconto_KeyUp(sender As Object, e As KeyEventArgs) Handles textValorDesconto.KeyUp
        If e.KeyCode = Keys.F1 Then
            descontoPercentual()
        End If
        If e.KeyCode = Keys.F2 Then
            descontoValor()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frm_desconto_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub
End Class
