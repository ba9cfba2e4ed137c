Imports System.Runtime.InteropServices

''' <summary>
''' Wraps DarumaFrameWork.dll for the Daruma fiscal printer: only the calls the program makes.
''' </summary>
Public Class manipulaImpressoraFiscalDaruma

    <DllImport("DarumaFrameWork.dll", EntryPoint:="eDefinirProduto_Daruma")> Public Shared Function eDefinirProduto_Daruma(ByVal Produto As String) As Integer
    End Function

    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
End Class
