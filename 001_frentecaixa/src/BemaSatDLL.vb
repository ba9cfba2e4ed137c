' Wraps the native entry points of the Bematech SAT library for managed code. The entry points
' send sale data, cancel the last sale and query operational status. Each one takes a session
' number and an activation code, marshalled as ANSI strings, and returns an unmanaged pointer for
' the caller to read.
Imports System.Runtime.InteropServices

Public Class BemaSatDLL
    ''' <summary>
    ''' Calls the ANSI form of the Windows loader, which returns a module handle, or IntPtr.Zero if
    ''' the library cannot be loaded.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    'Venda Bematech
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_BEMATECH\BemaSAT32.dll", EntryPoint:="EnviarDadosVenda")>
    Public Shared Function EnviarDadosVenda(numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> dadosVenda As String) As IntPtr
    End Function

    'Cancelar Venda Bematech
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_BEMATECH\BemaSAT32.dll", EntryPoint:="CancelarUltimaVenda")>
    Public Shared Function CancelarUltimaVenda(numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> codigoDeAtivacao As String, <MarshalAs(UnmanagedType.LPStr)> chave As String, <MarshalAs(UnmanagedType.LPStr)> dadosCancelamento As String) As IntPtr
    End Function

    'Consultar Status Operacional Bematech
    <DllImport("\DLL_IMPRESSORAS_FISCAIS\SAT_BEMATECH\BemaSAT32.dll", EntryPoint:="ConsultarStatusOperacional")>
    Public Shared Function ConsultarStatusOperacional(numeroSessao As Integer, <MarshalAs(UnmanagedType.LPStr)> codigoDeAtivacao As String) As IntPtr
    End Function
End Class
