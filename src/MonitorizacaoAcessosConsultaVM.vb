' Loads the consultation access log for a date range and the students enrolled in classes for a
' school year, then derives the figures for a monitoring screen: accesses per day, a chart table
' per user type, the share of students who accessed, and per-class totals. The constructor does
' all data fetching and fills the fields. Every other method only reads those fields, so they can
' be called in any order and repeatedly. With the multi-series flag on, the constructor also
' splits student ids by user type for the per-class breakdown.
Imports InovarMais.Core.Shared
Imports InovarServices


Public Class MonitorizacaoAcessosConsultaVM
    Implements MonitorizacaoAcessosConsulta.IMonitorizacaoAcessosConsultaVM

    Private _totalAlunosConsulta As Integer
    Private _totalAlunos As Integer
    Private _dadosAcessos As List(Of DTOConsultas.DTOAcessoAlunoConsultaLogSimples)
    Private _dadosTurmas As List(Of GLOBAL_.TurmaService.AlunoNaTurma)
    Private _idsAlunosConsulta As List(Of Integer)
    ''' <summary>
    ''' These three lists are filled only when the multi-series flag is on and stay Nothing
    ''' otherwise; DaListaAcessosPorTurmas reads them only under that same flag.
    ''' </summary>
    Private _idsAlunosPorAcessoNativo As List(Of Integer)
    Private _idsAlunosPorAcessoEE As List(Of Integer)
    Private _idsAlunosPorAcessoAluno As List(Of Integer)

    Private _temMultiSerie As Boolean

    Public Sub New(anoLectivo As Integer, dataInicio As Date, dataTermo As Date, temEFA As Boolean, temProfissional As Boolean, temRecorrente As Boolean)
        ' Defaults the multi-series flag to False.
        Me.New(anoLectivo, dataInicio, dataTermo, temEFA, temProfissional, temRecorrente, False)

    End Sub

    Public Sub New(anoLectivo As Integer, dataInicio As Date, dataTermo As Date, temEFA As Boolean, temProfissional As Boolean, temRecorrente As Boolean, temMultiSerie As Boolean)
        ' Checked before anything is fetched; equal start and end dates are allowed.
        If dataInicio > dataTermo Then Throw New ArgumentOutOfRangeException("dataInicio", "A data de inicio não pode ser uma data futura à data de termo!")
        _temMultiSerie = temMultiSerie
        _dadosAcessos = (New Consulta.ConsultaLogger).DaAcessosConsultaLog(dataInicio, dataTermo, temMultiSerie)
        If temMultiSerie Then
            ' Grouping by student and user type gives one pair per combination, so a student seen
            ' both as "Nativo" and as "Aluno" ends up in both lists below.
            Dim idsAlunosPorAcesso = (From dados In _dadosAcessos
                                      Group dados By dados.IdAluno, dados.DescricaoUtilizador Into g = Group
                                      Select IdAluno, DescricaoUtilizador)

            Dim idsAlunosPorAcessoNativo = (From dados In idsAlunosPorAcesso
                                                Where dados.DescricaoUtilizador = "Nativo"
                                                Select dados.IdAluno).Distinct().ToList()
            _idsAlunosPorAcessoNativo = If(idsAlunosPorAcessoNativo.Any(), idsAlunosPorAcessoNativo, New List(Of Integer))

            Dim idsAlunosPorAcessoEE = (From dados In idsAlunosPorAcesso
                                                Where dados.DescricaoUtilizador = "E.E"
                                                Select dados.IdAluno).Distinct().ToList()
            _idsAlunosPorAcessoEE = If(idsAlunosPorAcessoEE.Any(), idsAlunosPorAcessoEE, New List(Of Integer))

            Dim idsAlunosPorAcessoAluno = (From dados In idsAlunosPorAcesso
                                                Where dados.DescricaoUtilizador = "Aluno"
                                                Select dados.IdAluno).Distinct().ToList()
            _idsAlunosPorAcessoAluno = If(idsAlunosPorAcessoAluno.Any(), idsAlunosPorAcessoAluno, New List(Of Integer))
        End If

        ' Distinct student ids over every log row, whatever the user type; its count is the
        ' numerator of DaPercentagemGlobal, and the set is intersected with each class.
        _idsAlunosConsulta = (From acesso In _dadosAcessos
                                    Select acesso.IdAluno).Distinct.ToList
        _totalAlunosConsulta = _idsAlunosConsulta.Count
        ''Total alunos por turmas por ano
        _dadosTurmas = (New GLOBAL_.TurmaService).DaListaDeAlunosMatriculadosPorTurmas(anoLectivo, dataInicio, dataTermo, temEFA, temProfissional, temRecorrente)
        ' A student listed in several classes is counted once.
        _totalAlunos = (From t In _dadosTurmas Select t.idAluno).Distinct().Count

    End Sub

    Public Function DaDadosParaGrafico() As Dictionary(Of Date, Integer) Implements MonitorizacaoAcessosConsulta.IMonitorizacaoAcessosConsultaVM.DaDadosParaGrafico

        ' Counts log rows per calendar day, with the time dropped; rows at 09:00 and 14:00 on one
        ' day and one row the next give 2 and 1. It counts rows, whereas the multi-series method
        ' sums the Acessos field.
        Dim dadosGrupoOrdenado = _dadosAcessos.GroupBy(Function(x) x.Data.Date).ToDictionary(Function(k) k.Key.Date, Function(v) v.Count())

        Return dadosGrupoOrdenado

    End Function

    Public Function DaDadosParaGraficoMultiSerie() As List(Of List(Of Object)) Implements MonitorizacaoAcessosConsulta.IMonitorizacaoAcessosConsultaVM.DaDadosParaGraficoMultiSerie

        ' Groups by formatted date and user type and sums Acessos, giving one entry per date/type
        ' pair.
        Dim dadosGrupoOrdenados = (From dados In _dadosAcessos
                                  Group By Data = dados.DataFormatada, DescricaoUtilizador = dados.DescricaoUtilizador Into g = Group
                                  Select Data, DescricaoUtilizador, Acessos = g.Sum(Function(s) s.Acessos))
        'total acessos por dia, por tipo de utilizador
        Dim resultadoFinalLista As New List(Of List(Of Object))
        Dim firstRow As New List(Of Object)

        firstRow.Add("Data")

        Dim arrayDescritivos As New List(Of String)

        arrayDescritivos.AddRange((From dados In dadosGrupoOrdenados
                                   Select ItemDescritivo = dados.DescricaoUtilizador.Replace(",", ".")).Distinct().ToList())

        Dim ListaDescritivos As New List(Of String)

        ' Columns follow this fixed order, and any user type outside these six never gets a
        ' column.
        If arrayDescritivos.Any(Function(x) x = "Nativo") Then ListaDescritivos.Add("Nativo")
        If arrayDescritivos.Any(Function(x) x = "E.E") Then ListaDescritivos.Add("E.E")
        If arrayDescritivos.Any(Function(x) x = "Mãe") Then ListaDescritivos.Add("Mãe")
        If arrayDescritivos.Any(Function(x) x = "Pai") Then ListaDescritivos.Add("Pai")
        If arrayDescritivos.Any(Function(x) x = "Aluno") Then ListaDescritivos.Add("Aluno")
        If arrayDescritivos.Any(Function(x) x = "Outros") Then ListaDescritivos.Add("Outros")

        ' With no known type present, the outer list is returned empty, without even a header row.
        If Not ListaDescritivos.Any() Then Return resultadoFinalLista

        ListaDescritivos.ForEach(Sub(x) firstRow.Add(x))

        Dim results As New List(Of Object)

        ' Each row is stored as text shaped like a JavaScript array literal, e.g.
        ' "['Data','Nativo','Aluno']".
        results.Add("['" & String.Join("','", firstRow) & "']")

        ' With "Data" removed, firstRow holds only the type names and serves as the column order
        ' for every data row.
        firstRow.RemoveAt(0)

        Dim ItensProcessadosNovoDict As New Dictionary(Of String, String)

        For Each dadoOrdenado In (From d In dadosGrupoOrdenados Order By d.Data)

            Dim Data = dadoOrdenado.Data

            ' A date occurs once per user type in the grouping; the dictionary keeps it to one
            ' row. A date with Nativo 3 and Aluno 2, under columns Nativo, E.E, Aluno, becomes
            ' "[new Date('...'),3,0,2]".
            If Not ItensProcessadosNovoDict.ContainsKey(Data) Then

                Dim itensData As New List(Of Object)

                itensData.Add("new Date('" & Data & "')")

                For Each desc In firstRow

                    ' A date/type pair with no accesses yields Nothing, which If turns into 0,
                    ' so every row keeps the full column count.
                    Dim acessos As Integer = If(dadosGrupoOrdenados.FirstOrDefault(Function(dados) dados.DescricaoUtilizador = desc.ToString AndAlso dados.Data = Data)?.Acessos, 0)

                    itensData.Add(acessos)

                Next

                Dim strItensData = "[" & String.Join(",", itensData) & "]"

                results.Add(strItensData)

                ItensProcessadosNovoDict(Data) = Data

            End If

        Next


        ' All rows, header first, go into a single inner list, so the result holds one element.
        resultadoFinalLista.Add(results)

        Return resultadoFinalLista

    End Function

    Public Function DaPercentagemGlobal() As Double Implements MonitorizacaoAcessosConsulta.IMonitorizacaoAcessosConsultaVM.DaPercentagemGlobal
        ' Returns 0 rather than dividing by zero. The result is a fraction, not a percentage: 30
        ' students with accesses out of 120 enrolled gives 0.25.
        If _totalAlunos = 0 Then Return 0
        Return _totalAlunosConsulta / _totalAlunos
    End Function

    Public Function DaListaAcessosPorTurmas() As List(Of MonitorizacaoAcessosConsulta.DadosTabelaAcessosPorTurma) Implements MonitorizacaoAcessosConsulta.IMonitorizacaoAcessosConsultaVM.DaListaAcessosPorTurmas

        ' Builds one row per class, taking classes in order of year, appItem and class name.
        Dim dadosPorTurma As New List(Of MonitorizacaoAcessosConsulta.DadosTabelaAcessosPorTurma)
        ''Tabela alunos / turma
        For Each idTurma In (From t In _dadosTurmas
                            Order By t.idAno, t.appItem, t.NomeTurma
                            Select idT = t.idTurma).Distinct

            Dim dadosAlunosNaTurma = (From a In _dadosTurmas
                                      Where a.idTurma = idTurma).ToList
            ''Alunos na turma
            Dim idAlunosNaTurma = (From a In dadosAlunosNaTurma
                                    Select a.idAluno).Distinct.ToList

            ' The accessing count is the size of the overlap with the consulted ids: class {1,2,3}
            ' and consulted {2,3,9} give 3 enrolled and 2 with accesses.
            Dim totalAlunos = idAlunosNaTurma.Count
            ''Alunos q acederam à consulta
            Dim totalAcessos = _idsAlunosConsulta.Intersect(idAlunosNaTurma).Count



            Dim dado As New MonitorizacaoAcessosConsulta.DadosTabelaAcessosPorTurma
            With dado
                ' FirstOrDefault always finds a row here, because idTurma was taken from this same
                ' list.
                .idAno = dadosAlunosNaTurma.FirstOrDefault.idAno
                .idTurma = dadosAlunosNaTurma.FirstOrDefault.idTurma
                .nomeTurma = dadosAlunosNaTurma.FirstOrDefault.NomeTurma
                .appItem = dadosAlunosNaTurma.FirstOrDefault.appItem
                .totalAlunosTurma = totalAlunos
                .totalAcessosAlunosTurma = totalAcessos

            End With

            If _temMultiSerie Then
                dado.totaisAcessos = New MonitorizacaoAcessosConsulta.TotaisAcessos
                ' Each type's count is the overlap of that type's ids with the class. A student
                ' who accessed under several types counts in each of them, so the three totals can
                ' add up to more than totalAcessosAlunosTurma.
                dado.totaisAcessos.totalAcessoNativo = If(_idsAlunosPorAcessoNativo.Any(), _idsAlunosPorAcessoNativo.Intersect(idAlunosNaTurma).Count, 0)

                dado.totaisAcessos.totalAcessoEE = If(_idsAlunosPorAcessoEE.Any(), _idsAlunosPorAcessoEE.Intersect(idAlunosNaTurma).Count, 0)

                dado.totaisAcessos.totalAcessoAluno = If(_idsAlunosPorAcessoAluno.Any(), _idsAlunosPorAcessoAluno.Intersect(idAlunosNaTurma).Count, 0)
            End If

            dadosPorTurma.Add(dado)

        Next

        Return dadosPorTurma
    End Function

    Public Function TemMultiSerie() As Boolean Implements MonitorizacaoAcessosConsulta.IMonitorizacaoAcessosConsultaVM.TemMultiSerie
        Return _temMultiSerie
    End Function
End Class
