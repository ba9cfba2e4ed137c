Imports System.Runtime.InteropServices

''' <summary>
''' Binds the exports of the native SAT library at a drive-rooted path: the leading backslash
''' resolves against the current drive's root, not the program folder. A missing file throws
''' DllNotFoundException at the first call.
''' </summary>
Public Class NitereSAT

    ''' <summary>
    ''' Strings go as ANSI in the system code page, so characters outside it are replaced; results
    ''' come back as IntPtr, which callers convert themselves.
    ''' </summary>
    Public Declare Ansi Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    'Envia os dados de venda para o equipamento SAT. 
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll", EntryPoint:="EnviarDadosVenda")>
    Public Shared Function EnviarDadosVenda(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal dadosVenda As String) As IntPtr
    End Function

    'Envia a solicitação de cancelamento de venda do último cupom para o equipamento SAT
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll", EntryPoint:="CancelarUltimaVenda")>
    Public Shared Function CancelarUltimaVenda(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal chave As String, <MarshalAs(UnmanagedType.LPStr)> ByVal dadosCancelamento As String) As IntPtr
    End Function

    'Retorna condição de operação do equipamento SAT
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll", EntryPoint:="ConsultarStatusOperacional")>
    Public Shared Function ConsultarStatusOperacional(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String) As IntPtr
    End Function
End Class
