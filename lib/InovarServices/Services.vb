Imports InovarMais.Core.Shared
Imports InovarServices.Consulta
Imports MembershipRolesProfiles.RGPD

Namespace InovarServices.GLOBAL_

    Public Class TurmaService

        Public Class AlunoNaTurma
            Public Property idAluno As Integer
            Public Property idTurma As Integer
            Public Property idAno As Integer
            Public Property NomeTurma As String
            Public Property appItem As AppItem
        End Class

        ''' <summary>
        ''' A row per student enrolled, some day of the period (whole days), in a class of the school
        ''' year; EFA, Profissional and Recorrente classes only when their flag is set.
        ''' </summary>
        Public Function DaListaDeAlunosMatriculadosPorTurmas(anoLectivo As Integer, ini As Date, fim As Date, temEFA As Boolean, temProfissional As Boolean, temRecorrente As Boolean) As List(Of AlunoNaTurma)
            ' Regular classes are always included, and each flag adds one more offer. For example,
            ' temEFA alone gives {0, 2}.
            Dim apps As New List(Of Integer) From {AppItem.Regular}
            If temEFA Then apps.Add(AppItem.EFA)
            If temProfissional Then apps.Add(AppItem.Profissional)
            If temRecorrente Then apps.Add(AppItem.Recorrente)
            ' The condition is an overlap test over whole days. The enrolment must start before
            ' the day after fim and must not have ended before ini. With ini 2023-09-01 and fim
            ' 2024-08-31, it must start before 2024-09-01 and have no end, or an end on or after
            ' 2023-09-01.
            Dim dt = ConsultaLogger.Consulta(
                "SELECT DISTINCT m.id_aluno, t.id, t.id_ano, t.nome, t.app FROM matricula m JOIN turma t ON t.id = m.id_turma " &
                "WHERE t.ano_lectivo = @p0 AND m.data_inicio < @p1 AND (m.data_fim IS NULL OR m.data_fim >= @p2)",
                anoLectivo, fim.Date.AddDays(1), ini.Date)
            ' The offer filter runs in memory after the query. DISTINCT spans the whole selected
            ' row, so a student enrolled in two classes yields two rows.
            Return (From r In dt.AsEnumerable() Where apps.Contains(CInt(r("app")))
                    Select New AlunoNaTurma With {.idAluno = CInt(r("id_aluno")), .idTurma = CInt(r("id")), .idAno = CInt(r("id_ano")),
                                                  .NomeTurma = CStr(r("nome")), .appItem = CType(CInt(r("app")), AppItem)}).ToList()
        End Function

    End Class

    Public Class AlunoService

        Public Function DaNumeroPorID_Aluno(idAluno As Integer) As Integer
            Dim dt = ConsultaLogger.Consulta("SELECT numero FROM aluno WHERE id = @p0", idAluno)
            ' An unknown student id gives 0.
            Return If(dt.Rows.Count = 0, 0, CInt(dt.Rows(0)("numero")))
        End Function

    End Class

End Namespace

Namespace InovarServices

    Public Class RGPD_Helper

        ''' <summary>The student, as an RGPD log names whose data was seen.</summary>
        Public Shared Function GetEntidadeFromAlunoMatricula(idAluno As Integer, matricula As Integer) As RGPD_LOG_Entidade
            Dim dt = ConsultaLogger.Consulta("SELECT nome FROM aluno WHERE id = @p0", idAluno)
            ' An unknown student still gets an entity with that Id, but with an empty Nome.
            Return New RGPD_LOG_Entidade With {.Id = idAluno, .Nome = If(dt.Rows.Count = 0, "", CStr(dt.Rows(0)("nome")))}
        End Function

    End Class

    Public Module Extensions

        Public Function ReplaceInvalidFileNameChars(nome As String, substituto As String) As String
            ' Each character the platform rejects in file names is replaced in turn by substituto.
            ' For example, "a/b" with "_" gives "a_b".
            Return IO.Path.GetInvalidFileNameChars().Aggregate(nome, Function(s, c) s.Replace(c.ToString(), substituto))
        End Function

    End Module

End Namespace
