' Handles three SAT fiscal tasks for this register. First, it picks up cancellation replies that a
' shared network SAT server drops into a per-register folder: each reply's Base64 XML is decoded,
' recorded to a text file and the local database, then the reply is deleted and a cancellation
' receipt is printed. Second, it moves sale item rows between fiscal ('NF') and non-fiscal ('FF')
' receipt states. Third, it picks the model's native library from configuration and asks the
' device for its operational status, turning the connection field into a warning. The code shares
' the open main form's configPDV, which supplies the server path, register number, session numbers
' and activation code. Option Compare Text makes string comparisons in this file, such as the
' Select Case on the model name and the status checks, case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Net.Http
Imports System.Text.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports BrokerBLLPlugNotasClient.PropostasBSClient
Imports DevComponents.DotNetBar.Controls
Imports IntegracaoApiErp.mod_tanca
Imports iTextSharp.text
Imports Newtonsoft.Json
Imports PdfiumViewer
Imports STMFiscalizadorCliente.Properties
Imports ZXing
Partial Public Class CFeSatFiscal
    Inherits acessaBancos
    ''' <summary>
    ''' Has no declared return type, so it returns Object. It returns 1 when there is nothing to
    ''' process or the folder is missing. When files exist, it returns the result of the last delete
    ''' call that ran, or 0 when no file passed both writes.
    ''' </summary>
    Private Function trataRetornoCancelamentoSATRedePrivate()

        Dim retornoOK As Integer = 0

        ' Needs the form named "principal" to be open; otherwise OpenForms yields Nothing and
        ' reading configPDV on the next line throws.
        Dim frm_principal As frente_caixa.principal = Application.OpenForms("principal")

        '-----------------------------------------------------------
        'PEGA ARQUIVOS DE RETORNO DO SAT SERVER NO DIRETORIO PARA TRATAR

        Dim diretorioRetorno As String = frm_principal.configPDV.SatServerCaminhoRede & "\SAT-SERVER\CANCELAMENTO_ENVIA_RECEBE\" & frm_principal.configPDV.NumeroCaixa

        ' Each register reads only its own subfolder: for NumeroCaixa 3 the path ends in
        ' ...\SAT-SERVER\CANCELAMENTO_ENVIA_RECEBE\3. Other registers' replies are never touched.
        If IO.Directory.Exists(diretorioRetorno) Then

            Dim diretorioRetornoInfo As New System.IO.DirectoryInfo(diretorioRetorno)
            ' Only top-level .txt files are read, and GetFiles does not promise any order, so
            ' replies may be handled in any sequence.
            Dim arquivosRetorno As IO.FileInfo() = diretorioRetornoInfo.GetFiles("*.txt")

            If arquivosRetorno.Length > 0 Then

                'REALIZA LEITURA DE CADA ARQUIVO DE RETORNO DO SAT SERVER
                For Each arquivo In arquivosRetorno

                    ' The reader is closed right after reading so the file is not held open when
                    ' the delete step runs later in the same pass.
                    Dim srABRE As New IO.StreamReader(arquivo.FullName)
                    Dim arquivoString As String = srABRE.ReadToEnd

                    srABRE.Close()
                    srABRE.Dispose()

                    ' The reply is pipe-separated. Field 6 holds the Base64 XML, and field 11 is
                    ' passed to the printer call below. A reply with fewer fields throws here and
                    ' nothing catches it, so the loop stops and the remaining files wait for a
                    ' later call.
                    Dim xmlCupom As String = arquivoString.Split("|")(6)

                    'DECODIFICA XML DO RETORNO EM BASE64
                    Dim bytes = Convert.FromBase64String(xmlCupom)
                    ' Convert.FromBase64String throws FormatException on malformed Base64, and
                    ' LoadXml throws on invalid XML. Either one ends the pass the same way.
                    Dim xmlDecode As String = Text.Encoding.UTF8.GetString(bytes)

                    Dim docRetornoImpresso As New Xml.XmlDocument
                    docRetornoImpresso.LoadXml(xmlDecode)

                    ' The file name is read as "<name>-<sale number>.<ext>". For example,
                    ' "ABC-4567.txt" gives numeroVenda 4567 here and nomeArquivo "ABC" two lines
                    ' below. A name without "-" or with a non-numeric second part throws.
                    Dim numeroVenda As Integer = arquivo.Name.Split(".")(0).Split("-")(1)
                    ' The register number stored in the database comes from the XML numeroCaixa
                    ' node, not from the folder name. If the node is missing, SelectSingleNode
                    ' returns Nothing and InnerText throws.
                    Dim caixaRetorno As Integer = docRetornoImpresso.SelectSingleNode("/CFeCanc/infCFe/ide/numeroCaixa").InnerText
                    Dim nomeArquivo As String = arquivo.Name.Split(".")(0).Split("-")(0)

                    ' "AndAlso" skips the database write when the text write fails. The file is
                    ' deleted and its receipt printed only when both succeed, so a file that stays
                    ' in the folder is handled and printed on a later call.
                    If gravaTXTRetornoCancelamento(nomeArquivo, arquivoString) = "1" AndAlso gravaBDLocalInformacoesCancelamento(numeroVenda, nomeArquivo, arquivoString, caixaRetorno) = 1 Then
                        ' The delete comes before printing. If printing fails, the reply is
                        ' already gone and will not be printed again on a later call.
                        retornoOK = excluiTXT_OU_XML_SatRedeRetornadoTratado(arquivo.FullName)

                        'IMPRIME O CUPOM
                        imprimeExtratoCancelamento(numeroVenda, xmlDecode, arquivoString.Split("|")(11))
                    End If

                Next

            Else

                ' An empty folder counts as success because nothing is pending.
                retornoOK = 1

            End If

        Else

            ' A missing folder also returns 1, so callers do not see it as a failure; the only
            ' trace is the local log line.
            retornoOK = 1
            configuracoesPDV.gravaLogLocal("DIRETORIO DE RETORNO NO CAIXA DOS SAT CANCELAMENTO NO SAT SERVER INVÁLIDO")

        End If


        ' The value reflects only the last processed file, not the whole batch.
        Return retornoOK

    End Function

    'UPDATES ESPECIFICOS PARA RECOMPOSIÇÃO E CAICA EM CONTINGÊNCIA
    '------------------------------------------------------------------------------
    Public Function updateControleSatTICKETparaFISCAL(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal caixa As Integer) As Integer

        ' Thin public entry point that passes its arguments straight to the private implementation
        ' and returns its result unchanged.
        Return updateControleSatTICKETparaFISCALPrivate(controleAtualizacaoCupom, numeroCupom, caixa)

    End Function
    ''' <summary>
    ''' Turns the fiscal items of one receipt into non-fiscal ones. Rows on the given register with
    ''' tipo_cupom 'NF' and cupom_fiscal equal to numeroCupom become cupom_fiscal 0, tipo_cupom 'FF'
    ''' and sat_fiscal 1. It returns the number of rows changed, 0 when none match, or -1 on any
    ''' database error.
    ''' </summary>
    Private Function updateControleSatTICKETparaFISCALPrivate(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal caixa As Integer) As Integer

        Dim linhasAfetadas As Integer


        ' The connection is opened only inside the Try, so any failure, including on open, ends up
        ' as -1 rather than an exception.
        Using connection As New SqlConnection(stringConSQL)
            '   muda cupom pra false
            Dim queryUpdateVENDAS As String = "UPDATE vendas_itens SET cupom_fiscal =0, tipo_cupom ='FF', sat_fiscal =1 "
            queryUpdateVENDAS = queryUpdateVENDAS & "WHERE cupom_fiscal =@numeroCupom AND tipo_cupom ='NF' AND numero_caixa =@caixa"

            Dim commandAtualizaPRODUTO_ITENS As New SqlCommand(queryUpdateVENDAS, connection)

            Using comm As SqlCommand = commandAtualizaPRODUTO_ITENS

                ' The SQL text decides which of these parameters are actually used. Because the
                ' values go in as parameters, they are never concatenated into the statement.
                comm.Parameters.AddWithValue("@controleAtualizacaoCupom", controleAtualizacaoCupom)
                comm.Parameters.AddWithValue("@numeroCupom", numeroCupom)
                comm.Parameters.AddWithValue("@caixa", caixa)

                Try
                    connection.Open()
                    linhasAfetadas = comm.ExecuteNonQuery

                Catch ex As Exception
                    ' -1 lets callers tell a database failure apart from a legitimate 0 rows. The
                    ' exception details are not logged or kept.
                    linhasAfetadas = -1
                Finally
                    connection.Close()
                    connection.Dispose()
                End Try
            End Using
        End Using

        Return linhasAfetadas
    End Function
    Public Function updateControleSatSATparaTICKET(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal caixa As Integer) As Integer

        ' Public pass-through to the private implementation below, with the same arguments and
        ' result.
        Return updateControleSatSATparaTICKETPrivate(controleAtualizacaoCupom, numeroCupom, caixa)

    End Function
    ''' <summary>
    ''' Does the reverse move. Rows on the register with tipo_cupom 'FF' and the given
    ''' controle_atualizacao_numero_cupom get cupom_fiscal set to numeroCupom, tipo_cupom 'NF' and
    ''' sat_fiscal 0. For example, controle 55, cupom 120 and caixa 2 turn every 'FF' row with
    ''' controle 55 on register 2 into receipt 120. Rows are picked by control number here but by
    ''' receipt number in the method above, so the two are not exact inverses.
    ''' </summary>
    Private Function updateControleSatSATparaTICKETPrivate(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal caixa As Integer) As Integer

        Dim linhasAfetadas As Integer


        Using connection As New SqlConnection(stringConSQL)
            Dim queryUpdateVENDAS As String = "UPDATE vendas_itens SET cupom_fiscal =@numeroCupom, tipo_cupom ='NF', sat_fiscal =0 "
            queryUpdateVENDAS = queryUpdateVENDAS & "WHERE tipo_cupom ='FF' AND controle_atualizacao_numero_cupom =@controleAtualizacaoCupom AND numero_caixa =@caixa"

            Dim commandAtualizaPRODUTO_ITENS As New SqlCommand(queryUpdateVENDAS, connection)

            Using comm As SqlCommand = commandAtualizaPRODUTO_ITENS

                comm.Parameters.AddWithValue("@controleAtualizacaoCupom", controleAtualizacaoCupom)
                comm.Parameters.AddWithValue("@numeroCupom", numeroCupom)
                comm.Parameters.AddWithValue("@caixa", caixa)

                Try
                    connection.Open()
                    ' Returns the affected row count, so 0 means no 'FF' rows carried that control
                    ' number on this register.
                    linhasAfetadas = comm.ExecuteNonQuery

                Catch ex As Exception
                    ' Same convention as the other update: -1 for any exception, with the cause
                    ' discarded.
                    linhasAfetadas = -1
                Finally
                    connection.Close()
                    connection.Dispose()
                End Try
            End Using
        End Using

        Return linhasAfetadas
    End Function
    Public Function verificaComunicacaoSAT()
        ' Public pass-through. The result is "OK", a multi-line warning, or the device's raw
        ' reply, returned as Object because no type is declared.
        Return verificaComunicacaoSATPrivate()
    End Function
    Private Function verificaComunicacaoSATPrivate()

        ' Stays "OK" when the device reports a connection, and also when the configured model
        ' matches none of the cases below, so models outside this list are never queried.
        Dim retornoMSGErroComunicaoSAT As String = "OK"

        ' The model name comes from a fresh configuration read, while the session number and
        ' activation code below come from the main form's configPDV. Both sources must agree for
        ' the right device to be queried.
        Dim config_pdv As New configuracoesPDV
        config_pdv = config_pdv.listaConfiguracoesPDV
        Dim frm_principal As frente_caixa.principal = Application.OpenForms("principal")
        ' Each case follows the same steps: obtain a session number and activation code, call
        ' ConsultarStatusOperacional, split the reply on "|", and check field 13. Because of
        ' Option Compare Text, the model name matches regardless of letter case.
        Select Case config_pdv.NomeImpressoraFiscal
            Case "SAT-BEMATECH"
                Dim ponteiroRetorno As IntPtr
                ' A new session number is requested for each query.
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ' The native call returns a pointer to an ANSI string, which PtrToStringAnsi turns
                ' into a managed string for parsing.
                ponteiroRetorno = BemaSatDLL.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                ' Field 13 of the pipe-separated status reply is the one checked for a lack of
                ' connection.
                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' A reply with fewer fields, such as an error reply, skips the check and is
                ' returned raw so the caller can show the device's own text.
                If retornoVerf.Length >= 13 Then

                    ' Under Option Compare Text this comparison also ignores case. Any value other
                    ' than NAO_CONECTADO leaves the result as "OK".
                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        ' Builds the warning as a header, a blank line, the no-connection message,
                        ' another blank line and the blocking notice; each pair of vbNewLine
                        ' produces one empty line.
                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    ' Passes the device text through unchanged in place of "OK".
                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If

            ' From this branch on, each model first loads its native library from the application
            ' folder under DLL_IMPRESSORAS_FISCAIS\<model subfolder> and then queries it. This
            ' branch also loads zlib.dll, but only if the file exists.
            Case "SAT-ELGIN"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll"
                ElginSAT.LoadLibrary(local)
                If System.IO.File.Exists(dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\zlib.dll") Then
                    local = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\zlib.dll"
                    ElginSAT.LoadLibrary(local)
                End If

                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ' Pointer conversion and call are combined in one expression. The parsing that
                ' follows matches the first branch.
                Dim retornoStatusSAT As String = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(ElginSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao))

                Dim retornoVerfElgin As String() = retornoStatusSAT.Split("|")

                ' Same field-count guard, field 13 check and raw-reply fallback as the first
                ' branch.
                If retornoVerfElgin.Length >= 13 Then

                    If retornoVerfElgin(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoStatusSAT

                End If

            ' This branch loads zlib.dll right after dllsat.dll without checking that it exists,
            ' unlike the branch above.
            Case "SAT-DIMEP"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\dllsat.dll"
                DimepSAT.LoadLibrary(local)
                local = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\zlib.dll"
                DimepSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ' The session number and activation code again come from the main form's
                ' configPDV, just as in every other branch.
                ponteiroRetorno = DimepSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Identical parsing and warning text to the other branches. A change to the
                ' message has to be repeated in every case.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If

            ' This model loads a single SAT.dll and no zlib.
            Case "SAT-KRYPTUS"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll"
                KryptusSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = KryptusSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same guard and field 13 test as the other branches.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If

            ' This branch also loads a single SAT.dll, from its own subfolder.
            Case "SAT-TANCA"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll"
                TancaDLL.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = TancaDLL.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same parsing rules: too few fields gives the raw reply, and NAO_CONECTADO in
                ' field 13 gives the warning.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If

            ' This branch's library file is libsatid.dll rather than dllsat.dll.
            Case "SAT-CONTROLID"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_CONTROLID\libsatid.dll"
                ControlID.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = ControlID.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same guard and check as the other branches.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If


            ' This branch loads SATDLL.dll.
            Case "SAT-SWEDA"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_SWEDA\SATDLL.dll"
                SwedaSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = SwedaSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same field-count guard and field 13 check.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If

            ' This branch loads dllsat.dll from its own subfolder.
            Case "SAT-NITERE"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll"
                NitereSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = NitereSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same parsing and warning construction as the other branches.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If


            ' This branch loads dllsat.dll from its own subfolder.
            Case "SAT-EPSON"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_EPSON\dllsat.dll"
                EpsonSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = EpsonSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same guard and NAO_CONECTADO test.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If


            ' This branch loads dllsat.dll from its own subfolder.
            Case "SAT-URANO"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll"
                UranoSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = UranoSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same parsing and fallback to the raw reply.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If


            ' This branch builds its library path from the same SAT_URANO subfolder used by the
            ' preceding case.
            Case "SAT-GERTEC"

                Dim dir = System.AppDomain.CurrentDomain.BaseDirectory
                Dim local As String = dir & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll"
                GertecSAT.LoadLibrary(local)

                Dim ponteiroRetorno As IntPtr
                Dim numeroSessao As Integer = frm_principal.configPDV.geraNumeroSessaoSatFiscal
                Dim codigoAtivacao As String = frm_principal.configPDV.SatFiscalCodigoAtivacao

                ponteiroRetorno = GertecSAT.ConsultarStatusOperacional(numeroSessao, codigoAtivacao)

                Dim retornoMSGSAT As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ponteiroRetorno)
                Dim retornoSTATUSSAT As String = retornoMSGSAT

                Dim retornoVerf As String() = retornoSTATUSSAT.Split("|")

                ' Same field-count guard and field 13 check as every other case.
                If retornoVerf.Length >= 13 Then

                    If retornoVerf(13) = "NAO_CONECTADO" Then

                        retornoMSGErroComunicaoSAT = "ATENÇÃO!!!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "APARENTENTE O SAT ESTÁ SEM COMUNICAÇÃO COM A SEFAZ, POR FAVOR, VERIFIQUE!"
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & vbNewLine
                        retornoMSGErroComunicaoSAT = retornoMSGErroComunicaoSAT & "EQUIPAMENTO SAT SEM COMUNICAÇÃO A MAIS DE 7 COM A SEFAZ PODE SER BLOQUEADO!"

                    End If

                Else

                    retornoMSGErroComunicaoSAT = retornoMSGSAT

                End If

        End Select

        ' Callers can treat "OK" as the only value that means no message needs to be shown.
        Return retornoMSGErroComunicaoSAT

    End Function
    Public Function consultarStatusOperacional()

        ' Delegates to the private status query in this class and returns its result unchanged.
        Return ConsultarStatusOperacionalPrivate()

    End Function

End Class
