' Sends one sale's XML to the fiscal module chosen in the PDV settings and turns the module's
' pipe-delimited reply into saved files, a database record, printed extracts or a hand-off through
' salvaXmlSatRedeRetorno. Under Option Compare Text, every string = test and every Case label here
' compares without regard to letter case, including the "06000" status check and the module names.
' enviaVendaPrivate first saves the outgoing XML and may rebuild the temporary coupon sequence.
' Only when that rebuild reports nothing does it pick a branch by NomeImpressoraFiscal. Each
' branch loads its own native library, calls EnviarDadosVenda and then follows one shared reply
' flow, and the result string it leaves is the only outcome the caller gets.
Option Compare Text

Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web.Script.Serialization

Partial Public Class CFeSatFiscal
    Inherits acessaBancos

    'enviar CF-e(SAT)
    Private Function enviaVendaPrivate(numeroSecao As String, codigoAtivacao As String, xmlDadosVenda As String, numeroCupomReenvio As Integer, vindoRedeOutroCaixa As Integer, nomeArquivoSATREDE As String, imprimeSIMNAO As Integer, idCliente As Integer, caixa As Integer, dadosOrcamento As String, dadosEntrega As String, idOrcamentoLocal As Integer, idPedidoERP As Integer, idPedidoFilial As Integer, utilizadoPontuacaoCliente As Integer, numeroCupomReenvioTipo As String, numeroCupomReenvioData As String)
        ' The outgoing sale XML is written before anything else, so a copy is on disk even when
        ' the sequence rebuild fails, no Case matches, or the native call or the decoding throws.
        gravaXmlUltimoXMLEnviado(xmlDadosVenda)

        ' retorno starts empty and also acts as a gate: only an empty value after the optional
        ' rebuild lets the send happen. It is also what the method returns when
        ' NomeImpressoraFiscal matches none of the Case labels.
        Dim retorno = ""
        ' The open form named "principal" supplies itensAvulsosCanceladosSat, the CupomFiscal
        ' array and importaIdOS. If that form is not open, CType yields Nothing and the next line
        ' throws NullReferenceException.
        Dim principal As principal = CType(Application.OpenForms("principal"), principal)

        ' When items were cancelled, the temporary coupon sequence is rebuilt for this caixa from
        ' the number held in CupomFiscal(0), so CupomFiscal must have at least one element at this
        ' point.
        If principal.itensAvulsosCanceladosSat = True Then
            ' Any non-empty text from refazSequenciaCupomTemporario counts as a failure: the sale
            ' is not sent and that text becomes the return value unchanged.
            retorno = refazSequenciaCupomTemporario(principal.CupomFiscal(0).SatFiscalAtualizacaoNumeroCupom, caixa)
        End If

        ' This whole block is skipped when the rebuild reported anything, so no XML reaches the
        ' module and no reply is stored.
        If retorno = "" Then

            ' Settings are read once per call. NomeImpressoraFiscal picks the branch, and
            ' QtdViasImpressaoCupom sets how many extracts print after an accepted reply.
            Dim configuracoes = New configuracoesPDV().listaConfiguracoesPDV

            ' Because of Option Compare Text, a lower-case spelling of a label selects the same
            ' branch. A name with extra spaces or any other text matches no Case, and the method
            ' returns "" without sending.
            Select Case configuracoes.NomeImpressoraFiscal
                ' Every Case below repeats the same steps with its own wrapper class and library
                ' path: load the library, call EnviarDadosVenda, convert the returned pointer to
                ' text, then branch on that text. A change to the reply handling must be made in
                ' each Case to keep them alike.
                Case "SAT-BEMATECH"

                    ' BaseDirectory is the folder the program runs from, so the libraries are
                    ' expected in a DLL_IMPRESSORAS_FISCAIS subfolder beside the executable, not
                    ' on the system path.
                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' Loading by full path puts the module in the process, so a later import of a
                    ' module with that same file name resolves to this copy. X receives the module
                    ' handle and is not read afterwards.
                    Dim X = BemaSatDLL.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_BEMATECH\BemaSAT32.dll")

                    ' numeroSecao, codigoAtivacao and xmlDadosVenda are passed to the library as
                    ' given. The call returns a pointer to the reply text held on the native side.
                    Dim retornoDLL = BemaSatDLL.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    ' PtrToStringAnsi copies the text up to its terminating null into a managed
                    ' String, using the system ANSI code page. A zero pointer gives Nothing, and
                    ' the IndexOf call below would then throw NullReferenceException.
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    ' Despite its name, arrayRetorno is a single String; it is split on "|" again
                    ' each time a field is needed.
                    Dim arrayRetorno = retornoConsultaServico

                    ' A reply without any "|" cannot hold the indexed fields, so it is returned
                    ' whole instead of being split.
                    If arrayRetorno.IndexOf("|") >= 0 Then

                        ' Only a reply whose field at index 1 equals "06000" takes the processing
                        ' path; for a reply "a|b|c", field 1 is "b", so the whole text is
                        ' returned. On this path fields 6 and 8 are always read, and field 11 is
                        ' read when printing, so a reply that is too short throws
                        ' IndexOutOfRangeException.
                        If arrayRetorno.Split("|")(1) = "06000" Then

                            ' Field 6 holds Base64 text. The encoded form is kept in retornoSEFAZ
                            ' because gravaRetornoEnviaVenda stores it next to the decoded text.
                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            ' FromBase64String throws FormatException when field 6 is not valid
                            ' Base64, for example when its length is not a multiple of four. In
                            ' that case nothing below runs and no return record is written.
                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            ' The bytes are read as UTF-8. decodedString is the XML text that
                            ' every save, integration and print call below receives.
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            ' Only exactly 0 takes the local path. Any other value sends the
                            ' accepted reply to salvaXmlSatRedeRetorno instead, while the failure
                            ' branches below log only for exactly 1.
                            If vindoRedeOutroCaixa = 0 Then

                                ' Field 8 is passed as the key argument to each of the three
                                ' file-writing calls, which ties the raw reply text, the returned
                                ' XML and the later copy to the same value.
                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                ' The steps run in this order: raw reply text, returned XML,
                                ' database record, second XML copy, integration release, printing.
                                ' An exception in any step stops the ones after it, and "OK" is
                                ' then never returned.
                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                ' gravaRetornoEnviaVenda receives the Base64 field and its decoded
                                ' XML, the full raw reply, importaIdOS from the principal form,
                                ' and the client, order, budget, delivery and resend arguments
                                ' unchanged. Any mapping of those values happens inside that call.
                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                ' This call receives decodedString, the same decoded reply XML as
                                ' the earlier save, not xmlDadosVenda, together with the field 8
                                ' key.
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                ' This runs after the records are saved and before printing, with
                                ' the decoded XML and the utilizadoPontuacaoCliente flag, so a
                                ' printing failure happens only after it has already run.
                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                ' The copy count comes from the settings. The check below guards
                                ' against a blank or non-numeric value.
                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                ' IsNumeric rejects blank or text values, which then default to
                                ' one copy. A value such as "3" is kept and later gives three
                                ' prints.
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                ' When imprimeSIMNAO is anything other than 1, nothing prints, but
                                ' the records above are still saved and "OK" is still returned.
                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    ' The loop runs Convert.ToInt32 of the count times: "2" prints
                                    ' two extracts, while "0" or a negative number prints none,
                                    ' because a For from 1 to 0 never runs.
                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        ' Every copy is printed from the same decoded XML plus
                                        ' field 11 of the raw reply. The fourth argument is 0 in
                                        ' every Case.
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                ' "OK" is set only after every step above has finished without
                                ' throwing, and it is the only success value this local path
                                ' produces.
                                retorno = "OK"

                            Else

                                ' On this path nothing is saved or printed here. Whatever
                                ' salvaXmlSatRedeRetorno returns for the raw reply, the decoded
                                ' XML and field 8 becomes the method's result.
                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            ' A reply that has a "|" but a different status in field 1 is handed
                            ' back unchanged, so the caller sees the library's own text.
                            retorno = arrayRetorno

                            ' Only vindoRedeOutroCaixa = 1 writes that reply to the file named by
                            ' nomeArquivoSATREDE. A local sale leaves no log entry here.
                            If vindoRedeOutroCaixa = 1 Then
                                ' gravaLogRetornoSATREDE is called on the configuracoesPDV type,
                                ' not on the settings object read above.
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        ' A reply without any separator is returned exactly as received, and it is
                        ' logged under the same condition as the status failure above.
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-ELGIN"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' This Case loads two files from its own folder, dllsat.dll and then zlib.dll,
                    ' both before EnviarDadosVenda is called.
                    Dim X = ElginSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll")
                    ' After this line, X holds the handle of the second library and the first
                    ' handle is no longer referenced.
                    X = ElginSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\zlib.dll")

                    ' LoadLibrary runs again on every sale. For a module that is already loaded,
                    ' Windows only raises its reference count and returns the same handle, so
                    ' repeated sales do not reload the file.
                    Dim retornoDLL = ElginSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        ' As in the first Case, a different status leaves retorno equal to the
                        ' reply and skips every save.
                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-DIMEP"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' The same pair of file names as in the previous Case is loaded here, but each
                    ' file comes from this Case's own folder.
                    Dim X = DimepSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\dllsat.dll")
                    X = DimepSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\zlib.dll")

                    Dim retornoDLL = DimepSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        ' The status test compares text, not a number, so a field such as "6000"
                        ' without the leading zero does not match and is returned as an error.
                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-KRYPTUS"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' This Case needs a single file, SAT.dll, from its own folder.
                    Dim X = KryptusSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll")

                    Dim retornoDLL = KryptusSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    ' Variables declared with Dim inside a Case are scoped to that Case, which is
                    ' why every Case can reuse the names DiretorioSAT, X and arrayRetorno.
                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        ' Field 11 is read only when printing is requested. With
                                        ' imprimeSIMNAO = 0, an accepted reply with only nine
                                        ' fields still finishes and returns "OK".
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-TANCA"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' This Case loads SAT.dll as well, but from its own folder; only the folder
                    ' separates it from the earlier Case's file of the same name.
                    Dim X = TancaDLL.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll")

                    Dim retornoDLL = TancaDLL.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        ' The String "|" is converted to the Char '|' for Split. Empty fields
                        ' between adjacent pipes keep their positions, so "a||c" still has "c" at
                        ' index 2.
                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-CONTROLID"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' This Case loads libsatid.dll through its own wrapper class.
                    Dim X = ControlID.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_CONTROLID\libsatid.dll")

                    Dim retornoDLL = ControlID.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    ' The conversion copies the text into a managed String; the native buffer
                    ' behind retornoDLL is not released by this method.
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                ' The copy count is read only after a reply is accepted, so an
                                ' unusable setting never delays a rejected reply from being
                                ' returned.
                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-SWEDA"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' SATDLL.dll from this Case's folder is the only library it loads.
                    Dim X = SwedaSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_SWEDA\SATDLL.dll")

                    Dim retornoDLL = SwedaSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            ' Example: with vindoRedeOutroCaixa = 2, an accepted reply goes to
                            ' salvaXmlSatRedeRetorno, but a rejected one is returned without a log
                            ' write, because logging needs exactly 1.
                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-NITERE"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' dllsat.dll is loaded alone here, unlike the two-file Cases that also load
                    ' zlib.dll.
                    Dim X = NitereSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll")

                    Dim retornoDLL = NitereSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                ' Example: a QtdViasImpressaoCupom of "abc" fails IsNumeric and
                                ' becomes 1, so exactly one extract prints when imprimeSIMNAO is
                                ' 1.
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-EPSON"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' This Case loads only dllsat.dll from its own folder.
                    Dim X = EpsonSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_EPSON\dllsat.dll")

                    Dim retornoDLL = EpsonSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            ' When the status is accepted but field 6 holds non-Base64 text, the
                            ' FormatException thrown here leaves only the file written by
                            ' gravaXmlUltimoXMLEnviado behind.
                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-URANO"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    ' The folder loaded here is the same one the next Case loads its library from.
                    Dim X = UranoSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll")

                    Dim retornoDLL = UranoSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If

                Case "SAT-GERTEC"

                    Dim DiretorioSAT = AppDomain.CurrentDomain.BaseDirectory
                    Dim X = GertecSAT.LoadLibrary(DiretorioSAT & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll") 'ja que a urano utiliza essa dll

                    ' The wrapper for this Case receives the same three arguments as every other
                    ' Case, and its reply is handled identically.
                    Dim retornoDLL = GertecSAT.EnviarDadosVenda(numeroSecao, codigoAtivacao, xmlDadosVenda)
                    Dim retornoConsultaServico = Marshal.PtrToStringAnsi(retornoDLL)

                    Dim arrayRetorno = retornoConsultaServico

                    If arrayRetorno.IndexOf("|") >= 0 Then

                        If arrayRetorno.Split("|")(1) = "06000" Then

                            Dim retornoSEFAZ As String = arrayRetorno.Split("|")(6)

                            Dim data As Byte() = Convert.FromBase64String(retornoSEFAZ)
                            Dim decodedString As String = Encoding.UTF8.GetString(data)

                            If vindoRedeOutroCaixa = 0 Then

                                gravaTXTRetornoEnviaVenda(arrayRetorno.Split("|")(8), arrayRetorno)

                                gravaXmlLocalRetornoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                gravaRetornoEnviaVenda(numeroCupomReenvio, retornoSEFAZ, decodedString, arrayRetorno, principal.importaIdOS, idCliente, idPedidoERP, idPedidoFilial, dadosOrcamento, dadosEntrega, idOrcamentoLocal, numeroCupomReenvioTipo, numeroCupomReenvioData)
                                gravaXmlLocalEnviadoSEFAZ(decodedString, arrayRetorno.Split("|")(8))

                                liberaIntegracaoAtualizacaNumeroCupom(decodedString, utilizadoPontuacaoCliente)

                                Dim qtdViasImpressasCupom = configuracoes.QtdViasImpressaoCupom
                                If Not IsNumeric(qtdViasImpressasCupom) Then
                                    qtdViasImpressasCupom = 1
                                End If

                                If imprimeSIMNAO = 1 Then 'imprime o extrato

                                    For cont = 1 To Convert.ToInt32(qtdViasImpressasCupom)
                                        imprimeExtratoVenda(decodedString, arrayRetorno.Split("|")(11), idCliente, 0, idOrcamentoLocal, idPedidoERP)
                                    Next

                                End If

                                retorno = "OK"
                            Else

                                retorno = salvaXmlSatRedeRetorno(arrayRetorno, decodedString, arrayRetorno.Split("|")(8))

                            End If
                        Else

                            retorno = arrayRetorno

                            If vindoRedeOutroCaixa = 1 Then
                                configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                            End If
                        End If

                    Else
                        retorno = arrayRetorno
                        If vindoRedeOutroCaixa = 1 Then
                            configuracoesPDV.gravaLogRetornoSATREDE(nomeArquivoSATREDE, arrayRetorno)
                        End If
                    End If
            End Select

        End If

        ' The possible results are "OK" after local processing, the salvaXmlSatRedeRetorno result
        ' for a non-zero vindoRedeOutroCaixa, the raw reply for a rejected or separator-less
        ' answer, the rebuild message, or "" when no Case matched.
        Return retorno
    End Function

End Class
