' Declares entry points into a native SAT DLL for sending sale data, cancelling the last sale,
' querying operational status and associating a signature. Every call takes a session number and
' an activation code, with its string arguments marshalled as null-terminated ANSI text. Each
' returns a raw pointer rather than a managed string, so callers have to read the result
' themselves.
Imports System.Runtime.InteropServices

Public Class ElginSAT

    ''' <summary>
    ''' LoadLibraryA takes an ANSI path and returns the module handle, or zero when loading fails.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    ''' <summary>
    ''' The leading backslash roots the path at the current drive, so the DLL is found only when
    ''' that folder exists there.
    ''' </summary>
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll", EntryPoint:="EnviarDadosVenda")>
    Public Shared Function EnviarDadosVenda(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal dadosVenda As String) As IntPtr
    End Function

    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll", EntryPoint:="CancelarUltimaVenda")>
    Public Shared Function CancelarUltimaVenda(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal chave As String, <MarshalAs(UnmanagedType.LPStr)> ByVal dadosCancelamento As String) As IntPtr
    End Function

    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll", EntryPoint:="ConsultarStatusOperacional")>
    Public Shared Function ConsultarStatusOperacional(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String) As IntPtr
    End Function

    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll", EntryPoint:="AssociarAssinatura")>
    Public Shared Function AssociarAssinatura(ByVal numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> ByVal CNPJvalue As String, <MarshalAs(UnmanagedType.LPStr)> ByVal assinaturaCNPJs As String) As IntPtr
    End Function
End Class
