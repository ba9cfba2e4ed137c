' Queries the operating status of the configured fiscal device and resends coupon XML files that
' were already authorized to the integration web service. The status query picks one native
' wrapper by the configured model name. It loads that wrapper's libraries from a folder under the
' application base directory, then passes a session number and the activation code. The resend
' routine reads the XML files of one year-month folder and rebuilds a CFeSatFiscal record from
' each file's nodes. Each record is serialized and sent in its own call, and one dialog at the end
' reports the count and any messages. Both paths read settings from the open form named principal.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class CFeSatFiscal
    Inherits frente_caixa.acessaBancos



    ''' <summary>
    ''' Returns the raw text the device library gives back, or the default text when the model name
    ''' matches none of the branches. Each branch repeats the same steps: load the library, take a
    ''' session number and the activation code, call the library, and copy the returned ANSI string.
    ''' </summary>
    Private Function ConsultarStatusOperacionalPrivate()
        Dim _respostaSatBema As String = "SEM DADOS DO SAT"
        ' The model name comes from listaConfiguracoesPDV, while the session number and activation
        ' code come from the principal form's configPDV.
        Dim configuracoesPDV As New configuracoesPDV
        configuracoesPDV = configuracoesPDV.listaConfiguracoesPDV
        ' Application.OpenForms gives Nothing when no form named principal is open, and every
        ' branch then fails on principal.configPDV.
        Dim principal As principal = Application.OpenForms("principal")
        Dim nomeImpressoraFiscal As String = configuracoesPDV.NomeImpressoraFiscal
        ' Under Option Compare Text this equality ignores case, so a model name stored in lower
        ' case still selects the branch.
        If nomeImpressoraFiscal = "SAT-BEMATECH" Then
            ' geraNumeroSessaoSatFiscal supplies the session number on each call.
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = BemaSatDLL.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            ' PtrToStringAnsi copies the native null-terminated text into a managed string; a zero
            ' pointer gives Nothing, and that Nothing is what the function returns.
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-ELGIN" Then
            Dim caminhoDLL As String
            ' The path is built from the application base directory, so the library must sit in
            ' this subfolder beside the executable.
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\dllsat.dll"
            ElginSAT.LoadLibrary(caminhoDLL)
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_ELGIN\zlib.dll"
            ' The zlib.dll from the same folder is loaded as well before the status call.
            ElginSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = ElginSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-DIMEP" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\dllsat.dll"
            DimepSAT.LoadLibrary(caminhoDLL)
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_DIMEP\zlib.dll"
            DimepSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = DimepSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-KRYPTUS" Then
            Dim caminhoDLL As String
            ' This model loads a single library file and no zlib.dll.
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_KRYPTUS\SAT.dll"
            KryptusSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = KryptusSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-TANCA" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_TANCA\SAT.dll"
            TancaDLL.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = TancaDLL.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-CONTROLID" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_CONTROLID\libsatid.dll"
            ControlID.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = ControlID.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-SWEDA" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_SWEDA\SATDLL.dll"
            SwedaSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = SwedaSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-NITERE" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_NITERE\dllsat.dll"
            NitereSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = NitereSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-EPSON" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_EPSON\dllsat.dll"
            EpsonSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = EpsonSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-URANO" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll"
            UranoSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = UranoSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        ElseIf nomeImpressoraFiscal = "SAT-GERTEC" Then
            Dim caminhoDLL As String
            caminhoDLL = System.AppDomain.CurrentDomain.BaseDirectory & "\DLL_IMPRESSORAS_FISCAIS\SAT_URANO\dllsat.dll"
            GertecSAT.LoadLibrary(caminhoDLL)
            Dim nSessao As Integer = principal.configPDV.geraNumeroSessaoSatFiscal
            Dim codigoAtivacao As String = principal.configPDV.SatFiscalCodigoAtivacao
            Dim ptrResult As IntPtr = GertecSAT.ConsultarStatusOperacional(nSessao, codigoAtivacao)
            Dim resultString As String = Marshal.PtrToStringAnsi(ptrResult)
            _respostaSatBema = resultString
        End If
        ' The result is the device's text unchanged, or the default text.
        Return _respostaSatBema
    End Function
    ''' <summary>
    ''' Public entry point that only forwards to the private routine.
    ''' </summary>
    Public Sub listaCFEDiretorio(ByVal anoMes As String)
        listaCFEDiretorioPrivate(anoMes)
    End Sub
    ''' <summary>
    ''' Lista formato xml gravado em SAT_FISCAL_XML_AUTORIZACAO_RETORNADO
    ''' garantir que o cupom foi gravado em SAT_FISCAL_XML_AUTORIZACAO_RETORNADO antes de chamar o metodo
    ''' </summary>
    ''' <param name="anoMes">AAAAMM</param>
    Private Sub listaCFEDiretorioPrivate(ByVal anoMes As String)
        ' Messages from all files gather here, each on its own line, and the final dialog shows
        ' them.
        Dim mensagemRetorno As String = ""
        Dim cuponsEnviados As Integer = 0
        Try
            ' anoMes names a subfolder: year digits then month digits.
            Dim diretorio As String = System.AppDomain.CurrentDomain.BaseDirectory & "\SAT_FISCAL_XML_AUTORIZACAO_RETORNADO\" & anoMes
            ' When the folder is missing, nothing is sent and the dialog reports zero.
            If Directory.Exists(diretorio) Then
                Dim dir As New IO.DirectoryInfo(diretorio)
                Dim arquivosXML As IO.FileInfo() = dir.GetFiles("*.xml")

                For Each arquivo As IO.FileInfo In arquivosXML
                    Dim fileXMLCupom As New Xml.XmlDocument
                    ' A file that is not well-formed XML throws here. The outer Catch then ends
                    ' the whole loop and replaces every message gathered so far with that
                    ' exception text.
                    fileXMLCupom.Load(arquivo.FullName)

                    Dim principal As principal = Application.OpenForms("principal")

                    ' A fresh record is built for each file with fixed markers: status 06000,
                    ' equipment ENVIO-MANUAL and zeroed local ids. The other fields come from the
                    ' file.
                    Dim cfg As New CFeSatFiscal
                    cfg.IdRegistroLocal = 0
                    cfg.CupomCriptografado = ""
                    cfg.Equipamento = "ENVIO-MANUAL"
                    cfg.Sessao = 0
                    cfg.Status = "06000"
                    cfg.IdOs = 0
                    cfg.IdPedidoERP = 0
                    cfg.IdPedidoFilial = 0
                    cfg.IdOrcamentoLocal = 0
                    cfg.EntregaLocalDados = ""
                    cfg.OrcamentoLocalDados = ""
                    ' Convert.ToInt32 throws on a missing or non-numeric nCFe, which also stops
                    ' processing of the later files.
                    cfg.IdCupom = Convert.ToInt32(fileXMLCupom.SelectSingleNode("/CFe/infCFe/ide/nCFe").InnerText)
                    cfg.IdOrganizacao = principal.configPDV.IdOrganizacao
                    cfg.IdFilial = principal.configPDV.IdFilial
                    ' The key is the Id attribute of the first infCFe element.
                    cfg.Chave = fileXMLCupom.GetElementsByTagName("infCFe").Item(0).Attributes("Id").InnerText
                    ' If the dest node is absent, element1 is Nothing and the next line throws
                    ' into the outer Catch.
                    Dim element1 As Xml.XmlElement = CType(fileXMLCupom.SelectSingleNode("/CFe/infCFe/dest"), Xml.XmlElement)
                    ' The document number is taken only when exactly one CPF or exactly one CNPJ
                    ' exists; otherwise CPFCNPJ keeps its default.
                    If element1.GetElementsByTagName("CPF").Count = 1 Then
                        cfg.CPFCNPJ = fileXMLCupom.SelectSingleNode("/CFe/infCFe/dest/CPF").InnerText()
                    ElseIf (element1.GetElementsByTagName("CNPJ").Count = 1) Then
                        cfg.CPFCNPJ = fileXMLCupom.SelectSingleNode("/CFe/infCFe/dest/CNPJ").InnerText()
                    End If
                    cfg.CupomDecriptografado = fileXMLCupom.OuterXml
                    Dim data As String = fileXMLCupom.SelectSingleNode("/CFe/infCFe/ide/dEmi").InnerText
                    Dim hora As String = fileXMLCupom.SelectSingleNode("/CFe/infCFe/ide/hEmi").InnerText
                    ' dEmi is read as eight digits, AAAAMMDD, and reordered as DD/MM/AAAA.
                    Dim dataFormatada As String = Mid(data, 7, 2) & "/" & Mid(data, 5, 2) & "/" & Mid(data, 1, 4)
                    ' hEmi is read as HHMMSS, so 093015 becomes 09:30:15.
                    Dim horaFormatada As String = Mid(hora, 1, 2) & ":" & Mid(hora, 3, 2) & ":" & Mid(hora, 5, 2)
                    cfg.DataCFeFormatada = dataFormatada & " " & horaFormatada
                    cfg.DataHoraEnvioWebService = Date.Now
                    ' The raw digits are joined without separators: eight date digits plus 093015
                    ' give a 14-digit stamp. The relative path still resolves from the document
                    ' root.
                    cfg.DataHoraTimeStamp = fileXMLCupom.SelectSingleNode("CFe/infCFe/ide/dEmi").InnerText & fileXMLCupom.SelectSingleNode("CFe/infCFe/ide/hEmi").InnerText
                    cfg.DataRegistroBDLocal = dataFormatada & " " & horaFormatada
                    cfg.LiteralStatus = "Emitido com sucesso + conteúdo notas"
                    cfg.NumeroSerieEquipamentoSat = fileXMLCupom.SelectSingleNode("/CFe/infCFe/ide/nserieSAT").InnerText
                    cfg.AssinaturaQRCodeCriptografado = fileXMLCupom.SelectSingleNode("/CFe/infCFe/ide/assinaturaQRCODE").InnerText
                    ' The decimal point becomes a comma, so 12.50 becomes 12,50.
                    cfg.ValorTotal = fileXMLCupom.SelectSingleNode("/CFe/infCFe/total/vCFe").InnerText.Replace(".", ",")
                    cfg.DataCupom = cfg.DataCFeFormatada
                    cfg.NumeroCaixa = Convert.ToInt32(fileXMLCupom.SelectSingleNode("/CFe/infCFe/ide/numeroCaixa").InnerText)
                    cfg.RetornoCompletoEnviaVenda = fileXMLCupom.OuterXml
                    ' serializaCuponsParaIntegracao takes a list, so each record goes into a
                    ' single-item list and each file is sent in its own call.
                    Dim l As New List(Of CFeSatFiscal)
                    l.Add(cfg)
                    Dim str As String = serializaCuponsParaIntegracao(l)
                    Dim u As ServiceReferenceCFe.cfeSoapClient
                    ' A new client is created per file, using the endpoint configured on the
                    ' principal form.
                    u = New ServiceReferenceCFe.cfeSoapClient("cfeSoap", principal.configPDV.EndPointCFE)
                    Dim retornoIntegracao As String
                    Try
                        retornoIntegracao = u.incluiCupons(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, My.Forms.principal.configPDV.UserWS, My.Forms.principal.configPDV.PassWS, str, cfg.NumeroCaixa, "", 0, 0, 0, 0, 0, "", "", 0, "", "")
                    Finally
                        ' Close on a faulted channel throws, so a faulted client is aborted
                        ' instead. This runs even when the call throws, and that exception then
                        ' reaches the outer Catch.
                        If u.State = System.ServiceModel.CommunicationState.Faulted Then u.Abort() Else u.Close()
                    End Try
                    ' A numeric reply of 0 or 1 counts as sent. Any other number adds a generic
                    ' error line, and text that is not numeric is appended as received.
                    If IsNumeric(retornoIntegracao) Then
                        If retornoIntegracao = 0 Or retornoIntegracao = 1 Then
                            cuponsEnviados += 1
                        Else
                            retornoIntegracao = -1
                            If mensagemRetorno <> "" Then
                                mensagemRetorno = mensagemRetorno & vbNewLine
                            End If
                            mensagemRetorno = mensagemRetorno & "Erro ao enviar cupom"
                        End If
                    Else
                        If mensagemRetorno <> "" Then
                            mensagemRetorno = mensagemRetorno & vbNewLine
                        End If
                        mensagemRetorno = mensagemRetorno & retornoIntegracao
                    End If

                Next
            End If
        Catch ex As Exception
            mensagemRetorno = ex.Message
        End Try

        ' One dialog per run shows the count always, and the messages only when some were
        ' gathered.
        MsgBox("Envios processados: " & cuponsEnviados.ToString & IIf(mensagemRetorno <> "", vbNewLine & mensagemRetorno, ""), MsgBoxStyle.Information, "Resultado")
    End Sub


    ''' <summary>
    ''' Holds only a file name, through one property.
    ''' </summary>
    Public Class contaEnviosSATRede
        Private _nomeArquivo As String
        Public Property NomeArquivo() As String
            Get
                Return Me._nomeArquivo
            End Get
            Set(ByVal value As String)
                Me._nomeArquivo = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The integer values 0 and 1 choose the active coupon or the cancellation as the target.
    ''' </summary>
    Public Enum DestinoGeracaoIMAGESQRCODEEBAR As Integer
        CUPOMATIVO = 0
        CANCELAMENTO = 1
    End Enum
End Class
