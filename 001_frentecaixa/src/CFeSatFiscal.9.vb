' Cancels the last fiscal coupon sale through one of several native SAT device libraries and
' stores the device's pipe-separated reply as a text file and as a row in the local
' CuponsSatFiscalCancelamento table. A later call to enviaWSCancelamentoCupomSat reads that table
' in batches of up to 100 rows and sends each row to the cfe SOAP service. It deletes only the
' rows the service accepted. The last region removes the items and payments of a coupon that is
' still in progress, matched by its update-control number and register. Each database helper opens
' its own connection from stringConSQL, and none of them shares a transaction with another.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports System.Web.Script.Serialization
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports AutoUpdaterDotNET
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports frente_caixa.ServiceReferenceCFe

Partial Public Class CFeSatFiscal
    Inherits acessaBancos


#Region "CANCELAMENTO DE CFE"


#Region "RASCUNHO"

    ''' <summary>
    ''' Sends the cancellation XML to the device chosen by the configured fiscal printer name. A
    ''' success reply (code 07000) from a local request (vindodaRede = 0) is returned with the
    ''' "OKOK" prefix, and a success from a network request returns whatever
    ''' salvaTXTCancelamentoSatRedeRetorno returns. Any other reply comes back unchanged. It is
    ''' Object-typed because no return type is declared, but it always returns the String retorno.
    ''' </summary>
    Private Function enviaCancelamentoPrivate(idCupom As Integer, numeroSecao As Integer, chave As String, xmlCancelamento As String, numeroCaixa As Integer, vindodaRede As Integer, nomeArquivoSATREDE As String)
        Dim configPDV As New configuracoesPDV
        ' The configuration is reloaded on every call, so a changed printer name or activation
        ' code applies to the next cancellation without a restart.
        configPDV = configPDV.listaConfiguracoesPDV

        ' Stays empty when the configured printer name matches none of the cases below, so callers
        ' receive "" for an unknown device.
        Dim retorno As String = ""

        ' With Option Compare Text in effect, this match ignores case, so a name stored in lower
        ' case selects the same branch as its upper-case label.
        Select Case configPDV.NomeImpressoraFiscal

            Case "SAT-BEMATECH"

                Dim intPtr1 As IntPtr

                ' This branch calls its wrapper directly with no explicit LoadLibrary, unlike the
                ' branches below. The arguments are the session number, the activation code from
                ' the configuration, the access key and the cancellation XML.
                intPtr1 = BemaSatDLL.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)

                ' Reads the native return pointer as a null-terminated ANSI string. This is the
                ' raw device reply that every later step parses.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                ' Select Case True runs the first case whose condition is true, so the pipe test
                ' decides between parsing and passing the reply through unchanged.
                Select Case True

                    Case response.IndexOf("|") >= 0

                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        ' A reply that contains at least one pipe always splits into two or more
                        ' parts, so index 1 exists here. For example, "123|07000|..." gives
                        ' codigoEmissao "07000".
                        Dim codigoEmissao As String = listaStringResponse(1)

                        ' Only 07000 is treated as a completed cancellation. Any other code is
                        ' returned to the caller as it came.
                        If codigoEmissao = "07000" Then

                            ' Any value other than 0 takes the network path on success. On
                            ' failure, however, only the value 1 writes the network log, so a
                            ' value such as 2 is saved on success and never logged on failure.
                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                ' The text file is written before the database row, and both
                                ' results are ignored, so a failed write does not change the
                                ' "OKOK" result. The insert does throw to this method's caller if
                                ' the reply has fewer than 12 fields, because it splits outside
                                ' its Try.
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                ' The prefix lets the caller tell a stored success from a raw
                                ' error text. For example, the reply "123|07000|..." returns
                                ' "OKOK123|07000|...".
                                retorno = "OKOK" & response
                            Else
                                ' For a network request, neither the local text file nor the
                                ' database row is written here. The result of the network save is
                                ' returned unchanged.
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            ' A refusal is returned unprefixed, so any string without a leading
                            ' "OKOK" is a device reply or an error.
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                ' The failure reply is logged under the file name the network
                                ' request came in with, so the requester can pair the reply with
                                ' its request.
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        ' A reply with no pipe cannot be parsed, so the whole text is handed back
                        ' as the result.
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            ' From this branch on, each device's native library is loaded from a folder under the
            ' application base directory before the call. The load repeats on every cancellation.
            Case "SAT-ELGIN"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                ' BaseDirectory normally ends with a separator, so this path contains a doubled
                ' backslash, which Windows path handling accepts.
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll"
                ElginSAT.LoadLibrary(Path)

                Path = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\zlib.dll"
                ' This branch and the next one load a second library from the same folder before
                ' the cancellation entry point is called.
                ElginSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                ' Same argument order as the first branch. Only the wrapper class differs.
                intPtr1 = ElginSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                ' The reply handling from here to the end of the branch matches the first branch
                ' line for line, including the 07000 test and the network logging rule.
                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select


            Case "SAT-DIMEP"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\dllsat.dll"
                ' Loads the first library for this branch from its own folder. The result handling
                ' below matches the earlier branches.
                DimepSAT.LoadLibrary(Path)

                Path = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\zlib.dll"
                DimepSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                ' Reply parsing and storage follow the same 07000 rule as above.
                intPtr1 = DimepSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-KRYPTUS"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll"
                ' In this branch and the following ones, a single library is loaded before the
                ' call.
                KryptusSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = KryptusSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' The reply is converted the same way as in the other branches and parsed by the
                ' same pipe and code checks.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-TANCA"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll"
                ' Loads the SAT.dll file from this branch's folder into the wrapper declared by
                ' TancaDLL.
                TancaDLL.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = TancaDLL.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' Same conversion and parsing as the branches above.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-CONTROLID"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_CONTROLID\libsatid.dll"
                ' This branch loads a library named libsatid.dll rather than dllsat.dll, from its
                ' own folder.
                ControlID.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = ControlID.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' The success and failure handling below is the same as in the other branches.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-SWEDA"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_SWEDA\SATDLL.dll"
                ' Loads SATDLL.dll from this branch's folder before the cancellation entry point
                ' is called.
                SwedaSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = SwedaSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' The reply is parsed with the same rules as the other branches.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-NITERE"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll"
                ' Loads dllsat.dll from this branch's folder.
                NitereSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = NitereSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' The result handling matches the earlier branches.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-EPSON"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_EPSON\dllsat.dll"
                ' Loads dllsat.dll from this branch's folder.
                EpsonSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = EpsonSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' The reply is parsed and stored by the same 07000 rule.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select


            Case "SAT-URANO"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll"
                ' Loads dllsat.dll from this branch's folder.
                UranoSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                intPtr1 = UranoSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                ' The result handling matches the earlier branches.
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select

            Case "SAT-GERTEC"

                Dim prefixoPath As String = AppDomain.CurrentDomain.BaseDirectory
                Dim Path As String = prefixoPath & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll"
                GertecSAT.LoadLibrary(Path)

                Dim intPtr1 As IntPtr
                ' The cancellation call and the reply handling that follows are the same as in the
                ' branches above.
                intPtr1 = GertecSAT.CancelarUltimaVenda(numeroSecao, configPDV.SatFiscalCodigoAtivacao, chave, xmlCancelamento)
                Dim response As String = Marshal.PtrToStringAnsi(intPtr1)

                Select Case True

                    Case response.IndexOf("|") >= 0


                        'VERIFICA RETORNO
                        Dim listaStringResponse As String() = response.Split("|")

                        Dim codigoEmissao As String = listaStringResponse(1)

                        If codigoEmissao = "07000" Then

                            If vindodaRede = 0 Then
                                '--------- GRAVA TRANSACAO ----------------------
                                gravaTXTRetornoCancelamento(chave, response)
                                gravaBDLocalInformacoesCancelamento(idCupom, chave, response, numeroCaixa)
                                retorno = "OKOK" & response
                            Else
                                retorno = salvaTXTCancelamentoSatRedeRetorno(response, numeroCaixa, chave, idCupom)
                            End If


                        Else
                            retorno = response
                            'VERIFICA SE FOI SOLICITADO DA REDE
                            If vindodaRede = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                            End If
                        End If

                    Case Else
                        retorno = response

                        'VERIFICA SE FOI SOLICITADO DA REDE
                        If vindodaRede = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, response)
                        End If

                End Select


        End Select

        ' Holds "OKOK" plus the reply, the network save result, the raw reply, or "" when no
        ' device name matched.
        Return retorno
    End Function

    ''' <summary>
    ''' Saves the raw device reply as a text file named after the access key, inside a folder for
    ''' the current month. Returns "1" on success or the exception text, and never throws.
    ''' </summary>
    Private Function gravaTXTRetornoCancelamento(chave As String, str As String) As String
        Dim retorno As String = "0"
        Try
            'cria pasta do mês
            Dim pathDirRetorno As String = AppDomain.CurrentDomain.BaseDirectory & "SAT_FISCAL_RETORNO_TXT_CANCELAMENTO\" & DateTime.Now.ToString("yyyy") & DateTime.Now.ToString("MM")
            If Not IO.Directory.Exists(pathDirRetorno) Then
                ' CreateDirectory also creates any missing parent folders, so the first
                ' cancellation of a month creates the whole path.
                IO.Directory.CreateDirectory(pathDirRetorno)
            End If

            If IO.Directory.Exists(pathDirRetorno) Then
                ' This StreamWriter constructor overwrites an existing file, so a second save
                ' under the same key replaces the earlier reply.
                Dim cnfNotaFiscal = New StreamWriter(pathDirRetorno & "\" & chave.ToString & ".txt")
                cnfNotaFiscal.Write(str)
                cnfNotaFiscal.Close()
                cnfNotaFiscal.Dispose()
            End If

            ' The Integer 1 is converted implicitly to "1" because the function returns String.
            retorno = 1
        Catch ex As Exception
            ' The full exception text becomes the return value instead of being thrown, so callers
            ' must compare the result with "1".
            retorno = ex.ToString
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Inserts one cancellation row built from the device reply. Returns the affected row count as
    ''' text, normally "1", or the exception text. enviaWSCancelamentoCupomSat later uploads and
    ''' deletes these rows.
    ''' </summary>
    Private Function gravaBDLocalInformacoesCancelamento(idCupom As Integer, chave As String, retorno As String, numeroCaixa As Integer) As String
        Dim returnArray As String

        Using con As New SqlConnection(stringConSQL)

            Dim mySqlRetornoParcial As String = "INSERT INTO CuponsSatFiscalCancelamento(IdCupom, Chave, CodigoSefaz, MsgSefaz, CancelamentoCriptografado, DataHoraTimeStamp, AssinaturaQRCode, Retorno, NumeroCaixa) values("
            mySqlRetornoParcial += "@IdCupom, @Chave, @CodigoSefaz, @MsgSefaz, @CancelamentoCriptografado, @DataHoraTimeStamp, @AssinaturaQRCode, @Retorno, @NumeroCaixa)"

            Dim sqlCommand As New SqlCommand(mySqlRetornoParcial, con)
            Using cmd As SqlCommand = sqlCommand
                ' The reply must have at least 12 pipe-separated fields. The split and the index
                ' reads run before the Try, so a shorter reply raises an IndexOutOfRangeException
                ' to the caller instead of being logged.
                Dim arrayRetorno As String() = retorno.Split("|")
                ' The field positions used are 1 for the code, 3 for the message, 6 for the
                ' encoded cancellation, 7 for the timestamp and 11 for the QR signature.
                Dim MsgSefaz As String = arrayRetorno(3)
                Dim CodigoSefaz As String = arrayRetorno(1)
                ' Field 6 is later decoded with Convert.FromBase64String during the upload, so it
                ' must hold valid Base64 text for that row to be sent.
                Dim CancelamentoCriptografado As String = arrayRetorno(6)
                Dim DataHoraTimeStamp As String = arrayRetorno(7)
                Dim ValorTotalCFe As String = arrayRetorno(9)
                Dim AssinaturaQRCode As String = arrayRetorno(11)

                cmd.Parameters.AddWithValue("@IdCupom", idCupom)
                cmd.Parameters.AddWithValue("@Chave", chave)
                cmd.Parameters.AddWithValue("@CodigoSefaz", CodigoSefaz)
                cmd.Parameters.AddWithValue("@MsgSefaz", MsgSefaz)
                cmd.Parameters.AddWithValue("@CancelamentoCriptografado", CancelamentoCriptografado)
                cmd.Parameters.AddWithValue("@DataHoraTimeStamp", DataHoraTimeStamp)
                cmd.Parameters.AddWithValue("@AssinaturaQRCode", AssinaturaQRCode)
                ' The whole reply is stored as well, so the service receives every field,
                ' including those not split out here.
                cmd.Parameters.AddWithValue("@Retorno", retorno)
                cmd.Parameters.AddWithValue("@NumeroCaixa", numeroCaixa)


                Try
                    con.Open()
                    ' ExecuteNonQuery's row count is converted implicitly to text in returnArray.
                    returnArray = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Insert failures are written to the local log and returned as text, so a
                    ' failed row never reaches the upload queue.
                    configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR CANCELAMENTO DE CFE NO BANCO LOCAL: " & ex.ToString)
                    returnArray = ex.ToString
                Finally
                    ' The Using blocks dispose the connection again, and disposing a SqlConnection
                    ' more than once is allowed.
                    con.Close()
                    con.Dispose()
                End Try
            End Using

        End Using

        Return returnArray
    End Function

#End Region

    ''' <summary>
    ''' Public entry point for the upload. It returns the number of rows sent, or -1 if any row was
    ''' refused or an error occurred.
    ''' </summary>
    Public Function enviaWSCancelamentoCupomSat() As Integer
        Return enviaWSCancelamentoCupomSatPrivate()
    End Function

    ''' <summary>
    ''' Reads the pending rows, sends each one to the web service and deletes the accepted rows only
    ''' after reading has finished. The rows that remain are retried on the next call.
    ''' </summary>
    Private Function enviaWSCancelamentoCupomSatPrivate() As Integer
        ' Starts at 0 and counts accepted rows until the first failure fixes it at -1.
        Dim returnArray As Integer
        ' Collects the IdRegistro values of accepted rows. They are deleted after the reader and
        ' the connection are closed.
        Dim listaDeletar As New List(Of Integer)



        Using con As New SqlConnection(stringConSQL)

            ' At most 100 rows are sent per call, in no declared order, and any remaining rows are
            ' left for later calls.
            Dim myCommand As String = "SELECT TOP 100 * FROM CuponsSatFiscalCancelamento"
            Dim sqlCommand As New SqlCommand(myCommand, con)
            Using cmd As SqlCommand = sqlCommand
                Try
                    con.Open()
                    Using reader As SqlDataReader = cmd.ExecuteReader
                        Dim config As New configuracoesPDV
                        ' Loaded once for the organisation and branch ids sent with every row.
                        config = config.listaConfiguracoesPDV
                        While reader.Read
                            ' VARIAVEIS ----------------------------
                            Dim clienteWS As cfeSoapClient
                            Dim retornoWS As String
                            Dim conf As New configuracoesPDV
                            ' Loaded again for each row, and used only for the service endpoint
                            ' address.
                            conf = conf.listaConfiguracoesPDV
                            'ENVIA DADOS
                            clienteWS = New cfeSoapClient("cfeSoap", conf.EndPointCFE)
                            ' The stored cancellation is Base64 text, and its decoded UTF-8 XML is
                            ' sent alongside it. Invalid Base64 throws a FormatException, which
                            ' ends the whole batch in the Catch below.
                            Dim arrayXML As Byte() = Convert.FromBase64String(reader.Item("CancelamentoCriptografado").ToString)
                            Dim xmlString As String = Encoding.UTF8.GetString(arrayXML)
                            retornoWS = clienteWS.cancelaCupomWS(config.IdOrganizacao, config.IdFilial, reader.Item("IdCupom").ToString, reader.Item("Chave").ToString, reader.Item("CodigoSefaz").ToString, reader.Item("MsgSefaz").ToString, reader.Item("CancelamentoCriptografado").ToString, xmlString, reader.Item("AssinaturaQRCode").ToString, reader.Item("NumeroCaixa").ToString, reader.Item("Retorno").ToString, reader.Item("DataHoraTimeStamp").ToString)
                            clienteWS.Close()

                            ' Only the exact reply "1" counts as accepted. Any other text is
                            ' treated as a refusal and logged.
                            If retornoWS = "1" Then
                                ' After a failure has set -1, later successes are not counted. For
                                ' example, the replies "1", "0", "1" give 1, then -1, and the
                                ' result stays -1, while rows 1 and 3 are still deleted.
                                If returnArray >= 0 Then
                                    returnArray = returnArray + 1
                                End If
                                ' The Id arrives as text and is converted implicitly to Integer
                                ' when added, so it must be numeric.
                                listaDeletar.Add(reader.Item("IdRegistro").ToString)
                            Else
                                ' Appending to the integration log needs the form named principal
                                ' to be open. It is also used in the Catch.
                                CType(Application.OpenForms("principal"), principal).logIntegracaoERP += "ERRO AO ENVIAR CUPOM SAT FISCAL CANCELADO: " & vbNewLine & retornoWS & vbNewLine & vbNewLine
                                configuracoesPDV.gravaLogLocal("ERRO AO INTEGRAR CFE CANCELADOS" & vbNewLine & returnArray.ToString)
                                ' Marks the batch as failed. This row is not deleted and will be
                                ' sent again on the next call.
                                returnArray = -1
                            End If

                        End While

                    End Using

                Catch ex As Exception
                    ' An exception stops the loop, but any rows accepted before it stay in
                    ' listaDeletar and are still deleted below.
                    returnArray = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO INTEGRAR CFE CANCELADOS" & vbNewLine & ex.ToString)
                    CType(Application.OpenForms("principal"), principal).logIntegracaoERP += "ERRO AO ENVIAR CUPOM SAT FISCAL CANCELADO: " & vbNewLine & ex.ToString & vbNewLine & vbNewLine
                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using

        End Using

        'DELETAR OS Cancelados LOCAL
        If listaDeletar.Count > 0 Then
            ' Each id is deleted with its own connection and statement, one round trip per
            ' accepted row.
            For Each lista In listaDeletar
                ' The delete result does not change returnArray, so the caller receives the
                ' number sent, or -1.
                excluiCancelamentoSATLocal(lista)
            Next
        End If

        ' Returns the count of rows sent, or -1 if any row failed, even when some rows were sent
        ' and deleted.
        Return returnArray
    End Function


    ''' <summary>
    ''' Deletes one uploaded cancellation row by IdRegistro. Returns the number of rows removed, or
    ''' 0 on an error.
    ''' </summary>
    Private Function excluiCancelamentoSATLocal(idRegistro As Object) As Integer
        Dim returnArray As Integer = 0
        Using con As New SqlConnection(stringConSQL)
            Dim mySqlStr As String = ""

            mySqlStr = "DELETE FROM CuponsSatFiscalCancelamento WHERE IdRegistro = @IdRegistro"
            Dim sqlCommand As New SqlCommand(mySqlStr, con)
            Using cmd As SqlCommand = sqlCommand
                ' The value is passed as text, and SQL Server converts it to the column's type
                ' when it runs the comparison.
                cmd.Parameters.AddWithValue("@IdRegistro", Convert.ToString(idRegistro))
                Try
                    con.Open()
                    ' The result is 0 when no row has that id, and 1 when the row was removed.
                    returnArray = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' A failure also returns 0, so callers cannot tell an error apart from a
                    ' missing row. The error text goes to the principal form's log.
                    returnArray = 0
                    CType(Application.OpenForms("principal"), principal).logIntegracaoERP += "ERRO AO EXCLUIR CANCELAMENTO SAT LOCAL => " & ex.ToString & vbNewLine & vbNewLine
                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
        End Using


        Return returnArray
    End Function


#Region "CANCELA CUPOM TEMPORÁRIO DA TABELA NORMAL"


    ''' <summary>
    ''' Public entry point that removes the in-progress items and payments of a coupon. Returns 1 on
    ''' success and 0 otherwise.
    ''' </summary>
    Public Function efetuaCancelamentoCupomTemporario(controleAtualizacaoCupomSat As Integer, caixa As Integer) As Integer
        Return efetuaCancelamentoCupomTemporarioPrivate(controleAtualizacaoCupomSat, caixa)
    End Function

    ''' <summary>
    ''' The three deletes run one after another, each on its own connection and without a shared
    ''' transaction. A failure in one does not stop or undo the others.
    ''' </summary>
    Private Function efetuaCancelamentoCupomTemporarioPrivate(controleAtualizacaoCupomSat As Integer, caixa As Integer) As Integer
        ' CANCELAR ITENS DO CUPOM --------------------------------------------------------------------
        If controleAtualizacaoCupomSat > 0 Then
            ' Each helper returns the number of rows deleted, or -1 on an error.
            Dim retornoItens As Integer = cancelaItensCupomTemporarioSat(controleAtualizacaoCupomSat, caixa)
            Dim retornoPagamento As Integer = cancelaPagamentoCupomTemporarioSat(controleAtualizacaoCupomSat, caixa)
            Dim retornoFidelidade As Integer = cancelaPagamentoFidelidadeCupomTemporarioSat(controleAtualizacaoCupomSat, caixa)
            ' Deleting zero rows still counts as success. For example, 3, 0 and 0 give 1, and any
            ' single -1 gives 0.
            If retornoItens >= 0 And retornoPagamento >= 0 And retornoFidelidade >= 0 Then
                Return 1
            Else
                Return 0
            End If
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Deletes the item rows of the in-progress coupon for one register. Returns the number of rows
    ''' removed, or -1 on an error.
    ''' </summary>
    Private Function cancelaItensCupomTemporarioSat(controleAtualizacaoCupomSat As Integer, caixa As Integer) As Integer
        Dim returnArray As Integer

        Using con As New SqlConnection(stringConSQL)

            ' Only rows with liberado_integracao = 0 are removed, so items already released for
            ' integration remain. The register filter keeps other registers' coupons that share
            ' the same control number.
            Dim mySqlDelete As String = "DELETE FROM vendas_itens WHERE controle_atualizacao_numero_cupom = @ControleAtualizacao AND liberado_integracao =0 AND numero_caixa = @Caixa"
            Dim sqlCommand As New SqlCommand(mySqlDelete, con)
            Using cmd As SqlCommand = sqlCommand
                ' Both values are sent as text, and the server converts them for the comparison.
                cmd.Parameters.AddWithValue("@ControleAtualizacao", CStr(controleAtualizacaoCupomSat))
                cmd.Parameters.AddWithValue("@Caixa", CStr(caixa))

                Try
                    con.Open()
                    returnArray = cmd.ExecuteNonQuery
                Catch ex As Exception
                    ' -1 separates a failure from a successful delete that matched no rows, and
                    ' the caller relies on that in its >= 0 test.
                    returnArray = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO CANCELAR ITENS TEMPORÁRIO DO SAT " & vbNewLine & ex.ToString)
                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
        End Using

        Return returnArray
    End Function

    ''' <summary>
    ''' Deletes the payment rows of the in-progress coupon for one register, using the same filters
    ''' and return rule as the item delete.
    ''' </summary>
    Public Function cancelaPagamentoCupomTemporarioSat(controleAtualizacaoCupomSat As Integer, caixa As Integer) As Integer
        Dim returnArray As Integer
        Using con As New SqlConnection(stringConSQL)
            '---------------------------------------------------
            Dim mySqlInsertPagCupomFor As String = "DELETE FROM cupom_formas_pagamento WHERE controle_atualizacao_numero_cupom = @ControleAtualizacao AND liberado_integracao =0 AND numero_caixa = @Caixa"
            Dim sqlCommand As New SqlCommand(mySqlInsertPagCupomFor, con)
            Using cmd As SqlCommand = sqlCommand
                cmd.Parameters.AddWithValue("@ControleAtualizacao", CStr(controleAtualizacaoCupomSat))
                cmd.Parameters.AddWithValue("@Caixa", CStr(caixa))

                Try
                    con.Open()
                    returnArray = cmd.ExecuteNonQuery
                Catch ex As Exception
                    ' -1 makes the caller report the cancellation as failed, even when the item
                    ' delete succeeded.
                    returnArray = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO CANCELAR CUPOM TEMPORÁRIO DO SAT " & vbNewLine & ex.ToString)
                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
            '-------------------------------------------------
        End Using
        ' Returns the number of payment rows deleted, which may be 0, or -1 after an error.
        Return returnArray
    End Function

#End Region

#End Region


End Class
