' Stores, searches and deletes delivery customers in the clientes_entrega SQL Server table, and
' imports customers from a SOAP web service. Each routine opens its own connection from the
' inherited connection string, runs one parameterized command, writes any failure to the local log
' and returns a row count or -1. Saving a new customer first takes MAX(id_cliente)+1, which also
' writes that id into the main form's configuration XML, and asks again while that id already
' exists. The import deserializes the service's XML and saves only customers whose phone is not
' yet in the table. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Public Class BancoDadosClientesEntrega
    Inherits acessaBancos

    ''' <summary>
    ''' Returns the rows affected (normally 1), 0 when no usable id could be generated, or -1 when
    ''' the command failed.
    ''' </summary>
    Public Function gravaCliente(ByVal cli As ClienteEntrega) As Integer

        Return gravaClientePrivate(cli)
    End Function

    Public Function gravaClientePrivate(ByVal cli As ClienteEntrega) As Integer
        Dim resp As Integer = 0
        Dim com As SqlCommand
        Dim sql As String


        Using conn As New SqlConnection(stringConSQL)
            ' A positive IdCliente updates that row; any other value inserts a new one.
            If cli.IdCliente > 0 Then
                sql = "UPDATE clientes_entrega SET "
                sql &= "telefone =@Telefone, "
                sql &= "nome =@Nome, "
                sql &= "endereco =@Endereco, "
                sql &= "numero =@Numero, "
                sql &= "bairro =@Bairro, "
                sql &= "cidade =@Cidade, "
                sql &= "uf =@UF, "
                sql &= "obs =@Obs, "
                sql &= "documento =@documento "
                sql &= "WHERE id_cliente =@IdCliente"
            Else
                ' id_cliente is written explicitly, so the key comes from the id chosen further
                ' down, not from the table.
                sql = "INSERT INTO clientes_entrega(telefone, nome, endereco, numero, "
                sql &= "bairro, cidade, uf, obs, id_cliente, documento"
                sql &= ") VALUES("
                sql &= "@Telefone, "
                sql &= "@Nome, "
                sql &= "@Endereco, "
                sql &= "@Numero, "
                sql &= "@Bairro, "
                sql &= "@Cidade, "
                sql &= "@UF, "
                sql &= "@Obs, "
                sql &= "@idCliente, "
                sql &= "@documento"
                sql &= ")"
            End If

            'definindo o comando
            com = New SqlCommand(sql, conn)

            Using SC As SqlCommand = com
                SC.Parameters.AddWithValue("@Telefone", cli.Telefone)
                SC.Parameters.AddWithValue("@Nome", Trim(cli.Nome))
                SC.Parameters.AddWithValue("@Endereco", Trim(cli.Endereco))
                SC.Parameters.AddWithValue("@Numero", Trim(cli.Numero))
                SC.Parameters.AddWithValue("@Bairro", Trim(cli.Bairro))
                SC.Parameters.AddWithValue("@Cidade", Trim(cli.Cidade))
                SC.Parameters.AddWithValue("@UF", Trim(cli.UF))
                SC.Parameters.AddWithValue("@Obs", Trim(cli.Obs))

                ' Documento must be digits for these two lengths, because Convert.ToUInt64 runs
                ' here outside the Try. For example, "12345678901" becomes "123.456.789-01" and
                ' "012345678000199" becomes "12.345.678/0001-99". Other lengths, including already
                ' masked text, are kept as given. The caller's object is changed in place.
                If cli.Documento.Length = 15 Then
                    cli.Documento = Convert.ToUInt64(cli.Documento).ToString("00\.000\.000\/0000\-00")
                ElseIf cli.Documento.Length = 11 Then
                    cli.Documento = Convert.ToUInt64(cli.Documento).ToString("000\.000\.000\-00")
                End If
                SC.Parameters.AddWithValue("@documento", Trim(cli.Documento))

                Dim validaGravacao As Boolean = False
                'gera novo idcliente
                If cli.IdCliente = 0 Then
                    ' The loop asks for a new id while COUNT finds a row with it. A -1 from the
                    ' existence check also ends the loop, because only values above zero repeat
                    ' it.
                    Dim novoId As Integer = retornaIdClienteNovo()
                    Do While verificaExistenciaIdCliente(novoId) > 0
                        novoId = retornaIdClienteNovo()
                    Loop

                    ' A -1 from the id query leaves validaGravacao False, so nothing runs and the
                    ' method returns 0.
                    If novoId > 0 Then
                        validaGravacao = True
                    End If

                    SC.Parameters.AddWithValue("@IdCliente", novoId)
                Else
                    SC.Parameters.AddWithValue("@IdCliente", cli.IdCliente)
                    validaGravacao = True
                End If
                If validaGravacao Then

                    Try
                        conn.Open()
                        resp = SC.ExecuteNonQuery()

                    Catch ex As Exception
                        ' The error is logged and -1 is returned. The command's row count is lost.
                        resp = -1
                        configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR/ATUALIZAR CLIENTE" & vbNewLine & ex.ToString)
                    Finally
                        conn.Close()
                        conn.Dispose()
                    End Try
                End If

            End Using
        End Using
        Return resp
    End Function

    ''' <summary>
    ''' Returns the number of rows with that id (0 when none), or -1 if the query fails. A
    ''' non-numeric scalar leaves 0.
    ''' </summary>
    Private Function verificaExistenciaIdCliente(ByVal idConsultar As Integer)
        Dim resp As Integer = 0
        Dim com As SqlCommand
        Dim sql As String


        Using conn As New SqlConnection(stringConSQL)
            sql = "SELECT COUNT(*) FROM clientes_entrega WHERE id_cliente =@idConsultar"

            'definindo o comando
            com = New SqlCommand(sql, conn)

            Using SC As SqlCommand = com
                SC.Parameters.AddWithValue("@idConsultar", idConsultar)
                Try
                    conn.Open()
                    Dim objResp = SC.ExecuteScalar

                    If IsNumeric(objResp) Then
                        resp = objResp
                    End If
                Catch ex As Exception
                    resp = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO GERAR IDCLIENTE CADASTRO CLIENTE ENTREGA" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        Return resp
    End Function

    ''' <summary>
    ''' On an empty table MAX returns DBNull, which IsNumeric rejects, so resp stays 0 and the new
    ''' id is 1. A highest id of 41 gives 42. A query error returns -1 and leaves the configuration
    ''' untouched.
    ''' </summary>
    Private Function retornaIdClienteNovo()
        Dim resp As Integer = 0
        Dim com As SqlCommand
        Dim sql As String

        ' The form named "principal" must be open whenever the query succeeds, because its
        ' configPDV is written below.
        Dim tela = CType(Application.OpenForms("principal"), principal)

        Using conn As New SqlConnection(stringConSQL)
            sql = "SELECT MAX(id_cliente) FROM clientes_entrega"

            'definindo o comando
            com = New SqlCommand(sql, conn)

            Using SC As SqlCommand = com
                Try
                    conn.Open()
                    Dim objResp = SC.ExecuteScalar

                    If IsNumeric(objResp) Then
                        resp = objResp
                    End If
                Catch ex As Exception
                    resp = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO GERAR IDCLIENTE CADASTRO CLIENTE ENTREGA" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        If resp >= 0 Then

            resp += 1
            Dim objConfig = New configuracoesPDV
            ' Every call stores the id it hands out and rewrites the configuration XML, including
            ' calls repeated by the caller's retry loop.
            tela.configPDV.UltimoIdCadastroClienteEntrega = resp

            objConfig.atualizaXml(tela.configPDV)
        End If

        Return resp
    End Function

    Public Function listaClienteEntrega(ByVal idCliente As Integer, ByVal telefone As String, ByVal nome As String) As List(Of ClienteEntrega)
        Return listaClienteEntregaPrivate(idCliente, telefone, nome)
    End Function

    ''' <summary>
    ''' Only the filters that apply are added. An idCliente above zero matches that exact id, and a
    ''' non-empty telefone matches that exact phone. A non-empty nome is matched as a substring of
    ''' the name, phone or address. If nome is an 11- or 15-digit number, an exact document match is
    ''' added as well. Results are sorted by name.
    ''' </summary>
    Private Function listaClienteEntregaPrivate(ByVal idCliente As Integer, ByVal telefone As String, ByVal nome As String) As List(Of ClienteEntrega)
        Dim resp As New List(Of ClienteEntrega)
        Dim com As SqlCommand
        Dim sql As String = ""
        ' busca keeps nome as typed, so the LIKE search uses the raw digits while @documento
        ' receives the masked form. For example, "12345678901" is searched as %12345678901% and
        ' also compared with documento "123.456.789-01".
        Dim busca As String = If(nome, "")


        Using conn As New SqlConnection(stringConSQL)
            sql = "SELECT * FROM clientes_entrega WHERE 1=1 "
            If idCliente > 0 Then
                sql &= "And id_cliente =@idCliente "
            End If

            ' Under VB string comparison Nothing equals "", so a Nothing phone or name adds no
            ' filter.
            If telefone <> "" Then
                sql &= "AND telefone =@telefone "
            End If

            If nome <> "" Then
                sql &= "AND (nome LIKE '%' + @busca + '%' OR telefone LIKE '%' + @busca + '%' OR endereco LIKE '%' + @busca + '%' "

                If IsNumeric(nome) Then
                    If nome.Length = 15 Then
                        nome = Convert.ToUInt64(nome).ToString("00\.000\.000\/0000\-00")
                        sql &= "OR documento =@documento "
                    ElseIf nome.Length = 11 Then
                        nome = Convert.ToUInt64(nome).ToString("000\.000\.000\-00")
                        sql &= "OR documento =@documento "
                    End If
                End If
                sql &= ") "
            End If

            sql &= "ORDER BY nome ASC"
            'definindo o comando
            com = New SqlCommand(sql, conn)

            Using SC As SqlCommand = com
                ' All four parameters are always supplied, even when the SQL does not reference
                ' them. The server ignores the unused ones.
                SC.Parameters.AddWithValue("@idCliente", idCliente)
                SC.Parameters.AddWithValue("@telefone", If(telefone, ""))
                SC.Parameters.AddWithValue("@busca", busca)
                SC.Parameters.AddWithValue("@documento", If(nome, ""))
                Try
                    conn.Open()
                    Using dr As SqlDataReader = SC.ExecuteReader()

                        Do While dr.Read()
                            Dim cli As New ClienteEntrega
                            cli.IdCliente = dr("id_cliente").ToString
                            ' Text columns come back trimmed and upper-cased. The phone is kept
                            ' exactly as stored.
                            cli.Nome = Trim(dr("nome").ToString().ToUpper())
                            cli.Documento = Trim(dr("documento").ToString())

                            ' The same masks used when saving are applied, so stored unmasked 11-
                            ' or 15-digit documents are shown masked.
                            If cli.Documento.Length = 15 Then
                                cli.Documento = Convert.ToUInt64(cli.Documento).ToString("00\.000\.000\/0000\-00")
                            ElseIf cli.Documento.Length = 11 Then
                                cli.Documento = Convert.ToUInt64(cli.Documento).ToString("000\.000\.000\-00")
                            End If

                            cli.Endereco = Trim(dr("endereco").ToString().ToUpper())
                            cli.Numero = Trim(dr("numero").ToString().ToUpper())
                            cli.Bairro = Trim(dr("bairro").ToString().ToUpper())
                            cli.UF = Trim(dr("uf").ToString().ToUpper())
                            cli.Cidade = Trim(dr("cidade").ToString().ToUpper())
                            cli.Obs = Trim(dr("obs").ToString().ToUpper())
                            cli.Telefone = dr("telefone").ToString()

                            resp.Add(cli)
                        Loop
                    End Using
                Catch ex As Exception
                    ' Rows read before the error are discarded, so a failure reaches the caller as
                    ' an empty list, the same as no match.
                    resp.Clear()
                    configuracoesPDV.gravaLogLocal("AO LISTAR CLIENTES" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return resp
    End Function

    ''' <summary>
    ''' Returns the rows deleted (0 when the id does not exist) or -1 when the command fails.
    ''' </summary>
    Public Function deletaCliente(ByVal idCliente As Integer) As Integer
        Dim resp As Integer
        Dim com As SqlCommand
        Dim sql As String


        Using conn As New SqlConnection(stringConSQL)
            sql = "DELETE FROM clientes_entrega WHERE id_cliente =@idCliente"
            'definindo o comando
            com = New SqlCommand(sql, conn)

            Using SC As SqlCommand = com
                SC.Parameters.AddWithValue("@idCliente", idCliente)

                Try
                    conn.Open()
                    resp = SC.ExecuteNonQuery

                Catch ex As Exception
                    resp = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO REMOVER CLIENTE PARA ENTREGA" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        Return resp
    End Function

    Public Function carregaCadastrosClientesEntrega() As Integer
        Return carregaCadastrosClientesEntregaPrivate()
    End Function

    ''' <summary>
    ''' Reads the endpoint, organization, branch and credentials from listaConfiguracoesPDV, asks
    ''' the service for the customer list as an XML string and deserializes it with root element
    ''' "ClienteEntrega".
    ''' </summary>
    Private Function carregaCadastrosClientesEntregaPrivate() As Integer
        Dim resp As Integer = 0
        Try
            Dim clienteWs As New ServiceReferenceClientes.clientesSoapClient
            Dim config As New configuracoesPDV
            config = config.listaConfiguracoesPDV()

            ' This replaces the default client created above with one bound to the configured
            ' endpoint.
            clienteWs = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", config.EndPointCliente)

            Dim resultadoPedido As String = clienteWs.listaCadastroClientesEntregaFrenteCaixa(config.IdOrganizacao, config.IdFilial, config.UserWS, config.PassWS)
            If resultadoPedido <> "" Then
                Dim mycontent As New IO.StringReader(resultadoPedido)
                Dim mySerializer As New Xml.Serialization.XmlSerializer(GetType(List(Of ClienteEntrega)), New Xml.Serialization.XmlRootAttribute("ClienteEntrega"))
                Dim myClienteEntrega As New List(Of ClienteEntrega)
                myClienteEntrega = mySerializer.Deserialize(mycontent)

                If myClienteEntrega.Count > 0 Then
                    Dim bancoCliente As New BancoDadosClientesEntrega
                    For Each objCliente In myClienteEntrega
                        Dim listaClienteEntrega As List(Of ClienteEntrega)
                        ' Duplicates are detected by exact phone only. A customer whose phone
                        ' already exists is skipped, even if its other data differs.
                        listaClienteEntrega = bancoCliente.listaClienteEntrega(0, objCliente.Telefone, "")

                        If listaClienteEntrega.Count = 0 Then
                            ' gravaCliente decides insert or update from the imported IdCliente,
                            ' so records arriving with an id above zero are saved as updates.
                            resp = gravaCliente(objCliente)

                            ' The import stops at the first failed save. The method returns the
                            ' last save's result: 1 after a full run of inserts, and 0 when the
                            ' list was empty or every customer was skipped.
                            If resp <= 0 Then
                                Exit For
                            End If
                        End If
                    Next
                Else
                    resp = 0
                End If
            Else
                resp = 0
            End If

        Catch ex As Exception
            ' Service, configuration or XML errors show a message box and return -1. Database
            ' errors from gravaCliente do not raise and only stop the loop.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            resp = -1
        End Try
        Return resp
    End Function

End Class
