Imports InovarMais.Core
Imports InovarServices.DTOConsultas

Namespace InovarServices.Consulta

    ''' <summary>
    ''' Reads the portal's access log. A range (ini, fim) holds whole days, from ini's day to fim's
    ''' day inclusive.
    ''' </summary>
    Public Class ConsultaLogger

        ''' <summary>The description of each viewer type as the log records it.</summary>
        Private Shared ReadOnly Descricoes As New Dictionary(Of String, String) From {
            {"NATIVO", "Nativo"}, {"EE", "E.E"}, {"MAE", "Mãe"}, {"PAI", "Pai"}, {"ALUNO", "Aluno"}, {"OUTRO", "Outros"}}

        Private Const CHAVE_ENDPOINT As String = "EndpointLoginsFalhados"

        Private Shared Function ConnectionString() As String
            Return InovarMais.Core.SQL.GetConnectionString([Shared].BdItem.Consulta)
        End Function

        Friend Shared Function Consulta(sql As String, ParamArray valores() As Object) As DataTable
            Return BaseDados.Tabela(ConnectionString(), sql, valores)
        End Function

        Public Function DaListaAcessosAluno(idAluno As Integer, ini As Date, fim As Date) As List(Of Date)
            Return DaAcessoConsultaLog(idAluno, ini, fim).Select(Function(a) a.Data).ToList()
        End Function

        ''' <summary>The student's accesses, one a row, with the viewer's description.</summary>
        Public Function DaAcessoConsultaLog(idAluno As Integer, ini As Date, fim As Date) As List(Of DTOAcessoAlunoConsultaLogSimples)
            Return DaDetalhe(idAluno, ini, fim).Select(Function(d) d.Detalhe).ToList()
        End Function

        ''' <summary>
        ''' Every student's accesses: one row an access, or with multiSerie one row per student,
        ''' viewer description and day, Acessos holding their count.
        ''' </summary>
        Public Function DaAcessosConsultaLog(ini As Date, fim As Date, multiSerie As Boolean) As List(Of DTOAcessoAlunoConsultaLogSimples)
            Dim sql As String = If(multiSerie,
                "SELECT id_aluno, date(data) AS data, tipo_utilizador, COUNT(*) AS acessos FROM acesso_consulta " &
                "WHERE data >= @p0 AND data < @p1 GROUP BY id_aluno, tipo_utilizador, date(data) ORDER BY 2",
                "SELECT id_aluno, data, tipo_utilizador, 1 AS acessos FROM acesso_consulta " &
                "WHERE data >= @p0 AND data < @p1 ORDER BY data")
            Return (From r In Consulta(sql, ini.Date, fim.Date.AddDays(1)).AsEnumerable()
                    Select New DTOAcessoAlunoConsultaLogSimples With {
                        .IdAluno = CInt(r("id_aluno")), .Data = CDate(r("data")),
                        .DescricaoUtilizador = TipoAcessoToDescricao(CStr(r("tipo_utilizador"))), .Acessos = CInt(r("acessos"))}).ToList()
        End Function

        ''' <summary>That viewer description's access records of the student, in date order.</summary>
        Public Function DaDetalheAcessoConsultaLog(idAluno As Integer, ini As Date, fim As Date, descricao As String) As List(Of DTOAcessoAlunoConsultaLog)
            Return DaDetalhe(idAluno, ini, fim).Where(Function(d) d.Detalhe.DescricaoUtilizador = descricao).ToList()
        End Function

        Private Function DaDetalhe(idAluno As Integer, ini As Date, fim As Date) As List(Of DTOAcessoAlunoConsultaLog)
            Return (From r In Consulta("SELECT data, tipo_utilizador, tipo, login, ip FROM acesso_consulta " &
                                       "WHERE id_aluno = @p0 AND data >= @p1 AND data < @p2 ORDER BY data", idAluno, ini.Date, fim.Date.AddDays(1)).AsEnumerable()
                    Select New DTOAcessoAlunoConsultaLog With {
                        .Detalhe = New DTOAcessoAlunoConsultaLogSimples With {.IdAluno = idAluno, .Data = CDate(r("data")),
                                                                             .DescricaoUtilizador = TipoAcessoToDescricao(CStr(r("tipo_utilizador")))},
                        .Tipo = CStr(r("tipo")), .Login = r("login").ToString(), .Ip = r("ip").ToString()}).ToList()
        End Function

        ''' <summary>The description of a viewer type: the log's code ("EE") or a description ("E.E") gives "E.E".</summary>
        Public Function TipoAcessoToDescricao(tipo As String) As String
            Dim chave As String = If(tipo, "").Trim().ToUpperInvariant()
            Return If(Descricoes.ContainsKey(chave), Descricoes(chave), If(tipo, "").Trim())
        End Function

        ''' <summary>The address of the endpoint from which the portal's failed logins are read.</summary>
        Public Function DaEnderecoLoginsFalhados() As String
            Dim dt = Consulta("SELECT valor FROM configuracao WHERE chave = @p0", CHAVE_ENDPOINT)
            Return If(dt.Rows.Count = 0, "", dt.Rows(0)("valor").ToString())
        End Function

        Public Sub GuardaEnderecoLoginsFalhados(endereco As String)
            BaseDados.Executa(ConnectionString(), "INSERT OR REPLACE INTO configuracao (chave, valor) VALUES (@p0, @p1)", CHAVE_ENDPOINT, endereco)
        End Sub

    End Class

End Namespace
