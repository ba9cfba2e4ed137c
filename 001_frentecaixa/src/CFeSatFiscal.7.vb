' Prints SAT coupon receipts through GDI+ and sends locally stored SAT coupons to a SOAP web
' service. ImprimeExtratoCupomSat turns marked-up receipt text into a stream held in the class
' field streamToPrint. It then prints a PrintDocument whose PrintPage handler, pd_PrintPage, reads
' that stream line by line, switches layout on marker prefixes and reuses the class field
' printFont. For integration, enviaCuponsServidorPrivate reads up to 100 rows through
' listaCuponsIntegrarERPWEB and serializes each coupon alone to XML with
' serializaCuponsParaIntegracao. It posts each one through incluiCupons and passes coupons
' answered with a positive number to deletaCupomSatTransmitidoWS; the public methods delegate to
' private twins.
Option Compare Text

Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Xml

Partial Public Class CFeSatFiscal
    Inherits acessaBancos

    ''' <summary>
    ''' Returns 1 when printing was attempted, and -1 when the printer name is empty or any step
    ''' throws. texto holds one printed row per line, some with marker prefixes. It is UTF-8 encoded
    ''' into a memory stream and exposed through the shared streamToPrint field, which pd_PrintPage
    ''' consumes page by page. So the field must be set before Print runs, and it is closed
    ''' afterwards.
    ''' </summary>
    Private Overloads Function ImprimeExtratoCupomSat(texto As String, nomeImpressora As String, nomeDocumento As String) As Integer
        Dim retorno = 1

        Try
            ' In VB a Nothing string compares equal to "", so a Nothing printer name also takes
            ' the -1 branch without touching any printer.
            If nomeImpressora <> "" Then
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(texto)
                ' Stream to read from
                Dim m As New MemoryStream(bytes)

                ' Stream to print from
                streamToPrint = New StreamReader(m)

                ' Print the document
                Dim pdoc As New Drawing.Printing.PrintDocument()
                pdoc.PrinterSettings.PrinterName = nomeImpressora
                ' StandardPrintController sends the pages to the printer without a status dialog.
                pdoc.PrintController = New Drawing.Printing.StandardPrintController()
                If Trim(nomeDocumento) <> "" Then
                    pdoc.DocumentName = Trim(nomeDocumento)
                End If
                ' Print raises this handler once per page, until the handler sets HasMorePages to
                ' False.
                AddHandler pdoc.PrintPage, AddressOf pd_PrintPage
                Try
                    With pdoc
                        ' When the settings are not valid, for example an unknown printer name,
                        ' nothing is printed but retorno stays 1.
                        If .PrinterSettings.IsValid Then
                            .Print()
                        End If
                    End With
                Catch ex As Exception
                    retorno = -1
                Finally
                    pdoc.Dispose()
                    streamToPrint.Close()
                End Try
            Else
                retorno = -1
            End If
        Catch ex As Exception
            retorno = -1
        End Try

        Return retorno
    End Function


    ''' <summary>
    ''' Draws one page of the receipt from streamToPrint. Each stream line is one step of a line
    ''' budget. A marker found anywhere in the line picks its layout: images, centred boxes, header
    ''' lines beside the logo, bold text or a two-column total. Exceptions such as a missing image
    ''' file are not caught here; they leave through Print and make ImprimeExtratoCupomSat return
    ''' -1.
    ''' </summary>
    Public Sub pd_PrintPage(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim fonte = "Lucida Console"

        ' printFont is a class field that survives between pages and calls, so the font left over
        ' from the previous page is disposed before a new 7-point font is made.
        If printFont IsNot Nothing Then printFont.Dispose()
        printFont = New Drawing.Font(fonte, 7, Drawing.FontStyle.Regular)

        ' Calculate the number of lines per page.
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim margemTexto As Single = 0
        Dim tamanhoFonte As Single = 1
        Dim texto As String = Nothing

        ' The budget counts input lines, not real heights, so images and bold lines use one step
        ' each. With a margin height of 900 and a font height of 10, up to 90 input lines go on
        ' this page.
        linesPerPage = ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)

        'verifica se tem uma imagem para o cabecalho
        Dim imagemCabecalho As String = System.AppDomain.CurrentDomain.BaseDirectory + "logo_cupom_sat.jpg"
        ' The logo is looked up next to the executable on every page, so each page starts with it
        ' whenever the file exists.
        Dim existeLogo As Boolean = File.Exists(imagemCabecalho)

        If existeLogo Then
            Using imagemLogo = Image.FromFile(imagemCabecalho)
                ' The logo is scaled to 113 by 75 at the top-left corner. With a logo, header
                ' lines are drawn beside it at x 115, and body text starts 75 units lower.
                ev.Graphics.DrawImage(imagemLogo, 0, yPos, 113, 75)
            End Using
            yPos += 75
        End If

        ' Print each line of the file.
        While count < linesPerPage
            ' Reset to 0 on each line and never changed, so every left-aligned element starts at x
            ' 0.
            margemTexto = 0
            ' Keeps the font in use before this line, so that any branch which replaces printFont
            ' can have the old one disposed at the end of the iteration.
            Dim fonteAnterior As Drawing.Font = printFont
            texto = streamToPrint.ReadLine()

            Dim formatoString As New StringFormat()

            ' Nothing means the stream is exhausted; leaving with texto Nothing makes this the
            ' last page.
            If texto Is Nothing Then
                formatoString.Dispose()
                Exit While
            ElseIf texto.IndexOf("IMGQRCODE-") >= 0 Then
                ' Markers are tested in this order with IndexOf, so the first listed marker
                ' present in the line wins. For image markers, the rest of the line is a file path
                ' loaded as a Bitmap.
                texto = texto.Replace("IMGQRCODE-", "")

                formatoString.LineAlignment = StringAlignment.Center
                Using codigoQr As New Bitmap(texto)
                    ' The QR image is drawn scaled to 155 by 155 at x 60, but yPos moves by the
                    ' bitmap's own pixel height. A 200-pixel image therefore advances 200 units
                    ' while occupying 155.
                    ev.Graphics.DrawImage(codigoQr, 60, yPos, 155, 155)
                    yPos += codigoQr.Height
                End Using
            ElseIf texto.IndexOf("IMGBARRAS-") >= 0 Then
                texto = texto.Replace("IMGBARRAS-", "")
                formatoString.LineAlignment = StringAlignment.Center
                Using codigoBarras As New Bitmap(texto)
                    ev.Graphics.DrawImage(codigoBarras, margemTexto, yPos, 280, 40)
                    yPos += codigoBarras.Height
                End Using
                ' The barcode is drawn 280 by 40; yPos moves by the bitmap height and then back
                ' 30, so a 50-pixel image advances yPos by 20.
                yPos -= 30
            ElseIf texto.IndexOf("RETANGULOCENTRALSEMNEGRITO-") >= 0 Then 'senario especifico para o rodape do retorno SAT
                ' The text is centred horizontally in a 280 by 23 box outlined with a white pen.
                ' The box is built from yPos before it advances, so the text lands at the earlier
                ' position. The following line then starts one font height plus 3 lower.
                texto = texto.Replace("RETANGULOCENTRALSEMNEGRITO-", "")
                ' This replaces printFont; the previous font is disposed after the branch through
                ' the fonteAnterior check.
                printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                stringFormat.LineAlignment = StringAlignment.Near
                stringFormat.Alignment = StringAlignment.Center

                Dim blackLine As New Pen(Color.White)
                Dim drawBrush = New SolidBrush(Color.Black)

                ev.Graphics.DrawRectangle(blackLine, rect)

                yPos += printFont.GetHeight(ev.Graphics)
                yPos += 3
                ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                blackLine.Dispose()
                drawBrush.Dispose()
                stringFormat.Dispose()
            ElseIf texto.IndexOf("RETANGULOCENTRALNEGRITO-") >= 0 Then 'senario especifico para o rodape do cancelamento
                texto = texto.Replace("RETANGULOCENTRALNEGRITO-", "")
                ' Same box layout as the unbolded footer, but with a bold font.
                printFont = New Drawing.Font(fonte, 7, FontStyle.Bold)

                Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                stringFormat.LineAlignment = StringAlignment.Near
                stringFormat.Alignment = StringAlignment.Center

                Dim blackLine As New Pen(Color.White)
                Dim drawBrush = New SolidBrush(Color.Black)

                ev.Graphics.DrawRectangle(blackLine, rect)

                yPos += printFont.GetHeight(ev.Graphics)
                yPos += 3
                ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                blackLine.Dispose()
                drawBrush.Dispose()
                stringFormat.Dispose()
            ElseIf texto.IndexOf("CABECALHO1-") >= 0 Then
                ' With a logo, headers 1 to 6 use an 8-point font at x 115 and fixed y values 0,
                ' 12, 24, 36, 48 and 60. yPos is not advanced, so they fill the band reserved by
                ' the logo.
                If existeLogo Then
                    texto = texto.Replace("CABECALHO1-", "")
                    printFont = New Drawing.Font(fonte, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(
                        texto, printFont, Brushes.Black, 115, 0, formatoString
                    )
                Else
                    texto = texto.Replace("CABECALHO1-", "")
                    printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                    Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                    Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                    stringFormat.LineAlignment = StringAlignment.Near
                    stringFormat.Alignment = StringAlignment.Center

                    Dim blackLine As New Pen(Color.White)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    ev.Graphics.DrawRectangle(blackLine, rect)

                    yPos += printFont.GetHeight(ev.Graphics)
                    ' Without a logo, the header is centred in a 280 by 23 box. The next line
                    ' drops one font height plus 10 when the text exceeds 44 characters, or plus 3
                    ' otherwise: a 50-character header adds 10 and a 30-character one adds 3.
                    yPos += IIf(texto.Length > 44, 10, 3)
                    ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                    blackLine.Dispose()
                    drawBrush.Dispose()
                    stringFormat.Dispose()
                End If
            ElseIf texto.IndexOf("CABECALHO2-") >= 0 Then
                ' Same layout as header 1; only the y offset beside the logo differs.
                If existeLogo Then
                    texto = texto.Replace("CABECALHO2-", "")
                    printFont = New Drawing.Font(fonte, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(
                        texto, printFont, Brushes.Black, 115, 12, formatoString
                    )
                Else
                    texto = texto.Replace("CABECALHO2-", "")
                    printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                    Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                    Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                    stringFormat.LineAlignment = StringAlignment.Near
                    stringFormat.Alignment = StringAlignment.Center

                    Dim blackLine As New Pen(Color.White)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    ev.Graphics.DrawRectangle(blackLine, rect)

                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += IIf(texto.Length > 44, 10, 3)
                    ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                    blackLine.Dispose()
                    drawBrush.Dispose()
                    stringFormat.Dispose()
                End If
            ElseIf texto.IndexOf("CABECALHO3-") >= 0 Then
                If existeLogo Then
                    texto = texto.Replace("CABECALHO3-", "")
                    printFont = New Drawing.Font(fonte, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(
                        texto, printFont, Brushes.Black, 115, 24, formatoString
                    )
                Else
                    texto = texto.Replace("CABECALHO3-", "")
                    printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                    Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                    Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                    stringFormat.LineAlignment = StringAlignment.Near
                    stringFormat.Alignment = StringAlignment.Center

                    Dim blackLine As New Pen(Color.White)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    ev.Graphics.DrawRectangle(blackLine, rect)

                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += IIf(texto.Length > 44, 10, 3)
                    ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                    blackLine.Dispose()
                    drawBrush.Dispose()
                    stringFormat.Dispose()
                End If
            ElseIf texto.IndexOf("CABECALHO4-") >= 0 Then
                If existeLogo Then
                    texto = texto.Replace("CABECALHO4-", "")
                    printFont = New Drawing.Font(fonte, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(
                        texto, printFont, Brushes.Black, 115, 36, formatoString
                    )
                Else
                    texto = texto.Replace("CABECALHO4-", "")
                    printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                    Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                    Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                    stringFormat.LineAlignment = StringAlignment.Near
                    stringFormat.Alignment = StringAlignment.Center

                    Dim blackLine As New Pen(Color.White)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    ev.Graphics.DrawRectangle(blackLine, rect)

                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += IIf(texto.Length > 44, 10, 3)
                    ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                    blackLine.Dispose()
                    drawBrush.Dispose()
                    stringFormat.Dispose()
                End If
            ElseIf texto.IndexOf("CABECALHO5-") >= 0 Then
                If existeLogo Then
                    texto = texto.Replace("CABECALHO5-", "")
                    printFont = New Drawing.Font(fonte, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(
                        texto, printFont, Brushes.Black, 115, 48, formatoString
                    )
                Else
                    texto = texto.Replace("CABECALHO5-", "")
                    printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                    Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                    Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                    stringFormat.LineAlignment = StringAlignment.Near
                    stringFormat.Alignment = StringAlignment.Center

                    Dim blackLine As New Pen(Color.White)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    ev.Graphics.DrawRectangle(blackLine, rect)

                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += IIf(texto.Length > 44, 10, 3)
                    ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                    blackLine.Dispose()
                    drawBrush.Dispose()
                    stringFormat.Dispose()
                End If
            ElseIf texto.IndexOf("CABECALHO6-") >= 0 Then
                If existeLogo Then
                    texto = texto.Replace("CABECALHO6-", "")
                    printFont = New Drawing.Font(fonte, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(
                        texto, printFont, Brushes.Black, 115, 60, formatoString
                    )
                Else
                    texto = texto.Replace("CABECALHO6-", "")
                    printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                    Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                    Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                    stringFormat.LineAlignment = StringAlignment.Near
                    stringFormat.Alignment = StringAlignment.Center

                    Dim blackLine As New Pen(Color.White)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    ev.Graphics.DrawRectangle(blackLine, rect)

                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += IIf(texto.Length > 44, 10, 3)
                    ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                    blackLine.Dispose()
                    drawBrush.Dispose()
                    stringFormat.Dispose()
                End If
            ElseIf texto.IndexOf("CNPJIE") >= 0 Then
                ' The branch is chosen on "CNPJIE" but only "CNPJIE-" is stripped, so the line is
                ' centred with any other occurrence left in the text.
                texto = texto.Replace("CNPJIE-", "")
                printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                Dim rect As New Rectangle(New Point(margemTexto, yPos), New Size(280, 23))
                Dim stringFormat As New StringFormat(StringFormatFlags.NoClip)
                stringFormat.LineAlignment = StringAlignment.Near
                stringFormat.Alignment = StringAlignment.Center

                Dim blackLine As New Pen(Color.White)
                Dim drawBrush = New SolidBrush(Color.Black)

                ev.Graphics.DrawRectangle(blackLine, rect)

                yPos += printFont.GetHeight(ev.Graphics)
                yPos += 3
                ev.Graphics.DrawString(texto, printFont, drawBrush, rect, stringFormat)
                blackLine.Dispose()
                drawBrush.Dispose()
                stringFormat.Dispose()
            ElseIf texto.IndexOf("TEXTONEGRITO-") >= 0 Then
                ' yPos advances first, and LineAlignment Far places the bottom of the text on that
                ' y, so each plain line sits one font height below the previous one.
                texto = texto.Replace("TEXTONEGRITO-", "")
                printFont = New Drawing.Font(fonte, 7, FontStyle.Bold)

                yPos += printFont.GetHeight(ev.Graphics)

                formatoString.LineAlignment = StringAlignment.Far
                ev.Graphics.DrawString(texto, printFont, Brushes.Black, margemTexto, yPos, formatoString)
            ElseIf texto.IndexOf("-TOTALIZADORESRODAPE-") >= 0 Then
                ' The line has the form label-TOTALIZADORESRODAPE-value. Split gives the label at
                ' index 0 and the value at index 2. For "Total-TOTALIZADORESRODAPE-25,90", "Total"
                ' goes at x 0 and "25,90" at x 205 on the same baseline. A hyphen inside the label
                ' shifts which part lands at index 2.
                printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                yPos += printFont.GetHeight(ev.Graphics)

                formatoString.LineAlignment = StringAlignment.Far
                ev.Graphics.DrawString(texto.Split("-")(2), printFont, Brushes.Black, 205, yPos, formatoString)
                ev.Graphics.DrawString(texto.Split("-")(0), printFont, Brushes.Black, margemTexto, yPos, formatoString)

            Else
                ' Any line without a marker is printed as regular 7-point text at the left margin.
                printFont = New Drawing.Font(fonte, 7, FontStyle.Regular)

                yPos += printFont.GetHeight(ev.Graphics)

                formatoString.LineAlignment = StringAlignment.Far
                ev.Graphics.DrawString(texto, printFont, Brushes.Black, margemTexto, yPos, formatoString)
            End If

            ' Disposes the old font only when a branch replaced it. The image branches keep the
            ' current font, and disposing it then would break the next line's drawing.
            If printFont IsNot fonteAnterior Then fonteAnterior.Dispose()
            formatoString.Dispose()
            ' Counts input lines, whatever vertical space they used.
            count += 1
        End While

        ' If more lines exist, print another page.
        If Not (texto Is Nothing) Then
            ' The loop stopped on the budget with a line just printed, so another page is
            ' requested. The next call reads on from the stream's current position, with count
            ' back at 0.
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

    ''' <remarks>
    ''' 
    ''' FUNCOES PARA ENVIO DE CUPONS PARA INTEGRACAO ERP
    ''' 
    ''' </remarks>

    Public Overloads Function listaCuponsIntegrarERPWEB()
        ' The return type is not declared, so the list comes back as Object.
        Return listaCuponsIntegrarERPWEBPrivate()
    End Function

    ''' <summary>
    ''' Reads at most 100 rows of CuponsSatFiscal with no ORDER BY, so the server decides which 100
    ''' are returned. Each row becomes one CFeSatFiscal, with columns copied as text.
    ''' </summary>
    Private Function listaCuponsIntegrarERPWEBPrivate()
        Dim lstCuponsEnvio As New List(Of CFeSatFiscal)


        Using conn = New SqlConnection(stringConSQL)

            Dim sql As String = ""

            sql = "SELECT TOP 100 * FROM CuponsSatFiscal"

            Dim cmd As New SqlCommand(sql, conn)
            Using sqlCmd As SqlCommand = cmd
                With sqlCmd
                    Try
                        conn.Open()
                        Using dr As SqlDataReader = .ExecuteReader()
                            'checa os resultados
                            Do While dr.Read()
                                Dim novoCupom As New CFeSatFiscal
                                novoCupom.IdRegistroLocal = dr("IdRegistro").ToString
                                novoCupom.IdOrganizacao = dr("IdOrganizacao").ToString
                                novoCupom.IdFilial = dr("IdFilial").ToString
                                novoCupom.Chave = dr("Chave").ToString
                                novoCupom.CPFCNPJ = dr("CPFCNPJ").ToString
                                novoCupom.IdCupom = dr("Cupom").ToString
                                novoCupom.CupomCriptografado = dr("CupomCriptografado").ToString
                                novoCupom.CupomDecriptografado = dr("CupomDecriptografado").ToString
                                novoCupom.DataCFeFormatada = dr("DataCFeFormatada").ToString
                                ' Stamped with the moment of reading, not taken from a column.
                                novoCupom.DataHoraEnvioWebService = Date.Now
                                novoCupom.DataHoraTimeStamp = dr("DataHoraTimeStamp").ToString
                                novoCupom.DataRegistroBDLocal = dr("DataRegistro").ToString
                                novoCupom.Equipamento = dr("Equipamento").ToString
                                novoCupom.LiteralStatus = dr("LiteralStatus").ToString
                                novoCupom.NumeroSerieEquipamentoSat = dr("NumeroSerieEquipamentoSat").ToString
                                novoCupom.AssinaturaQRCodeCriptografado = dr("QRCodeCriptografado").ToString
                                novoCupom.Sessao = dr("Sessao").ToString
                                novoCupom.Status = dr("Status").ToString
                                novoCupom.ValorTotal = dr("ValorTotal").ToString
                                ' Filled from the same column as DataCFeFormatada.
                                novoCupom.DataCupom = dr("DataCFeFormatada").ToString
                                novoCupom.NumeroCaixa = dr("NumeroCaixa").ToString
                                novoCupom.RetornoCompletoEnviaVenda = dr("RetornoEnviaVenda").ToString
                                ' A DBNull becomes "" through ToString and fails IsNumeric, so
                                ' null or non-numeric ids become 0. Numeric text is converted on
                                ' assignment; the same guard applies to the other id fields below.
                                novoCupom.IdOs = IIf(IsNumeric(dr("IdOs").ToString), dr("IdOs").ToString, 0)
                                novoCupom.EntregaLocalIdCliente = IIf(IsNumeric(dr("IdClienteEntrega").ToString), dr("IdClienteEntrega").ToString, 0)
                                novoCupom.IdPedidoERP = IIf(IsNumeric(dr("IdPedidoERP").ToString), dr("IdPedidoERP").ToString, 0)
                                novoCupom.IdPedidoFilial = IIf(IsNumeric(dr("IdPedidoFilial").ToString), dr("IdPedidoFilial").ToString, 0)
                                novoCupom.EntregaLocalDados = dr("DadosEntrega").ToString
                                novoCupom.OrcamentoLocalDados = dr("DadosOrcamento").ToString
                                novoCupom.IdOrcamentoLocal = IIf(IsNumeric(dr("IdOrcamentoLocal").ToString), dr("IdOrcamentoLocal").ToString, 0)
                                novoCupom.NumeroCupomReenvio = IIf(IsNumeric(dr("NumeroCupomReenvio").ToString), dr("NumeroCupomReenvio").ToString, 0)
                                novoCupom.NumeroCupomReenvioTipo = dr("NumeroCupomReenvioTipo").ToString
                                novoCupom.NumeroCupomReenvioData = dr("NumeroCupomReenvioData").ToString

                                lstCuponsEnvio.Add(novoCupom)
                            Loop

                        End Using
                    Catch ex As Exception
                        configuracoesPDV.gravaLogLocal("ERRO BUSCA DOS CUPONS SAT PARA INTEGRAR" & vbCrLf & ex.ToString)
                        ' Any read error discards the rows already read, so callers get the full
                        ' batch or an empty list, never a partial one.
                        lstCuponsEnvio.Clear()

                    Finally
                        conn.Close()
                        conn.Dispose()
                    End Try
                End With
            End Using
        End Using

        Return lstCuponsEnvio
    End Function


    Public Overloads Function serializaCuponsParaIntegracao(cf As List(Of CFeSatFiscal))
        Return serializaCuponsParaIntegracaoPrivate(cf)
    End Function

    ''' <summary>
    ''' Builds XML, not JSON, with the root element renamed to CFeSatFiscal. Because a StringWriter
    ''' is the target, the XML declaration names utf-16.
    ''' </summary>
    Private Function serializaCuponsParaIntegracaoPrivate(cf As List(Of CFeSatFiscal))
        Dim XMLNote As String
        Dim xs As New Xml.Serialization.XmlSerializer(GetType(List(Of CFeSatFiscal)),
                                                      New System.Xml.Serialization.XmlRootAttribute("CFeSatFiscal"))
        Dim strWriter As New StringWriter()
        xs.Serialize(strWriter, cf)
        XMLNote = strWriter.ToString

        Return XMLNote
    End Function

    Public Overloads Function enviaCuponsServidor() As Integer
        ' Returns the number of coupons accepted, or -1 as described on the private method.
        Return enviaCuponsServidorPrivate()
    End Function

    ''' <summary>
    ''' Sends pending coupons one per service call. Adds 1 for each numeric reply until a
    ''' non-numeric reply or an exception sets -1, which then stays.
    ''' </summary>
    Private Function enviaCuponsServidorPrivate() As Integer
        Dim retorno As Integer = 0

        Try
            ' When no open form is named principal, this is Nothing. The first use of
            ' principal.configPDV then throws, and the catch below returns -1. An empty coupon
            ' list never reaches that use and returns 0.
            Dim principal = CType(Application.OpenForms("principal"), principal)
            Dim resposta As String = ""

            Dim lstCupons As New List(Of CFeSatFiscal)
            lstCupons = listaCuponsIntegrarERPWEB()
            For Each noitem In lstCupons

                ' Each coupon goes in its own one-item list, so every call carries XML for exactly
                ' one coupon alongside that coupon's own fields.
                Dim lstCupomEnvio As New List(Of CFeSatFiscal)
                lstCupomEnvio.Add(noitem)

                Dim jsonCupom As String = serializaCuponsParaIntegracao(lstCupomEnvio)

                Dim servicoSAT As ServiceReferenceCFe.cfeSoapClient

                Dim configsPDV As New configuracoesPDV
                ' Settings are reloaded for every coupon. The endpoint comes from them, while the
                ' service user and password come from the principal form.
                configsPDV = configsPDV.listaConfiguracoesPDV

                ' A new SOAP client is opened per coupon and closed after the reply. If
                ' incluiCupons throws, Close is skipped and the outer catch ends the loop, so
                ' later coupons in the batch are not sent.
                servicoSAT = New ServiceReferenceCFe.cfeSoapClient("cfeSoap", configsPDV.EndPointCFE)
                With servicoSAT
                    resposta = .incluiCupons(noitem.IdOrganizacao,
                                                 noitem.IdFilial,
                                                 principal.configPDV.UserWS,
                                                 principal.configPDV.PassWS,
                                                 jsonCupom,
                                                 noitem.NumeroCaixa,
                                                 noitem.RetornoCompletoEnviaVenda,
                                                 noitem.IdOs,
                                                 noitem.IdPedidoERP,
                                                 noitem.IdPedidoFilial,
                                                 noitem.IdOrcamentoLocal,
                                                 noitem.EntregaLocalIdCliente,
                                                 noitem.EntregaLocalDados,
                                                 noitem.OrcamentoLocalDados,
                                                 noitem.NumeroCupomReenvio,
                                                 noitem.NumeroCupomReenvioTipo,
                                                 noitem.NumeroCupomReenvioData
                                                 )
                End With
                servicoSAT.Close()

                If IsNumeric(resposta) Then

                    ' With replies "15", "0" and "8", retorno ends at 3. "0" still counts but is
                    ' not passed to deletaCupomSatTransmitidoWS.
                    If retorno >= 0 Then retorno += 1

                    ' resposta is a string here and is converted to a number for this comparison,
                    ' which IsNumeric above guarantees can succeed.
                    If resposta > 0 Then
                        'atualiza a base de dados colocando o cupom como enviado para o servidor
                        deletaCupomSatTransmitidoWS(noitem.IdCupom, resposta)
                    End If
                Else
                    ' The error goes to the principal form's integration log and to the local log.
                    ' The loop then moves on to the next coupon.
                    principal.logIntegracaoERP &= vbCrLf & "ERRO AO ENVIAR CUPONS SAT FISCAL: " & vbCrLf & resposta


                    configuracoesPDV.gravaLogLocal("ERRO AO INTEGRAR SAT FISCAL" & vbCrLf & resposta)

                    retorno = -1
                End If
            Next
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO INTEGRAR SAT FISCAL" & vbCrLf & ex.ToString)
            retorno = -1
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' The XPath uses no namespace. A missing node makes InnerText throw, and non-integer text
    ''' fails the implicit conversion; both exceptions reach the caller.
    ''' </summary>
    Private Function retornaNumeroCaixaCupom(xmlCupom As String) As Integer
        Dim xmlCupomDoc As New XmlDocument
        xmlCupomDoc.LoadXml(xmlCupom)

        Dim numeroCaixa As Integer = xmlCupomDoc.SelectSingleNode("/CFe/infCFe/ide/numeroCaixa").InnerText

        Return numeroCaixa
    End Function


    ''' <summary>
    ''' Reads a control number, the coupon number and the register number from the CFe XML. It
    ''' passes them, with type "FF", to the payment, item and loyalty update methods. Parse errors
    ''' and missing nodes are not caught.
    ''' </summary>
    Private Function liberaIntegracaoAtualizacaNumeroCupom(xmlCupom As String, utilizadoPontuacaoCliente As Integer) As Integer
        Dim retorno As Integer 'variavel para definicao do resultado do metodo de integracao

        Dim xmlCupomDoc As New XmlDocument
        xmlCupomDoc.LoadXml(xmlCupom)
        Dim obs As String = xmlCupomDoc.SelectSingleNode("/CFe/infCFe/infAdic/infCpl").InnerText
        ' Takes the third hyphen-separated part of infCpl. "A-B-37" yields 37, while text with
        ' fewer than three parts throws an index error.
        Dim controleAtualizacaoCupom As Integer = obs.Split("-")(2)
        Dim numeroCupom As Integer = xmlCupomDoc.SelectSingleNode("/CFe/infCFe/ide/nCFe").InnerText
        Dim numeroCaixa As Integer = xmlCupomDoc.SelectSingleNode("/CFe/infCFe/ide/numeroCaixa").InnerText

        ' The results of the three update calls are ignored, and the pontuacao value is passed
        ' only to the item update.
        setaCuponPagamentoParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom, numeroCupom, "FF", numeroCaixa)
        setaCuponItensParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom, numeroCupom, "FF", numeroCaixa, utilizadoPontuacaoCliente)
        setaCuponFidelidadeParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom, numeroCupom, "FF", numeroCaixa)
        ' retorno is never assigned, so this returns 0.
        Return retorno
    End Function

    Public Function setaCuponPagamentoParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom As Integer, numeroCupom As Integer, tipoCupom As String, caixa As Integer) As Integer
        ' The public entry delegates directly to the private method with the same arguments.
        Return setaCuponPagamentoParaIntegracaoPrivate_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom, numeroCupom, tipoCupom, caixa)
    End Function
End Class
