' Maps the same three native calls onto the DLL in its attribute path. Each call takes a session
' number and an activation code and returns a raw IntPtr, and kernel32 LoadLibrary is declared
' too.
Imports System.Runtime.InteropServices


Public Class KryptusSAT
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
    '1 Funções de comunicação
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll")>
    Public Shared Function EnviarDadosVenda(ByVal numeroSessao As Int32, ByVal codigoDeAtivacao As String, ByVal dadosVenda As String) As IntPtr
    End Function
    ''' <summary>
    ''' P/Invoke loads the DLL lazily, on the first call to any of these methods, not when the class
    ''' is first referenced.
    ''' </summary>
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll")>
    Public Shared Function CancelarUltimaVenda(ByVal numeroSessao As Int32, ByVal codigoDeAtivacao As String, ByVal chave As String, ByVal dadosCancelamento As String) As IntPtr
    End Function
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll")>
    Public Shared Function ConsultarStatusOperacional(ByVal numeroSessao As Int32, ByVal codigoDeAtivacao As String) As IntPtr
    End Function
End Class
