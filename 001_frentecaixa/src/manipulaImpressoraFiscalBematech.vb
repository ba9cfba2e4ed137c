' Wraps the fiscal printer library BemaFi32.dll. The class declares its exports as Shared P/Invoke
' functions and adds instance methods that run whole operations through them. Each operation sends
' a command and treats a return of 1 as accepted. It then calls ComandoExecutadoBematech, which
' reads ACK, ST1, ST2 and ST3 and turns them into a message; an empty message means the printer
' agreed, while any other return goes to exibeErroRetornoFuncaoBematech for display. The methods
' share no fields, so their only common state lives in the printer, and Option Compare Text makes
' every string "=" test, such as the FIDELIDADE check, case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Text

''' <summary>
''' Each DllImport member is Shared and has an empty body, so the runtime binds it to the named
''' export when it is first called. A missing DLL or export therefore fails at that call, not when
''' the class loads. The hand-written methods use no instance fields, so any instance of the class
''' can serve them. retornaVendaBrutaDiaria is the only Shared helper and needs no instance at all.
''' </summary>
Public Class manipulaImpressoraFiscalBematech

    'FUNÇÕES DE PROGRAMAÇÕES EM DLL MARCA BEMATECH
    ' **************************** PROGRAMAÇÃO ***************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AlteraSimboloMoeda")> Public Shared Function Bematech_FI_AlteraSimboloMoeda(ByVal SimboloMoeda As String) As Integer
    End Function

    ''' <summary>
    ''' EntryPoint repeats each export name, so renaming the VB function keeps the binding intact.
    ''' DllImport defaults to the ANSI character set, so every ByVal String here reaches the DLL as
    ''' a null-terminated ANSI copy. Characters outside the system code page may be replaced on the
    ''' way.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaAliquota")> Public Shared Function Bematech_FI_ProgramaAliquota(ByVal Aliquota As String, ByVal ICMS_ISS As Integer) As Integer
    End Function

    ''' <summary>
    ''' Integer parameters such as Indice cross as plain 32-bit values by value. The native side
    ''' receives the number itself, not an address, so nothing it does can change the caller's
    ''' variable.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NomeiaDepartamento")> Public Shared Function Bematech_FI_NomeiaDepartamento(ByVal Indice As Integer, ByVal Departamento As String) As Integer
    End Function

    ''' <summary>
    ''' Same shape as NomeiaDepartamento: a numeric slot passed by value and a name passed as an
    ''' ANSI copy. The Integer return is the only feedback.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NomeiaTotalizadorNaoSujeitoIcms")> Public Shared Function Bematech_FI_NomeiaTotalizadorNaoSujeitoIcms(ByVal Indice As Integer, ByVal Totalizador As String) As Integer
    End Function

    ''' <summary>
    ''' Single-number settings like this one reach the printer through the same by-value Integer
    ''' path. No range is enforced on the managed side, so any limits are checked only by the DLL.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LinhasEntreCupons")> Public Shared Function Bematech_FI_LinhasEntreCupons(ByVal Linhas As Integer) As Integer
    End Function

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EspacoEntreLinhas")> Public Shared Function Bematech_FI_EspacoEntreLinhas(ByVal Dots As Integer) As Integer
    End Function

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ForcaImpactoAgulhas")> Public Shared Function Bematech_FI_ForcaImpactoAgulhas(ByVal ForcaImpacto As Integer) As Integer
    End Function

    ''' <summary>
    ''' Exports with no parameters only trigger a command, so their Integer return is the whole
    ''' result. Read it with the convention the methods below use: 1 means accepted, and other
    ''' values go to exibeErroRetornoFuncaoBematech.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaHorarioVerao")> Public Shared Function Bematech_FI_ProgramaHorarioVerao() As Integer
    End Function

    ''' <summary>
    ''' Pairs with ProgramaTruncamento as another parameterless setting. VerificaTruncamento,
    ''' further down, reads the matching state back into a pre-sized string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaArredondamento")> Public Shared Function Bematech_FI_ProgramaArredondamento() As Integer
    End Function

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaTruncamento")> Public Shared Function Bematech_FI_ProgramaTruncamento() As Integer
    End Function

    '' FUNÇÕES DE MARCA BEMATECH 

    '******************************* CUPOM FISCAL ***************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreCupom")> Public Shared Function Bematech_FI_AbreCupom(ByVal CGC_CPF As String) As Integer
    End Function

    ''' <summary>
    ''' All amounts, quantities and prices travel as text; only CasasDecimais is numeric. The caller
    ''' must format those strings itself, because nothing in this declaration converts numbers.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VendeItem")> Public Shared Function Bematech_FI_VendeItem(ByVal Codigo As String, ByVal Descricao As String, ByVal Aliquota As String, ByVal TipoQuantidade As String, ByVal Quantidade As String, ByVal CasasDecimais As Integer, ByVal ValorUnitario As String, ByVal TipoDesconto As String, ByVal Desconto As String) As Integer
    End Function

    ''' <summary>
    ''' Takes the same kinds of fields as VendeItem in a different order and adds department and
    ''' unit text. Every argument is a by-value ANSI string, so the DLL gets input only.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VendeItemDepartamento")> Public Shared Function Bematech_FI_VendeItemDepartamento(ByVal Codigo As String, ByVal Descricao As String, ByVal Aliquota As String, ByVal ValorUnitario As String, ByVal Quantidade As String, ByVal Acrescimo As String, ByVal Desconto As String, ByVal IndiceDepartamento As String, ByVal UnidadeMedida As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless, so it acts on whatever item the printer last registered. The caller passes
    ''' nothing to identify the item.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaItemAnterior")> Public Shared Function Bematech_FI_CancelaItemAnterior() As Integer
    End Function

    ''' <summary>
    ''' NumeroItem goes as text, not as an Integer. Callers must turn the item number into a string
    ''' first.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaItemGenerico")> Public Shared Function Bematech_FI_CancelaItemGenerico(ByVal NumeroItem As String) As Integer
    End Function

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaCupom")> Public Shared Function Bematech_FI_CancelaCupom() As Integer
    End Function

    ''' <summary>
    ''' fechaCupomFiscal does not use this export; it closes a receipt with IniciaFechamentoCupom,
    ''' then EfetuaFormaPagamento per payment, then TerminaFechamentoCupom.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechaCupomResumido")> Public Shared Function Bematech_FI_FechaCupomResumido(ByVal FormaPagamento As String, ByVal Mensagem As String) As Integer
    End Function

    ''' <summary>
    ''' Carries payment, adjustment, amount paid and message in one call, all as ANSI strings. The
    ''' three-step path in fechaCupomFiscal spreads these same pieces across separate calls.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechaCupom")> Public Shared Function Bematech_FI_FechaCupom(ByVal FormaPagamento As String, ByVal AcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String, ByVal ValorPago As String, ByVal Mensagem As String) As Integer
    End Function


    ''' <summary>
    ''' First of the three closing calls in fechaCupomFiscal. There the amount argument is the
    ''' discount rebuilt as digits with no separator: 12.5 becomes "1250", and 0 becomes "000".
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_IniciaFechamentoCupom")> Public Shared Function Bematech_FI_IniciaFechamentoCupom(ByVal AcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String) As Integer
    End Function

    ''' <summary>
    ''' fechaCupomFiscal calls this once per ordinary payment. The amount has already been through
    ''' FormatNumber with two decimals, so its separators follow the current culture.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EfetuaFormaPagamento")> Public Shared Function Bematech_FI_EfetuaFormaPagamento(ByVal FormaPagamento As String, ByVal ValorFormaPagamento As String) As Integer
    End Function

    ''' <summary>
    ''' fechaCupomFiscal uses this instead of EfetuaFormaPagamento when a payment is named
    ''' FIDELIDADE and the voucher is requested. The third argument is free text built from the
    ''' loyalty fields and the raw amount.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EfetuaFormaPagamentoDescricaoForma")> Public Shared Function Bematech_FI_EfetuaFormaPagamentoDescricaoForma(ByVal FormaPagamento As String, ByVal ValorFormaPagamento As String, ByVal Descricao As String) As Integer
    End Function


    ' função após o evento de enviar pagamentos para impressora
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TerminaFechamentoCupom")> Public Shared Function Bematech_FI_TerminaFechamentoCupom(ByVal Mensagem As String) As Integer
    End Function

    ''' <summary>
    ''' Moves a value between two named payment methods. All three arguments are by-value ANSI text,
    ''' so the DLL returns nothing but the status code.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EstornoFormasPagamento")> Public Shared Function Bematech_FI_EstornoFormasPagamento(ByVal FormaOrigem As String, ByVal FormaDestino As String, ByVal Valor As String) As Integer
    End Function

    ''' <summary>
    ''' Takes only a description, with no item number, so the caller cannot choose which item it
    ''' applies to.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AumentaDescricaoItem")> Public Shared Function Bematech_FI_AumentaDescricaoItem(ByVal Descricao As String) As Integer
    End Function

    ''' <summary>
    ''' Unit text passed by value, like the other item settings.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_UsaUnidadeMedida")> Public Shared Function Bematech_FI_UsaUnidadeMedida(ByVal UnidadeMedida As String) As Integer
    End Function

    '*********************** LEITURA **************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraX")> Public Shared Function Bematech_FI_LeituraX() As Integer
    End Function

    ''' <summary>
    ''' Parameterless, like LeituraX. The Integer return is the only thing the caller gets back.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraXSerial")> Public Shared Function Bematech_FI_LeituraXSerial() As Integer
    End Function

    ''' <summary>
    ''' Date and time go in as strings in whatever layout the caller builds. Nothing here checks
    ''' that layout.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ReducaoZ")> Public Shared Function Bematech_FI_ReducaoZ(ByVal Data As String, ByVal Hora As String) As Integer
    End Function
    ' *********************** NÃO FISCAIS **********************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RelatorioGerencial")> Public Shared Function Bematech_FI_RelatorioGerencial(ByVal Texto As String) As Integer
    End Function

    ''' <summary>
    ''' Closes what RelatorioGerencial opened. fechaCupomFiscal and efetuaSangria both call it right
    ''' after a successful RelatorioGerencial and check its return and the printer status the same
    ''' way.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechaRelatorioGerencial")> Public Shared Function Bematech_FI_FechaRelatorioGerencial() As Integer
    End Function

    ''' <summary>
    ''' Range reads pass both bounds as text with no managed validation. A wrong layout is only
    ''' reported through the return code or the status bytes.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalData")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalData(ByVal DataInicial As String, ByVal DataFinal As String) As Integer
    End Function

    ''' <summary>
    ''' Same as the date version, but the two bounds are reduction counters sent as strings.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalReducao")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalReducao(ByVal ReducaoInicial As String, ByVal ReducaoFinal As String) As Integer
    End Function

    ''' <summary>
    ''' Takes the same two text bounds as LeituraMemoriaFiscalData, so only the export name tells
    ''' the two apart.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalSerialData")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalSerialData(ByVal DataInicial As String, ByVal DataFinal As String) As Integer
    End Function

    ''' <summary>
    ''' Counter-range counterpart of LeituraMemoriaFiscalSerialData, with the same by-value string
    ''' bounds.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalSerialReducao")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalSerialReducao(ByVal ReducaoInicial As String, ByVal ReducaoFinal As String) As Integer
    End Function

    ' ************************* RECEBIMENTO NÃO FISCAL **************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RecebimentoNaoFiscal")> Public Shared Function Bematech_FI_RecebimentoNaoFiscal(ByVal IndiceTotalizador As String, ByVal Valor As String, ByVal FormaPagamento As String) As Integer
    End Function

    ''' <summary>
    ''' Opens with payment, value and receipt number, all as by-value text. The Usa and Fecha
    ''' exports that follow take, respectively, one text argument and none.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreComprovanteNaoFiscalVinculado")> Public Shared Function Bematech_FI_AbreComprovanteNaoFiscalVinculado(ByVal FormaPagamento As String, ByVal Valor As String, ByVal NumeroCupom As String) As Integer
    End Function

    ''' <summary>
    ''' Each call sends one block of text. Line breaks inside Texto are passed through as they are.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_UsaComprovanteNaoFiscalVinculado")> Public Shared Function Bematech_FI_UsaComprovanteNaoFiscalVinculado(ByVal Texto As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless close for the vinculado document, checked with the same return convention.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechaComprovanteNaoFiscalVinculado")> Public Shared Function Bematech_FI_FechaComprovanteNaoFiscalVinculado() As Integer
    End Function

    '************************* SANGRIA *************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_Sangria")> Public Shared Function Bematech_FI_Sangria(ByVal Valor As String) As Integer
    End Function

    '********************************* SUPRIMENTO********************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_Suprimento")> Public Shared Function Bematech_FI_Suprimento(ByVal Valor As String, ByVal FormaPagamento As String) As Integer
    End Function

    '*********************** ESTADO **********************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_Acrescimos")> Public Shared Function Bematech_FI_Acrescimos(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorAcrescimos As String) As Integer
    End Function

    ''' <summary>
    ''' The VBByRefStr buffer lets the DLL write into the caller's string, and the marshaler copies
    ''' the result back. The string must already be as long as the reply. retornaGTCancelamentos
    ''' passes Space(14) for this.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_Cancelamentos")> Public Shared Function Bematech_FI_Cancelamentos(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorCancelamentos As String) As Integer
    End Function

    ''' <summary>
    ''' Two output buffers in one call. Each must be pre-sized separately, because the marshaler
    ''' sizes each native buffer from its own managed string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CGC_IE")> Public Shared Function Bematech_FI_CGC_IE(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef CGC As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef IE As String) As Integer
    End Function

    ''' <summary>
    ''' Single output buffer. Its length caps how much of the reply the caller can see.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ClicheProprietario")> Public Shared Function Bematech_FI_ClicheProprietario(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Cliche As String) As Integer
    End Function

    ''' <summary>
    ''' Declared ByVal with no MarshalAs, so the string goes only from caller to DLL.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadorBilhetePassagem")> Public Shared Function Bematech_FI_ContadorBilhetePassagem(ByVal ContadorPassagem As String) As Integer
    End Function

    ''' <summary>
    ''' VBByRefStr output: pre-size the string to the reply's length before calling.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadoresTotalizadoresNaoFiscais")> Public Shared Function Bematech_FI_ContadoresTotalizadoresNaoFiscais(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Contadores As String) As Integer
    End Function

    ''' <summary>
    ''' Same buffer rule. The caller decides how much of the reply fits by choosing the string
    ''' length.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_DadosUltimaReducao")> Public Shared Function Bematech_FI_DadosUltimaReducao(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef DadosReducao As String) As Integer
    End Function

    ''' <summary>
    ''' Date and time come back in two separate buffers. Both must be allocated before the call, for
    ''' example with Space.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_DataHoraImpressora")> Public Shared Function Bematech_FI_DataHoraImpressora(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Data As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef Hora As String) As Integer
    End Function

    ''' <summary>
    ''' Same two-buffer layout as DataHoraImpressora, read from a different export.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_DataHoraReducao")> Public Shared Function Bematech_FI_DataHoraReducao(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Data As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef Hora As String) As Integer
    End Function

    ''' <summary>
    ''' Single pre-sized output buffer for one date.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_DataMovimento")> Public Shared Function Bematech_FI_DataMovimento(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Data As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized output buffer. Like the other totals, it arrives as printer text, not as a number,
    ''' and must be parsed afterwards.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_Descontos")> Public Shared Function Bematech_FI_Descontos(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorDescontos As String) As Integer
    End Function

    ''' <summary>
    ''' ByRef Integer passes the address of a 32-bit variable, so the DLL writes Flag straight into
    ''' the caller's variable with no pre-sizing. The status byte layout is not decoded anywhere in
    ''' this class.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FlagsFiscais")> Public Shared Function Bematech_FI_FlagsFiscais(ByRef Flag As Integer) As Integer
    End Function

    ''' <summary>
    ''' retornaGT passes Space(18) here. It then keeps the digits and treats the last two as
    ''' centavos.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_GrandeTotal")> Public Shared Function Bematech_FI_GrandeTotal(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef GrandeTotal As String) As Integer
    End Function

    ''' <summary>
    ''' Output buffer that must be pre-sized. The minutes come back as text, not as an Integer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MinutosLigada")> Public Shared Function Bematech_FI_MinutosLigada(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Minutos As String) As Integer
    End Function

    ''' <summary>
    ''' Same text-buffer output as MinutosLigada.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MinutosImprimindo")> Public Shared Function Bematech_FI_MinutosImprimindo(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Minutos As String) As Integer
    End Function

    ''' <summary>
    ''' Integer returned by reference, like FlagsFiscais. The caller just declares the variable and
    ''' reads it after the call.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MonitoramentoPapel")> Public Shared Function Bematech_FI_MonitoramentoPapel(ByRef Linhas As Integer) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text output. Each NumeroX export below follows this same pattern.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroCaixa")> Public Shared Function Bematech_FI_NumeroCaixa(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroCaixa As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer for the current receipt number as text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroCupom")> Public Shared Function Bematech_FI_NumeroCupom(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroCupom As String) As Integer
    End Function

    ''' <summary>
    ''' Counter returned as text in a caller-sized buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroCuponsCancelados")> Public Shared Function Bematech_FI_NumeroCuponsCancelados(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroCancelamentos As String) As Integer
    End Function

    ''' <summary>
    ''' Same buffer rule as the other counters.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroIntervencoes")> Public Shared Function Bematech_FI_NumeroIntervencoes(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroIntervencoes As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text output.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroLoja")> Public Shared Function Bematech_FI_NumeroLoja(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroLoja As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text output for a counter.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroOperacoesNaoFiscais")> Public Shared Function Bematech_FI_NumeroOperacoesNaoFiscais(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroOperacoes As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text output for the reduction counter.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroReducoes")> Public Shared Function Bematech_FI_NumeroReducoes(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroReducoes As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer for the serial text. A buffer shorter than the serial cuts the reply to the
    ''' buffer's length.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroSerie")> Public Shared Function Bematech_FI_NumeroSerie(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroSerie As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text output for a counter.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroSubstituicoesProprietario")> Public Shared Function Bematech_FI_NumeroSubstituicoesProprietario(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroSubstituicoes As String) As Integer
    End Function

    ''' <summary>
    ''' The whole rate table comes back in one buffer. The caller must size the string for every
    ''' entry.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RetornoAliquotas")> Public Shared Function Bematech_FI_RetornoAliquotas(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Aliquotas As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer. Pairs with AlteraSimboloMoeda, which sends the symbol the other way.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_SimboloMoeda")> Public Shared Function Bematech_FI_SimboloMoeda(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef SimboloMoeda As String) As Integer
    End Function

    ''' <summary>
    ''' Running subtotal returned as text in a caller-sized buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_SubTotal")> Public Shared Function Bematech_FI_SubTotal(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef SubTotal As String) As Integer
    End Function

    ''' <summary>
    ''' Item number comes back as text, which suits CancelaItemGenerico because that export also
    ''' takes text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_UltimoItemVendido")> Public Shared Function Bematech_FI_UltimoItemVendido(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef NumeroItem As String) As Integer
    End Function

    ''' <summary>
    ''' Mixes a plain input, Forma, with an output buffer, ValorForma, that the DLL fills. Only the
    ''' second needs pre-sizing.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ValorFormaPagamento")> Public Shared Function Bematech_FI_ValorFormaPagamento(ByVal Forma As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorForma As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized output holding the last receipt's paid amount as text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ValorPagoUltimoCupom")> Public Shared Function Bematech_FI_ValorPagoUltimoCupom(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorCupom As String) As Integer
    End Function

    ''' <summary>
    ''' Same input-plus-buffer shape as ValorFormaPagamento, but keyed by totalizer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ValorTotalizadorNaoFiscal")> Public Shared Function Bematech_FI_ValorTotalizadorNaoFiscal(ByVal Totalizador As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorTotalizador As String) As Integer
    End Function

    '*************** CUPOM FISCAL ****************************************

    '*********************** VERIFICAÇÕES *******************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaAliquotasIss")> Public Shared Function Bematech_FI_VerificaAliquotasIss(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Flag As String) As Integer
    End Function

    ''' <summary>
    ''' Flag arrives as text in a pre-sized buffer, not as an Integer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaEpromConectada")> Public Shared Function Bematech_FI_VerificaEpromConectada(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Flag As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer holding the department list.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaDepartamentos")> Public Shared Function Bematech_FI_VerificaDepartamentos(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Departamentos As String) As Integer
    End Function

    ''' <summary>
    ''' Fills ACK, ST1 and ST2 by reference. ComandoExecutadoBematech uses the four-value
    ''' RetornoImpressoraMFD instead, because that one also supplies ST3.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaEstadoImpressora")> Public Shared Function Bematech_FI_VerificaEstadoImpressora(ByRef ACK As Integer, ByRef ST1 As Integer, ByRef ST2 As Integer) As Integer
    End Function

    ''' <summary>
    ''' The list of payment methods arrives in a single caller-sized buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaFormasPagamento")> Public Shared Function Bematech_FI_VerificaFormasPagamento(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Formas As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized output, like VerificaAliquotasIss.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaIndiceAliquotasIss")> Public Shared Function Bematech_FI_VerificaIndiceAliquotasIss(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Flag As String) As Integer
    End Function

    ''' <summary>
    ''' Mode reported as text in a pre-sized buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaModoOperacao")> Public Shared Function Bematech_FI_VerificaModoOperacao(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Modo As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer listing the receipts.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaRecebimentoNaoFiscal")> Public Shared Function Bematech_FI_VerificaRecebimentoNaoFiscal(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Recebimentos As String) As Integer
    End Function

    ''' <summary>
    ''' Integer out-parameter written by the DLL through the caller's variable address.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaTipoImpressora")> Public Shared Function Bematech_FI_VerificaTipoImpressora(ByRef TipoImpressora As Integer) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer listing all totalizers at once.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaTotalizadoresNaoFiscais")> Public Shared Function Bematech_FI_VerificaTotalizadoresNaoFiscais(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Totalizadores As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized buffer for partial totals. Its size must cover every entry the printer returns.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaTotalizadoresParciais")> Public Shared Function Bematech_FI_VerificaTotalizadoresParciais(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Totalizadores As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text flag. It reads back the state that ProgramaArredondamento and
    ''' ProgramaTruncamento set.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaTruncamento")> Public Shared Function Bematech_FI_VerificaTruncamento(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Flag As String) As Integer
    End Function

    '*************** AUXILIARES ******************************************

    '************************* ESTADO ***********************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VersaoFirmware")> Public Shared Function Bematech_FI_VersaoFirmware(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef VersaoFirmware As String) As Integer
    End Function

    ''' <summary>
    ''' Pre-sized text output for a tax amount.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TotalIcmsCupom")> Public Shared Function Bematech_FI_TotalIcmsCupom(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef ValorIcms As String) As Integer
    End Function

    ''' <summary>
    ''' retornaVendaBrutaDiaria passes Space(18) here and converts the digits the same way retornaGT
    ''' does.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VendaBruta")> Public Shared Function Bematech_FI_VendaBruta(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Valor As String) As Integer
    End Function

    ' ************************** COMANDOS UNIVERSAIS ******************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AcionaGaveta")> Public Shared Function Bematech_FI_AcionaGaveta() As Integer
    End Function

    'funçe de impressão
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_Autenticacao")> Public Shared Function Bematech_FI_Autenticacao() As Integer
    End Function

    '*************** CHEQUE **********************************************

    '*********************** PROGRAMAÇÕES ******************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaCaracterAutenticacao")> Public Shared Function Bematech_FI_ProgramaCaracterAutenticacao(ByVal Parametros As String) As Integer
    End Function

    ' função de estado da gaveta
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaEstadoGaveta")> Public Shared Function Bematech_FI_VerificaEstadoGaveta(ByRef EstadoGaveta As Integer) As Integer
    End Function


    '*********************** IMPRESSÃO **********************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaImpressaoCheque")> Public Shared Function Bematech_FI_CancelaImpressaoCheque() As Integer
    End Function

    ''' <summary>
    ''' Every check field is a by-value ANSI string, including the amount and the date. Formatting
    ''' is left entirely to the caller.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ImprimeCheque")> Public Shared Function Bematech_FI_ImprimeCheque(ByVal Banco As String, ByVal Valor As String, ByVal Favorecido As String, ByVal Cidade As String, ByVal Data As String, ByVal Mensagem As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless command.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ImprimeCopiaCheque")> Public Shared Function Bematech_FI_ImprimeCopiaCheque() As Integer
    End Function

    ''' <summary>
    ''' Two by-value text inputs. Nothing is returned except the status code.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_IncluiCidadeFavorecido")> Public Shared Function Bematech_FI_IncluiCidadeFavorecido(ByVal Cidade As String, ByVal Favorecido As String) As Integer
    End Function

    ''' <summary>
    ''' Sets the plural currency word. ProgramaMoedaSingular sets the singular one, and each takes
    ''' one text argument.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaMoedaPlural")> Public Shared Function Bematech_FI_ProgramaMoedaPlural(ByVal MoedaPlural As String) As Integer
    End Function

    ''' <summary>
    ''' Singular counterpart of ProgramaMoedaPlural.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaMoedaSingular")> Public Shared Function Bematech_FI_ProgramaMoedaSingular(ByVal MoedaSingular As String) As Integer
    End Function

    ''' <summary>
    ''' Status written through a ByRef Integer, like VerificaEstadoGaveta.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaStatusCheque")> Public Shared Function Bematech_FI_VerificaStatusCheque(ByRef StatusCheque As Integer) As Integer
    End Function

    ' ****************** FUNÇÕES DE PROGRAMAÇÃO

    '*************** GERENCIAIS ******************************************

    '*********************** GERENCIAIS **********************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AberturaDoDia")> Public Shared Function Bematech_FI_AberturaDoDia(ByVal Valor As String, ByVal FormaPagto As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless. The Integer return is the only sign of whether the port opened.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbrePortaSerial")> Public Shared Function Bematech_FI_AbrePortaSerial() As Integer
    End Function

    ''' <summary>
    ''' Parameterless, with the same return-code-only result.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechamentoDoDia")> Public Shared Function Bematech_FI_FechamentoDoDia() As Integer
    End Function


    ''FUNÇÕES DE PROGRAMAÇÕES EM DLL MARCA BEMATECH**************** função 17
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechaPortaSerial")> Public Shared Function Bematech_FI_FechaPortaSerial() As Integer
    End Function

    ''' <summary>
    ''' Parameterless print command.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ImprimeConfiguracoesImpressora")> Public Shared Function Bematech_FI_ImprimeConfiguracoesImpressora() As Integer
    End Function

    ''' <summary>
    ''' Parameterless print command.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ImprimeDepartamentos")> Public Shared Function Bematech_FI_ImprimeDepartamentos() As Integer
    End Function

    ''' <summary>
    ''' Parameterless. Its MFD counterpart, MapaResumoMFD, is declared further down with the same
    ''' shape.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MapaResumo")> Public Shared Function Bematech_FI_MapaResumo() As Integer
    End Function

    '*************** AUXILIARES ******************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RelatorioTipo60Analitico")> Public Shared Function Bematech_FI_RelatorioTipo60Analitico() As Integer
    End Function

    ''' <summary>
    ''' Parameterless. It pairs with RelatorioTipo60Analitico, declared just above.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RelatorioTipo60Mestre")> Public Shared Function Bematech_FI_RelatorioTipo60Mestre() As Integer
    End Function


    ' função indispensavel de status da porta e impressora
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RetornoImpressora")> Public Shared Function Bematech_FI_RetornoImpressora(ByRef ACK As Integer, ByRef ST1 As Integer, ByRef ST2 As Integer) As Integer
    End Function

    ''' <summary>
    ''' Parameterless check. The caller learns the answer only from the Integer return.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaImpressoraLigada")> Public Shared Function Bematech_FI_VerificaImpressoraLigada() As Integer
    End Function

    '*************************** MFD *********************************

    ' *************** AUXILIARES ******************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ResetaImpressora")> Public Shared Function Bematech_FI_ResetaImpressora() As Integer
    End Function


    '************************** TERMICA ********************************

    '*************** CUPOM FISCAL ****************************************

    '*********************** TICKET **********************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreBilhetePassagem")> Public Shared Function Bematech_FI_AbreBilhetePassagem(ByVal ImprimeValorFinal As String, ByVal ImprimeEnfatizado As String, ByVal Embarque As String, ByVal Destino As String, ByVal Linha As String, ByVal Prefixo As String, ByVal Agente As String, ByVal Agencia As String, ByVal Data As String, ByVal Hora As String, ByVal Poltrona As String, ByVal Plataforma As String) As Integer
    End Function

    ' *************** COMANDOS AUXILIARES *********************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ImpressaoCarne")> Public Shared Function Bematech_FI_ImpressaoCarne(ByVal Titulo As String, ByVal Parcelas As String, ByVal Datas As String, ByVal Quantidade As Integer, ByVal Texto As String, ByVal Cliente As String, ByVal RG_CPF As String, ByVal Cupom As String, ByVal Vias As Integer, ByVal Assina As Integer) As Integer
    End Function

    ' *************** STONE *********************************
    ' arquivo de retorno da stone
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeArquivoRetorno")> Public Shared Function Bematech_FI_LeArquivoRetorno(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Retorno As String) As Integer
    End Function

    ' *************** SINTEGRA E SPED **********************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_GeraRegistrosCAT52MFD")> Public Shared Function Bematech_FI_GeraRegistrosCAT52MFD(ByVal cArquivo As String, ByVal cData As String) As Integer
    End Function

    ''' <summary>
    ''' Unlike the VBByRefStr declarations, this ByRef String has no MarshalAs, so the runtime's
    ''' default string marshalling applies to cArqDestino.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_GeraRegistrosCAT52MFDEx")> Public Shared Function Bematech_FI_GeraRegistrosCAT52MFDEx(ByVal cArquivo As String, ByVal cData As String, ByRef cArqDestino As String) As Integer
    End Function

    '*************** RESTAURANTE *****************************************

    '******************************* CONFERÊNCIA ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_AbreConferenciaMesa")> Public Shared Function Bematech_FIR_AbreConferenciaMesa(ByVal Mesa As String) As Integer
    End Function

    '******************************* CUPOM FISCAL ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_AbreCupomRestaurante")> Public Shared Function Bematech_FIR_AbreCupomRestaurante(ByVal Mesa As String, ByVal CGC_CPF As String) As Integer
    End Function

    ''' <summary>
    ''' Uses the same eight-field item layout, table first, as RegistraVenda. FlagAcrescimoDesconto
    ''' and ValorAcrescimoDesconto carry the adjustment as text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_CancelaVenda")> Public Shared Function Bematech_FIR_CancelaVenda(ByVal Mesa As String, ByVal Codigo As String, ByVal Descricao As String, ByVal Aliquota As String, ByVal Quantidade As String, ByVal ValorUnitario As String, ByVal FlagAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String) As Integer
    End Function

    ''' <summary>
    ''' Table identifier plus the three adjustment fields used across the restaurant exports.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_ConferenciaMesa")> Public Shared Function Bematech_FIR_ConferenciaMesa(ByVal Mesa As String, ByVal FlagAcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String) As Integer
    End Function

    ''' <summary>
    ''' Split-bill data passed as three by-value strings.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_ContaDividida")> Public Shared Function Bematech_FIR_ContaDividida(ByVal NumeroCupons As String, ByVal ValorPago As String, ByVal CGC_CPF As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_CardapioPelaSerial")> Public Shared Function Bematech_FIR_CardapioPelaSerial() As Integer
    End Function

    ''' <summary>
    ''' Same three adjustment fields as ConferenciaMesa, without the table.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_FechaConferenciaMesa")> Public Shared Function Bematech_FIR_FechaConferenciaMesa(ByVal FlagAcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String) As Integer
    End Function

    ''' <summary>
    ''' Eight by-value strings. Payment methods and their values go as text, in whatever layout the
    ''' caller builds.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_FechaCupomContaDividida")> Public Shared Function Bematech_FIR_FechaCupomContaDividida(ByVal NumeroCupons As String, ByVal FlagAcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String, ByVal FormasPagamento As String, ByVal ValorFormasPagamento As String, ByVal ValorPagoCliente As String, ByVal CGC_CPF As String) As Integer
    End Function

    ''' <summary>
    ''' Closes with one payment method plus the adjustment triple and a message, all by value.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_FechaCupomRestaurante")> Public Shared Function Bematech_FIR_FechaCupomRestaurante(ByVal FormaPagamento As String, ByVal FlagAcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String, ByVal ValorFormaPagto As String, ByVal Mensagem As String) As Integer
    End Function

    '******************************* RELATÓRIOS *****************************************

    '******************************** COMUA ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_ImprimeCardapio")> Public Shared Function Bematech_FIR_ImprimeCardapio() As Integer
    End Function

    ''' <summary>
    ''' Same item layout as CancelaVenda, so a caller can pass identical arguments to register an
    ''' item and to reverse it.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_RegistraVenda")> Public Shared Function Bematech_FIR_RegistraVenda(ByVal Mesa As String, ByVal Codigo As String, ByVal Descricao As String, ByVal Aliquota As String, ByVal Quantidade As String, ByVal ValorUnitario As String, ByVal FlagAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String) As Integer
    End Function

    ''' <summary>
    ''' Only the table goes in; nothing comes back except the status code.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_RegistroVendaSerial")> Public Shared Function Bematech_FIR_RegistroVendaSerial(ByVal Mesa As String) As Integer
    End Function

    ''' <summary>
    ''' The report type is numeric, unlike most parameters in this file, which are text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_RelatorioMesasAbertas")> Public Shared Function Bematech_FIR_RelatorioMesasAbertas(ByVal TipoRelatorio As Integer) As Integer
    End Function

    ''' <summary>
    ''' Parameterless.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_RelatorioMesasAbertasSerial")> Public Shared Function Bematech_FIR_RelatorioMesasAbertasSerial() As Integer
    End Function

    ''' <summary>
    ''' Same item layout as RegistraVenda, with a destination table appended as the last argument.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_TransferenciaItem")> Public Shared Function Bematech_FIR_TransferenciaItem(ByVal MesaOrigem As String, ByVal Codigo As String, ByVal Descricao As String, ByVal Aliquota As String, ByVal Quantidade As String, ByVal ValorUnitario As String, ByVal FlagAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String, ByVal MesaDestino As String) As Integer
    End Function

    ''' <summary>
    ''' Two table identifiers passed by value.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_TransferenciaMesa")> Public Shared Function Bematech_FIR_TransferenciaMesa(ByVal MesaOrigem As String, ByVal MesaDestino As String) As Integer
    End Function

    ''' <summary>
    ''' Bytes is declared ByVal, so it is an input copy like the other ByVal strings.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_VerificaMemoriaLivre")> Public Shared Function Bematech_FIR_VerificaMemoriaLivre(ByVal Bytes As String) As Integer
    End Function

    '***************** MFD **************************************************************

    ' ECF Restaurante
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FIR_FechaCupomResumidoRestaurante")> Public Shared Function Bematech_FIR_FechaCupomResumidoRestaurante(ByVal FormaPagamento As String, ByVal Mensagem As String) As Integer
    End Function

    '************* DECRETO *********************************

    '*************** CUPOM FISCAL ****************************************

    ' *************** COMANDOS AUXILIARES *********************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreBilhetePassagemMFD")> Public Shared Function Bematech_FI_AbreBilhetePassagemMFD(ByVal Embarque As String, ByVal Destino As String, ByVal Linha As String, ByVal Agencia As String, ByVal Data As String, ByVal Hora As String, ByVal Poltrona As String, ByVal Plataforma As String, ByVal TipoPassagem As String) As Integer
    End Function

    ''' <summary>
    ''' MFD variant of AbreComprovanteNaoFiscalVinculado. It adds three consumer fields (CGC, nome,
    ''' Endereco) after the original three.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreComprovanteNaoFiscalVinculadoMFD")> Public Shared Function Bematech_FI_AbreComprovanteNaoFiscalVinculadoMFD(ByVal FormaPagamento As String, ByVal Valor As String, ByVal NumeroCupom As String, ByVal CGC As String, ByVal nome As String, ByVal Endereco As String) As Integer
    End Function

    ''' <summary>
    ''' Opens with the same three consumer fields that CancelaCupomMFD and the MFD receipt exports
    ''' take.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreCupomMFD")> Public Shared Function Bematech_FI_AbreCupomMFD(ByVal CGC As String, ByVal Nome As String, ByVal Endereco As String) As Integer
    End Function

    ''' <summary>
    ''' Same three-field consumer header as AbreCupomMFD.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreRecebimentoNaoFiscalMFD")> Public Shared Function Bematech_FI_AbreRecebimentoNaoFiscalMFD(ByVal CGC As String, ByVal Nome As String, ByVal Endereco As String) As Integer
    End Function

    ''' <summary>
    ''' The report index goes as a string, not an Integer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AbreRelatorioGerencialMFD")> Public Shared Function Bematech_FI_AbreRelatorioGerencialMFD(ByVal Indice As String) As Integer
    End Function

    ''' <summary>
    ''' Item number, flag, type and value, all as text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AcrescimoDescontoItemMFD")> Public Shared Function Bematech_FI_AcrescimoDescontoItemMFD(ByVal Item As String, ByVal AcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimoDesconto As String) As Integer
    End Function

    ''' <summary>
    ''' Subtotal adjustment for receipts, using the same cFlag, cTipo, cValor triple as the
    ''' fiscal-receipt version below.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AcrescimoDescontoSubtotalRecebimentoMFD")> Public Shared Function Bematech_FI_AcrescimoDescontoSubtotalRecebimentoMFD(ByVal cFlag As String, ByVal cTipo As String, ByVal cValor As String) As Integer
    End Function

    ''' <summary>
    ''' Same triple as the receipt variant above.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AcrescimoDescontoSubtotalMFD")> Public Shared Function Bematech_FI_AcrescimoDescontoSubtotalMFD(ByVal cFlag As String, ByVal cTipo As String, ByVal cValor As String) As Integer
    End Function

    ''' <summary>
    ''' Line count passed as a string, unlike LinhasEntreCupons, which takes an Integer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_AutenticacaoMFD")> Public Shared Function Bematech_FI_AutenticacaoMFD(ByVal Linhas As String, ByVal Texto As String) As Integer
    End Function

    ''' <summary>
    ''' Flag and item number as text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaAcrescimoDescontoItemMFD")> Public Shared Function Bematech_FI_CancelaAcrescimoDescontoItemMFD(ByVal cFlag As String, ByVal cItem As String) As Integer
    End Function

    ''' <summary>
    ''' Flag only.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaAcrescimoDescontoSubtotalMFD")> Public Shared Function Bematech_FI_CancelaAcrescimoDescontoSubtotalMFD(ByVal cFlag As String) As Integer
    End Function

    ''' <summary>
    ''' Flag only, for the receipt variant.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaAcrescimoDescontoSubtotalRecebimentoMFD")> Public Shared Function Bematech_FI_CancelaAcrescimoDescontoSubtotalRecebimentoMFD(ByVal cFlag As String) As Integer
    End Function

    ''' <summary>
    ''' Takes the same three consumer fields as AbreCupomMFD.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaCupomMFD")> Public Shared Function Bematech_FI_CancelaCupomMFD(ByVal CGC As String, ByVal Nome As String, ByVal Endereco As String) As Integer
    End Function

    ''' <summary>
    ''' Same consumer triple.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CancelaRecebimentoNaoFiscalMFD")> Public Shared Function Bematech_FI_CancelaRecebimentoNaoFiscalMFD(ByVal CGC As String, ByVal Nome As String, ByVal Endereco As String) As Integer
    End Function

    ''' <summary>
    ''' Declared ByVal, so the string goes only from caller to DLL.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ComprovantesNaoFiscaisNaoEmitidosMFD")> Public Shared Function Bematech_FI_ComprovantesNaoFiscaisNaoEmitidosMFD(ByVal Comprovantes As String) As Integer
    End Function

    ''' <summary>
    ''' Single by-value string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CNPJMFD")> Public Shared Function Bematech_FI_CNPJMFD(ByVal CNPJ As String) As Integer
    End Function

    '******************************* RELATÓRIOS *****************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadorComprovantesCreditoMFD")> Public Shared Function Bematech_FI_ContadorComprovantesCreditoMFD(ByVal Comprovantes As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadorCupomFiscalMFD")> Public Shared Function Bematech_FI_ContadorCupomFiscalMFD(ByVal CuponsEmitidos As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadorFitaDetalheMFD")> Public Shared Function Bematech_FI_ContadorFitaDetalheMFD(ByVal ContadorFita As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadorOperacoesNaoFiscaisCanceladasMFD")> Public Shared Function Bematech_FI_ContadorOperacoesNaoFiscaisCanceladasMFD(ByVal OperacoesCanceladas As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadorRelatoriosGerenciaisMFD")> Public Shared Function Bematech_FI_ContadorRelatoriosGerenciaisMFD(ByVal Relatorios As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal, unlike the non-MFD ContadoresTotalizadoresNaoFiscais, which uses a VBByRefStr buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ContadoresTotalizadoresNaoFiscaisMFD")> Public Shared Function Bematech_FI_ContadoresTotalizadoresNaoFiscaisMFD(ByVal Contadores As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_CupomAdicionalMFD")> Public Shared Function Bematech_FI_CupomAdicionalMFD() As Integer
    End Function

    ''' <summary>
    ''' ByVal here, while the non-MFD DadosUltimaReducao uses a VBByRefStr buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_DadosUltimaReducaoMFD")> Public Shared Function Bematech_FI_DadosUltimaReducaoMFD(ByVal DadosReducao As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_DataHoraUltimoDocumentoMFD")> Public Shared Function Bematech_FI_DataHoraUltimoDocumentoMFD(ByVal cDataHora As String) As Integer
    End Function

    ''' <summary>
    ''' Adds installments and a description to the fields of EfetuaFormaPagamento. All four are
    ''' text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EfetuaFormaPagamentoMFD")> Public Shared Function Bematech_FI_EfetuaFormaPagamentoMFD(ByVal FormaPagamento As String, ByVal ValorFormaPagamento As String, ByVal Parcelas As String, ByVal DescricaoFormaPagto As String) As Integer
    End Function

    ''' <summary>
    ''' Totalizer index and value, both as text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EfetuaRecebimentoNaoFiscalMFD")> Public Shared Function Bematech_FI_EfetuaRecebimentoNaoFiscalMFD(ByVal IndiceTotalizador As String, ByVal ValorRecebimento As String) As Integer
    End Function

    ''' <summary>
    ''' Same consumer triple as the other MFD openers.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_EstornoNaoFiscalVinculadoMFD")> Public Shared Function Bematech_FI_EstornoNaoFiscalVinculadoMFD(ByVal CGC As String, ByVal Nome As String, ByVal Endereco As String) As Integer
    End Function

    ''' <summary>
    ''' Message only.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_FechaRecebimentoNaoFiscalMFD")> Public Shared Function Bematech_FI_FechaRecebimentoNaoFiscalMFD(ByVal Mensagem As String) As Integer
    End Function

    ''' <summary>
    ''' Single text flag.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_HabilitaDesabilitaRetornoEstendidoMFD")> Public Shared Function Bematech_FI_HabilitaDesabilitaRetornoEstendidoMFD(ByVal FlagRetorno As String) As Integer
    End Function

    '*************** CHEQUE **********************************************

    '*********************** IMPRESSÃO **********************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ImprimeChequeMFD")> Public Shared Function Bematech_FI_ImprimeChequeMFD(ByVal NumeroBanco As String, ByVal Valor As String, ByVal Favorecido As String, ByVal Cidade As String, ByVal Data As String, ByVal Mensagem As String, ByVal ImpressaoVerso As String, ByVal Linhas As String) As Integer
    End Function

    '******************************* ACRÉSCIMO OU DESCONTO ****************************************

    '******************************* CUPOM FISCAL ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_IniciaFechamentoCupomMFD")> Public Shared Function Bematech_FI_IniciaFechamentoCupomMFD(ByVal AcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimo As String, ByVal ValorDesconto As String) As Integer
    End Function

    '******************************* RECEBIMENTO NÃO FISCAL ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_IniciaFechamentoRecebimentoNaoFiscalMFD")> Public Shared Function Bematech_FI_IniciaFechamentoRecebimentoNaoFiscalMFD(ByVal AcrescimoDesconto As String, ByVal TipoAcrescimoDesconto As String, ByVal ValorAcrescimo As String, ByVal ValorDesconto As String) As Integer
    End Function

    '******************************* MFD **************************************************************

    '*************** COMANDOS UNIVERSAIS *********************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_InscricaoEstadualMFD")> Public Shared Function Bematech_FI_InscricaoEstadualMFD(ByVal InscricaoEstadual As String) As Integer
    End Function

    ''' <summary>
    ''' Single by-value string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_InscricaoMunicipalMFD")> Public Shared Function Bematech_FI_InscricaoMunicipalMFD(ByVal InscricaoMunicipal As String) As Integer
    End Function

    '******************************* CHEQUE **************************************************************

    '******************************* PROGRAMAÇÕES **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraChequeMFD")> Public Shared Function Bematech_FI_LeituraChequeMFD(ByVal CodigoCMC7 As String) As Integer
    End Function

    '******************************* LEITURA **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalDataMFD")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalDataMFD(ByVal DataInicial As String, ByVal DataFinal As String, ByVal FlagLeitura As String) As Integer
    End Function

    ''' <summary>
    ''' Adds FlagLeitura to the two counter bounds of LeituraMemoriaFiscalReducao.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalReducaoMFD")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalReducaoMFD(ByVal ReducaoInicial As String, ByVal ReducaoFinal As String, ByVal FlagLeitura As String) As Integer
    End Function

    ''' <summary>
    ''' Adds FlagLeitura to the date bounds of the serial read.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalSerialDataMFD")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalSerialDataMFD(ByVal DataInicial As String, ByVal DataFinal As String, ByVal FlagLeitura As String) As Integer
    End Function

    ''' <summary>
    ''' Adds FlagLeitura to the counter bounds of the serial read.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_LeituraMemoriaFiscalSerialReducaoMFD")> Public Shared Function Bematech_FI_LeituraMemoriaFiscalSerialReducaoMFD(ByVal ReducaoInicial As String, ByVal ReducaoFinal As String, ByVal FlagLeitura As String) As Integer
    End Function

    ''' <summary>
    ''' Parameterless.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MapaResumoMFD")> Public Shared Function Bematech_FI_MapaResumoMFD() As Integer
    End Function

    ''' <summary>
    ''' Three ByVal strings.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MarcaModeloTipoImpressoraMFD")> Public Shared Function Bematech_FI_MarcaModeloTipoImpressoraMFD(ByVal Marca As String, ByVal Modelo As String, ByVal Tipo As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_MinutosEmitindoDocumentosFiscaisMFD")> Public Shared Function Bematech_FI_MinutosEmitindoDocumentosFiscaisMFD(ByVal Minutos As String) As Integer
    End Function

    ''' <summary>
    ''' Index and description, both text.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NomeiaRelatorioGerencialMFD")> Public Shared Function Bematech_FI_NomeiaRelatorioGerencialMFD(ByVal Indice As String, ByVal Descricao As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal, while the non-MFD NumeroSerie uses a VBByRefStr buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroSerieMFD")> Public Shared Function Bematech_FI_NumeroSerieMFD(ByVal NumeroSerie As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_NumeroSerieMemoriaMFD")> Public Shared Function Bematech_FI_NumeroSerieMemoriaMFD(ByVal NumeroSerieMFD As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_PercentualLivreMFD")> Public Shared Function Bematech_FI_PercentualLivreMFD(ByVal cMemoriaLivre As String) As Integer
    End Function

    ''' <summary>
    ''' Payment name and a text flag.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ProgramaFormaPagamentoMFD")> Public Shared Function Bematech_FI_ProgramaFormaPagamentoMFD(ByVal FormaPagto As String, ByVal OperacaoTef As String) As Integer
    End Function

    '******************************* TICKET **************************************************************

    '******************************* LEITURA **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ReducoesRestantesMFD")> Public Shared Function Bematech_FI_ReducoesRestantesMFD(ByVal Reducoes As String) As Integer
    End Function

    '******************************* COMANDOS AUXILIARES **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ReimpressaoNaoFiscalVinculadoMFD")> Public Shared Function Bematech_FI_ReimpressaoNaoFiscalVinculadoMFD() As Integer
    End Function

    '******************************* LEITURA **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RelatorioTipo60AnaliticoMFD")> Public Shared Function Bematech_FI_RelatorioTipo60AnaliticoMFD() As Integer
    End Function


    ''' <summary>
    ''' ComandoExecutadoBematech's source of status. It fills ACK, ST1, ST2 and ST3 by reference in
    ''' one call, and its own return is a separate code: 1 means the read worked, and -8 gets a
    ''' specific message.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_RetornoImpressoraMFD")> Public Shared Function Bematech_FI_RetornoImpressoraMFD(ByRef ACK As Integer, ByRef ST1 As Integer, ByRef ST2 As Integer, ByRef ST3 As Integer) As Integer
    End Function

    '******************************* COMANDOS AUXILIARES **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_SegundaViaNaoFiscalVinculadoMFD")> Public Shared Function Bematech_FI_SegundaViaNaoFiscalVinculadoMFD() As Integer
    End Function

    '******************************* ACRÉSCIMO OU DESCONTO ****************************************

    '******************************* CUPOM FISCAL ****************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_SubTotalizaCupomMFD")> Public Shared Function Bematech_FI_SubTotalizaCupomMFD() As Integer
    End Function

    '******************************* RECEBIMENTO NÃO FISCAL ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_SubTotalizaRecebimentoMFD")> Public Shared Function Bematech_FI_SubTotalizaRecebimentoMFD() As Integer
    End Function

    '******************************* ESTADO **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TotalLivreMFD")> Public Shared Function Bematech_FI_TotalLivreMFD(ByVal cMemoriaLivre As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TamanhoTotalMFD")> Public Shared Function Bematech_FI_TamanhoTotalMFD(ByVal cTamanhoMFD As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TempoOperacionalMFD")> Public Shared Function Bematech_FI_TempoOperacionalMFD(ByVal TempoOperacional As String) As Integer
    End Function

    '******************************* TOTALIZAÇÃO **************************************************************

    '******************************* CUPOM FISCAL ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TotalizaCupomMFD")> Public Shared Function Bematech_FI_TotalizaCupomMFD() As Integer
    End Function

    '******************************* RECEBIMENTO NÃO FISCAL ****************************************
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_TotalizaRecebimentoMFD")> Public Shared Function Bematech_FI_TotalizaRecebimentoMFD() As Integer
    End Function

    '******************************* RELATÓRIOS **************************************************************

    '******************************* COMANDOS AUXILIARES **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_UsaRelatorioGerencialMFD")> Public Shared Function Bematech_FI_UsaRelatorioGerencialMFD(ByVal Texto As String) As Integer
    End Function

    '******************************* LEITURA **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ValorFormaPagamentoMFD")> Public Shared Function Bematech_FI_ValorFormaPagamentoMFD(ByVal Forma As String, ByVal ValorForma As String) As Integer
    End Function

    ''' <summary>
    ''' Both arguments ByVal, while the non-MFD version fills ValorTotalizador through a VBByRefStr
    ''' buffer.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_ValorTotalizadorNaoFiscalMFD")> Public Shared Function Bematech_FI_ValorTotalizadorNaoFiscalMFD(ByVal Totalizador As String, ByVal ValorTotalizador As String) As Integer
    End Function

    '******************************* VERIFICAÇÕES **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaEstadoImpressoraMFD")> Public Shared Function Bematech_FI_VerificaEstadoImpressoraMFD(ByRef ACK As Integer, ByRef ST1 As Integer, ByRef ST2 As Integer, ByRef ST3 As Integer) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaFormasPagamentoMFD")> Public Shared Function Bematech_FI_VerificaFormasPagamentoMFD(ByVal FormasPagamento As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaRecebimentoNaoFiscalMFD")> Public Shared Function Bematech_FI_VerificaRecebimentoNaoFiscalMFD(ByVal Recebimentos As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaRelatorioGerencialMFD")> Public Shared Function Bematech_FI_VerificaRelatorioGerencialMFD(ByVal Relatorios As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaTotalizadoresNaoFiscaisMFD")> Public Shared Function Bematech_FI_VerificaTotalizadoresNaoFiscaisMFD(ByVal Totalizadores As String) As Integer
    End Function

    ''' <summary>
    ''' ByVal string.
    ''' </summary>
    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VerificaTotalizadoresParciaisMFD")> Public Shared Function Bematech_FI_VerificaTotalizadoresParciaisMFD(ByVal Totalizadores As String) As Integer
    End Function

    '******************************* AUXILIARES **************************************************************

    <DllImport("BemaFi32.dll", EntryPoint:="Bematech_FI_VersaoFirmwareMFD")> Public Shared Function Bematech_FI_VersaoFirmwareMFD(ByVal VersaoFirmware As String) As Integer
    End Function


    'FUNÇÕES COM A DLL VAI TERMINAR AQUI!

    'A PARTIR DAQUI DLL PARA VERIFICANDO SE ESTÁ CONECTADA
    '************************** TÉRMICA ************************************
    '***********************************************************************
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    '***********************************************************************
    '************************** FISCAL *************************************
    '***********************************************************************
    '*********************** NÃO FISCAL ************************************
    '***********************************************************************
    '*************** ADMINISTRATIVAS ***************************************

    ' variável que vai informar se a impresora está funcionando corretamente ou não
    Private retornoErroImpressora As New ArrayList

    ''' <summary>
    ''' Backing store for CPFouCNPJ. No other member here reads or writes it.
    ''' </summary>
    Private _cpfOUcnpj As String
    ''' <summary>
    ''' After Set runs, the field holds exactly the assigned value, because the second assignment
    ''' replaces the padded one.
    ''' </summary>
    Public Property CPFouCNPJ As String
        Get
            Return _cpfOUcnpj
        End Get
        Set(value As String)
            _cpfOUcnpj = Space(29)
            _cpfOUcnpj = value

        End Set
    End Property

    ''' <summary>
    ''' Closes the open receipt in this order: start closing with a whole-receipt discount, send
    ''' each payment, end closing with the configured message and msgImpostoTabelaIBTP as the footer text, and then, when
    ''' asked, print the loyalty voucher as a management report. A step whose return or status read
    ''' is checked shows its message and returns False on rejection. True means the receipt was
    ''' closed.
    ''' </summary>
    Public Function fechaCupomFiscal(objValoresPagosCupom As List(Of valoresPagosPagamentoCupom), idCupom As String, msgImpostoTabelaIBTP As String, imprimeComprovanteFidelidade As Boolean, descontoPagamento As String) As Boolean
        ' The instance is needed only to call listaConfiguracoesPDV, whose result replaces it on
        ' the next line.
        Dim configPDV As configuracoesPDV = New configuracoesPDV()
        ' Loaded before any printer call, so a configuration failure stops the method before the
        ' receipt is touched. Only MensagemFechamentoCupomFiscal is used, in the footer step.
        configPDV = configPDV.listaConfiguracoesPDV()
        ' Becomes True only once the closing-start step passes both its checks. It then gates the
        ' payment loop, the footer and the voucher, and is the value finally returned.
        Dim aberturaCupom As Boolean = False
        ' descontoPagamento must parse as a number in the current culture, so an empty string
        ' throws here, before any printer call, while Nothing becomes 0. The en-US format gives a
        ' point as the decimal mark, so 12.5 becomes "12.50".
        Dim descontoCupomTotal As String = Convert.ToDouble(descontoPagamento).ToString("0.00", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))
        ' Removing the point turns "12.50" into "1250", the amount in cents with no separator. A
        ' zero discount becomes "000".
        descontoCupomTotal = descontoCupomTotal.Replace(".", "")
        ' In en-US form, values below 1000 carry no comma, so this step leaves them unchanged.
        descontoCupomTotal = descontoCupomTotal.Replace(",", ".")

        ' Sent even when the discount is zero, because this call also starts the closing sequence
        ' that the payment calls depend on.
        Dim retorno = Bematech_FI_IniciaFechamentoCupom("D", "$", descontoCupomTotal)

        ' A return of 1 only means the DLL accepted the call. The status bytes read by
        ' ComandoExecutadoBematech decide whether the printer actually carried it out.
        If retorno = 1 Then
            ' A non-empty result lists the status problems found. Showing it and returning False
            ' leaves the receipt in whatever state the printer holds.
            Dim descErroBematechAposComando As String = ComandoExecutadoBematech()
            If descErroBematechAposComando <> "" Then
                MsgBox(descErroBematechAposComando, MsgBoxStyle.Critical, "")
                Return False
            Else
                aberturaCupom = True
            End If
        Else
            ' Codes other than 1 are shown by exibeErroRetornoFuncaoBematech, which knows 0, -2,
            ' -4, -5 and -27 and shows a generic text for the rest.
            exibeErroRetornoFuncaoBematech(retorno)
            Return False
        End If

        ' Stays empty unless a FIDELIDADE payment is sent while imprimeComprovanteFidelidade is
        ' True. Each such payment rebuilds the text, so with several only the last one's data
        ' remains.
        Dim comprovanteFidelidade As String = ""
        If aberturaCupom Then
            ' objValoresPagosCupom must not be Nothing. An empty list skips straight to the footer
            ' step, so no payment method is sent at all.
            If objValoresPagosCupom.Count > 0 Then
                ' Payments go to the printer in list order. There is no rollback, so an error
                ' midway returns False with the earlier payments already registered.
                For Each vpc As valoresPagosPagamentoCupom In objValoresPagosCupom
                    Dim retornoPagamento As Integer
                    ' Option Compare Text makes this match "fidelidade" in any case. And is not
                    ' short-circuiting, but both operands are plain values, so evaluating both has
                    ' no side effect.
                    If vpc.NomeFormaPagamento = "FIDELIDADE" And imprimeComprovanteFidelidade = True Then
                        ' vpc.Valor goes through unformatted here, both as the amount and inside
                        ' the description. The other branch passes it through FormatNumber first.
                        retornoPagamento = Bematech_FI_EfetuaFormaPagamentoDescricaoForma(vpc.NomeFormaPagamento, vpc.Valor, "Codigo Cliente Fidelidade: " & vpc.IdClienteFidelidade & " Nome: " & vpc.NomeClienteFidelidade & " Valor Pago no FIDELIDADE R$ " & vpc.Valor)
                        ' The voucher is built line by line with vbCrLf. It is printed only after
                        ' TerminaFechamentoCupom succeeds, because a management report can be
                        ' opened only once the receipt is closed.
                        comprovanteFidelidade = "Cliente N.º " & vpc.IdClienteFidelidade
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= "Nome: " & vpc.NomeClienteFidelidade
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= "Valor Pago no Cartão FIDELIDADE: R$ " & vpc.Valor
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= "Assinatura: ____________________________________"
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= vbCrLf
                        comprovanteFidelidade &= "DOC RG:     ____________________________________ "
                        comprovanteFidelidade &= vbCrLf
                        ' DateTime.Now is turned into text with the current culture's default date
                        ' and time format.
                        comprovanteFidelidade &= "Data: " & DateTime.Now
                        comprovanteFidelidade &= vbCrLf
                        ' idCupom is the caller's identifier, appended as it is. The method does
                        ' not ask the printer for a receipt number.
                        comprovanteFidelidade &= "CUPOM N.º " & idCupom
                    Else
                        ' FormatNumber keeps two decimals and uses the current culture's
                        ' separators and grouping. Under pt-BR, for example, 1234.5 becomes
                        ' "1.234,50".
                        Dim valorFormatado As String = FormatNumber(vpc.Valor, 2)
                        retornoPagamento = Bematech_FI_EfetuaFormaPagamento(vpc.NomeFormaPagamento, valorFormatado)
                    End If
                    ' The DLL return is checked first; the status read happens only once the call
                    ' was accepted.
                    If retornoPagamento <> 1 Then
                        exibeErroRetornoFuncaoBematech(retornoPagamento)
                        Return False
                    End If
                    ' Status is read after every single payment, so the first refused method stops
                    ' the loop before the next one is sent.
                    Dim descErroPagamento As String = ComandoExecutadoBematech()
                    If descErroPagamento <> "" Then
                        MsgBox(descErroPagamento, MsgBoxStyle.Critical, "")
                        Return False
                    End If

                Next
            End If

            ' The configured closing message is the start of the footer. The tax text, when
            ' present, goes on a new line below it.
            Dim msgRodapeCupomFiscal As String = configPDV.MensagemFechamentoCupomFiscal
            ' Trim returns "" for Nothing, so a missing or blank tax message adds nothing, not
            ' even the line break.
            If Trim(msgImpostoTabelaIBTP) <> "" Then
                msgRodapeCupomFiscal &= vbCrLf & msgImpostoTabelaIBTP
            End If

            ' Must come after every payment call, because it ends the receipt. The footer text
            ' passed here is msgRodapeCupomFiscal.
            Dim retornoBematech As Integer = Bematech_FI_TerminaFechamentoCupom(msgRodapeCupomFiscal)
            ' Here the status is read before the return is checked, unlike the earlier steps. Its
            ' text is used only when the return is 1.
            Dim descErroBematechAposComando As String = ComandoExecutadoBematech()
            ' With a return of 1 and an empty status message, the receipt counts as closed and the
            ' method moves on to the voucher.
            If retornoBematech = 1 Then
                If descErroBematechAposComando <> "" Then
                    MsgBox(descErroBematechAposComando, MsgBoxStyle.Critical, "")
                    Return False
                End If
            Else
                exibeErroRetornoFuncaoBematech(retornoBematech)
                Return False
            End If

            'imprime comprovante de fidelidade, caso tenha o cartão fidelidade
            If aberturaCupom And imprimeComprovanteFidelidade = True Then
                ' An empty text means no FIDELIDADE payment was sent, so no report is opened even
                ' though the flag was set.
                If comprovanteFidelidade <> "" Then
                    ' The whole multi-line voucher goes in one call. FechaRelatorioGerencial must
                    ' follow it to end the report.
                    Dim retornoBematechRelatorioGerencial As Integer = Bematech_FI_RelatorioGerencial(comprovanteFidelidade)
                    If retornoBematechRelatorioGerencial = 1 Then

                        ' The same two-level check as elsewhere: the return code first, then the
                        ' status bytes.
                        Dim erroComandoBematechAposRetorno As String = ""
                        erroComandoBematechAposRetorno = ComandoExecutadoBematech()
                        If erroComandoBematechAposRetorno <> "" Then
                            MsgBox(erroComandoBematechAposRetorno, MsgBoxStyle.Critical, "")
                            Return False
                        End If
                    Else
                        exibeErroRetornoFuncaoBematech(retornoBematechRelatorioGerencial)
                        Return False
                    End If

                    ' Sent only after the report text was accepted. A failure to print the text
                    ' returns before this call.
                    Dim retornoFecharComprovante As Integer = Bematech_FI_FechaRelatorioGerencial()
                    ' With a return of 1, a non-empty status still makes the method return False,
                    ' even though the receipt itself is already closed.
                    If retornoFecharComprovante = 1 Then
                        Dim erroComandoBematechAposRetorno As String = ""
                        erroComandoBematechAposRetorno = ComandoExecutadoBematech()
                        If erroComandoBematechAposRetorno <> "" Then
                            MsgBox(erroComandoBematechAposRetorno, MsgBoxStyle.Critical, "")
                            Return False
                        End If
                    Else
                        ' Unlike the other failure branches, this one shows the error and carries
                        ' on, so the method still reaches the final return and yields True.
                        exibeErroRetornoFuncaoBematech(retornoFecharComprovante)
                    End If

                End If
            End If

        End If

        ' True only when every checked step passed. Every failure path has already returned False.
        Return aberturaCupom

    End Function


    ''' <summary>
    ''' valor has no declared type, so it is an Object. It is converted to text only when passed to
    ''' Bematech_FI_Sangria and when concatenated into the voucher.
    ''' </summary>
    Public Function efetuaSangria(valor) As Boolean
        ' Starts False, so a rejected DLL call or a refused status both lead to skipping the
        ' voucher and returning False.
        Dim sangriaEfetuada As Boolean = False

        ' valor is converted to String as it is, with no formatting. The caller must supply the
        ' amount in the layout the DLL expects.
        Dim retornoBematech As Integer = Bematech_FI_Sangria(valor)

        ' The same two-level check used elsewhere: a return of 1, then an empty message from
        ' ComandoExecutadoBematech.
        If retornoBematech = 1 Then
            Dim erroComandoBematechAposRetorno As String = ""
            erroComandoBematechAposRetorno = ComandoExecutadoBematech()
            ' Only an empty status message counts as success. Any listed problem blocks the
            ' voucher.
            If erroComandoBematechAposRetorno = "" Then
                sangriaEfetuada = True
            Else
                sangriaEfetuada = False
                MsgBox(erroComandoBematechAposRetorno, MsgBoxStyle.Critical, "")
                sangriaEfetuada = False
            End If
        Else
            ' The error is shown while sangriaEfetuada stays False, so the voucher block is
            ' skipped and the method returns False.
            exibeErroRetornoFuncaoBematech(retornoBematech)
        End If

        ' The voucher prints only after the withdrawal itself was accepted, so a failure never
        ' produces a voucher for an amount that was not registered.
        If sangriaEfetuada = True Then
            Dim comprovanteSangria As String = vbCrLf
            comprovanteSangria &= "COMPROVANTE DE SANGRIA EFETUADA"
            comprovanteSangria &= vbCrLf
            ' valor appears as it was passed, so the voucher shows the same text the printer
            ' received.
            comprovanteSangria += "VALOR: R$ " & valor
            comprovanteSangria &= vbCrLf
            comprovanteSangria &= "NOME DO OPERADOR:"
            comprovanteSangria &= "________________________"
            comprovanteSangria &= vbCrLf
            comprovanteSangria &= vbCrLf
            comprovanteSangria &= "ASSINATURA DO OPERADOR:"
            comprovanteSangria &= vbCrLf
            comprovanteSangria &= "                " & "________________________"
            comprovanteSangria &= vbCrLf

            ' Opens a management report holding the whole voucher. It must be closed by
            ' FechaRelatorioGerencial before another document can start.
            Dim retornoImprimirComprovanteSangria As Integer = Bematech_FI_RelatorioGerencial(comprovanteSangria)
            If retornoImprimirComprovanteSangria = 1 Then
                Dim erroComandoBematechAposRetorno As String = ComandoExecutadoBematech()
                If erroComandoBematechAposRetorno = "" Then
                    ' Reached only when the report text was accepted by both the DLL and the
                    ' printer status.
                    Dim retornoFecharComprovanteSangria As Integer = Bematech_FI_FechaRelatorioGerencial()
                    If retornoFecharComprovanteSangria = 1 Then
                        Dim erroComandoBematechAposRetorno2 As String = ComandoExecutadoBematech()
                        If erroComandoBematechAposRetorno2 = "" Then
                            ' Confirms success once the report is closed. The value was already
                            ' True from the withdrawal step.
                            sangriaEfetuada = True
                        Else
                            MsgBox(erroComandoBematechAposRetorno2, MsgBoxStyle.Critical, "")
                            ' A refused close returns False even though the withdrawal was
                            ' registered. The result therefore reports the voucher's failure too.
                            Return False
                        End If
                    Else
                        exibeErroRetornoFuncaoBematech(retornoFecharComprovanteSangria)
                        Return False
                    End If
                Else
                    MsgBox(erroComandoBematechAposRetorno, MsgBoxStyle.Critical, "")
                    Return False
                End If
            Else
                exibeErroRetornoFuncaoBematech(retornoImprimirComprovanteSangria)
                Return False
            End If
        End If

        ' True only when the withdrawal and, after it, the voucher's open and close all passed
        ' their checks.
        Return sangriaEfetuada
    End Function

    Public Function retornaGT() As Decimal

        ' Replaced at once by 18 spaces. The buffer's length, not its content, is what matters to
        ' the VBByRefStr call.
        Dim GTret As String = "0"
        ' The marshaler sizes the native buffer from this string, so 18 characters is the most of
        ' the reply that comes back.
        GTret = Space(18)

        ' resultBematech is not examined. Whether a value is produced depends only on what the
        ' buffer holds after the call.
        Dim resultBematech As Integer = Bematech_FI_GrandeTotal(GTret)

        GTret = configSistema.ExtractNumbers(GTret) 'extrai apenas os numeros
        'CONVERTENDO O CARACTER ENVIADO PELA IMPRESSORA PARA VALOR EM REAIS R$ ANTES DA CONVERSÃO E GRAVAÇÂO NO BANCO
        Dim reais As String = ""
        ' reais and centavos stay empty unless the loop reaches its third pass, which needs at
        ' least three characters.
        Dim centavos As String = ""
        ' Counts loop passes, so conta is 2 exactly when i equals Length - 2.
        Dim conta As Integer = 0
        ' The loop only acts on its third pass, when i equals Length - 2. The first i digits
        ' become reais and the last two become centavos. For example, "000000000000012345" gives
        ' reais 123 and centavos 45, so the text becomes "123,45". Convert.ToInt64 drops the
        ' leading zeros, and ToString("00") keeps a centavos value of 5 as "05".
        For i As Integer = GTret.Length To 1 Step -1
            If conta = 2 Then
                ' Convert.ToInt64 holds every integer part the 18-character buffer can carry.
                reais = Convert.ToInt64(Mid(GTret, 1, i))
                ' Mid takes the two characters after position i, which are the last two of the
                ' string.
                centavos = Convert.ToInt32(Mid(GTret, i + 1, 2)).ToString("00")
            End If
            conta = conta + 1
        Next
        ' A string that is not numeric, for example an empty one, yields 0 instead of the split
        ' value.
        If IsNumeric(GTret) Then
            ' Joins the parts with a comma as the decimal mark, so "123" and "45" become "123,45".
            GTret = reais & "," & centavos
        Else
            GTret = "0"
        End If


        ' CDec parses with the current culture, so "123,45" reads as 123.45 only where the comma
        ' is the decimal separator.
        Return CDec(GTret)

    End Function

    Public Function retornaGTCancelamentos() As Decimal

        ' Overwritten by a 14-space buffer before the call, which limits the reply to 14
        ' characters.
        Dim GTCancelamentosRet As String = "0"
        ' Shorter than the 18 characters retornaGT uses. Each reply is cut at its own buffer
        ' length.
        GTCancelamentosRet = Space(14)

        ' The return code goes unchecked here too, so the result depends only on the buffer's
        ' content.
        Dim resultBematech As Integer = Bematech_FI_Cancelamentos(GTCancelamentosRet)

        ' From here on, the digits are handled exactly as in retornaGT.
        GTCancelamentosRet = configSistema.ExtractNumbers(GTCancelamentosRet) 'extrai apenas os numeros
        'CONVERTENDO O CARACTER ENVIADO PELA IMPRESSORA PARA VALOR EM REAIS R$ ANTES DA CONVERSÃO E GRAVAÇÂO NO BANCO
        Dim reais As String = ""
        Dim centavos As String = ""
        Dim conta As Integer = 0
        ' Same split as retornaGT: the last two digits become centavos and the rest reais. CDec
        ' below needs a comma-decimal culture.
        For i As Integer = GTCancelamentosRet.Length To 1 Step -1
            If conta = 2 Then
                ' For "1234" this is pass 3 with i = 2: reais becomes 12, and the next line gives
                ' centavos "34".
                reais = Convert.ToInt64(Mid(GTCancelamentosRet, 1, i))
                centavos = Convert.ToInt32(Mid(GTCancelamentosRet, i + 1, 2)).ToString("00")
            End If
            conta = conta + 1
        Next
        ' Non-numeric text falls back to "0", so the method returns 0 instead of throwing.
        If IsNumeric(GTCancelamentosRet) Then
            GTCancelamentosRet = reais & "," & centavos
        Else
            GTCancelamentosRet = "0"
        End If


        ' Same culture dependence as retornaGT: the comma must be the decimal separator for the
        ' value to keep its cents.
        Return CDec(GTCancelamentosRet)

    End Function

    ''' <summary>
    ''' Shared, unlike the other two readers, so it can be called without an instance. Its
    ''' conversion steps match retornaGT line for line.
    ''' </summary>
    Public Shared Function retornaVendaBrutaDiaria() As Decimal

        Dim VendaBrutaDiariaRet As String = "0"
        ' 18 characters, the same buffer size retornaGT uses.
        VendaBrutaDiariaRet = Space(18)

        ' The return code is not examined, as in the other readers.
        Dim resultBematech As Integer = Bematech_FI_VendaBruta(VendaBrutaDiariaRet)

        VendaBrutaDiariaRet = configSistema.ExtractNumbers(VendaBrutaDiariaRet) 'extrai apenas os numeros
        'CONVERTENDO O CARACTER ENVIADO PELA IMPRESSORA PARA VALOR EM REAIS R$ ANTES DA CONVERSÃO E GRAVAÇÂO NO BANCO
        Dim reais As String = ""
        Dim centavos As String = ""
        Dim conta As Integer = 0
        ' Same backward loop: on the third pass, everything before the last two digits becomes
        ' reais.
        For i As Integer = VendaBrutaDiariaRet.Length To 1 Step -1
            If conta = 2 Then
                ' Convert.ToInt64 drops leading zeros, so "000000000000001000" yields reais "10"
                ' and centavos "00".
                reais = Convert.ToInt64(Mid(VendaBrutaDiariaRet, 1, i))
                centavos = Convert.ToInt32(Mid(VendaBrutaDiariaRet, i + 1, 2)).ToString("00")
            End If
            conta = conta + 1
        Next
        ' Non-numeric text falls back to "0".
        If IsNumeric(VendaBrutaDiariaRet) Then
            VendaBrutaDiariaRet = reais & "," & centavos
        Else
            VendaBrutaDiariaRet = "0"
        End If

        ' Parsed with the current culture, like the other readers.
        Return CDec(VendaBrutaDiariaRet)

    End Function

    ''' <summary>
    ''' Called only with DLL returns other than 1. It shows one dialog and returns nothing, so the
    ''' caller still has to return its own failure.
    ''' </summary>
    Public Sub exibeErroRetornoFuncaoBematech(erro As Integer)
        ' Each listed code has its own text. Anything else, including a 1 if one were passed,
        ' reaches Case Else.
        Select Case erro
            Case 0
                ' funções de retorno 0 = Erro de comunicação com a impressora fiscal - RETORNO: 0
                MsgBox("Erro de comunicação com a impressora fiscal", MsgBoxStyle.Critical, "FRENTE DE CAIXA EVVIVO")
                Exit Sub
            Case -2
                ' funções de retorno -2 = Parâmetro inválido na função - RETORNO: -2

                MsgBox("Parâmetro inválido na função", MsgBoxStyle.Critical, "FRENTE DE CAIXA EVVIVO")
                Exit Sub
            Case -4
                ' funções de retorno -4 = Arquivo BEMAFI32.INI não foi encontrado - RETORNO: -4

                MsgBox("O arquivo de inicialização BemaFI32.ini não foi encontrado no diretório de sistema do Windows", MsgBoxStyle.Critical, "FRENTE DE CAIXA EVVIVO")
                Exit Sub
            Case -5
                ' funções de retorno -5 = Erro ao abrir a porta de comunicação - RETORNO: -5

                MsgBox("Erro ao abrir a porta de comunicação", MsgBoxStyle.Critical, "FRENTE DE CAIXA EVVIVO")
                Exit Sub
            Case -27
                ' funções de retorno -27 = Status da impressora diferente de 6,0,0 - RETORNO: -27

                MsgBox("Status da impressora diferente de 6,0,0 (ACK, ST1 e ST2)", MsgBoxStyle.Critical, "FRENTE DE CAIXA EVVIVO")
                Exit Sub
            ' Any code not listed, such as -8, ends here with the generic text.
            Case Else
                MsgBox("Erro no retorno da função Bematech não definido", MsgBoxStyle.Critical, "FRENTE DE CAIXA EVVIVO")
        End Select
    End Sub

    ''' <summary>
    ''' Called right after each DLL command. It returns "" when the printer acknowledged and no
    ''' error bit is set, and otherwise a text to show. It also clears the main footer notice at the
    ''' start and may set it again from the status bits.
    ''' </summary>
    Public Function ComandoExecutadoBematech() As String
        ' **************************************************************************************
        ' Esta função serve para determinar se o comando foi executado ou não.
        ' Caso tenha ocorrido algum erro, a função mostrará o erro ocorrido.
        ' *************************************************************************************

        configSistema.enviaMsgOperadorRodapePrincipal("")

        ' All four start at 0 and are written by Bematech_FI_RetornoImpressoraMFD through their
        ' addresses.
        Dim ACK As Integer
        Dim ST1 As Integer
        Dim ST2 As Integer
        Dim ST3 As Integer
        ' Gathers one line per ST1 or ST2 bit that is set. It ends up in the result only when at
        ' least one of those bits also made impressoraFiscalOK False.
        Dim codigoErro As String
        Dim erro As Integer
        Dim retorno2 As String
        Dim ComandoExecutado As String

        ' Cleared by every bit except low paper and clock error. Those two only add text, so on
        ' their own they still produce an empty result.
        Dim impressoraFiscalOK As Boolean = True
        ' erro is this status call's own return. It decides which branch of the final If builds
        ' the result.
        erro = Bematech_FI_RetornoImpressoraMFD(ACK, ST1, ST2, ST3)

        ' Fim de papel
        codigoErro = ""
        retorno2 = ""
        ComandoExecutado = ""
        ' ST1 is peeled from its highest bit down: after each match the bit is subtracted, so each
        ' later test sees only the lower bits. For ST1 = 66, 64 adds "Pouco Papel", then 2 adds
        ' "Cupom Aberto".
        If ST1 >= 128 Then
            ' Subtracting here is what keeps the next test from matching a value that only this
            ' bit pushed past 64.
            ST1 = ST1 - 128
            impressoraFiscalOK = False
            codigoErro &= "Fim de Papel"
            codigoErro &= vbCrLf
        End If
        ' Pouco Papel
        If ST1 >= 64 Then
            ' Subtracted like the others, but impressoraFiscalOK stays True, so low paper alone
            ' does not fail the command.
            ST1 = ST1 - 64

            codigoErro &= "Pouco Papel"
            ' Sets the footer notice, which stays until the next call to this method clears it.
            configSistema.enviaMsgOperadorRodapePrincipal("Pouco Papel")
            codigoErro &= vbCrLf
        End If
        ' Erro no relógio
        If ST1 >= 32 Then
            ' Another warning bit: it is recorded and subtracted, but it does not fail the
            ' command.
            ST1 = ST1 - 32

            codigoErro &= "Erro no Relógio"
            codigoErro &= vbCrLf
        End If

        ' Impressora em erro
        If ST1 >= 16 Then
            ' The subtraction leaves bits 8, 4, 2 and 1 for the tests that follow.
            ST1 = ST1 - 16
            impressoraFiscalOK = False

            codigoErro &= "Impressora em Erro"
            codigoErro &= vbCrLf
        End If

        ' Comando não iniciado com ESC
        If ST1 >= 8 Then
            ST1 = ST1 - 8
            impressoraFiscalOK = False

            codigoErro &= "Comando não iniciado com ESC"
            codigoErro &= vbCrLf

        End If

        ' Comando Inexistente
        If ST1 >= 4 Then
            ST1 = ST1 - 4
            impressoraFiscalOK = False

            codigoErro &= "Comando Inexistente"
            codigoErro &= vbCrLf
        End If

        ' cupom aberto
        If ST1 >= 2 Then
            ST1 = ST1 - 2
            impressoraFiscalOK = False

            codigoErro &= "Cupom Aberto"
            ' Sets the same footer notice that ST3 code 7 sends.
            configSistema.enviaMsgOperadorRodapePrincipal("Já existe um Cupom Fiscal Aberto")
            codigoErro &= vbCrLf
        End If

        ' Número de parametros inválidos
        If ST1 >= 1 Then
            ' The lowest bit needs no subtraction, because no test follows it within ST1.
            impressoraFiscalOK = False

            codigoErro &= "Número de Parâmetro(s) Inválido(s)"
            codigoErro &= vbCrLf
        End If

        ' ###################################################################################

        ' Tipo de Parametro de comando inválido
        If ST2 >= 128 Then
            ' ST2 is decoded with the same top-down subtraction as ST1. Every ST2 bit fails the
            ' command.
            ST2 = ST2 - 128
            impressoraFiscalOK = False

            codigoErro &= "Tipo de Parâmetro de Comando Inválido"
            codigoErro &= vbCrLf
        End If

        ' Memória Fiscal Lotada
        If ST2 >= 64 Then
            ST2 = ST2 - 64
            impressoraFiscalOK = False

            codigoErro &= "Memória Fiscal Lotada"
            codigoErro &= vbCrLf
        End If

        ' Erro na memória Ram
        If ST2 >= 32 Then
            ST2 = ST2 - 32
            impressoraFiscalOK = False

            codigoErro &= "Erro na Memória RAM"
            codigoErro &= vbCrLf
        End If

        ' Alíquota não programada
        If ST2 >= 16 Then
            ST2 = ST2 - 16
            impressoraFiscalOK = False

            codigoErro &= "Alíquota Não Programada"
            codigoErro &= vbCrLf
        End If

        ' Capacidade de alíquota lotada
        If ST2 >= 8 Then
            ST2 = ST2 - 8
            impressoraFiscalOK = False

            codigoErro &= "Capacidade de Alíquotas Lotada"
            codigoErro &= vbCrLf
        End If

        ' Cancelamento não permitido
        If ST2 >= 4 Then
            ST2 = ST2 - 4
            impressoraFiscalOK = False

            codigoErro &= "Cancelamento Não Permitido"
            codigoErro &= vbCrLf
        End If

        ' CNPJ/IE do proprietário não programado
        If ST2 >= 2 Then
            ST2 = ST2 - 2
            impressoraFiscalOK = False

            codigoErro &= "CNPJ/IE do Proprietário Não Programado"
            codigoErro &= vbCrLf
        End If

        ' comando não executado
        If ST2 >= 1 Then
            ' Last ST2 test. After it, ST2 is no longer read.
            ST2 = ST2 - 1
            impressoraFiscalOK = False

            codigoErro &= "Comando Não Executado"
            codigoErro &= vbCrLf
        End If

        ' ST3 holds a single code, not a bit field, so Select Case matches it exactly instead of
        ' peeling bits the way ST1 and ST2 are handled. Only code 7 has an effect beyond setting
        ' retorno2.
        Select Case ST3
            ' Zero is the value the locals start with, so it also matches when the status read
            ' wrote nothing into ST3.
            Case 0
                '    "COMANDO OK")
                retorno2 &= "COMANDO OK"
            Case 1
                '    "COMANDO INVÁLIDO"
                retorno2 &= "COMANDO INVÁLIDO"
            Case 2
                '    "ERRO DESCONHECIDO"
                retorno2 &= "ERRO DESCONHECIDO"
            Case 3
                '3        - "NÚMERO DE PARÂMETRO INVÁLIDO"
                retorno2 &= "NÚMERO DE PARÂMETRO INVÁLIDO"
            Case 4
                '    "TIPO DE PARÂMETRO INVÁLIDO"
                retorno2 &= "TIPO DE PARÂMETRO INVÁLIDO"
            Case 5
                '    "TODAS ALÍQUOTAS JÁ PROGRAMADAS"
                retorno2 &= "TODAS ALÍQUOTAS JÁ PROGRAMADAS"
            Case 6
                '    "TOTALIZADOR NÃO FISCAL JÁ PROGRAMADO"
                retorno2 &= "TOTALIZADOR NÃO FISCAL JÁ PROGRAMADO"
            Case 7
                '        "CUPOM FISCAL ABERTO"
                retorno2 &= "CUPOM FISCAL ABERTO"
                ' Code 7 also sets the footer notice, the same text the ST1 open-receipt bit
                ' sends.
                configSistema.enviaMsgOperadorRodapePrincipal("Já existe um Cupom Fiscal Aberto")
            Case 8
                '        "CUPOM FISCAL FECHADO"
                retorno2 &= "CUPOM FISCAL FECHADO"
            Case 9
                '        "ECF OCUPADO"
                retorno2 &= "ECF OCUPADO"
            Case 10
                '    "IMPRESSORA EM ERRO"
                retorno2 &= "IMPRESSORA EM ERRO"
            Case 11
                '    "IMPRESSORA SEM PAPEL"
                retorno2 &= "IMPRESSORA SEM PAPEL"
            Case 12
                '    "IMPRESSORA COM CABEÇA LEVANTADA"
                retorno2 &= "IMPRESSORA COM CABEÇA LEVANTADA"
            Case 13
                '        "IMPRESSORA OFF LINE"
                retorno2 &= "IMPRESSORA OFF LINE"
            Case 14
                '    "ALÍQUOTA NÃO PROGRAMADA"
                retorno2 &= "ALÍQUOTA NÃO PROGRAMADA"
            Case 15
                '    "TERMINADOR DE STRING FALTANDO"
                retorno2 &= "TERMINADOR DE STRING FALTANDO"
            Case 16
                '    "ACRÉSCIMO OU DESCONTO MAIOR QUE O TOTAL DO CUPOM FISCAL"
                retorno2 &= "ACRÉSCIMO OU DESCONTO MAIOR QUE O TOTAL DO CUPOM FISCAL"
            Case 17
                '    "CUPOM FISCAL SEM ITEM VENDIDO"
                retorno2 &= "CUPOM FISCAL SEM ITEM VENDIDO"
            Case 18
                '        "COMANDO NÃO EFETIVADO"
                retorno2 &= "COMANDO NÃO EFETIVADO"
            Case 19
                '    "SEM ESPAÇO PARA NOVAS FORMAS DE PAGAMENTO"
                retorno2 &= "SEM ESPAÇO PARA NOVAS FORMAS DE PAGAMENTO"
            Case 20
                '    "FORMA DE PAGAMENTO NÃO PROGRAMADA"
                retorno2 &= "FORMA DE PAGAMENTO NÃO PROGRAMADA"
            Case 21
                '        "ÍNDICE MAIOR QUE NÚMERO DE FORMA DE PAGAMENTO"
                retorno2 &= "ÍNDICE MAIOR QUE NÚMERO DE FORMA DE PAGAMENTO"
            Case 22
                '        "FORMAS DE PAGAMENTO ENCERRADAS"
                retorno2 &= "FORMAS DE PAGAMENTO ENCERRADAS"
            Case 23
                '        "CUPOM NÃO TOTALIZADO"
                retorno2 &= "CUPOM NÃO TOTALIZADO"
            Case 24
                '        "COMANDO MAIOR QUE 7Fh (127d)"
                retorno2 &= "COMANDO MAIOR QUE 7Fh (127d)"
            Case 25
                '        "CUPOM FISCAL ABERTO E SEM ÍTEM"
                retorno2 &= "CUPOM FISCAL ABERTO E SEM ÍTEM"
            Case 26
                '        "CANCELAMENTO NÃO IMEDIATAMENTE APÓS"
                retorno2 &= "CANCELAMENTO NÃO IMEDIATAMENTE APÓS"
            Case 27
                '    "CANCELAMENTO JÁ EFETUADO"
                retorno2 &= "CANCELAMENTO JÁ EFETUADO"
            Case 28
                '        "COMPROVANTE DE CRÉDITO OU DÉBITO NÃO PERMITIDO OU JÁ EMITIDO"
                retorno2 &= "COMPROVANTE DE CRÉDITO OU DÉBITO NÃO PERMITIDO OU JÁ EMITIDO"
            Case 29
                '        "MEIO DE PAGAMENTO NÃO PERMITE TEF"
                retorno2 &= "MEIO DE PAGAMENTO NÃO PERMITE TEF"
            Case 30
                '        "SEM COMPROVANTE NÃO FISCAL ABERTO"
                retorno2 &= "SEM COMPROVANTE NÃO FISCAL ABERTO"
            Case 31
                '        "COMPROVANTE DE CRÉDITO OU DÉBITO JÁ ABERTO"
                retorno2 &= "COMPROVANTE DE CRÉDITO OU DÉBITO JÁ ABERTO"
            Case 32
                '        "REIMPRESSÃO NÃO PERMITIDA"
                retorno2 &= "REIMPRESSÃO NÃO PERMITIDA"
            Case 33
                '        "COMPROVANTE NÃO FISCAL JÁ ABERTO"
                retorno2 &= "COMPROVANTE NÃO FISCAL JÁ ABERTO"
            Case 34
                '        "TOTALIZADOR NÃO FISCAL NÃO PROGRAMADO"
                retorno2 &= "TOTALIZADOR NÃO FISCAL NÃO PROGRAMADO"
            Case 35
                '        "CUPOM NÃO FISCAL SEM ÍTEM VENDIDO"
                retorno2 &= "CUPOM NÃO FISCAL SEM ÍTEM VENDIDO"
            Case 36
                '        "ACRÉSCIMO E DESCONTO MAIOR QUE TOTAL CNF"
                retorno2 &= "ACRÉSCIMO E DESCONTO MAIOR QUE TOTAL CNF"
            Case 37
                '        "MEIO DE PAGAMENTO NÃO INDICADO"
                retorno2 &= "MEIO DE PAGAMENTO NÃO INDICADO"
            Case 38
                '        "MEIO DE PAGAMENTO DIFERENTE DO TOTAL DO RECEBIMENTO"
                retorno2 &= "MEIO DE PAGAMENTO DIFERENTE DO TOTAL DO RECEBIMENTO"
            Case 39
                '        "NÃO PERMITIDO MAIS DE UMA SANGRIA OU SUPRIMENTO"
                retorno2 &= "NÃO PERMITIDO MAIS DE UMA SANGRIA OU SUPRIMENTO"
            Case 40
                '        "RELATÓRIO GERENCIAL JÁ PROGRAMADO"
                retorno2 &= "RELATÓRIO GERENCIAL JÁ PROGRAMADO"
            Case 41
                '        "RELATÓRIO GERENCIAL NÃO PROGRAMADO"
                retorno2 &= "RELATÓRIO GERENCIAL NÃO PROGRAMADO"
            Case 42
                '        "RELATÓRIO GERENCIAL NÃO PERMITIDO"
                retorno2 &= "RELATÓRIO GERENCIAL NÃO PERMITIDO"
            Case 43
                '        "MFD NÃO INICIALIZADA"
                retorno2 &= "MFD NÃO INICIALIZADA"
            Case 44
                '        "MFD AUSENTE"
                retorno2 &= "MFD AUSENTE"
            Case 45
                '    "MFD SEM NÚMERO DE SÉRIE"
                retorno2 &= "MFD SEM NÚMERO DE SÉRIE"
            Case 46
                '        "MFD JÁ INICIALIZADA"
                retorno2 &= "MFD JÁ INICIALIZADA"
            Case 47
                '        "MFD LOTADA"
                retorno2 &= "MFD LOTADA"
            Case 48
                '        "CUPOM NÃO FISCAL ABERTO"
                retorno2 &= "CUPOM NÃO FISCAL ABERTO"
            Case 49
                '        "MEMÓRIA FISCAL DESCONECTADA"
                retorno2 &= "MEMÓRIA FISCAL DESCONECTADA"
            Case 50
                '        "MEMÓRIA FISCAL SEM NÚMERO DE SÉRIE DA MFD"
                retorno2 &= "MEMÓRIA FISCAL SEM NÚMERO DE SÉRIE DA MFD"
            Case 51
                '        "MEMÓRIA FISCAL LOTADA"
                retorno2 &= "MEMÓRIA FISCAL LOTADA"
            Case 52
                '        "DATA INICIAL INVÁLIDA"
                retorno2 &= "DATA INICIAL INVÁLIDA"
            Case 53
                '        "DATA FINAL INVÁLIDA"
                retorno2 &= "DATA FINAL INVÁLIDA"
            Case 54
                '        "CONTADOR DE REDUÇÃO Z INICIAL INVÁLIDO"
                retorno2 &= "CONTADOR DE REDUÇÃO Z INICIAL INVÁLIDO"
            Case 55
                '        "CONTADOR DE REDUÇÃO Z FINAL INVÁLIDO"
                retorno2 &= "CONTADOR DE REDUÇÃO Z FINAL INVÁLIDO"
            Case 56
                '        "ERRO DE ALOCAÇÃO"
                retorno2 &= "ERRO DE ALOCAÇÃO"
            Case 57
                '        "DADOS DO RTC INCORRETOS"
                retorno2 &= "DADOS DO RTC INCORRETOS"
            Case 58
                '        "DATA ANTERIOR AO ÚLTIMO DOCUMENTO EMITIDO"
                retorno2 &= "DATA ANTERIOR AO ÚLTIMO DOCUMENTO EMITIDO"
            Case 59
                '        "FORA DE INTERVENÇÃO TÉCNICA"
                retorno2 &= "FORA DE INTERVENÇÃO TÉCNICA"
            Case 60
                '        "EM INTERVENÇÃO TÉCNICA"
                retorno2 &= "EM INTERVENÇÃO TÉCNICA"
            Case 61
                '        "ERRO NA MEMÓRIA DE TRABALHO"
                retorno2 &= "ERRO NA MEMÓRIA DE TRABALHO"
            Case 62
                '        "JÁ HOUVE MOVIMENTO NO DIA"
                retorno2 &= "JÁ HOUVE MOVIMENTO NO DIA"
            Case 63
                '        "BLOQUEIO POR RZ"
                retorno2 &= "BLOQUEIO POR RZ"
            Case 64
                '        "FORMA DE PAGAMENTO ABERTA"
                retorno2 &= "FORMA DE PAGAMENTO ABERTA"
            Case 65
                '        "AGUARDANDO PRIMEIRO PROPRIETÁRIO"
                retorno2 &= "AGUARDANDO PRIMEIRO PROPRIETÁRIO"
            Case 66
                '    "AGUARDANDO RZ"
                retorno2 &= "AGUARDANDO RZ"
            Case 67
                '        "ECF OU LOJA IGUAL A ZERO"
                retorno2 &= "ECF OU LOJA IGUAL A ZERO"
            Case 68
                '    "CUPOM ADICIONAL NÃO PERMITIDO"
                retorno2 &= "CUPOM ADICIONAL NÃO PERMITIDO"
            Case 69
                '    "DESCONTO MAIOR QUE TOTAL VENDIDO EM ICMS"
                retorno2 &= "DESCONTO MAIOR QUE TOTAL VENDIDO EM ICMS"
            Case 70
                '    "RECEBIMENTO NÃO FISCAL NULO NÃO PERMITIDO"
                retorno2 &= "RECEBIMENTO NÃO FISCAL NULO NÃO PERMITIDO"
            Case 71
                '    "ACRÉSCIMO OU DESCONTO MAIOR QUE TOTAL NÃO FISCAL"
                retorno2 &= "ACRÉSCIMO OU DESCONTO MAIOR QUE TOTAL NÃO FISCAL"
            Case 72
                '    "MEMÓRIA FISCAL LOTADA PARA NOVO CARTUCHO"
                retorno2 &= "MEMÓRIA FISCAL LOTADA PARA NOVO CARTUCHO"
            Case 73
                '    "ERRO DE GRAVAÇÃO NA MF"
                retorno2 &= "ERRO DE GRAVAÇÃO NA MF"
            Case 74
                '    "ERRO DE GRAVAÇÃO NA MFD"
                retorno2 &= "ERRO DE GRAVAÇÃO NA MFD"
            Case 75
                '    "DADOS DO RTC ANTERIORES AO ÚLTIMO DOC"
                retorno2 &= "DADOS DO RTC ANTERIORES AO ÚLTIMO DOC ARMAZENADO"
            Case 76
                '    "MEMÓRIA FISCAL SEM ESPAÇO PARA GRAVAR"
                retorno2 &= "MEMÓRIA FISCAL SEM ESPAÇO PARA GRAVAR LEITURAS DA MFD"
            Case 77
                '    "SEM ESPAÇO PARA GRAVAR"
                retorno2 &= "MEMÓRIA FISCAL SEM ESPAÇO PARA GRAVAR VERSAO DO SB"
            Case 78
                '    "DESCRIÇÃO IGUAL A DEFAULT NÃO PERMITIDO"
                retorno2 &= "DESCRIÇÃO IGUAL A DEFAULT NÃO PERMITIDO"
            Case 79
                '    "EXTRAPOLADO NÚMERO DE REPETIÇÕES PERMITIDAS"
                retorno2 &= "EXTRAPOLADO NÚMERO DE REPETIÇÕES PERMITIDAS"
            Case 80
                '    "SEGUNDA VIA DO COMPROVANTE DE CRÉDITO OU DÉBITO NÃO PERMITIDO"
                retorno2 &= "SEGUNDA VIA DO COMPROVANTE DE CRÉDITO OU DÉBITO NÃO PERMITIDO"
            Case 81
                '    "PARCELAMENTO FORA DA SEQUÊNCIA"
                retorno2 &= "PARCELAMENTO FORA DA SEQUÊNCIA"
            Case 82
                '    "COMPROVANTE DE CRÉDITO OU DÉBITO ABERTO"
                retorno2 &= "COMPROVANTE DE CRÉDITO OU DÉBITO ABERTO"
            Case 83
                '    "TEXTO COM SEQUÊNCIA DE ESC INVÁLIDA"
                retorno2 &= "TEXTO COM SEQUÊNCIA DE ESC INVÁLIDA"
            Case 84
                '    "TEXTO COM SEQUÊNCIA DE ESC INCOMPLETA"
                retorno2 &= "TEXTO COM SEQUÊNCIA DE ESC INCOMPLETA"
            Case 85
                '    "VENDA COM VALOR NULO"
                retorno2 &= "VENDA COM VALOR NULO"
            Case 86
                '    "ESTORNO DE VALOR NULO"
                retorno2 &= "ESTORNO DE VALOR NULO"
            Case 87
                '    "FORMA DE PAGAMENTO DIFERENTE DO TOTAL DA SANGRIA"
                retorno2 &= "FORMA DE PAGAMENTO DIFERENTE DO TOTAL DA SANGRIA"
            Case 88
                '    "REDUÇÃO NÃO PERMITIDA EM INTERVENÇÃO TÉCNICA"
                retorno2 &= "REDUÇÃO NÃO PERMITIDA EM INTERVENÇÃO TÉCNICA"
            Case 89
                '    "AGUARDANDO RZ PARA ENTRADA EM INTERVENÇÃO TÉCNICA"
                retorno2 &= "AGUARDANDO RZ PARA ENTRADA EM INTERVENÇÃO TÉCNICA"
            Case 90
                '    "FORMA DE PAGAMENTO COM VALOR NULO NÃO PERMITIDO"
                retorno2 &= "FORMA DE PAGAMENTO COM VALOR NULO NÃO PERMITIDO"
            Case 91
                '    "ACRÉSCIMO E DESCONTO MAIOR QUE VALOR DO ÍTEM"
                retorno2 &= "ACRÉSCIMO E DESCONTO MAIOR QUE VALOR DO ÍTEM"
            Case 92
                '    "AUTENTICAÇÃO NÃO PERMITIDA"
                retorno2 &= "AUTENTICAÇÃO NÃO PERMITIDA"
            Case 93
                '    "TIMEOUT NA VALIDAÇÃO"
                retorno2 &= "TIMEOUT NA VALIDAÇÃO"
            Case 94
                '    "COMANDO NÃO EXECUTADO EM IMPRESSORA BILHETE DE PASSAGEM"
                retorno2 &= "COMANDO NÃO EXECUTADO EM IMPRESSORA BILHETE DE PASSAGEM"
            Case 95
                '    "COMANDO NÃO EXECUTADO EM IMPRESSORA DE CUPOM FISCAL"
                retorno2 &= "COMANDO NÃO EXECUTADO EM IMPRESSORA DE CUPOM FISCAL"
            Case 96
                '    "CUPOM NÃO FISCAL FECHADO"
                retorno2 &= "CUPOM NÃO FISCAL FECHADO"
            Case 97
                '    "PARÂMETRO NÃO ASCII EM CAMPO ASCII"
                retorno2 &= "PARÂMETRO NÃO ASCII EM CAMPO ASCII"
            Case 98
                '    "PARÂMETRO NÃO ASCII NUMÉRICO EM CAMPO ASCII NUMÉRICO"
                retorno2 &= "PARÂMETRO NÃO ASCII NUMÉRICO EM CAMPO ASCII NUMÉRICO"
            Case 99
                '    "TIPO DE TRANSPORTE INVÁLIDO"
                retorno2 &= "TIPO DE TRANSPORTE INVÁLIDO"
            Case 100
                '    "DATA E HORA INVÁLIDA"
                retorno2 &= "DATA E HORA INVÁLIDA"
            Case 101
                '    "SEM RELATÓRIO GERENCIAL OU COMPROVANTE DE CRÉDITO OU DÉBITO ABERTO"
                retorno2 &= "SEM RELATÓRIO GERENCIAL OU COMPROVANTE DE CRÉDITO OU DÉBITO ABERTO"
            Case 102
                '    "NÚMERO DO TOTALIZADOR NÃO FISCAL INVÁLIDO"
                retorno2 &= "NÚMERO DO TOTALIZADOR NÃO FISCAL INVÁLIDO"
            Case 103
                '    "PARÂMETRO DE ACRÉSCIMO OU DESCONTO INVÁLIDO"
                retorno2 &= "PARÂMETRO DE ACRÉSCIMO OU DESCONTO INVÁLIDO"
            Case 104
                '    "ACRÉSCIMO OU DESCONTO EM SANGRIA OU SUPRIMENTO NÃO PERMITIDO"
                retorno2 &= "ACRÉSCIMO OU DESCONTO EM SANGRIA OU SUPRIMENTO NÃO PERMITIDO"
            Case 105
                '    "NÚMERO DO RELATÓRIO GERENCIAL INVÁLIDO"
                retorno2 &= "NÚMERO DO RELATÓRIO GERENCIAL INVÁLIDO"
            Case 106
                '    "FORMA DE PAGAMENTO ORIGEM NÃO PROGRAMADA"
                retorno2 &= "FORMA DE PAGAMENTO ORIGEM NÃO PROGRAMADA"
            Case 107
                '    "FORMA DE PAGAMENTO DESTINO NÃO PROGRAMADA"
                retorno2 &= "FORMA DE PAGAMENTO DESTINO NÃO PROGRAMADA"
            Case 108
                '    "ESTORNO MAIOR QUE FORMA PAGAMENTO"
                retorno2 &= "ESTORNO MAIOR QUE FORMA PAGAMENTO"
            Case 109
                '    "CARACTER NUMÉRICO NA CODIFICAÇÃO GT NÃO PERMITIDO"
                retorno2 &= "CARACTER NUMÉRICO NA CODIFICAÇÃO GT NÃO PERMITIDO"
            Case 110
                '    "ERRO NA INICIALIZAÇÃO DA MF"
                retorno2 &= "ERRO NA INICIALIZAÇÃO DA MF"
            Case 111
                '    "NOME DO TOTALIZADOR EM BRANCO NÃO PERMITIDO"
                retorno2 &= "NOME DO TOTALIZADOR EM BRANCO NÃO PERMITIDO"
            Case 112
                '    "DATA E HORA ANTERIORES AO ÚLTIMO DOC"
                retorno2 &= "DATA E HORA ANTERIORES AO ÚLTIMO DOC ARMAZENADO"
            Case 113
                '    "PARÂMETRO DE ACRÉSCIMO OU DESCONTO INVÁLIDO"
                retorno2 &= "PARÂMETRO DE ACRÉSCIMO OU DESCONTO INVÁLIDO"
            Case 114
                '    "ÍTEM ANTERIOR AOS TREZENTOS ÚLTIMOS"
                retorno2 &= "ÍTEM ANTERIOR AOS TREZENTOS ÚLTIMOS"
            Case 115
                '    "ÍTEM NÃO EXISTE OU JÁ CANCELADO"
                retorno2 &= "ÍTEM NÃO EXISTE OU JÁ CANCELADO"
            Case 116
                '    "CÓDIGO COM ESPAÇOS NÃO PERMITIDO"
                retorno2 &= "CÓDIGO COM ESPAÇOS NÃO PERMITIDO"
            Case 117
                '    "DESCRICAO SEM CARACTER ALFABÉTICO NÃO PERMITIDO"
                retorno2 &= "DESCRICAO SEM CARACTER ALFABÉTICO NÃO PERMITIDO"
            Case 118
                '    "ACRÉSCIMO MAIOR QUE VALOR DO ÍTEM"
                retorno2 &= "ACRÉSCIMO MAIOR QUE VALOR DO ÍTEM"
            Case 119
                '    "DESCONTO MAIOR QUE VALOR DO ÍTEM"
                retorno2 &= "DESCONTO MAIOR QUE VALOR DO ÍTEM"
            Case 120
                '    "DESCONTO EM ISS NÃO PERMITIDO"
                retorno2 &= "DESCONTO EM ISS NÃO PERMITIDO"
            Case 121
                '    "ACRÉSCIMO EM ÍTEM JÁ EFETUADO"
                retorno2 &= "ACRÉSCIMO EM ÍTEM JÁ EFETUADO"
            Case 122
                '    "DESCONTO EM ÍTEM JÁ EFETUADO"
                retorno2 &= "DESCONTO EM ÍTEM JÁ EFETUADO"
            Case 123
                '    "ERRO NA MEMÓRIA FISCAL CHAMAR CREDENCIADO"
                retorno2 &= "ERRO NA MEMÓRIA FISCAL CHAMAR CREDENCIADO"
            Case 124
                '    "AGUARDANDO GRAVAÇÃO NA MEMÓRIA FISCAL"
                retorno2 &= "AGUARDANDO GRAVAÇÃO NA MEMÓRIA FISCAL"
            Case 125
                '    "CARACTER REPETIDO NA CODIFICAÇÃO DO GT"
                retorno2 &= "CARACTER REPETIDO NA CODIFICAÇÃO DO GT"
            Case 126
                '    "VERSÃO JÁ GRAVADA NA MEMÓRIA FISCAL"
                retorno2 &= "VERSÃO JÁ GRAVADA NA MEMÓRIA FISCAL"
            Case 127
                '    "ESTOURO DE CAPACIDADE NO CHEQUE"
                retorno2 &= "ESTOURO DE CAPACIDADE NO CHEQUE"
            Case 128
                '    "TIMEOUT NA LEITURA DO CHEQUE"
                retorno2 &= "TIMEOUT NA LEITURA DO CHEQUE"
            Case 129
                '    "MÊS INVÁLIDO"
                retorno2 &= "MÊS INVÁLIDO"
            Case 130
                '    "COORDENADA INVÁLIDA"
                retorno2 &= "COORDENADA INVÁLIDA"
            Case 131
                '    "SOBREPOSIÇÃO DE TEXTO"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO"
            Case 132
                '    "SOBREPOSIÇÃO DE TEXTO NO VALOR"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO VALOR"
            Case 133
                '    "SOBREPOSIÇÃO DE TEXTO NO EXTENSO"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO EXTENSO"
            Case 134
                '    "SOBREPOSIÇÃO DE TEXTO NO FAVORECIDO"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO FAVORECIDO"
            Case 135
                '    "SOBREPOSIÇÃO DE TEXTO NA LOCALIDADE"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NA LOCALIDADE"
            Case 136
                '    "SOBREPOSIÇÃO DE TEXTO NO OPCIONAL"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO OPCIONAL"
            Case 137
                '    "SOBREPOSIÇÃO DE TEXTO NO DIA"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO DIA"
            Case 138
                '    "SOBREPOSIÇÃO DE TEXTO NO MÊS"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO MÊS"
            Case 139
                '    "SOBREPOSIÇÃO DE TEXTO NO ANO"
                retorno2 &= "SOBREPOSIÇÃO DE TEXTO NO ANO"
            Case 140
                '    "USANDO MFD DE OUTRO ECF"
                retorno2 &= "USANDO MFD DE OUTRO ECF"
            Case 141
                '    "PRIMEIRO DADO DIFERENTE DE ESC OU 1C"
                retorno2 &= "PRIMEIRO DADO DIFERENTE DE ESC OU 1C"
            Case 142
                '    "NÃO PERMITIDO ALTERAR SEM INTERVENÇÃO TÉCNICA"
                retorno2 &= "NÃO PERMITIDO ALTERAR SEM INTERVENÇÃO TÉCNICA"
            Case 143
                '    "DADOS DA ÚLTIMA RZ CORROMPIDOS"
                retorno2 &= "DADOS DA ÚLTIMA RZ CORROMPIDOS"
            Case 144
                '    "COMANDO NÃO PERMITIDO NO MODO INICIALIZAÇÃO"
                retorno2 &= "COMANDO NÃO PERMITIDO NO MODO INICIALIZAÇÃO"
            Case 145
                '    "AGUARDANDO ACERTO DE RELÓGIO"
                retorno2 &= "AGUARDANDO ACERTO DE RELÓGIO"
            Case 146
                '    "MFD JÁ INICIALIZADA PARA OUTRA MF"
                retorno2 &= "MFD JÁ INICIALIZADA PARA OUTRA MF"
            Case 147
                '    "AGUARDANDO ACERTO DO RELÓGIO OU DESBLOQUEIO PELO TECLADO"
                retorno2 &= "AGUARDANDO ACERTO DO RELÓGIO OU DESBLOQUEIO PELO TECLADO"
            Case 148
                '    "VALOR FORMA DE PAGAMENTO MAIOR QUE MÁXIMO PERMITIDO"
                retorno2 &= "VALOR FORMA DE PAGAMENTO MAIOR QUE MÁXIMO PERMITIDO"
            Case 149
                '    "RAZÃO SOCIAL EM BRANCO"
                retorno2 &= "RAZÃO SOCIAL EM BRANCO"
            Case 150
                '    "NOME DE FANTASIA EM BRANCO"
                retorno2 &= "NOME DE FANTASIA EM BRANCO"
            Case 151
                '    "ENDEREÇO EM BRANCO"
                retorno2 &= "ENDEREÇO EM BRANCO"
            Case 152
                '    "ESTORNO DE CDC NÃO PERMITIDO"
                retorno2 &= "ESTORNO DE CDC NÃO PERMITIDO"
            Case 153
                '    "DADOS DO PROPRIETÁRIO IGUAIS AO ATUAL"
                retorno2 &= "DADOS DO PROPRIETÁRIO IGUAIS AO ATUAL"
            Case 154
                '    "ESTORNO DE FORMA DE PAGAMENTO NÃO PERMITIDO"
                retorno2 &= "ESTORNO DE FORMA DE PAGAMENTO NÃO PERMITIDO"
            Case 155
                '    "DESCRIÇÃO FORMA DE PAGAMENTO IGUAL JÁ PROGRAMADA"
                retorno2 &= "DESCRIÇÃO FORMA DE PAGAMENTO IGUAL JÁ PROGRAMADA"
            Case 156
                '    "ACERTO DE HORÁRIO DE VERÃO SÓ IMEDIATAMENTE APÓS RZ"
                retorno2 &= "ACERTO DE HORÁRIO DE VERÃO SÓ IMEDIATAMENTE APÓS RZ"
            Case 157
                '    "IT NÃO PERMITIDA MF RESERVADA PARA RZ"
                retorno2 &= "IT NÃO PERMITIDA MF RESERVADA PARA RZ"
            Case 158
                '    "SENHA CNPJ INVÁLIDA"
                retorno2 &= "SENHA CNPJ INVÁLIDA"
            Case 159
                '    "TIMEOUT NA INICIALIZAÇÃO DA NOVA MF"
                retorno2 &= "TIMEOUT NA INICIALIZAÇÃO DA NOVA MF"
            Case 160
                '    "NÃO ENCONTRADO DADOS NA MFD"
                retorno2 &= "NÃO ENCONTRADO DADOS NA MFD"
            Case 161
                '    "SANGRIA OU SUPRIMENTO DEVEM SER ÚNICOS NO CNF"
                retorno2 &= "SANGRIA OU SUPRIMENTO DEVEM SER ÚNICOS NO CNF"
            Case 162
                '    "ÍNDICE DA FORMA DE PAGAMENTO NULO NÃO PERMITIDO"
                retorno2 &= "ÍNDICE DA FORMA DE PAGAMENTO NULO NÃO PERMITIDO"
            Case 163
                '    "UF DESTINO INVÁLIDA"
                retorno2 &= "UF DESTINO INVÁLIDA"
            Case 164
                '    "TIPO DE TRANSPORTE INCOMPATÍVEL COM UF DESTINO"
                retorno2 &= "TIPO DE TRANSPORTE INCOMPATÍVEL COM UF DESTINO"
            Case 165
                '    "DESCRIÇÃO DO PRIMEIRO ÍTEM DO BILHETE DE PASSAGEM DIFERENTE DE 'TARIFA'"
                retorno2 &= "DESCRIÇÃO DO PRIMEIRO ÍTEM DO BILHETE DE PASSAGEM DIFERENTE DE 'TARIFA'"
            Case 166
                '    "AGUARDANDO IMPRESSÃO DE CHEQUE OU AUTENTICAÇÃO"
                retorno2 &= "AGUARDANDO IMPRESSÃO DE CHEQUE OU AUTENTICAÇÃO"
            Case 167
                '        "NÃO PERMITIDO PROGRAMAÇAO CNPJ IE COM ESPAÇOS EM BRANCO"
                retorno2 &= "NÃO PERMITIDO PROGRAMAÇAO CNPJ IE COM ESPAÇOS EM BRANCO"
            Case 168
                '        "NÃO PERMITIDO PROGRAMAÇÃO UF COM ESPAÇOS EM BRANCO"
                retorno2 &= "NÃO PERMITIDO PROGRAMAÇÃO UF COM ESPAÇOS EM BRANCO"
            Case 169
                '        "NÚMERO DE IMPRESSÕES DA FITA DETALHE NESTA INTERVENÇÃO TÉCNICA ESGOTADO"
                retorno2 &= "NÚMERO DE IMPRESSÕES DA FITA DETALHE NESTA INTERVENÇÃO TÉCNICA ESGOTADO"
            Case 170
                '        "CF JÁ SUBTOTALIZADO"
                retorno2 &= "CF JÁ SUBTOTALIZADO"
            Case 171
                '        "CUPOM NÃO SUBTOTALIZADO"
                retorno2 &= "CUPOM NÃO SUBTOTALIZADO"
            Case 172
                '        "ACRÉSCIMO EM SUBTOTAL JÁ EFETUADO"
                retorno2 &= "ACRÉSCIMO EM SUBTOTAL JÁ EFETUADO"
            Case 173
                '        "DESCONTO EM SUBTOTAL JÁ EFETUADO"
                retorno2 &= "DESCONTO EM SUBTOTAL JÁ EFETUADO"
            Case 174
                '        "ACRÉSCIMO NULO NÃO PERMITIDO"
                retorno2 &= "ACRÉSCIMO NULO NÃO PERMITIDO"
            Case 175
                '        "DESCONTO NULO NÃO PERMITIDO"
                retorno2 &= "DESCONTO NULO NÃO PERMITIDO"
            Case 176
                '        "CANCELAMENTO DE ACRÉSCIMO OU DESCONTO EM SUBTOTAL NÃO PERMITIDO"
                retorno2 &= "CANCELAMENTO DE ACRÉSCIMO OU DESCONTO EM SUBTOTAL NÃO PERMITIDO"
            Case 177
                '        "DATA INVÁLIDA"
                retorno2 &= "DATA INVÁLIDA"
            Case 178
                '        "VALOR DO CHEQUE NULO NÃO PERMITIDO"
                retorno2 &= "VALOR DO CHEQUE NULO NÃO PERMITIDO"
            Case 179
                '        "VALOR DO CHEQUE INVÁLIDO"
                retorno2 &= "VALOR DO CHEQUE INVÁLIDO"
            Case 180
                '        "CHEQUE SEM LOCALIDADE NÃO PERMITIDO"
                retorno2 &= "CHEQUE SEM LOCALIDADE NÃO PERMITIDO"
            Case 181
                '        "CANCELAMENTO ACRÉSCIMO EM ÍTEM NÃO PERMITIDO"
                retorno2 &= "CANCELAMENTO ACRÉSCIMO EM ÍTEM NÃO PERMITIDO"
            Case 182
                '        "CANCELAMENTO DESCONTO EM ÍTEM NÃO PERMITIDO"
                retorno2 &= "CANCELAMENTO DESCONTO EM ÍTEM NÃO PERMITIDO"
            Case 183
                '        "NÚMERO MÁXIMO DE ÍTENS ATINGIDO"
                retorno2 &= "NÚMERO MÁXIMO DE ÍTENS ATINGIDO"
            Case 184
                '        "NÚMERO DE ÍTEM NULO NÃO PERMITIDO"
                retorno2 &= "NÚMERO DE ÍTEM NULO NÃO PERMITIDO"
            Case 185
                '        "MAIS QUE DUAS ALÍQUOTAS DIFERENTES NO BILHETE DE PASSAGEM NÃO PERMITIDO"
                retorno2 &= "MAIS QUE DUAS ALÍQUOTAS DIFERENTES NO BILHETE DE PASSAGEM NÃO PERMITIDO"
            Case 186
                '        "ACRÉSCIMO OU DESCONTO EM ITEM NÃO PERMITIDO"
                retorno2 &= "ACRÉSCIMO OU DESCONTO EM ITEM NÃO PERMITIDO"
            Case 187
                '        "CANCELAMENTO DE ACRÉSCIMO OU DESCONTO EM ITEM NÃO PERMITIDO"
                retorno2 &= "CANCELAMENTO DE ACRÉSCIMO OU DESCONTO EM ITEM NÃO PERMITIDO"
            Case 188
                '        "CLICHE JÁ IMPRESSO"
                retorno2 &= "CLICHE JÁ IMPRESSO"
            Case 189
                '        "TEXTO OPCIONAL DO CHEQUE EXCEDEU O MÁXIMO PERMITIDO"
                retorno2 &= "TEXTO OPCIONAL DO CHEQUE EXCEDEU O MÁXIMO PERMITIDO"
            Case 190
                '        "IMPRESSÃO AUTOMÁTICA NO VERSO NÃO PERMITIDO NESTE EQUIPAMENTO"
                retorno2 &= "IMPRESSÃO AUTOMÁTICA NO VERSO NÃO PERMITIDO NESTE EQUIPAMENTO"
            Case 191
                '        "TIMEOUT NA INSERÇÃO DO CHEQUE"
                retorno2 &= "TIMEOUT NA INSERÇÃO DO CHEQUE"
            Case 192
                '        "OVERFLOW NA CAPACIDADE DE TEXTO DO COMPROVANTE DE CRÉDITO OU DÉBITO"
                retorno2 &= "OVERFLOW NA CAPACIDADE DE TEXTO DO COMPROVANTE DE CRÉDITO OU DÉBITO"
            Case 193
                '        "PROGRAMAÇÃO DE ESPAÇOS ENTRE CUPONS MENOR QUE O MÍNIMO PERMITIDO"
                retorno2 &= "PROGRAMAÇÃO DE ESPAÇOS ENTRE CUPONS MENOR QUE O MÍNIMO PERMITIDO"
            Case 194
                '        "EQUIPAMENTO NÃO POSSUI LEITOR DE CHEQUE"
                retorno2 &= "EQUIPAMENTO NÃO POSSUI LEITOR DE CHEQUE"
            Case 195
                '        "PROGRAMAÇÃO DE ALÍQUOTA COM VALOR NULO NÃO PERMITIDO"
                retorno2 &= "PROGRAMAÇÃO DE ALÍQUOTA COM VALOR NULO NÃO PERMITIDO"
            Case 196
                '        "PARÂMETRO BAUD RATE INVÁLIDO"
                retorno2 &= "PARÂMETRO BAUD RATE INVÁLIDO"
            Case 197
                '        "CONFIGURAÇÃO PERMITIDA SOMENTE PELA PORTA DOS FISCO"
                retorno2 &= "CONFIGURAÇÃO PERMITIDA SOMENTE PELA PORTA DOS FISCO"
            Case 198
                '        "VALOR TOTAL DO ITEM EXCEDE 11 DÍGITOS"
                retorno2 &= "VALOR TOTAL DO ITEM EXCEDE 11 DÍGITOS"
            Case 199
                '        "PROGRAMAÇÃO DA MOEDA COM ESPAÇOS EM BRACO NÃO PERMITIDO"
                retorno2 &= "PROGRAMAÇÃO DA MOEDA COM ESPAÇOS EM BRACO NÃO PERMITIDO"
            Case 200
                '        "CASAS DECIMAIS DEVEM SER PROGRAMADAS COM 2 OU 3"
                retorno2 &= "CASAS DECIMAIS DEVEM SER PROGRAMADAS COM 2 OU 3"
            Case 201
                '        "NÃO PERMITE CADASTRAR USUÁRIOS DIFERENTES NA MESMA MFD"
                retorno2 &= "NÃO PERMITE CADASTRAR USUÁRIOS DIFERENTES NA MESMA MFD"
            Case 202
                '        "IDENTIFICAÇÃO DO CONSUMIDOR NÃO PERMITIDA PARA SANGRIA OU SUPRIMENTO"
                retorno2 &= "IDENTIFICAÇÃO DO CONSUMIDOR NÃO PERMITIDA PARA SANGRIA OU SUPRIMENTO"
            Case 203
                '        "CASAS DECIMAIS EM QUANTIDADE MAIOR DO QUE A PERMITIDA"
                retorno2 &= "CASAS DECIMAIS EM QUANTIDADE MAIOR DO QUE A PERMITIDA"
            Case 204
                '        "CASAS DECIMAIS DO UNITÁRIO MAIOR DO QUE O PERMITIDA"
                retorno2 &= "CASAS DECIMAIS DO UNITÁRIO MAIOR DO QUE O PERMITIDA"
            Case 205
                '        "POSIÇÃO RESERVADA PARA ICMS"
                retorno2 &= "POSIÇÃO RESERVADA PARA ICMS"
            Case 206
                '        "POSIÇÃO RESERVADA PARA ISS"
                retorno2 &= "POSIÇÃO RESERVADA PARA ISS"
            Case 207
                '        "TODAS AS ALÍQUOTAS COM A MESMA VINCULAÇÃO NÃO PERMITIDO"
                retorno2 &= "TODAS AS ALÍQUOTAS COM A MESMA VINCULAÇÃO NÃO PERMITIDO"
            Case 208
                '        "DATA DE EMBARQUE ANTERIOR A DATA DE EMISSÃO"
                retorno2 &= "DATA DE EMBARQUE ANTERIOR A DATA DE EMISSÃO"
            Case 209
                '        "ALÍQUOTA DE ISS NÃO PERMITIDA SEM INSCRIÇÃO MUNICIPAL"
                retorno2 &= "ALÍQUOTA DE ISS NÃO PERMITIDA SEM INSCRIÇÃO MUNICIPAL"
            Case 210
                '        "RETORNO PACOTE CLICHE FORA DA SEQUÊNCIA"
                retorno2 &= "RETORNO PACOTE CLICHE FORA DA SEQUÊNCIA"
            Case 211
                '        "ESPAÇO PARA ARMAZENAMENTO DO CLICHE ESGOTADO"
                retorno2 &= "ESPAÇO PARA ARMAZENAMENTO DO CLICHE ESGOTADO"
            Case 212
                '        "CLICHE GRÁFICO NÃO DISPONÍVEL PARA CONFIRMAÇÃO"
                retorno2 &= "CLICHE GRÁFICO NÃO DISPONÍVEL PARA CONFIRMAÇÃO"
            Case 213
                '        "CRC DO CLICHE GRÁFICO DIFERENTE DO INFORMADO"
                retorno2 &= "CRC DO CLICHE GRÁFICO DIFERENTE DO INFORMADO"
            Case 214
                '        "INTERVALO INVÁLIDO"
                retorno2 &= "INTERVALO INVÁLIDO"
            Case 215
                '        "USUÁRIO JÁ PROGRAMADO"
                retorno2 &= "USUÁRIO JÁ PROGRAMADO"
            Case 217
                '        "DETECTADA ABERTURA DO EQUIPAMENTO"
                retorno2 &= "DETECTADA ABERTURA DO EQUIPAMENTO"
            Case 218
                '        "CANCELAMENTO DE ACRÉSCIMO/DESCONTO NÃO PERMITIDO "
                retorno2 &= "CANCELAMENTO DE ACRÉSCIMO/DESCONTO NÃO PERMITIDO "

        End Select

        ' The bit decoding above has already run whatever erro is. When the status call itself
        ' fails, that decoded text is simply not part of the result.
        If erro = 1 Then
            ' Besides a successful status read, ACK must equal 6 for the command to count as
            ' acknowledged. Any other ACK gives "Comando não executado" whatever the bits say.
            If ACK = 6 Then
                ' Success requires all three: erro = 1, ACK = 6 and no failing bit. Warning bits
                ' alone still give "".
                If impressoraFiscalOK = True Then
                    ComandoExecutadoBematech = ""
                Else
                    ' Lists every bit found, including warnings such as low paper that were set
                    ' together with a failing bit.
                    ComandoExecutadoBematech = "Atenção!" & vbCrLf & "Analise os seguintes erros: " & vbCrLf & codigoErro
                End If
            Else
                ' Used when ACK differs from 6. The codigoErro text is dropped in this case.
                ComandoExecutadoBematech = "Comando não executado"
            End If
        Else
            ' Only -8 has its own text. Every other return besides 1 gets the generic message.
            If erro = -8 Then ' código de erro para "-8"
                ' This text keeps the number without its minus sign, even though the code it
                ' answers is -8.
                ComandoExecutadoBematech = "8: Erro ao gravar o arquivo STATUS.TXT"
            Else
                ComandoExecutadoBematech = "Erro no retorno da função para verificar o comando executado não definido" 'erro diferente de erroRetornoImpressoraFisc&=1 ou -8
            End If
        End If

    End Function

End Class
