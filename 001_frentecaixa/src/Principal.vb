' Holds the designer-managed part of the main form: the timers, background workers and controls it
' handles events from, plus fields of state that other code reads and sets. The Imports brings
' SerialPort into scope for the shared port field. Dispose releases the designer's component
' container before the base form.
Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class principal
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere attach to these timers, workers and controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents TimerAtualizaEstoqueItens As Timer
    Friend WithEvents BackgroundWorkerAtualizaEstoqueProdutos As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblClientePontuacao As Label
    Friend WithEvents PictureBoxBackGroud As PictureBox
    Friend WithEvents TimerMonitoraDiretorioImpressao As Timer
    Friend WithEvents TimerLoadFCX As Timer
    Friend WithEvents BackgroundWorkerDiretorioImpressaoNFCE As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimerLeDiretorioNFCE As Timer

#Region "Propriedades Principal NFCe"

    Public configPDV As configuracoesPDV
    Dim formaPagamento As String
    Public statusCaixa As StatusCaixa
    Dim opCaixaEntrada As OpcaoCaixaEntrada
    Public cpfOUcnpj As String
    Public idUnicoAberturaLocal As Integer
    Public numeroCupomFiscalAberto As Integer
    Public logIntegracaoERP As String
    Public satAtivado As Integer
    Public idControleGeracaoSat As Integer
    Public idVendaComanda As Integer
    Public PrePagaPagamentoEncomendas As String
    Public itensEncomendaPosPaga As List(Of frm_encomenda_buscar_para_entrega.EncomendaPosPagaConfirmacaoPagamento)
    Public obsTicket As String
    Public documentoClienteComanda As String
    Dim satJaEnviadoParaContador As Integer
    Public participaProgramaFidelidade As String
    Dim origemQtdEtiquetaBalanca As Integer
    Public numeroCupomFiscalSATGerado As String
    '-----------------------Variável para ocorrência de pausa -------------- 
    Public efetuaPausa As Integer
    ''' <summary>
    ''' Shared, so every instance of this form sees one serial port reference.
    ''' </summary>
    Shared portaCom As SerialPort
    'verifica se algo retornado da leitura da balança
    Public msgBoxDadosRetornadoBalanca As Integer
    Private qtdCarasAutomaticasDesdQueProgramaFoiAberto As Integer
#End Region

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True, and only if a container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is still disposed even if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
