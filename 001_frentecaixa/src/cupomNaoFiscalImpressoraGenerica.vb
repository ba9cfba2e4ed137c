' Builds plain-text receipts and prints them on a named Windows printer; it also saves base64 PDFs
' to disk and prints PDFs through PdfiumViewer. The receipts are sales tickets, per-unit pickup
' slips, loyalty and payment receipts, cash supply slips, quotes and a debt confession text. Each
' builder emits CRLF-separated lines, some starting with a style tag, and hands the text to
' ImprimeCupomGenerico. That method loads the text into the streamToPrint field and calls Print,
' which raises pd_PrintPage; the handler reads lines from that same field, strips each tag and
' picks font, position and alignment. Settings come from configuracoesPDV.listaConfiguracoesPDV
' and the open form named principal.
Option Compare Text
Imports System.IO
Imports System.Drawing.Printing
Imports PdfiumViewer
Public Class cupomNaoFiscalImpressoraGenerica
    ''' <summary>
    ''' Shared between ImprimeCupomGenerico, which creates it, and pd_PrintPage, which consumes it
    ''' one ReadLine at a time; its read position carries over from one page to the next, so two
    ''' prints overlapping on one instance would read from the same reader.
    ''' </summary>
    Private streamToPrint As StreamReader
    ''' <summary>
    ''' Font of the line being drawn; pd_PrintPage replaces it for every line after disposing the
    ''' previous one, and ImprimeCupomGenerico disposes whatever font is left in its Finally block.
    ''' </summary>
    Private printFont As Font

    Private _imprimeCupom As Integer
    Public Property ImprimeCupom As Integer
        Get
            Return _imprimeCupom
        End Get
        Set(ByVal value As Integer)
            _imprimeCupom = value
        End Set
    End Property

    Private _nomeImpressora As String
    Public Property ImpressoraNaoFiscal As String
        Get
            Return _nomeImpressora
        End Get
        Set(ByVal value As String)
            _nomeImpressora = value
        End Set
    End Property

    Private _cabecalho As String
    Public Property Cabecalho As String
        Get
            Return _cabecalho
        End Get
        Set(ByVal value As String)
            _cabecalho = value
        End Set
    End Property

    Private _rodape As String
    Public Property Rodape As String
        Get
            Return _rodape
        End Get
        Set(ByVal value As String)
            _rodape = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies only the four public settings; the print-time fields streamToPrint and printFont
    ''' start empty, so the copy keeps its own print state.
    ''' </summary>
    Public Sub New(ByVal objC As cupomNaoFiscalImpressoraGenerica)
        ImpressoraNaoFiscal = objC.ImpressoraNaoFiscal
        ImprimeCupom = objC.ImprimeCupom
        Cabecalho = objC.Cabecalho
        Rodape = objC.Rodape
    End Sub
    ''' <summary>
    ''' Returns 1 when Print ran, and -1 when nomeImpressora is empty or not a valid printer, or an
    ''' exception reached either Catch. texto holds CRLF-separated lines, each optionally starting with a style tag that
    ''' pd_PrintPage recognises.
    ''' </summary>
    Public Function ImprimeCupomGenerico(ByVal texto As String, ByVal nomeImpressora As String) As Integer
        ' Starts at 1 and is only ever lowered; an exception raised while laying out a page is
        ' logged inside pd_PrintPage and never reaches the Catch blocks here, so such a job still
        ' returns 1.
        Dim retorno As Integer = 1

        Try

            If nomeImpressora <> "" Then

                ' The text is encoded as UTF-8 and read back through a StreamReader so that
                ' pd_PrintPage can pull it line by line; ReadLine splits on CRLF, on LF alone or
                ' on CR alone.
                Dim binaryText As Byte() = System.Text.Encoding.UTF8.GetBytes(texto)
                Dim stream As New MemoryStream(binaryText)
                ' Must be assigned before Print is called, because the PrintPage handler reads
                ' from this field rather than from a parameter.
                streamToPrint = New StreamReader(stream)

                ' Creating the printing document
                ' https://docs.microsoft.com/pt-br/dotnet/api/system.drawing.printing.printdocument?view=netframework-4.8
                Dim pd As PrintDocument = New PrintDocument()

                'Informa o nome da impressora
                pd.PrinterSettings.PrinterName = nomeImpressora
                'https://docs.microsoft.com/pt-br/dotnet/api/system.drawing.printing.standardprintcontroller?view=netframework-4.8
                pd.PrintController = New StandardPrintController()

                ' The handler is bound to this instance, so every page of this job is drawn from
                ' this instance's streamToPrint.
                AddHandler pd.PrintPage, AddressOf pd_PrintPage

                Try

                    ' Print the document
                    ' https://docs.microsoft.com/pt-br/dotnet/api/system.drawing.printing.printdocument?view=netframework-4.8#System_Drawing_Printing_PrintDocument_Print
                    If pd.PrinterSettings.IsValid Then
                        ' Print blocks and raises PrintPage again for as long as the handler sets
                        ' HasMorePages to True, so the Finally block below runs only after the
                        ' last page has been laid out.
                        pd.Print()
                    Else
                        ' A name that is not an installed printer gives -1 without writing any log
                        ' entry.
                        retorno = -1
                    End If

                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO NO MÉTODO DE IMPRESSÃO: " & ex.ToString)
                    retorno = -1
                Finally
                    ' Runs on both the success and the failure path; printFont may be Nothing when
                    ' the page handler never ran, hence the check before disposing it.
                    pd.Dispose()
                    streamToPrint.Dispose()
                    streamToPrint.Close()
                    If printFont IsNot Nothing Then printFont.Dispose()
                End Try
            Else
                ' VB treats Nothing as equal to "", so a Nothing printer name also lands here and
                ' returns -1 without creating the reader.
                retorno = -1
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO NO MÉTODO DE IMPRESSÃO: " & ex.ToString)
            retorno = -1
        End Try
        Return retorno
    End Function
    'Rotina responsavel por carregar cada pagina de impressao
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Runs once per page; each call restarts yPos at 0 and draws lines until linesPerPage
        ' lines are drawn or the reader is exhausted. An exception is logged and swallowed,
        ' leaving HasMorePages at its default of False, so printing stops after the current page.
        Try
            'Aproveitando o Construtor para setar o tamanho da fonte utilizada para impressao
            If printFont IsNot Nothing Then printFont.Dispose()
            ' This 8-point font serves to measure linesPerPage below; the loop disposes it on its
            ' first pass and creates a fresh font for each line.
            printFont = New Font("Courier New", 8, FontStyle.Bold)
            Dim linesPerPage As Single = 0
            Dim yPos As Single = 0
            Dim count As Integer = 0
            ' x coordinate for lines drawn without centring, in the page Graphics units, which
            ' default to hundredths of an inch.
            Dim leftMargin As Single = 1
            Dim topMargin As Single = 1
            Dim line As String = Nothing
            ' Target box for centred lines; it keeps its last value between lines, but only the
            ' branches that assign it set ehLinhaComFormatacao and are drawn inside it.
            Dim ur As Rectangle

            'aproveitando o construtor para obtender o total de linhas com o tamanho da fonte que desejamos
            'saberemos a quantidade de paginas que serao necessarias pois é preciso que controlemos isso
            linesPerPage = ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)
            ' Print each line of the file.
            While count < linesPerPage
                ' Reset on every pass so the indents of 70 and 50 set by the CARNE tags affect
                ' only the line that carries the tag.
                leftMargin = 1
                printFont.Dispose()
                ' Continues from where the previous page stopped, because streamToPrint lives
                ' across PrintPage calls.
                line = streamToPrint.ReadLine()
                'se não houver mais linhas, sairemos do loop
                If line Is Nothing Then
                    ' Leaving with line set to Nothing marks the end of the text; the HasMorePages
                    ' test after the loop relies on this same variable.
                    Exit While
                End If

                Dim ehLinhaComFormatacao As Boolean = False
                ' Tags are found anywhere in the line through IndexOf, and Replace removes every
                ' occurrence. The first branch that matches wins, so a line carrying two tags is
                ' styled by the earlier one and prints the other tag as text. Similar tags do not
                ' collide: the plain SEM_BORDA- tag needs the dash right after BORDA, so it never
                ' matches the TAMANHO_12 variant.
                If line.IndexOf("FORMAT_CCF_FANTASIA-") >= 0 Then
                    line = line.Replace("FORMAT_CCF_FANTASIA-", "")
                    printFont = New Font("Arial", 13)
                    ' The fantasia box is fixed at (2,2), the top of the page, whatever yPos is,
                    ' and the text is later drawn inside it; this tag therefore lands correctly
                    ' only as the first line of a page.
                    ur = New Rectangle(New Point(2, 2), New System.Drawing.Size(283, 24))
                    Dim format As StringFormat = New StringFormat(StringFormatFlags.NoClip)
                    format.LineAlignment = StringAlignment.Near
                    format.Alignment = StringAlignment.Center
                    Dim pen As Pen = Pens.Black
                    Dim brush As Brush = Brushes.Black
                    ' A black pen gives this box a visible border; the other tagged styles use a
                    ' white pen, which draws an invisible outline on white paper.
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 5
                ElseIf line.IndexOf("FORMAT_CCF_TOPO-") >= 0 Then
                    line = line.Replace("FORMAT_CCF_TOPO-", "")
                    printFont = New Font("Courier New", 10, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ' The box is placed at the current yPos before it is advanced, 283 wide, so
                    ' the centred text sits where the previous line ended.
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 10))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("FORMAT_CCF_RODAPE-") >= 0 Then
                    line = line.Replace("FORMAT_CCF_RODAPE-", "")
                    printFont = New Font("Courier New", 10, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 10))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("FORMAT_CCF_NUMEROCCF-") >= 0 Then
                    line = line.Replace("FORMAT_CCF_NUMEROCCF-", "")
                    printFont = New Font("Courier New", 11, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 15))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    ' Extra 3 units under the ticket number line.
                    yPos += 3
                ElseIf line.IndexOf("DATADOC-") >= 0 Then
                    ' Leaves ehLinhaComFormatacao False, so this line is drawn left-aligned at
                    ' leftMargin like plain text, only with its own font.
                    line = line.Replace("DATADOC-", "")
                    printFont = New Font("Courier New", 8, FontStyle.Bold)
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("CARNE_TITULO-") >= 0 Then
                    line = line.Replace("CARNE_TITULO-", "")
                    printFont = New Font("Courier New", 13, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 15))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 3
                ElseIf line.IndexOf("CARNE_NUMERO_PARCELA-") >= 0 Then
                    line = line.Replace("CARNE_NUMERO_PARCELA-", "")
                    ' Indents this line to x = 70 instead of 1; the next pass resets it.
                    leftMargin = 70
                    printFont = New Font("Courier New", 11, FontStyle.Bold)
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 3
                ElseIf line.IndexOf("CARNE_TITULO_CLIENTE-") >= 0 Then
                    line = line.Replace("CARNE_TITULO_CLIENTE-", "")
                    printFont = New Font("Courier New", 11, FontStyle.Bold)
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    ' A larger gap of 10 units is added after the customer title line.
                    yPos += 10
                ElseIf line.IndexOf("CARNE_TEXTO_PARCELAS-") >= 0 Then
                    line = line.Replace("CARNE_TEXTO_PARCELAS-", "")
                    ' Indents this line to x = 50.
                    leftMargin = 50
                    printFont = New Font("Courier New", 10, FontStyle.Bold)
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("FORMAT_CARNE_FANTASIA-") >= 0 Then
                    line = line.Replace("FORMAT_CARNE_FANTASIA-", "")
                    ' Same layout as FORMAT_CCF_FANTASIA, including the box fixed at the top of
                    ' the page, but with 9 units of gap afterwards instead of 5.
                    printFont = New Font("Arial", 13)
                    ur = New Rectangle(New Point(2, 2), New System.Drawing.Size(283, 24))
                    Dim format As StringFormat = New StringFormat(StringFormatFlags.NoClip)
                    format.LineAlignment = StringAlignment.Near
                    format.Alignment = StringAlignment.Center
                    Dim pen As Pen = Pens.Black
                    Dim brush As Brush = Brushes.Black
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 9
                ElseIf line.IndexOf("FANTASIA_COMPROVANTE_PAGTO_FIDELIDADE-") >= 0 Then
                    line = line.Replace("FANTASIA_COMPROVANTE_PAGTO_FIDELIDADE-", "")
                    ' Same fixed top box as the other fantasia tags, with a 9-unit gap.
                    printFont = New Font("Arial", 13)
                    ur = New Rectangle(New Point(2, 2), New System.Drawing.Size(283, 24))
                    Dim format As StringFormat = New StringFormat(StringFormatFlags.NoClip)
                    format.LineAlignment = StringAlignment.Near
                    format.Alignment = StringAlignment.Center
                    Dim pen As Pen = Pens.Black
                    Dim brush As Brush = Brushes.Black
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 9
                ElseIf line.IndexOf("TITULO_COMPROVANTE_PAGTO_FIDELIDADE-") >= 0 Then
                    line = line.Replace("TITULO_COMPROVANTE_PAGTO_FIDELIDADE-", "")
                    printFont = New Font("Courier New", 12, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 15))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 3
                ElseIf line.IndexOf("TITULOSANGRIA-") >= 0 Then
                    ' Used by the cash supply slip: bold 12-point text centred in a 15-high box at
                    ' the current yPos.
                    line = line.Replace("TITULOSANGRIA-", "")
                    printFont = New Font("Courier New", 12, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 15))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 3
                ElseIf line.IndexOf("FANTASIA_COMPROVANTE_PAGAMENTO-") >= 0 Then
                    line = line.Replace("FANTASIA_COMPROVANTE_PAGAMENTO-", "")
                    ' Header style of the payment receipt, identical in layout to the loyalty
                    ' receipt header.
                    printFont = New Font("Arial", 13)
                    ur = New Rectangle(New Point(2, 2), New System.Drawing.Size(283, 24))
                    Dim format As StringFormat = New StringFormat(StringFormatFlags.NoClip)
                    format.LineAlignment = StringAlignment.Near
                    format.Alignment = StringAlignment.Center
                    Dim pen As Pen = Pens.Black
                    Dim brush As Brush = Brushes.Black
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 9
                ElseIf line.IndexOf("TITULO_COMPROVANTE_PAGTO-") >= 0 Then
                    line = line.Replace("TITULO_COMPROVANTE_PAGTO-", "")
                    printFont = New Font("Courier New", 12, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 15))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                    yPos += 3
                ElseIf line.IndexOf("TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA-") >= 0 Then
                    line = line.Replace("TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA-", "")
                    printFont = New Font("Courier New", 10, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 10))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-") >= 0 Then
                    line = line.Replace("TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-", "")
                    ' Same as the plain SEM_BORDA style but at 12 points; used for item names on
                    ' pickup slips and for quote banners.
                    printFont = New Font("Courier New", 12, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 10))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("TEXTO_GERAIS_CENTRALIZA_SEM_BORDA_TAMANHO_8-") >= 0 Then
                    line = line.Replace("TEXTO_GERAIS_CENTRALIZA_SEM_BORDA_TAMANHO_8-", "")
                    printFont = New Font("Courier New", 8, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 10))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("TEXTO_GERAIS_CENTRALIZA_SEM_BORDA_TAMANHO_6-") >= 0 Then
                    line = line.Replace("TEXTO_GERAIS_CENTRALIZA_SEM_BORDA_TAMANHO_6-", "")
                    ' Smallest size in this handler, used for the caixa, operator and counter line
                    ' of pickup slips.
                    printFont = New Font("Courier New", 6, FontStyle.Bold)
                    Dim pen As Pen = Pens.White
                    ur = New Rectangle(New Point(2, yPos), New System.Drawing.Size(283, 10))
                    ev.Graphics.DrawRectangle(pen, ur)
                    ehLinhaComFormatacao = True
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                ElseIf line.IndexOf("TEXTO_GERAIS_TAMANHO_10-") >= 0 Then
                    line = line.Replace("TEXTO_GERAIS_TAMANHO_10-", "")
                    ' Left-aligned 10-point text with no box; used for the delivery address block
                    ' built by QuebrarTexto.
                    printFont = New Font("Courier New", 10, FontStyle.Bold)
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                Else
                    ' Untagged lines get the default 8-point bold Courier New and are drawn
                    ' left-aligned.
                    printFont = New Font("Courier New", 8, FontStyle.Bold)
                    'Ajuste do espacoamento da fonte com o texto efetivamente impresso
                    yPos += printFont.GetHeight(ev.Graphics)
                End If

                'este trecho desenha o texto para a página
                If ehLinhaComFormatacao Then
                    ' Centred lines are drawn inside ur, horizontally centred and top-aligned;
                    ' NoClip lets glyphs extend below boxes of 10 or 15 units, which can be
                    ' shorter than the font height.
                    Dim format As StringFormat = New StringFormat(StringFormatFlags.NoClip)
                    format.LineAlignment = StringAlignment.Near
                    format.Alignment = StringAlignment.Center
                    Dim brush As Brush = Brushes.Black
                    ev.Graphics.DrawString(line, printFont, brush, ur, format)
                Else
                    ' Plain lines are drawn at (leftMargin, yPos) with LineAlignment Center, so
                    ' the text is vertically centred on yPos, which has already been advanced by
                    ' this line's height.
                    Dim format As StringFormat = New StringFormat()
                    format.LineAlignment = StringAlignment.Center
                    ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, format)
                End If
                ' Each line counts once toward linesPerPage, whatever its height or extra spacing.
                count += 1
            End While

            'Para saber se sera necessaario gerar mais paginas, lembrando que o tamanho de cada uma devera ter o mesmo tamanho de fonte. Lembre disso.
            If line IsNot Nothing Then
                ' When the loop stopped on count, line still holds the last text drawn, so another
                ' page is requested and the next call keeps reading the same reader.
                ev.HasMorePages = True
            Else
                ev.HasMorePages = False
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO MONTAR IMPRESSÃO: " & ex.ToString)
        End Try

    End Sub

    Public Function montaCupomFiscalTermica(ByVal cupom As List(Of cupomFiscal), ByVal numeroCupom As String, ByVal troco As String, ByVal formaPagamento As List(Of valoresPagosPagamentoCupom), ByVal codigoOperador As String, ByVal nomeClienteFidelidade As String, ByVal codigoClienteFidelide As Integer, ByVal valorDesconto As Double, ByVal nomeOperador As String, ByVal dataPagamento As String, ByVal idCliente As Integer, ByVal numeroOrcamento As Integer, ByVal cx As Integer, ByVal reimpressao As Integer, ByVal obs As String, ByVal dadosClienteEntrega As String, ByVal dadosClienteCadastro As String) As Integer
        ' Public entry that forwards every argument unchanged to the private version.
        Return montaCupomFiscalTermicaPrivate(cupom, numeroCupom, troco, formaPagamento, codigoOperador, nomeClienteFidelidade, codigoClienteFidelide, valorDesconto, nomeOperador, dataPagamento, idCliente, numeroOrcamento, cx, reimpressao, obs, dadosClienteEntrega, dadosClienteCadastro)
    End Function
    Private Function montaCupomFiscalTermicaPrivate(ByVal cupom As List(Of cupomFiscal), ByVal numeroCupom As String, ByVal troco As String, ByVal formaPagamento As List(Of valoresPagosPagamentoCupom), ByVal codigoOperador As String, ByVal nomeClienteFidelidade As String, ByVal codigoClienteFidelide As Integer, ByVal valorDesconto As Double, ByVal nomeOperador As String, ByVal dataPagamento As String, ByVal idCliente As Integer, ByVal numeroOrcamento As Integer, ByVal cx As Integer, ByVal reimpressao As Integer, ByVal obs As String, ByVal dadosClienteEntrega As String, ByVal dadosClienteCadastro As String) As Integer
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV
        Dim retorno As Integer

        ' A Nothing name and an empty name each show their own message and return 0, the default
        ' of retorno, which callers can tell apart from the -1 of a failed print.
        If config.NomeImpressoraNAOFiscal IsNot Nothing Then
            If config.NomeImpressoraNAOFiscal <> "" Then

                Dim vias As String = config.QtdViasImpressaoCupom
                ' A non-numeric setting prints one copy, a numeric value above zero prints that
                ' many, and a numeric value of 0 or below prints nothing and returns 1 through the
                ' Else branch. Examples: "abc" prints 1, "2" prints 2, "0" prints none.
                If Not IsNumeric(vias) OrElse vias > 0 Then
                    If Not IsNumeric(vias) Then
                        vias = 1
                    End If

                    'pegar a quantidade de vias a serem impressas
                    Dim vezes As Integer = Convert.ToInt32(vias)

                    For i As Integer = 1 To vezes
                        ' The text is rebuilt for each copy with cupomCompletoFilidadade 0, so
                        ' every copy is headed TICKET N.; an empty text, which the builder returns
                        ' after an error, counts as -1 without printing.
                        Dim textoCupom As String = montaCupomNaoFiscal(cupom, numeroCupom, troco, formaPagamento, codigoOperador, nomeClienteFidelidade, codigoClienteFidelide, valorDesconto, nomeOperador, dataPagamento, idCliente, numeroOrcamento, cx, reimpressao, obs, dadosClienteEntrega, dadosClienteCadastro, 0)
                        retorno = If(textoCupom <> "", ImprimeCupomGenerico(textoCupom, config.NomeImpressoraNAOFiscal), -1)
                    Next

                    ' retorno holds only the result of the last copy, so the error message
                    ' reflects that copy alone.
                    If retorno <= 0 Then
                        MsgBox("Houve um erro na impressão do cupom, porém a venda foi registrada com sucesso, existe algum problema com a impressora, avise o suporte técnico!", MsgBoxStyle.Critical, "")
                    End If
                Else
                    retorno = 1
                End If


            Else
                MsgBox("Impressora não configurada para impressão de cupom, campo vazio", MsgBoxStyle.Exclamation, "")
            End If
        Else
            MsgBox("Impressora não configurada para impressão de cupom, campo nulo", MsgBoxStyle.Exclamation, "")
        End If
        Return retorno
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function montaCupomFichaRetirada(ByVal cupom As List(Of cupomFiscal), ByVal numeroCupom As String, ByVal codigoOperador As String, ByVal nomeOperador As String, ByVal numeroCaixa As Integer, ByVal dataPagamento As String, ByVal reimpressao As Integer, ByVal fiscal As Integer) As Integer
        ' The printer check uses configPDV of the open form named principal, while the slip
        ' builder reloads configuracoesPDV itself to get the printer name it actually prints to.
        Dim principal = CType(Application.OpenForms().Item("principal"), principal)

        Dim retorno As Integer

        If principal.configPDV.NomeImpressoraNAOFiscal IsNot Nothing Then
            If principal.configPDV.NomeImpressoraNAOFiscal <> "" Then
                retorno = montaComprovantePagamentoModeloFichaParaRetiradaPrivate(cupom, numeroCupom, codigoOperador, nomeOperador, numeroCaixa, dataPagamento, reimpressao, fiscal)
            Else
                MsgBox("Impressora não configurada para impressão de cupom", MsgBoxStyle.Exclamation, "")
            End If
        Else
            MsgBox("Impressora não configurada para impressão de cupom", MsgBoxStyle.Exclamation, "")
        End If
        ' 0 when no printer is configured; otherwise the builder's 1, or 0 after an exception.
        Return retorno
    End Function
    Public Function montaCupomNaoFiscal(ByVal cupom As List(Of cupomFiscal), ByVal numeroCupom As String, ByVal troco As String, ByVal formaPagamento As List(Of valoresPagosPagamentoCupom), ByVal codigoOperador As String, ByVal nomeClienteFidelidade As String, ByVal codigoClienteFidelide As Integer, ByVal valorDesconto As Double, ByVal nomeOperador As String, ByVal dataPagamento As String, ByVal idCliente As Integer, ByVal numeroOrcamento As Integer, ByVal cx As Integer, ByVal reimpressao As Integer, obs As String, ByVal dadosClienteEntrega As String, ByVal dadosCadastroCliente As String, ByVal cupomCompletoFilidadade As Integer) As String
        Return montaCupomNaoFiscalPrivate(cupom, numeroCupom, troco, formaPagamento, codigoOperador, nomeClienteFidelidade, codigoClienteFidelide, valorDesconto, nomeOperador, dataPagamento, idCliente, numeroOrcamento, cx, reimpressao, obs, dadosClienteEntrega, dadosCadastroCliente, cupomCompletoFilidadade)
    End Function
    Private Function montaCupomNaoFiscalPrivate(ByVal cupom As List(Of cupomFiscal), ByVal numeroCupom As String, ByVal troco As String, ByVal formaPagamento As List(Of valoresPagosPagamentoCupom), ByVal codigoOperador As String, ByVal nomeClienteFidelidade As String, ByVal codigoClienteFidelide As Integer, ByVal valorDesconto As Double, ByVal nomeOperador As String, ByVal dataPagamento As String, ByVal idCliente As Integer, ByVal numeroOrcamento As Integer, ByVal cx As Integer, ByVal reimpressao As Integer, ByVal obs As String, ByVal dadosClienteEntrega As String, ByVal dadosCadastroCliente As String, ByVal cupomCompletoFilidadade As Integer) As String
        ' Collects the whole ticket as tagged lines; any exception in the Try discards it and
        ' returns "".
        Dim retorno As String = ""
        Try
            Dim objConfig As New configuracoesPDV
            Dim config = objConfig.listaConfiguracoesPDV
            If Trim(config.cabelhoNaoFiscal_LINHA_1) <> "" Then
                retorno += "FORMAT_CCF_FANTASIA-" & config.cabelhoNaoFiscal_LINHA_1
                retorno += vbCrLf
                retorno += vbCrLf
            End If
            If Trim(config.cabelhoNaoFiscal_LINHA_2) <> "" Then
                retorno += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_2
                retorno += vbCrLf
            End If
            If Trim(config.cabelhoNaoFiscal_LINHA_3) <> "" Then
                retorno += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_3
                retorno += vbCrLf
            End If
            If Trim(config.cabelhoNaoFiscal_LINHA_4) <> "" Then
                retorno += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_4
                retorno += vbCrLf
            End If
            ' A value of 1 prints three NUMEROCCF lines marking a second copy; any other value
            ' prints a single TICKET N. line. The CRLF after the last of these lines is added
            ' after the If, for both branches.
            If cupomCompletoFilidadade = 1 Then
                retorno += "FORMAT_CCF_NUMEROCCF-" & "SEGUNDA VIA N. " & numeroCupom
                retorno += vbCrLf
                retorno += "FORMAT_CCF_NUMEROCCF-" & "ORIGEM EM CUPOM FISCAL"
                retorno += vbCrLf
                retorno += "FORMAT_CCF_NUMEROCCF-" & "PARA COMPROVANTE DA LOJA"
            Else
                retorno += "FORMAT_CCF_NUMEROCCF-" & "TICKET N. " & numeroCupom
            End If
            retorno += vbCrLf
            ' FormatDateTime converts dataPagamento from text to a date using the current culture;
            ' text that cannot be read as a date throws, and the ticket comes back as "".
            Dim dataCompleta As String = FormatDateTime(dataPagamento, DateFormat.ShortDate) & " " & FormatDateTime(dataPagamento, DateFormat.ShortTime)
            Dim principal = CType(Application.OpenForms().Item("principal"), principal)
            If Trim(principal.cpfOUcnpj) <> "" Then
                ' The -5 alignments only pad values shorter than 5 characters, so in practice
                ' date, label and document are separated by single spaces. Without a document
                ' number the date line carries no tag and prints as a plain line.
                retorno += "DATADOC-" & String.Format("{0,-5} {1,-5} {2,5}", dataCompleta, "CPF/CNPJ:", principal.cpfOUcnpj)
            Else
                retorno += dataCompleta
            End If
            retorno += vbCrLf
            retorno += "-----------------------------------------"
            retorno += vbCrLf
            ' The two header rows mirror the two rows printed per item: sequence, EAN and
            ' description on the first, quantity, price and subtotal on the second.
            retorno += String.Format("{0,-3} {1,-10} {2,-20}", "ITEM", "CÓDIGO", "DESCRIÇÃO")
            retorno += vbCrLf
            retorno += String.Format("{0,-10} {1,-15} {2,-15}", "QTD", "PREÇO", "SUBTOTAL")
            retorno += vbCrLf
            retorno += "-----------------------------------------"
            retorno += vbCrLf

            Dim soma As Decimal = 0
            For Each item As cupomFiscal In cupom
                ' Description chunk width for the first item row.
                Dim tamanhoColuna As Integer = 22

                ' Rows needed for the item name, preferring NomeCupomTicket when non-empty over
                ' ItemDescricao. Example: a 50-character name gives ceiling(50/22) = 3 chunks
                ' starting at positions 1, 23 and 45. A blank name gives 0, the Else loop then
                ' runs no pass, and the item prints only its quantity row.
                Dim qtdVezes As Integer = CInt(Math.Ceiling(Trim(IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao)).Length / tamanhoColuna))

                If qtdVezes = 1 Then
                    ' A name that fits in one chunk is printed whole without Trim.
                    retorno += String.Format("{0,-3} {1,-10} {2,-20}", item.ItemSquencia.ToString("000"), item.ItemCodigoEAN, IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao))
                    retorno += vbCrLf
                Else
                    Dim inicio As Integer = 1
                    For j As Integer = 1 To qtdVezes
                        If inicio = 1 Then
                            ' Only the first chunk carries the sequence number and EAN.
                            retorno += String.Format("{0,-3} {1,-10} {2,-20}", item.ItemSquencia.ToString("000"), item.ItemCodigoEAN, Trim(Mid(IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao), inicio, tamanhoColuna)))
                        Else
                            ' Continuation chunks leave the sequence and EAN columns blank so the
                            ' text lines up under the description.
                            retorno += String.Format("{0,-3} {1,-10} {2,-20}", "", "", Trim(Mid(IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao), inicio, tamanhoColuna)))
                        End If
                        retorno += vbCrLf
                        inicio = inicio + tamanhoColuna
                    Next
                End If

                'imprime quantidade, preço e subtotal.
                retorno += String.Format("{0,-10} {1,-15} {2,-15}", item.ItemQtd,
                                                                    FormatNumber(item.ItemValor, 2),
                                                                    FormatNumber(CDbl(item.ItemQtd) * CDbl(item.ItemValor), , , , ), 2)

                ' The total is accumulated in Decimal, with ItemQtd and ItemValor converted using
                ' the current culture, independently of the Double subtotal shown on the item row,
                ' so the printed sum is not affected by Double rounding.
                soma = soma + (Convert.ToDecimal(item.ItemQtd) * Convert.ToDecimal(item.ItemValor))
                retorno += vbCrLf
            Next

            retorno += "-----------------------------------------"
            retorno += vbCrLf
            ' Shows the sum of the items before any discount; the discount follows on its own line
            ' only when it is above zero.
            retorno += String.Format("{0,-15} {1,-15}", "Soma dos Itens:", FormatNumber(soma, 2))
            retorno += vbCrLf
            If valorDesconto > 0 Then
                retorno += String.Format("{0,-15} {1,-15}", "Desconto:", FormatNumber(valorDesconto, 2))
                retorno += vbCrLf
            End If
            ' FormatNumber converts the troco text to a number; text that is not numeric throws
            ' and the whole ticket becomes "".
            retorno += String.Format("{0,-15} {1,-15}", "Troco:", FormatNumber(troco, 2))
            retorno += vbCrLf
            retorno += "Formas de Pagamento Utilizadas:"
            retorno += vbCrLf
            ' One row per payment form, name padded to 15 columns.
            For Each objI As valoresPagosPagamentoCupom In formaPagamento
                retorno += String.Format("{0,-15} {1,-15}", objI.NomeFormaPagamento, FormatNumber(objI.Valor, 2))
                retorno += vbCrLf
            Next
            retorno += "-----------------------------------------"
            retorno += vbCrLf

            'quebrar a linhas com o campo de dadosCadastroCliente com 40 caracteres por linha
            If dadosCadastroCliente <> "" Then
                ' Customer registration text is cut every 40 characters with no regard for word
                ' boundaries; both branches of the If below append the same chunk. Example: 90
                ' characters give 3 lines of 40, 40 and 10.
                Dim strTex As String = dadosCadastroCliente
                Dim tamanhoColuna As Integer = 40

                Dim qtdVezes As Integer = CInt(Math.Ceiling(strTex.Length / tamanhoColuna))

                Dim inicio As Integer = 1
                For j As Integer = 1 To qtdVezes
                    If inicio = 1 Then
                        retorno += Mid(strTex, inicio, tamanhoColuna)
                    Else
                        retorno += Mid(strTex, inicio, tamanhoColuna)
                    End If
                    retorno += vbCrLf
                    inicio = inicio + tamanhoColuna
                Next

                retorno += "-----------------------------------------"
                retorno += vbCrLf
            End If

            ' Operator code, the first 15 characters of the operator name when present, and the
            ' caixa number. Example: code 12, an empty name and caixa 3 give "Operador:" padded to
            ' 15, a space, then "12 CX 3".
            retorno += String.Format("{0,-15} {1,-15}", "Operador:", codigoOperador & " " & If(nomeOperador <> "", Mid(nomeOperador, 1, 15) & " ", "") & "CX " & cx)
            ' The reprint line shows the time of printing, not the time of the sale.
            If reimpressao = 1 Then
                retorno += vbCrLf
                retorno += "Reimpresso em: " & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString
            End If

            ' idVendaComanda is read from the principal form at the moment the ticket is built.
            If principal.idVendaComanda > 0 Then
                retorno += vbCrLf
                retorno += "Controle " & principal.idVendaComanda.ToString
            End If
            ' Closes whichever of the operator, reprint or control lines was written last.
            retorno += vbCrLf
            If nomeClienteFidelidade <> "" Then
                retorno += "Cliente " & codigoClienteFidelide.ToString & " " & nomeClienteFidelidade
                retorno += vbCrLf
            End If


            retorno += "-----------------------------------------"
            retorno += vbCrLf
            'imprimir obs
            If Trim(obs) <> "" Then
                ' CRLF is replaced before LF so each CRLF pair becomes a single space; the text is
                ' then uppercased and cut every 40 characters. Example: 85 characters give lines
                ' of 40, 40 and 5.
                obs = obs.Replace(vbCrLf, " ").Replace(vbLf, " ")
                Dim qtdLinhasObs As Integer = CInt(Math.Ceiling(obs.Length / 40))
                Dim inicioCaracter As Integer = 1
                For i As Integer = 1 To qtdLinhasObs
                    retorno += Mid(obs.ToUpper, inicioCaracter, 40) & vbCrLf
                    inicioCaracter = inicioCaracter + 40
                Next
                retorno += "-----------------------------------------"
                retorno += vbCrLf
            End If

            If numeroOrcamento > 0 Then
                retorno += "ORÇAMENTO N. " & numeroOrcamento.ToString
                retorno += vbCrLf
                retorno += "-----------------------------------------"
                retorno += vbCrLf
            End If
            ' The closing message is untagged, so it prints left-aligned at 8 points, followed by
            ' a blank line.
            If config.MensagemFechamentoCupomFiscal <> "" Then
                retorno += config.MensagemFechamentoCupomFiscal
                retorno += vbCrLf
                retorno += vbCrLf
            End If

            If Trim(config.rodapeNaoFiscal_LINHA_1) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_1
                retorno += vbCrLf
            End If
            If Trim(config.rodapeNaoFiscal_LINHA_2) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_2
                retorno += vbCrLf
            End If
            If Trim(config.rodapeNaoFiscal_LINHA_3) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_3
                retorno += vbCrLf
            End If
            If Trim(config.rodapeNaoFiscal_LINHA_4) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_4
                retorno += vbCrLf
            End If

            ' The delivery block is printed only for a positive idCliente. A lookup returning
            ' exactly one customer is used; otherwise the serialized XML in dadosClienteEntrega is
            ' parsed and its first entry used. An empty parsed list throws on array(0) and the
            ' Catch turns the whole ticket into "".
            If idCliente > 0 Then
                If idCliente > 0 Then
                    Dim bdClientes As New BancoDadosClientesEntrega
                    Dim listCliente As List(Of ClienteEntrega) = bdClientes.listaClienteEntrega(idCliente, "", "")
                    If listCliente.Count = 1 Then
                        retorno += imprimeClienteEntrega(listCliente(0))
                    ElseIf dadosClienteEntrega <> "" Then
                        Dim array As List(Of ClienteEntrega) = deserializaDadosClienteEntrega(dadosClienteEntrega)
                        retorno += imprimeClienteEntrega(array(0))
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception yields "", which montaCupomFiscalTermicaPrivate treats as a print
            ' error.
            retorno = ""
            ' The failure is logged together with the exception text.
            configuracoesPDV.gravaLogLocal("ERRO AO MONTAR CUPOM" & vbCrLf & ex.ToString)
        End Try

        Return retorno
    End Function


    'Deserializa os dados do cliente de entrega armazenados em string
    Private Function deserializaDadosClienteEntrega(ByVal dados As String) As List(Of ClienteEntrega)
        'Deserialização - converter o xml em objeto
        Dim reader As New StringReader(dados)

        'Cria um instância
        Dim desserializer As New Xml.Serialization.XmlSerializer(GetType(List(Of ClienteEntrega)), New System.Xml.Serialization.XmlRootAttribute("ClienteEntrega"))

        'declara um objeto do tipo desejado do xml deserializado
        Dim dadosClientes As New List(Of ClienteEntrega)
        'Converte a StringReader em um objeto carregado com os dados do xml deserializado
        dadosClientes = desserializer.Deserialize(reader)
        ' The XML root element must be named ClienteEntrega and hold one element per customer;
        ' malformed XML makes Deserialize throw, which the Catch in montaCupomNaoFiscalPrivate
        ' absorbs. The list created at the declaration is replaced by the deserialized one.
        Return dadosClientes
    End Function

    'Monta cupom simples sem quantidades de produto para dar saída de produtos para entrega
    Private Function montaComprovantePagamentoModeloFichaParaRetiradaPrivate(ByVal cupom As List(Of cupomFiscal), ByVal numeroCupom As String, ByVal codigoOperador As String, ByVal nomeOperador As String, ByVal numeroCaixa As Integer, ByVal dataPagamento As String, ByVal reimpressao As Integer, ByVal fiscal As Integer) As Integer
        ' Returns 1 unless an exception occurs, in which case it returns 0; the results of the
        ' individual slip prints are not checked.
        Dim retorno As Integer = 1

        Try

            For Each objI As cupomFiscal In cupom
                ' Cuts each quantity at its first comma or dot and writes the result back to
                ' ItemQtd. Example: "2,500" becomes "2" and "0,5" becomes "0", so a fractional
                ' quantity below one prints no slip for that item.
                If objI.ItemQtd.IndexOf(",") >= 0 Then
                    objI.ItemQtd = objI.ItemQtd.Split(",")(0)
                ElseIf objI.ItemQtd.IndexOf(".") >= 0 Then
                    objI.ItemQtd = objI.ItemQtd.Split(".")(0)
                End If
            Next
            ' Total units across all items, used for the n/total counter. Example: quantities 2
            ' and 1 give 3, and the slips read 1/3, 2/3 and 3/3. A quantity that is not an
            ' integer, such as "", throws, the error is logged, and the method returns 0.
            Dim totalItens As Integer = cupom.Sum(Function(i) Convert.ToInt64(i.ItemQtd))

            ' conf supplies the printer name once; the header and footer settings are reloaded for
            ' every slip through config below.
            Dim objC As New configuracoesPDV
            Dim conf As configuracoesPDV = objC.listaConfiguracoesPDV

            Dim contItemPedido As Integer = 1
            For Each item As cupomFiscal In cupom

                ' One slip is printed per unit, each as its own print job.
                For inicio As Int64 = 1 To Convert.ToInt64(item.ItemQtd)
                    Dim cupomNaoFiscal As String = ""

                    Dim objConfig As New configuracoesPDV
                    Dim config = objConfig.listaConfiguracoesPDV
                    If Trim(config.cabelhoNaoFiscal_LINHA_1) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_FANTASIA-" & config.cabelhoNaoFiscal_LINHA_1
                        cupomNaoFiscal += vbCrLf
                        cupomNaoFiscal += vbCrLf
                    End If

                    Dim dataDocumentoFormatado As String = FormatDateTime(dataPagamento, DateFormat.ShortDate) & " " & FormatDateTime(dataPagamento, DateFormat.ShortTime)
                    cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA-" & dataDocumentoFormatado
                    cupomNaoFiscal += vbCrLf

                    If Trim(config.cabelhoNaoFiscal_LINHA_2) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_2
                        cupomNaoFiscal += vbCrLf
                    End If
                    If Trim(config.cabelhoNaoFiscal_LINHA_3) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_3
                        cupomNaoFiscal += vbCrLf
                    End If
                    If Trim(config.cabelhoNaoFiscal_LINHA_4) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_4
                        cupomNaoFiscal += vbCrLf
                    End If

                    ' fiscal = 1 changes only the label of the ticket number.
                    If fiscal = 1 Then
                        cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA-" & "Ticket Fiscal N. " & numeroCupom
                    Else
                        cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA-" & "Ticket N. " & numeroCupom
                    End If
                    cupomNaoFiscal += vbCrLf

                    Dim tamanhoColuna As Integer = 25

                    ' Item names are cut every 25 characters and printed centred at 12 points.
                    ' Example: 60 characters give 3 lines of 25, 25 and 10.
                    Dim qtdVezes As Integer = CInt(Math.Ceiling(Trim(IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao)).Length / tamanhoColuna))

                    If qtdVezes = 1 Then
                        cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao)
                        cupomNaoFiscal += vbCrLf
                    Else
                        Dim inicioStr As Integer = 1
                        For j As Integer = 1 To qtdVezes
                            If inicioStr = 1 Then
                                cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & Trim(Mid(IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao), inicioStr, tamanhoColuna))
                            Else
                                cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & Trim(Mid(IIf(item.NomeCupomTicket <> "", item.NomeCupomTicket, item.ItemDescricao), inicioStr, tamanhoColuna))
                            End If
                            cupomNaoFiscal += vbCrLf
                            inicioStr = inicioStr + tamanhoColuna
                        Next
                    End If


                    ' Always 1, because each slip stands for a single unit.
                    cupomNaoFiscal += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & "Qtd: 1"
                    cupomNaoFiscal += vbCrLf
                    ' 6-point summary line: caixa, operator code omitted when empty or "0",
                    ' operator name when present, and the counter. Example: caixa 2, code "0",
                    ' empty name, third of 5 gives "Cx 2 3/5".
                    cupomNaoFiscal += "TEXTO_GERAIS_CENTRALIZA_SEM_BORDA_TAMANHO_6-" & "Cx " & numeroCaixa & If(CStr(codigoOperador) <> "" And CStr(codigoOperador) <> "0", " OP " & codigoOperador, "") & If(nomeOperador <> "", " " & nomeOperador, "") & " " & contItemPedido.ToString & "/" & totalItens.ToString()
                    cupomNaoFiscal += vbCrLf

                    ' The closing message is centred at 8 points on slips, unlike the plain line
                    ' used on sales tickets.
                    If config.MensagemFechamentoCupomFiscal <> "" Then
                        cupomNaoFiscal += "TEXTO_GERAIS_CENTRALIZA_SEM_BORDA_TAMANHO_8-" & config.MensagemFechamentoCupomFiscal
                        cupomNaoFiscal += vbCrLf
                    End If

                    If Trim(config.rodapeNaoFiscal_LINHA_1) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_1
                        cupomNaoFiscal += vbCrLf
                    End If
                    If Trim(config.rodapeNaoFiscal_LINHA_2) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_2
                        cupomNaoFiscal += vbCrLf
                    End If
                    If Trim(config.rodapeNaoFiscal_LINHA_3) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_3
                        cupomNaoFiscal += vbCrLf
                    End If
                    If Trim(config.rodapeNaoFiscal_LINHA_4) <> "" Then
                        cupomNaoFiscal += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_4
                        cupomNaoFiscal += vbCrLf
                    End If

                    If reimpressao = 1 Then
                        ' Full current date and time in the current culture format.
                        cupomNaoFiscal += "Reimpresso em: " & DateTime.Now.ToString
                        cupomNaoFiscal += vbCrLf
                    End If

                    cupomNaoFiscal += "-----------------------------------------"
                    cupomNaoFiscal += vbCrLf

                    contItemPedido = contItemPedido + 1

                    ' The return value of each print is discarded.
                    ImprimeCupomGenerico(cupomNaoFiscal, conf.NomeImpressoraNAOFiscal)
                Next
            Next
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO MONTAR FICHA DE RETIRADA: " & ex.ToString)
            retorno = 0
        End Try

        Return retorno
    End Function

    Private Function removeAcentos(ByVal texto As String) As String

        Dim tamTexto As Integer
        Dim i As Integer
        Dim r As Byte

        ' Len returns 0 for Nothing, so a Nothing input skips the loop and is returned as is.
        tamTexto = Len(texto)

        For i = 1 To tamTexto
            ' Binary comparison keeps the lookup case-sensitive despite Option Compare Text, so an
            ' accented lowercase letter finds its own position and not the uppercase one. The
            ' position r picks the character at the same position in the plain-letter list, and
            ' the Mid$ statement overwrites that one character in place. Example: "São" becomes
            ' "Sao"; characters not in the list stay unchanged.
            r = InStr(1, "ÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÒÓÔÕÖÙÚÛÜàáâãäåçèéêëìíîïòóôõöùúûü", Mid$(texto, i, 1), CompareMethod.Binary)
            If r > 0 Then Mid$(texto, i, 1) = Mid("AAAAAACEEEEIIIIOOOOOUUUUaaaaaaceeeeiiiiooooouuuu", r, 1)
        Next

        Return texto

    End Function
    Private Function formataEspaco(ByVal valor As String, ByVal qtd As Integer) As String
        ' Only values shorter than 20 characters are padded; longer ones are returned unchanged
        ' whatever qtd is.
        If valor.Length < 20 Then
            Dim espaco As String = ""
            Dim totalIsp As Integer = (qtd - valor.Length)
            ' The range 0 To totalIsp adds totalIsp + 1 spaces. Example: "ABC" with qtd 10 gives 8
            ' spaces and a length of 11. When qtd is smaller than the value's length, the range is
            ' empty and no space is added.
            For i As Integer = 0 To totalIsp
                espaco = espaco & " "
            Next
            Return valor & espaco
        Else
            Return valor
        End If
    End Function
    Public Sub imprimeComprovanteFidelidadeNaoFiscal(ByVal idCupom As Integer, ByVal idCliente As Integer, ByVal nomeCliente As String, ByVal valorPago As Decimal, ByVal qtdParcela As Integer, ByVal data As String, ByVal msgCupomCompletoFidelidade As String)
        imprimeComprovanteFidelidadeNaoFiscalPrivate(idCupom, idCliente, nomeCliente, valorPago, qtdParcela, data, msgCupomCompletoFidelidade)
    End Sub
    Private Sub imprimeComprovanteFidelidadeNaoFiscalPrivate(ByVal idCupom As Integer, ByVal idCliente As Integer, ByVal nomeCliente As String, ByVal valorPago As Decimal, ByVal qtdParcela As Integer, ByVal data As String, ByVal msgCupomCompletoFidelidade As String)
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV
        Dim cupomNaoFiscal As String = ""
        ' The optional text is placed before the tagged header with no separator; if it does not
        ' end in CRLF, its last line joins the fantasia line, and pd_PrintPage styles that whole
        ' joined line because tags are found anywhere.
        If msgCupomCompletoFidelidade <> "" Then
            cupomNaoFiscal = msgCupomCompletoFidelidade
        End If
        cupomNaoFiscal += "FANTASIA_COMPROVANTE_PAGTO_FIDELIDADE-" & config.cabelhoNaoFiscal_LINHA_1 & vbCrLf
        cupomNaoFiscal += "TITULO_COMPROVANTE_PAGTO_FIDELIDADE-" & "COMPROVANTE FIDELIDADE" & vbCrLf
        cupomNaoFiscal += "CUPOM N." & idCupom & vbCrLf
        cupomNaoFiscal += "Cliente " & idCliente & " " & nomeCliente & vbCrLf
        cupomNaoFiscal += "Valor no Fidelidade: " & FormatNumber(valorPago, 2) & vbCrLf
        cupomNaoFiscal += "Data: " & data & vbCrLf
        ' The installment line appears only for a positive count, e.g. 3 gives "PAGAMENTO
        ' PARCELADO EM 3x".
        If qtdParcela > 0 Then
            cupomNaoFiscal += "PAGAMENTO PARCELADO EM "
            cupomNaoFiscal += qtdParcela & "x" & vbCrLf
        End If
        ' Five blank lines leave room for the customer's signature above the rule.
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += "________________________________" & vbCrLf
        cupomNaoFiscal += "ASSINATURA DO CLIENTE" & vbCrLf
        cupomNaoFiscal += "-----------------------------------------"
        ' Printed on the non-fiscal receipt printer; the result is discarded.
        ImprimeCupomGenerico(cupomNaoFiscal, config.NomeImpressoraNAOFiscal)
    End Sub

    Public Sub imprimeReciboPagamento(ByVal textoI As String)
        imprimeComprovantePagamentoNaoFiscalPrivate(textoI)
    End Sub
    Private Sub imprimeComprovantePagamentoNaoFiscalPrivate(ByVal textoI As String)
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV
        Dim cupomNaoFiscal As String = ""
        cupomNaoFiscal += "FANTASIA_COMPROVANTE_PAGAMENTO-" & config.cabelhoNaoFiscal_LINHA_1 & vbCrLf
        cupomNaoFiscal += "TITULO_COMPROVANTE_PAGTO-" & "COMPROVANTE DE PAGAMENTO" & vbCrLf
        ' The caller's text is inserted verbatim, so it may carry its own style tags and line
        ' breaks; the first CRLF that follows ends its last line.
        cupomNaoFiscal += textoI
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += "________________________________" & vbCrLf
        cupomNaoFiscal += "NOME DO RECEBEDOR" & vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += vbCrLf
        cupomNaoFiscal += "________________________________" & vbCrLf
        cupomNaoFiscal += "ASSINATURA DO RECEBER" & vbCrLf
        cupomNaoFiscal += "-----------------------------------------"
        ' Uses the separate ImpressoraReciboContasReceber setting, not the non-fiscal receipt
        ' printer.
        ImprimeCupomGenerico(cupomNaoFiscal, config.ImpressoraReciboContasReceber)
    End Sub
    Public Sub imprimeSuprimentoInicial(ByVal valor As Decimal, ByVal data As String, ByVal cx As Integer)
        imprimeSuprimentoInicialPrivate(valor, data, cx)
    End Sub
    Public Function salvaNFCeParaImpressao(ByVal base64 As String, ByVal chaveOuUIDNFce As String) As String
        ' A folder under the application base directory; creating it is outside the Try, so a
        ' failure there propagates to the caller.
        Dim diretorio As String = System.AppDomain.CurrentDomain.BaseDirectory & "IMPRESSAO_NFCE\"
        If Not System.IO.Directory.Exists(diretorio) Then
            System.IO.Directory.CreateDirectory(diretorio)
        End If

        Dim retorno As String = ""

        ' The key plus a timestamp down to millionths of a second; "nnn" is not a .NET date format
        ' specifier and is copied as literal characters.
        Dim arquivo As String = "NFCe_Cupom_" & chaveOuUIDNFce & "_" & DateTime.Now.ToString("yyyyMMddHHmmssffffffnnn") & ".pdf"
        Dim arquivoCompletoComCaminho As String = Path.Combine(diretorio, arquivo)

        Try
            ' Text that is not valid base64 makes FromBase64String throw, and the Catch returns
            ' "ERRO " with the message; on success only "OK" is returned, not the path of the
            ' saved file.
            Dim contentPDF As Byte() = Convert.FromBase64String(base64)
            File.WriteAllBytes(arquivoCompletoComCaminho, contentPDF)
            retorno = "OK"
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO SALVAR PDF NO DIRETÓRIO: " & ex.ToString)
            retorno = "ERRO " & ex.Message
        End Try
        Return retorno
    End Function
    Public Function imprimirPDF(ByVal caminhoPdf As String, ByVal nomeImpressora As String) As String
        ' "OK" on success; otherwise a text starting with "ERRO" that describes the reason.
        Dim retorno As String = ""
        Try
            'Selecionar a impressora que deve imprimir o PDF
            If nomeImpressora <> "" Then
                'Verificar se o arquivo PDF existe
                If File.Exists(caminhoPdf) Then
                    'Carregar o PDF e processar a impressão
                    Using pdfDocument As PdfDocument = PdfDocument.Load(caminhoPdf)

                        ' Criar um PrintDocument para configurar a impressão
                        Using printDocument As PrintDocument = pdfDocument.CreatePrintDocument()

                            ' Configurar a impressora e outras opções de impressão
                            printDocument.PrinterSettings.PrinterName = nomeImpressora
                            ' The printer name and the copy count are set on the PrintDocument
                            ' that PdfiumViewer built for this PDF.
                            printDocument.PrinterSettings.Copies = 1  ' Número de cópias

                            'ESSE CÓDIGO ABAIXO É PARA QUE A MARGEM DO DOCUMENTO SEJA ZERADA E O TAMANHO DO PAPEL SEJA AJUSTADO AO ARQUIVO A SER IMPRESSO
                            'SEM ISSO O PAPEL CORTADO SAI EXTENSO DEMAIS E SEM O ROLO SER CORTADO
                            printDocument.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
                            printDocument.DefaultPageSettings.Landscape = False

                            ' AJUSTE DINÂMICO PARA IMPRIMIR PDF EM TAMANHO REAL PARA CUPOM FISCAL
                            ' Se define a largura do cupom como sendo de 2,76 polegadas, que é o tamanho mais comum da impressora térmica 3 pol.
                            ' A altura é calculada pela proporção da primeira página do PDF, mantendo a largura real da impressora 3 pol.
                            Dim larguraPolegadas As Single = 2.76F        ' Largura conhecida do cupom
                            ' Stays 0 when the PDF has no pages, and in that case the paper size
                            ' is left unchanged.
                            Dim alturaPolegadas As Single = 0

                            Dim larguraPoint As Integer = 0
                            Dim alturaPoint As Integer = 0

                            If pdfDocument.PageCount > 0 Then
                                ' Obtenha o tamanho da página (PdfPageSize) e calcule a razão de aspecto
                                Dim pageSize As System.Drawing.SizeF = pdfDocument.PageSizes(0)
                                ' Height-to-width ratio of the first page; page units cancel out,
                                ' so only the shape of the page matters.
                                Dim proporcaoPDF As Single = pageSize.Height / pageSize.Width

                                alturaPolegadas = larguraPolegadas * proporcaoPDF

                                ' PaperSize takes hundredths of an inch, so the 2.76-inch width
                                ' becomes 276. Example: a first page of 226 by 600 gives a ratio
                                ' of about 2.655, a height of about 7.327 inches, and 733 after
                                ' conversion to Integer.
                                larguraPoint = larguraPolegadas * 100
                                alturaPoint = alturaPolegadas * 100

                                printDocument.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", larguraPoint, alturaPoint)
                            End If

                            ' Iniciar o processo de impressão usando o método Print
                            printDocument.PrintController = New System.Drawing.Printing.StandardPrintController()  ' Sem diálogo de impressão
                            printDocument.Print()  ' Iniciar impressão
                        End Using
                    End Using

                    ' Set only after Print returns without an exception; both Using blocks have
                    ' disposed the documents by then.
                    retorno = "OK"
                Else
                    retorno = "ERRO, Arquivo PDF não encontrado"
                End If
            Else
                retorno = "ERRO, Impressora não selecionada para impressão"
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO NO MÉTODO DE IMPRESSÃO: " & ex.ToString)
            retorno = "ERRO " & ex.Message
        End Try
        Return retorno
    End Function
    Private Sub imprimeSuprimentoInicialPrivate(ByVal valor As Decimal, ByVal data As String, ByVal cx As Integer)
        Dim textoI As String = ""

        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV
        ' Cabeçalho
        textoI &= "FORMAT_CCF_FANTASIA-" & config.cabelhoNaoFiscal_LINHA_1 & vbCrLf & vbCrLf
        ' Centred bold 12-point title; the remaining lines are untagged and print left-aligned at
        ' 8 points.
        textoI &= "TITULOSANGRIA-" & "SUPRIMENTO" & vbCrLf
        textoI &= "ENTRADA DE SUPRIMENTO" & vbCrLf
        textoI &= "Caixa: " & cx & vbCrLf
        textoI &= "VALOR: " & FormatNumber(valor, 2) & vbCrLf
        textoI &= "DATA: " & data & vbCrLf
        textoI &= "_________________________________________" & vbCrLf & vbCrLf
        textoI &= "NOME E ASSINATURA OPERADOR" & vbCrLf & vbCrLf
        textoI &= "-----------------------------------------" & vbCrLf
        textoI &= "Mantenha este comprovante em" & vbCrLf
        textoI &= "local seguro!" & vbCrLf
        textoI &= "-----------------------------------------" & vbCrLf

        ' A new instance prints the slip, so its streamToPrint and printFont are separate from
        ' this instance's.
        Dim q As New cupomNaoFiscalImpressoraGenerica
        ' The print result is discarded.
        q.ImprimeCupomGenerico(textoI, config.NomeImpressoraNAOFiscal)
    End Sub
    Public Function imprimeClienteEntrega(ByVal cliente As ClienteEntrega) As String
        ' Public entry that returns the delivery block text without printing it.
        Return retornaImpressaoCupomEmpretaNaoFiscal(cliente)
    End Function
    Private Function retornaImpressaoCupomEmpretaNaoFiscal(ByVal cliente As ClienteEntrega) As String
        Dim retorno As String = ""
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV

        ' Maximum characters per wrapped piece of every field in the block.
        Dim qtdDigitosPalavra As Integer = 30
        ' The block starts with CRLF, which ends whatever line the caller left open, such as the
        ' Vendedor line of a quote.
        retorno += vbCrLf
        ' Each field goes through QuebrarTexto with the size-10 tag, so every piece prints
        ' left-aligned at 10 points; after pd_PrintPage removes the tag, the padding space that
        ' followed it stays at the start of the line.
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Cliente: " & cliente.Nome, qtdDigitosPalavra)
        retorno += vbCrLf
        retorno += "-----------------------------------------"
        retorno += vbCrLf
        retorno += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & "ENDEREÇO PARA ENTREGA: "
        retorno += vbCrLf
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Telefone: " & cliente.Telefone, qtdDigitosPalavra)
        retorno += vbCrLf
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Cliente: " & cliente.Nome, qtdDigitosPalavra)
        retorno += vbCrLf
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Endereço: " & cliente.Endereco, qtdDigitosPalavra)
        retorno += vbCrLf
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Número: " & cliente.Numero, qtdDigitosPalavra)
        retorno += vbCrLf
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Bairro: " & cliente.Bairro, qtdDigitosPalavra)
        retorno += vbCrLf

        ' City is cut to its first 12 characters so that city and state fit together.
        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "Cidade: " & Mid(cliente.Cidade, 1, 12) & " UF: " & cliente.UF, qtdDigitosPalavra)
        retorno += vbCrLf

        retorno += QuebrarTexto("TEXTO_GERAIS_TAMANHO_10-", "OBS: " & cliente.Obs, qtdDigitosPalavra)

        retorno += vbCrLf
        Return retorno
    End Function

    Private Function QuebrarTexto(prefixo As String, texto As String, qtdCaracteresLinha As Integer) As String
        'quebra o texto em linhas de até qtdCaracteresLinha caracteres, preferindo quebrar em um espaço
        Dim nomeClienteSaida As String = ""
        ' Walks the text from a 1-based position. Example with a limit of 10 and "Rua das Flores",
        ' 14 characters: the first chunk "Rua das Fl" is full and not the last, so it is cut at
        ' its last space to "Rua das"; the next chunk " Flores" is shorter than the limit, is
        ' printed whole, and loses its leading space to TrimStart. An empty text produces "".
        Dim inicioNome As Integer = 1
        While inicioNome <= texto.Length

            ' The chunk is the limit or whatever remains, whichever is smaller.
            Dim qtdCaracteres As Integer = Math.Min(qtdCaracteresLinha, (texto.Length - inicioNome + 1))

            Dim trechoNome As String = Mid(texto, inicioNome, qtdCaracteres)

            ' A short chunk, or one that reaches the end of the text exactly, is printed as is
            ' without looking for a space.
            If qtdCaracteres < qtdCaracteresLinha OrElse inicioNome + qtdCaracteres > texto.Length Then
                ' Se o trecho for menor que o limite da linha ou se for o último, imprima sem verificar espaço
            Else
                Dim indexEspaco As Integer = trechoNome.LastIndexOf(" "c)
                ' A space at index 0 is ignored, so a chunk without an inner space is cut hard at
                ' the limit.
                If indexEspaco > 0 Then
                    qtdCaracteres = indexEspaco
                    trechoNome = Mid(texto, inicioNome, qtdCaracteres)
                End If
            End If
            ' Removes the space left at the start by a break made on the previous piece.
            trechoNome = trechoNome.TrimStart()
            ' Imprime o trecho com formatação
            nomeClienteSaida &= String.Format("{0,-10} {1,-30} ", prefixo, trechoNome)
            nomeClienteSaida &= vbCrLf
            ' Advances by the cut length, so the breaking space becomes the first character of the
            ' next piece.
            inicioNome += qtdCaracteres
        End While

        Return nomeClienteSaida
    End Function

    Private Function retornaImpressaoFiscal(ByVal cliente As ClienteEntrega)
        Dim retorno As String = ""
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV


        retorno += vbCrLf
        retorno += "-----------------------------------------"
        retorno += vbCrLf
        retorno += "ENDEREÇO PARA ENTREGA: "
        retorno += vbCrLf
        ' Unlike the tagged block, this one prints plain 8-point lines with fixed labels padded to
        ' 10 columns.
        retorno += String.Format("{0,-10} {1,-30} ", "Telefone: ", cliente.Telefone)
        retorno += vbCrLf

        ' The name passes through configuracoesPDV.limpaStringTotalAcentosEspacos and is cut to 20
        ' characters; its line is ended by the CRLF added before the address.
        retorno += String.Format("{0,-10} {1,-30} ", "Cliente:  ", Mid(configuracoesPDV.limpaStringTotalAcentosEspacos(cliente.Nome), 1, 20))

        'imprimir o endereço e quebra de linha caso seja maior que 20 caracteres
        Dim qtdDigitosPalavra As Integer = 20

        ' Address rows needed at 20 characters each; an empty address gives 0, and then the Else
        ' loop prints no address line at all.
        Dim qtdVezesEndereco As Integer = CInt(Math.Ceiling(cliente.Endereco.Length / qtdDigitosPalavra))

        retorno += vbCrLf
        'verificar quantas linhas o endereço ocupará
        If qtdVezesEndereco = 1 Then
            retorno += String.Format("{0,-10} {1,-30} ", "Endereço: ", cliente.Endereco)
            retorno += vbCrLf
        Else
            Dim inicioLinhaNumero As Integer = 1
            For j As Integer = 1 To qtdVezesEndereco
                If inicioLinhaNumero = 1 Then
                    retorno += String.Format("{0,-10} {1,-30} ", "Endereço: ", Mid(cliente.Endereco, inicioLinhaNumero, qtdDigitosPalavra))
                Else
                    retorno += String.Format("{0,-10} {1,-30} ", "", Mid(cliente.Endereco, inicioLinhaNumero, qtdDigitosPalavra))

                End If
                retorno += vbCrLf
                inicioLinhaNumero = inicioLinhaNumero + qtdDigitosPalavra
            Next
        End If

        retorno += String.Format("{0,-10} {1,-30} ", "Número: ", cliente.Numero)
        retorno += vbCrLf
        retorno += String.Format("{0,-10} {1,-30} ", "Bairro: ", cliente.Bairro)
        retorno += vbCrLf
        retorno += "Cidade: " & Mid(cliente.Cidade, 1, 12) & " UF: " & cliente.UF
        retorno += vbCrLf


        'imprimir a observação e quebra de linha caso seja maior que 25 caracteres
        Dim qtdCaEnd As Integer = 25

        ' Observation rows at 25 characters each; continuation rows use a 5-column blank label,
        ' narrower than the first row's label.
        Dim qtdVez As Integer = CInt(Math.Ceiling(cliente.Obs.Length / qtdCaEnd))

        'verificar quantas linhas a observação ocupará
        If qtdVez = 1 Then
            retorno += String.Format("{0,-10} {1,-30} ", "OBS: ", cliente.Obs)
            retorno += vbCrLf
        Else
            Dim inic As Integer = 1
            For j As Integer = 1 To qtdVez
                If inic = 1 Then
                    retorno += String.Format("{0,-10} {1,-30} ", "OBS: ", Mid(cliente.Obs, inic, qtdCaEnd))
                Else
                    retorno += String.Format("{0,-5} {1,-30} ", "", Mid(cliente.Obs, inic, qtdCaEnd))

                End If
                retorno += vbCrLf
                inic = inic + qtdCaEnd
            Next
        End If
        retorno += vbCrLf

        Return retorno
    End Function
    Private Function montaTituloContratoFidelidade(ByVal msg As String) As String
        Dim retorno As String = ""
        ' Messages of 38 characters or fewer are returned unchanged; "CONTRATO DE CONFISSÃO
        ' DÍVIDA" is 28 characters and passes through as is.
        If msg.Length > 38 Then
            'separar em array
            Dim ama() As String = msg.Split(" ")
            Dim contador = 0
            Dim linha As String = ""
            For Each pal As String In ama
                Dim palVirgula As String = pal & " "
                'se a linha com a palavra atingir 38 caracteres, quebra a linha
                If (linha & palVirgula).ToString.Length >= 38 Then
                    retorno += vbCrLf
                    linha = ""
                End If
                retorno += palVirgula
                linha += palVirgula
            Next
        Else
            retorno = msg
        End If
        Return retorno
    End Function
    Private Function montaTextoContratoFidelidade(ByVal msg As String) As String
        Dim retorno As String = ""
        ' Same wrapping rule as the title helper: unchanged up to 38 characters, otherwise split
        ' on single spaces.
        If msg.Length > 38 Then
            'separar em array
            Dim ama() As String = msg.Split(" ")
            Dim contador = 0
            Dim linha As String = ""
            For Each pal As String In ama
                Dim palVirgula As String = pal & " "
                'se a linha com a palavra atingir 38 caracteres, quebra a linha
                If (linha & palVirgula).ToString.Length >= 38 Then
                    retorno += vbCrLf
                    linha = ""
                End If
                retorno += palVirgula
                linha += palVirgula
            Next
        Else
            retorno = msg
        End If
        Return retorno
    End Function
    Public Function montaContratoFidelidade(ByVal nomeCliente As String, ByVal valorFidelidade As Double, ByVal numeroCupom As Integer, ByVal data As String, ByVal documento As String) As String
        Return montaContratoFidelidadePrivate(nomeCliente, valorFidelidade, numeroCupom, data, documento)
    End Function
    Private Function montaContratoFidelidadePrivate(ByVal nomeCliente As String, ByVal valorFidelidade As Double, ByVal numeroCupom As Integer, ByVal data As String, ByVal documento As String) As String
        Dim retorno As String = ""
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV
        ' Under Option Compare Text this comparison ignores case, so "true" also enables the
        ' contract; any other value returns "".
        If config.ContratoFidelidadeAtiva = "True" Then
            retorno += vbCrLf
            ' A separate instance is used only to call the two wrapping helpers.
            Dim modelo As New cupomNaoFiscalImpressoraGenerica

            retorno += vbCrLf
            retorno += vbCrLf
            retorno += modelo.montaTituloContratoFidelidade("CONTRATO DE CONFISSÃO DÍVIDA")
            retorno += vbCrLf
            retorno += vbCrLf

            'montagem dos dados do cliente
            Dim dadosCliente As String = ""
            dadosCliente += "EU, " & nomeCliente.ToUpper & ", "
            ' A 14-character document is labelled CPF and an 18-character one CNPJ, matching their
            ' usual punctuated lengths; any other length prints both options unchecked and a blank
            ' line to fill in by hand.
            If documento.Length = 14 Then
                dadosCliente += "PORTADOR DO CPF NÚMERO " & documento & " "
            ElseIf documento.Length = 18 Then
                dadosCliente += "PORTADOR DO CNPJ NÚMERO " & documento & " "
            Else
                dadosCliente += "PORTADOR DO DOCUMENTO ( ) CPF OU ( ) CNPJ NÚMERO: "
                dadosCliente += "____________________________________"
            End If
            dadosCliente += "NA CONDIÇÃO DE DEVEDOR, RECONHEÇO E CONFESSO A DÍVIDA AQUI APRESENTADA "
            dadosCliente += "NO VALOR DE " & FormatNumber(valorFidelidade, 2).ToString & " EM MOEDA CORRENTE NO BRASIL, "
            dadosCliente += "ESPECIFICADA NO CUPOM DE VENDA N. " & numeroCupom.ToString & ", "

            ' The date is inserted exactly as received, with no formatting.
            dadosCliente += "QUE EU ESTOU ASSUMINDO EM " & data.ToString & ", COMPROMETO-ME A PAGA-LÁ PARA O CREDOR "
            dadosCliente += config.ContratoFidelidadeDadosCredor
            dadosCliente += "."

            ' The whole paragraph is wrapped at 38 characters by the text helper.
            retorno += modelo.montaTextoContratoFidelidade(dadosCliente)
            retorno += vbCrLf
            retorno += vbCrLf
            retorno += vbCrLf
            retorno += vbCrLf
            retorno += vbCrLf
            retorno += "____________________________________" & vbCrLf
            retorno += "ASSINATURA DE ACEITE DO DEVEDOR" & vbCrLf
            retorno += nomeCliente.ToUpper & vbCrLf
            retorno += vbCrLf
        End If
        ' The contract text is only returned, never printed here.
        Return retorno
    End Function

    Public Function imprimeOrcamentoTermica(ByVal idOrcamento As Integer, idClienteEntrega As Integer, ByVal dataEmissao As String, ByVal dataEntrega As String, ByVal total As Double, ByVal obs As String, ByVal qtdVias As Integer, ByVal codigoVendedor As Integer) As Integer
        Dim objConfig As New configuracoesPDV
        Dim config = objConfig.listaConfiguracoesPDV
        Dim retorno As Integer

        ' Quotes print on the separate ImpressoraOrcamento setting.
        If config.ImpressoraOrcamento IsNot Nothing Then
            If config.ImpressoraOrcamento <> "" Then
                ' The copy count comes from the parameter, not from configuration; 0 or less shows
                ' a message and returns 0.
                If qtdVias > 0 Then
                    If Not IsNumeric(qtdVias) Then
                        qtdVias = 1
                    End If

                    'pegar a quantidade de vias a serem impressas
                    Dim vezes As Integer = Convert.ToInt32(qtdVias)

                    ' Each copy is rebuilt with its own copy number, so two copies read [1/2] and
                    ' [2/2]; a build that failed returns "", which is still passed to the printer.
                    For i As Integer = 1 To vezes
                        retorno = ImprimeCupomGenerico(montaOrcamentoTermicaPrivate(idOrcamento, idClienteEntrega, dataEmissao, dataEntrega, total, obs, i, qtdVias, codigoVendedor), config.ImpressoraOrcamento)
                    Next

                    ' Only the last copy's result is checked.
                    If retorno <= 0 Then
                        MsgBox("Houve um erro na impressão do orçamento, porém o orçamento foi registrado com sucesso, existe algum problema com a impressora, avise o suporte técnico!", MsgBoxStyle.Critical, "")
                    End If
                Else
                    MsgBox("Número de vias para impressão de orçamento não configurado", MsgBoxStyle.Exclamation, "")
                End If


            Else
                MsgBox("Impressora não configurada para impressão de orçamento, campo vazio", MsgBoxStyle.Exclamation, "")
            End If
        Else
            MsgBox("Impressora não configurada para impressão de orçamento, campo nulo", MsgBoxStyle.Exclamation, "")
        End If
        Return retorno
    End Function

    Private Function montaOrcamentoTermicaPrivate(ByVal idOrcamento As Integer,
                                                  ByVal idClienteEntrega As Integer,
                                                  ByVal dataEmissao As String,
                                                  ByVal dataEntrega As String,
                                                  ByVal total As Double,
                                                  ByVal obs As String,
                                                  ByVal via As Integer,
                                                  ByVal totalVia As Integer,
                                                  ByVal codigoVendedor As Integer) As String
        Dim retorno As String = ""
        Try
            Dim objConfig As New configuracoesPDV
            Dim config = objConfig.listaConfiguracoesPDV

            Dim objBdOrc As New BancoDadosOrcamento
            ' The quote is read from the database; an empty result makes listOrc(0) throw, and the
            ' Catch returns "".
            Dim listOrc As List(Of Orcamentos) = objBdOrc.listaOrcamentos(idOrcamento, 0, "", "", "", 0, False, 0)

            If Trim(config.cabelhoNaoFiscal_LINHA_1) <> "" Then
                retorno += "FORMAT_CCF_FANTASIA-" & config.cabelhoNaoFiscal_LINHA_1
                retorno += vbCrLf
                retorno += vbCrLf
            End If

            ' Flags are compared with the text "True"; a quote to be paid on delivery gets a
            ' centred 12-point banner.
            If listOrc(0).RecebeNaEntrega = "True" Then
                retorno += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & "***RECEBER NA ENTREGA***"
                retorno += vbCrLf
            End If
            Dim emissoesManual As String = ""
            If listOrc(0).EmiteNFE = "True" Then
                emissoesManual = "EMITIR NFE"
            End If

            ' Both flags combine into one banner, e.g. "**EMITIR NFE, EMITIR NFP**".
            If listOrc(0).EmiteNFP = "True" Then
                If emissoesManual <> "" Then
                    emissoesManual += ", "
                End If
                emissoesManual += "EMITIR NFP"
            End If
            If emissoesManual <> "" Then
                retorno += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA_TAMANHO_12-" & "**" & emissoesManual & "**"
                retorno += vbCrLf
            End If
            ' A blank line separates the banners from the header lines only when at least one
            ' banner was printed.
            If listOrc(0).RecebeNaEntrega = "True" Or emissoesManual <> "" Then
                retorno += vbCrLf
            End If

            If Trim(config.cabelhoNaoFiscal_LINHA_2) <> "" Then
                retorno += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_2
                retorno += vbCrLf
            End If

            If Trim(config.cabelhoNaoFiscal_LINHA_3) <> "" Then
                retorno += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_3
                retorno += vbCrLf
            End If

            If Trim(config.cabelhoNaoFiscal_LINHA_4) <> "" Then
                retorno += "FORMAT_CCF_TOPO-" & config.cabelhoNaoFiscal_LINHA_4
                retorno += vbCrLf
            End If


            retorno += "FORMAT_CCF_NUMEROCCF-" & "ORCAMENTO N. " & idOrcamento.ToString
            retorno += vbCrLf

            ' Untagged line with both dates as received and the copy counter.
            retorno += "Data " & dataEmissao & " Entrega " & dataEntrega & " [" & via & "/" & totalVia & "]"
            retorno += vbCrLf
            retorno += "-----------------------------------------"
            retorno += vbCrLf
            retorno += String.Format("{0,-3} {1,-10} {2,-20}", "ITEM", "CÓDIGO", "DESCRIÇÃO")
            retorno += vbCrLf
            retorno += String.Format("{0,-10} {1,-15} {2,-15}", "QTD", "PREÇO", "SUBTOTAL")
            retorno += vbCrLf
            retorno += "-----------------------------------------"
            retorno += vbCrLf

            Dim objBd As New BancoDeDados
            'lista de itens que compoem o orçamento
            Dim objBa As New BancoDadosOrcamento
            Dim listItens As List(Of OrcamentoItens) = objBa.listaItensOrcamento(idOrcamento)

            'se houver itens, imprimir
            If listItens.Count > 0 Then
                For Each objI As OrcamentoItens In listItens

                    Dim tamanhoColuna As Integer = 22

                    ' Wrapping uses Nome only, with the same 22-character chunks as the sales
                    ' ticket.
                    Dim qtdVezes As Integer = CInt(Math.Ceiling(objI.Nome.Length / tamanhoColuna))

                    If qtdVezes = 1 Then
                        retorno += String.Format("{0,-3} {1,-10} {2,-20}", objI.Sequencia.ToString("000"), objI.CodigoEan, objI.Nome)
                        retorno += vbCrLf
                    Else
                        Dim inicio As Integer = 1
                        For j As Integer = 1 To qtdVezes
                            If inicio = 1 Then
                                retorno += String.Format("{0,-3} {1,-10} {2,-20}", objI.Sequencia.ToString("000"), objI.CodigoEan, Trim(Mid(objI.Nome, inicio, tamanhoColuna)))
                            Else
                                retorno += String.Format("{0,-3} {1,-10} {2,-20}", "", "", Trim(Mid(objI.Nome, inicio, tamanhoColuna)))
                            End If
                            retorno += vbCrLf
                            inicio = inicio + tamanhoColuna
                        Next
                    End If


                    'imprime quantidade, preço e subtotal.
                    retorno += String.Format("{0,-10} {1,-15} {2,-15}", objI.Qtd, FormatNumber(objI.Preco, 2), FormatNumber(objI.Qtd * objI.Preco, , , , ), 2)
                    retorno += vbCrLf

                    'adicionar linhas entre itens
                    For i = 1 To config.QtdEspacoEntreLinhasImpressaoOrcamento
                        retorno += vbCrLf
                    Next
                Next
            Else
                ' A quote without items prints a centred notice in place of the item rows.
                retorno += "TITULO_GERAIS_BOLD_CENTRALIZA_SEM_BORDA-" & "SEM ITENS INFORMADO"
                retorno += vbCrLf
            End If

            retorno += "-----------------------------------------"
            retorno += vbCrLf
            ' The total comes from the parameter and is not recomputed from the item rows.
            retorno += String.Format("{0,-15} {1,-15}", "Total:", FormatNumber(total, 2))
            retorno += vbCrLf

            retorno += vbCrLf
            retorno += "Vendedor: " & codigoVendedor.ToString
            Dim listVend As List(Of vendedores) = objBd.listaVendedores(codigoVendedor, "")
            ' The seller name is appended only when exactly one seller matches the code.
            If listVend.Count = 1 Then
                retorno += " - " & listVend(0).NomeVendedor
            End If

            '==============================
            '++++++++++++ ENDEREÇO DE ENTREGA
            Dim listClienteEntrega As List(Of ClienteEntrega) = New BancoDadosClientesEntrega().listaClienteEntrega(idClienteEntrega, "", "")
            ' The delivery block is added only when exactly one customer matches; its leading CRLF
            ' ends the Vendedor line.
            If listClienteEntrega.Count = 1 Then
                retorno += imprimeClienteEntrega(listClienteEntrega(0))
            End If
            '==============================
            '============================== 

            retorno += vbCrLf
            retorno += "-----------------------------------------"
            retorno += vbCrLf
            'imprimir obs
            If Trim(obs) <> "" Then
                ' The "OBS: " prefix counts toward the 40-character chunks, and line breaks become
                ' spaces before the text is uppercased and cut.
                obs = "OBS: " & obs.Replace(vbCrLf, " ").Replace(vbLf, " ")
                Dim qtdLinhasObs As Integer = CInt(Math.Ceiling(obs.Length / 40))
                Dim inicioCaracter As Integer = 1
                For i As Integer = 1 To qtdLinhasObs
                    retorno += Mid(obs.ToUpper, inicioCaracter, 40) & vbCrLf
                    inicioCaracter = inicioCaracter + 40
                Next
                retorno += "-----------------------------------------"
                retorno += vbCrLf
            End If

            ' Rodapé
            If Trim(config.rodapeNaoFiscal_LINHA_1) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_1
                retorno += vbCrLf
            End If
            If Trim(config.rodapeNaoFiscal_LINHA_2) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_2
                retorno += vbCrLf
            End If
            If Trim(config.rodapeNaoFiscal_LINHA_3) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_3
                retorno += vbCrLf
            End If
            If Trim(config.rodapeNaoFiscal_LINHA_4) <> "" Then
                retorno += "FORMAT_CCF_RODAPE-" & config.rodapeNaoFiscal_LINHA_4
                retorno += vbCrLf
            End If

        Catch ex As Exception
            ' Any failure discards the partial text and returns "".
            retorno = ""
            configuracoesPDV.gravaLogLocal("ERRO AO MONTAR CUPOM" & vbCrLf & ex.ToString)
        End Try

        Return retorno
    End Function


End Class
