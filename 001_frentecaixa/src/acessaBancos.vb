' Builds the connection strings used by derived data-access classes: a LocalDB string always, and
' a working string chosen from the principal form's PDV configuration. Option Compare Text makes
' the LOCAL/REDE tests case-insensitive.
Option Compare Text

<Serializable()>
Public Class acessaBancos
    Protected stringConSQLLocal As String
    Protected stringConSQL As String

    Public Sub New()
        stringConSQLLocal = "Data Source=(LocalDB)\MSSQLLocalDB;AttachDbFilename=" & AppDomain.CurrentDomain.BaseDirectory & "dados\dados.mdf"

        Dim lp As principal = Application.OpenForms("principal")
        If Not lp Is Nothing Then
            If Not lp.configPDV Is Nothing Then
                If lp.configPDV.SQLLocalouRede = "LOCAL" Then
                    stringConSQL = stringConSQLLocal
                ElseIf lp.configPDV.SQLLocalouRede = "REDE" Then
                    ' The port follows a comma only when set: server srv, instance inst, port 1433
                    ' gives Data Source=srv\inst,1433. With no principal form, no configPDV or
                    ' another mode, stringConSQL stays Nothing.
                    stringConSQL = "Data Source=" & lp.configPDV.MSSQLServerServidor & "\" & lp.configPDV.MSSQLServerInstancia & IIf(Not lp.configPDV.MSSQLServerPorta = "" And Not lp.configPDV.MSSQLServerPorta Is Nothing, "," & lp.configPDV.MSSQLServerPorta, "") & ";Initial Catalog=fcx_evvivo;Persist Security Info=True;User ID=" & lp.configPDV.MSSQLServerUsuario & ";Password=" & lp.configPDV.MSSQLServerSenha & ";Language=Brazilian"
                End If
            End If
        End If

    End Sub

End Class
