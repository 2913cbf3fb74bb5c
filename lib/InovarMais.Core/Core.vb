Imports Mono.Data.Sqlite

Namespace InovarMais.Core

    Public Class SQL
        ''' <summary>The connection string named after the database in the host's .config.</summary>
        Public Shared Function GetConnectionString(bd As [Shared].BdItem) As String
            ' The key is the enum member's name, so BdItem.Consulta needs a connection string
            ' named "Consulta". A missing entry makes the indexer return Nothing, and reading
            ' ConnectionString from it then throws.
            Return Configuration.ConfigurationManager.ConnectionStrings(bd.ToString()).ConnectionString
        End Function
    End Class

    ''' <summary>Runs SQL on a SQLite database; values go in as @p0, @p1, … and dates as 'yyyy-MM-dd HH:mm:ss'.</summary>
    Friend Module BaseDados

        Function Tabela(connectionString As String, sql As String, ParamArray valores() As Object) As DataTable
            ' Every call opens and disposes its own connection, and the command is disposed before
            ' the connection.
            Using cn As New SqliteConnection(connectionString), cmd = Comando(cn, sql, valores)
                Dim dt As New DataTable
                Call New SqliteDataAdapter(cmd).Fill(dt)
                Return dt
            End Using
        End Function

        Sub Executa(connectionString As String, sql As String, ParamArray valores() As Object)
            Using cn As New SqliteConnection(connectionString), cmd = Comando(cn, sql, valores)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Function Comando(cn As SqliteConnection, sql As String, valores() As Object) As SqliteCommand
            ' Comando opens the connection itself, so callers must pass one that is not yet open.
            cn.Open()
            Dim cmd As New SqliteCommand(sql, cn)
            For i = 0 To valores.Length - 1
                Dim v = valores(i)
                ' The i-th value binds to @p{i}, so the SQL must name its parameters @p0, @p1 and
                ' so on, in argument order. A Date is bound as text such as "2024-09-01 00:00:00",
                ' and Nothing is bound as DBNull.
                cmd.Parameters.AddWithValue("@p" & i, If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), If(v, DBNull.Value)))
            Next
            Return cmd
        End Function

    End Module

End Namespace

Namespace InovarMais.Core.Shared

    ''' <summary>
    ''' ToString of a member is the connection-string name that SQL.GetConnectionString looks up.
    ''' </summary>
    Public Enum BdItem
        Consulta
    End Enum

    Public Enum DownloadContentType
        Excel
    End Enum

    ''' <summary>The offer a class belongs to.</summary>
    Public Enum AppItem
        ''' <summary>
        ''' The members are 0 to 3 in this order. TurmaService checks them against the integer
        ''' column turma.app, so reordering them changes which classes are selected.
        ''' </summary>
        Regular
        Profissional
        EFA
        Recorrente
    End Enum

End Namespace
