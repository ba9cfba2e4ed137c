' Collects shared helpers for the point-of-sale front end: footer messages, digit extraction,
' accent and symbol stripping, number formatting, clearing the BarCodes folder, SHA-256
' identifiers and word wrapping. Option Compare Text makes plain string comparisons here
' case-insensitive, although the character replacements pass their own compare mode. The footer,
' folder and hash helpers reach the form named principal through Application.OpenForms, so that
' form must be open. The hash methods mix its idControleGeracaoSat value and the current time into
' their input. The remaining helpers are pure string functions with no shared state.
Option Compare Text

Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class configSistema

    Private _nomeSistema As String

    Public Sub New()
    End Sub

    Public Property NomeSistema As String
        Get
            Return Me._nomeSistema
        End Get
        Set(value As String)
            Me._nomeSistema = value
        End Set
    End Property

    ''' <summary>
    ''' The form is looked up by name on each call. If no form named principal is open, the cast
    ''' yields Nothing and setting the label fails.
    ''' </summary>
    Public Shared Sub enviaMsgOperadorRodapePrincipal(ByVal msg As String)
        CType(Application.OpenForms("principal"), principal).lblMsgRodapePrincipal.Text = msg
    End Sub

    ''' <summary>
    ''' Splitting on every non-digit and joining the pieces with no separator leaves only the
    ''' digits, so "(11) 9876-5432" gives "1198765432". Under VB comparison rules, both "" and
    ''' Nothing return "".
    ''' </summary>
    Public Shared Function ExtractNumbers(ByVal expr As String) As String
        If expr = "" Then Return ""
        Return String.Join(Nothing, System.Text.RegularExpressions.Regex.Split(expr, "[^\d]"))
    End Function

    ''' <summary>
    ''' Despite the name, every non-digit is removed and only the digits are returned.
    ''' </summary>
    Public Shared Function replaceNumberPorVazio(ByVal str As String) As String
        Dim rgx As New System.Text.RegularExpressions.Regex("[^\d]")
        str = rgx.Replace(str, "")
        Return str
    End Function

    ''' <summary>
    ''' The input is parsed with en-US rules, so a dot is the decimal separator ("1234.5" is
    ''' 1234.5). The value then goes through a String in the current culture and is printed with the
    ''' requested decimals, a leading zero below one and no parentheses for negatives.
    ''' </summary>
    Public Shared Function formataDoubleToDecimalPTBR(valorFormatar As String, qtdCadasDecimais As Integer) As String
        Dim culture As System.Globalization.CultureInfo
        culture = System.Globalization.CultureInfo.GetCultureInfo("en-US")

        Dim valorParaFormatar As String = Double.Parse(valorFormatar, culture)

        Return FormatNumber(valorParaFormatar, qtdCadasDecimais, TriState.True, TriState.False)
    End Function

    Public Shared Sub removePastaInicial()
        removePastaInicialPrivate()
    End Sub

    Private Shared Sub removePastaInicialPrivate()

        ' The footer is cleared first so an old message does not remain when the deletion
        ' succeeds.
        enviaMsgOperadorRodapePrincipal("")

        Dim dirPath = System.AppDomain.CurrentDomain.BaseDirectory & "BarCodes"

        Try
            If Directory.Exists(dirPath) Then
                ' Deletes the folder and all its contents. A missing folder is skipped, and any
                ' failure is shown on the footer instead of being thrown.
                Directory.Delete(dirPath, True)
            End If
        Catch ex As Exception
            enviaMsgOperadorRodapePrincipal("Erro ao Excluir BarCodes")
        End Try
    End Sub

    ''' <summary>
    ''' Symbols become spaces before accents are mapped and the ends trimmed. For example, "(São)
    ''' Paulo!" becomes "Sao  Paulo", keeping the inner double space.
    ''' </summary>
    Public Shared Function trataCaracteresRemoveAcentoseEspeciais(str As String)
        Return Trim(RemoveAcentos(removeCaracteresEspeciais(str)))
    End Function

    Private Shared Function RemoveAcentos(ByVal texto As String) As String
        ' The two strings are matched by position, so the character at index i is replaced by the
        ' one at the same index. Both must keep the same length and order.
        Dim strAcentos As String = "ŠŒŽšœžŸ¥µÀÁÂÃÄÅÆÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖØÙÚÛÜÝßàáâãäåæçèéêëìíîïðñòóôõöøùúûüýÿ"
        Dim strSemAcento As String = "SOZsozYYuAAAAAAACEEEEIIIIDNOOOOOOUUUUYsaaaaaaaceeeeiiiionoooooouuuuyy"

        For contador As Integer = 0 To strAcentos.Length - 1
            ' Binary compare keeps the match case-sensitive, so upper and lower case letters each
            ' use their own entry.
            texto = Replace(texto, strAcentos.Chars(contador), strSemAcento.Chars(contador), 1, , CompareMethod.Binary)
        Next

        Return texto
    End Function

    Private Shared Function removeCaracteresEspeciais(ByVal texto As String) As String
        Dim strCaractere As String = "!#$%¨&*()-?:{}][/\|"
        ' Nineteen spaces, one for each of the nineteen symbols above, so every listed symbol
        ' becomes a space.
        Dim strSemCaractere As String = "                   "

        For contador As Integer = 0 To strCaractere.Length - 1
            texto = Replace(texto, strCaractere.Chars(contador), strSemCaractere.Chars(contador), 1, , CompareMethod.Text)
        Next

        Return texto
    End Function

    Public Function GerarIdHashSHA256Parcela(idOrganizacao As Integer, idFilial As Integer, macAddress As String, numeroCupom As Integer, tipoCupom As String, conteudo As String) As String
        Try

            Dim principal As principal = CType(Application.OpenForms("principal"), principal)

            ' Nanoseconds since 1970. A tick is 100 ns, so one second after the epoch is
            ' 10,000,000 ticks times 100 = 1,000,000,000.
            Dim ticks As Long = (Date.UtcNow.Ticks - New Date(1970, 1, 1).Ticks) * 100
            ' The fields are concatenated with no separators, and the time value ties the hash to
            ' the moment of the call.
            Dim inputString As String = idOrganizacao.ToString() & idFilial.ToString() & numeroCupom & tipoCupom & macAddress & ticks & conteudo & principal.idControleGeracaoSat.ToString()

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(inputString)
            Using sha256 As SHA256 = SHA256.Create()
                Dim hash As Byte() = sha256.ComputeHash(bytes)
                Dim sb As New StringBuilder()
                For Each b As Byte In hash
                    sb.Append(b.ToString("x2"))
                Next
                ' The 32 hash bytes become 64 lowercase hex characters.
                Return sb.ToString()
            End Using

        Catch ex As Exception
            ' Any failure, such as the principal form not being open, yields an empty string
            ' instead of an exception.
            Return ""
        End Try
    End Function

    Public Function GerarIdHashSHA256Pagamento(idOrganizacao As Integer, idFilial As Integer, idCliente As Integer, macAddress As String, numeroCupom As Integer, tipoCupom As String) As String
        Try

            Dim principal As principal = CType(Application.OpenForms("principal"), principal)

            Dim ticks As Long = (Date.UtcNow.Ticks - New Date(1970, 1, 1).Ticks) * 100
            ' The input adds the customer id and drops the content argument used for the
            ' installment hash.
            Dim inputString As String = idOrganizacao.ToString() & idFilial.ToString() & numeroCupom & tipoCupom & idCliente.ToString() & macAddress & ticks & principal.idControleGeracaoSat.ToString()

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(inputString)
            Using sha256 As SHA256 = SHA256.Create()
                Dim hash As Byte() = sha256.ComputeHash(bytes)
                Dim sb As New StringBuilder()
                For Each b As Byte In hash
                    sb.Append(b.ToString("x2"))
                Next
                Return sb.ToString()
            End Using

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the same input as GerarIdHashSHA256Pagamento from the same arguments, so only the
    ''' call time separates their results.
    ''' </summary>
    Public Function GerarIdHashSHA256IdItemVenda(idOrganizacao As Integer, idFilial As Integer, idCliente As Integer, macAddress As String, numeroCupom As Integer, tipoCupom As String) As String
        Try

            Dim principal As principal = CType(Application.OpenForms("principal"), principal)

            Dim ticks As Long = (Date.UtcNow.Ticks - New Date(1970, 1, 1).Ticks) * 100
            Dim inputString As String = idOrganizacao.ToString() & idFilial.ToString() & numeroCupom & tipoCupom & idCliente.ToString() & macAddress & ticks & principal.idControleGeracaoSat.ToString()

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(inputString)
            Using sha256 As SHA256 = SHA256.Create()
                Dim hash As Byte() = sha256.ComputeHash(bytes)
                Dim sb As New StringBuilder()
                For Each b As Byte In hash
                    sb.Append(b.ToString("x2"))
                Next
                Return sb.ToString()
            End Using

        Catch ex As Exception
            Return ""
        End Try
    End Function


    Public Function GerarIdHashSHA256Orcamento(idOrganizacao As Integer, idFilial As Integer, idCliente As Integer, macAddress As String) As String
        Try

            Dim principal As principal = CType(Application.OpenForms("principal"), principal)

            Dim ticks As Long = (Date.UtcNow.Ticks - New Date(1970, 1, 1).Ticks) * 100
            ' A fixed ORCAMENTO marker takes the place of the coupon number and type used by the
            ' other hash methods.
            Dim inputString As String = idOrganizacao.ToString() & idFilial.ToString() & idCliente.ToString() & macAddress & ticks & "ORCAMENTO" & principal.idControleGeracaoSat.ToString()

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(inputString)
            Using sha256 As SHA256 = SHA256.Create()
                Dim hash As Byte() = sha256.ComputeHash(bytes)
                Dim sb As New StringBuilder()
                For Each b As Byte In hash
                    sb.Append(b.ToString("x2"))
                Next
                Return sb.ToString()
            End Using

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Greedy word wrap: words join the current line while they fit, otherwise the line is flushed
    ''' and the word starts a new one. A blank phrase or a non-positive width returns an empty
    ''' string.
    ''' </summary>
    Public Function QuebrarPorLinhas(frase As String, maxCaracteresPorLinha As Integer) As String
        If String.IsNullOrWhiteSpace(frase) OrElse maxCaracteresPorLinha <= 0 Then
            Return String.Empty
        End If

        ' Splitting on single spaces turns repeated spaces into empty words, which are joined back
        ' as extra spaces.
        Dim palavras As String() = frase.Split(" "c)
        Dim sb As New StringBuilder()
        Dim linhaAtual As String = ""

        ' Words wider than the limit are never split and sit on a line of their own. With width 5,
        ' "aa bb cc" gives "aa" (0+2+1=3), then "aa bb" (2+2+1=5), then "cc" needs 8 and starts a
        ' new line.
        For Each palavra As String In palavras
            ' +1 considera o espaço entre palavras
            If linhaAtual.Length + palavra.Length + 1 <= maxCaracteresPorLinha Then
                ' Adiciona a palavra à linha atual
                If String.IsNullOrEmpty(linhaAtual) Then
                    linhaAtual = palavra
                Else
                    linhaAtual &= " " & palavra
                End If
            Else
                ' Quebra de linha: adiciona linha anterior e começa nova
                If sb.Length > 0 Then sb.AppendLine()
                sb.Append(linhaAtual)
                linhaAtual = palavra
            End If
        Next

        ' Adiciona a última linha
        If Not String.IsNullOrEmpty(linhaAtual) Then
            ' A line break is added only after earlier text, so a single-line result has no break.
            If sb.Length > 0 Then sb.AppendLine()
            sb.Append(linhaAtual)
        End If

        Return sb.ToString()
    End Function

End Class
