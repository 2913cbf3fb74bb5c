Imports System.Security.Principal
Imports System.Threading
Imports InovarMais.Core

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Each test's own Consulta database, made from the shipped schema, and the page's controls.</summary>
Friend Module BaseDadosTeste

    Private _connectionString As String

    ''' <summary>A new empty database, the one the Consulta connection string now names; no forms open.</summary>
    Sub NovaBaseDados()
        Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "consulta-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        AppDomain.CurrentDomain.SetData("DataDirectory", pasta)
        _connectionString = SQL.GetConnectionString([Shared].BdItem.Consulta)
        Executa(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "consulta.sql")))
        Form.OpenForms.Clear()
        Form.DownloadFolder = pasta
        Thread.CurrentPrincipal = New GenericPrincipal(New GenericIdentity("prof.silva"), {})
    End Sub

    Sub Aluno(id As Integer, numero As Integer)
        Executa("INSERT INTO aluno (id, numero, nome) VALUES (@p0, @p1, @p2)", id, numero, "Aluno " & id)
    End Sub

    Sub Turma(id As Integer, anoLectivo As Integer, idAno As Integer, nome As String, Optional app As Integer = 0)
        Executa("INSERT INTO turma (id, ano_lectivo, id_ano, nome, app) VALUES (@p0, @p1, @p2, @p3, @p4)", id, anoLectivo, idAno, nome, app)
    End Sub

    Sub Matricula(idAluno As Integer, idTurma As Integer, inicio As String, Optional fim As String = Nothing)
        Executa("INSERT INTO matricula (id_aluno, id_turma, data_inicio, data_fim) VALUES (@p0, @p1, @p2, @p3)", idAluno, idTurma, inicio, fim)
    End Sub

    Sub Acesso(idAluno As Integer, data As String, tipoUtilizador As String, Optional login As String = "login", Optional ip As String = "10.0.0.1")
        Executa("INSERT INTO acesso_consulta (id_aluno, data, tipo_utilizador, login, ip) VALUES (@p0, @p1, @p2, @p3, @p4)", idAluno, data, tipoUtilizador, login, ip)
    End Sub

    Function Linhas(sql As String) As DataTable
        Return BaseDados.Tabela(_connectionString, sql)
    End Function

    Private Sub Executa(sql As String, ParamArray valores() As Object)
        BaseDados.Executa(_connectionString, sql, valores)
    End Sub

    ''' <summary>The control and all below it.</summary>
    Function Controlos(raiz As Control) As IEnumerable(Of Control)
        Return {raiz}.Concat(raiz.Controls.SelectMany(Function(c) Controlos(c)))
    End Function

    ''' <summary>The visible cells of each row: value, or value and tooltip.</summary>
    Function Celulas(dg As DataGridView) As List(Of String)
        Return dg.Rows.Select(Function(r) String.Join("|", dg.Columns.Where(Function(c) c.Visible).Select(
            Function(c) r.Cells(c.Index).Value & If(r.Cells(c.Index).ToolTipText = "", "", " [" & r.Cells(c.Index).ToolTipText & "]")))).ToList()
    End Function

End Module
