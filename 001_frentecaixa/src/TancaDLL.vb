Imports System.Runtime.InteropServices
''' <summary>
''' Binds the Tanca SAT library through a rooted path resolved against the current drive's root, not
''' the program folder; the DLL loads on the first call, which throws DllNotFoundException if it is
''' missing.
''' </summary>
Public Class TancaDLL

    ''' <summary>
    ''' Strings are marshalled as ANSI in the system code page, so characters outside it are
    ''' replaced; results return as IntPtr, which callers convert themselves.
    ''' </summary>
    Public Declare Ansi Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    'Envia os dados de venda para o equipamento SAT. 
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll", EntryPoint:="EnviarDadosVenda")>
    Public Shared Function EnviarDadosVenda(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal dadosVenda As String) As IntPtr
    End Function

    'Envia a solicitação de cancelamento de venda do último cupom para o equipamento SAT
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll", EntryPoint:="CancelarUltimaVenda")>
    Public Shared Function CancelarUltimaVenda(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal chave As String, <MarshalAs(UnmanagedType.LPStr)> ByVal dadosCancelamento As String) As IntPtr
    End Function

    'Retorna condição de operação do equipamento SAT
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll", EntryPoint:="ConsultarStatusOperacional")>
    Public Shared Function ConsultarStatusOperacional(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String) As IntPtr
    End Function
End Class
