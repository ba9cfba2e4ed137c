''' <summary>
''' Loads the Elgin fiscal printer libraries (Leitura.dll, elgin.dll): only the calls the program makes.
''' </summary>
Public Class manipulaImpressoraFiscalElgin

    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
End Class
