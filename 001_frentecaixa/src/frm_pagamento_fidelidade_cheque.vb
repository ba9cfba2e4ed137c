' Collects cheque details for one installment and writes them back into the matching row of the
' open frm_cartao_fidelidade grid. The constructor receives the installment number and the initial
' due date. Load fills the bank list, and the add button copies the entered values into that grid
' row and then closes the form. This option makes text comparisons case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Public Class frm_pagamento_fidelidade_cheque
    Public numeroParcela As Integer
    Public dataOriginal As String
    Public Sub New(ByVal pNumeroParcela As Integer, pDataOrginal As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' The installment number is kept so btADD_Click can find its grid row, while the date goes
        ' straight into the text box.
        numeroParcela = pNumeroParcela
        textDataVencimento.Text = pDataOrginal
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frm_pagamento_fidelidade_cheque_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim listaBancosFinanceiros As New List(Of BancoDeDados.bancosFinanceiros)

        listaBancosFinanceiros = New BancoDeDados().listaBancosFinanceiros()

        ' A placeholder with IdBanco 0 is appended and preselected, so the SelectedValue > 0 check
        ' in btADD_Click rejects it until a real bank is chosen.
        Dim selecione As New BancoDeDados.bancosFinanceiros
        selecione.IdBanco = 0
        selecione.NomeBanco = "Selecione"
        listaBancosFinanceiros.Add(New BancoDeDados.bancosFinanceiros(selecione))

        dropNumeroBanco.DisplayMember = "NomeBanco"
        dropNumeroBanco.ValueMember = "IdBanco"
        dropNumeroBanco.DataSource = listaBancosFinanceiros
        dropNumeroBanco.SelectedValue = 0
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btADD_Click(sender As Object, e As EventArgs) Handles btADD.Click
        Dim form_fidelidade As frm_cartao_fidelidade
        form_fidelidade = Application.OpenForms("frm_cartao_fidelidade")
        For Each linha As DataGridViewRow In form_fidelidade.gdvParcelamento.Rows
            If linha.Cells("NumeroParcela").Value = numeroParcela Then
                If textNumero.Text <> "" And textEmitente.Text <> "" And dropNumeroBanco.SelectedValue > 0 Then
                    linha.Cells("CHEQUENUMERO").Value = textNumero.Text.ToUpper
                    linha.Cells("CHEQUEEMITENTE").Value = textEmitente.Text.ToUpper
                    linha.Cells("CHEQUENUMEROBANCO").Value = dropNumeroBanco.SelectedValue
                    linha.Cells("CHEQUEVENCIMENTO").Value = textDataVencimento.Text
                    ' The due date is written to both the cheque column and the row's general
                    ' Vencimento column.
                    linha.Cells("Vencimento").Value = textDataVencimento.Text

                    ' The row's button cell is relabelled, so the grid shows Remover for an
                    ' installment that now holds cheque data.
                    Dim botaoAdd As DataGridViewButtonCell = linha.Cells("CHEQUEADD")
                    botaoAdd.Value = "Remover"
                    botaoAdd.ToolTipText = "Remover"
                    Me.Close()
                Else
                    MsgBox("Informe número, emitente, banco e data de vencimento!", vbInformation, "")
                End If
            End If
        Next
    End Sub

    Private Sub btOMesmo_Click(sender As Object, e As EventArgs) Handles btOMesmo.Click
        textEmitente.Text = "O MESMO"
    End Sub
End Class
