Imports InovarMais.Core.Shared
Imports Dados = AcessosConsulta.MonitorizacaoAcessosConsulta.DadosTabelaAcessosPorTurma

Public Class MonitorizacaoAcessosConsultaTests

    Private Shared ReadOnly Inicio As Date = #10/1/2024#
    Private Shared ReadOnly Termo As Date = #10/31/2024#

    Public Sub New()
        NovaBaseDados()
        Turma(1, 2024, 7, "7.º A")
        Turma(2, 2024, 7, "7.º B")
        Turma(3, 2024, 10, "10.º P", AppItem.Profissional)
        Turma(4, 2024, 10, "EFA B", AppItem.EFA)
        Turma(5, 2024, 12, "12.º R", AppItem.Recorrente)
        Turma(6, 2023, 7, "7.º A")
        For Each m In {({1, 1}), ({2, 1}), ({3, 1}), ({4, 1}), ({5, 2}), ({6, 2}), ({7, 3}), ({8, 4}), ({9, 5}), ({10, 6})}
            Aluno(m(0), 100 + m(0))
            Matricula(m(0), m(1), "2024-09-10")
        Next
        Aluno(11, 111)
        Matricula(11, 2, "2024-09-10", "2024-09-30")
        Acesso(1, "2024-10-03 09:00:00", "EE")
        Acesso(1, "2024-10-31 23:00:00", "EE")
        Acesso(2, "2024-10-03 10:00:00", "ALUNO")
        Acesso(5, "2024-10-05 10:00:00", "NATIVO")
        Acesso(7, "2024-10-05 11:00:00", "EE")
        Acesso(3, "2024-11-01 00:00:00", "EE")
        Acesso(10, "2024-09-30 23:59:59", "EE")
    End Sub

    Private Shared Function NovoPainel(multiSerie As Boolean, Optional comGrafico As Boolean = True) As MonitorizacaoAcessosConsulta
        Dim p As New MonitorizacaoAcessosConsulta
        If comGrafico Then p.MostraGrafico("grafico.aspx", "id")
        p.PopulateForm(New MonitorizacaoAcessosConsultaVM(2024, Inicio, Termo, True, True, True, multiSerie))
        Return p
    End Function

    Private Shared Function Turmas(p As MonitorizacaoAcessosConsulta) As String()
        Return p.dgAcessosPorTurma.Rows.Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    Private Shared Function Id(p As MonitorizacaoAcessosConsulta) As String
        Return p.AspPageBox1.Path.Split("="c, "&"c)(1)
    End Function

    Private Shared Function P(valor As Double) As String
        Return String.Format("{0:P}", valor)
    End Function

    <Fact>
    Public Sub PercentagemTabelaPorTurmaEGrafico()
        Dim painel = NovoPainel(False)

        Assert.Equal("Alunos matriculados, relativamente aos quais houve acessos: " & P(4 / 9), painel.lbPercAlunos.Text)
        Assert.Equal({"Turma", "% alunos com acessos", " "}, painel.dgAcessosPorTurma.Columns.Where(Function(c) c.Visible).Select(Function(c) c.HeaderText))
        Assert.Equal({$"EFA B|{P(0)} [0 de 1 alunos da turma EFA B acederam à consulta]|",
                      $"12.º R|{P(0)} [0 de 1 alunos da turma 12.º R acederam à consulta]|",
                      $"7.º A|{P(0.5)} [2 de 4 alunos da turma 7.º A acederam à consulta]|",
                      $"7.º B|{P(0.5)} [1 de 2 alunos da turma 7.º B acederam à consulta]|",
                      $"10.º P|{P(1)} [1 de 1 alunos da turma 10.º P acederam à consulta]|"}, Celulas(painel.dgAcessosPorTurma))
        Assert.Equal($"grafico.aspx?id={Id(painel)}&Altura=250", painel.AspPageBox1.Path)
        Assert.Equal({"2024-10-03=2", "2024-10-05=2", "2024-10-31=1"},
                     MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta(Id(painel)).DataSource.Select(Function(i) i.SerieName & "=" & i.DicValues(i.SerieName)))
    End Sub

    <Fact>
    Public Sub SemMostraGraficoNaoHaDadosDoGrafico()
        Dim antes = MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta.Count
        Dim painel = NovoPainel(False, False)

        Assert.Null(painel.AspPageBox1.Path)
        Assert.Equal(antes, MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta.Count)
    End Sub

    <Fact>
    Public Sub GraficosDePaineisEmSimultaneoAteAoDispose()
        Dim vm As New MonitorizacaoAcessosConsultaVM(2024, Inicio, Termo, True, True, True)
        Dim antes = MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta.Count
        Dim paineis = Enumerable.Range(0, 2000).Select(Function(i) New MonitorizacaoAcessosConsulta).ToArray()

        Threading.Tasks.Parallel.ForEach(paineis, Sub(p)
                                                      p.MostraGrafico("grafico.aspx", "id")
                                                      p.PopulateForm(vm)
                                                  End Sub)
        Assert.Equal(antes + paineis.Length, MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta.Count)
        Array.ForEach(paineis, Sub(p) p.Dispose())
        Assert.Equal(antes, MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta.Count)
    End Sub

    <Fact>
    Public Sub InicioDepoisDoTermoRecusado()
        Dim e = Assert.Throws(Of ArgumentOutOfRangeException)(Function() New MonitorizacaoAcessosConsultaVM(2024, Termo, Inicio, True, True, True))
        Assert.StartsWith("A data de inicio não pode ser uma data futura à data de termo!", e.Message)
    End Sub

    <Fact>
    Public Sub SeriesPorViewerComZeroNoDiaSemEsseTipo()
        Dim painel = NovoPainel(True)

        Assert.Equal({"['Data','Nativo','E.E','Aluno']", "[new Date('2024-10-03'),0,1,1]", "[new Date('2024-10-05'),1,1,0]", "[new Date('2024-10-31'),0,1,0]"},
                     MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta(Id(painel)).DataSourceMultiSerie.Single())
        Assert.Equal({"Turma", "% Nativo", "% E.E", "% Aluno", " "}, painel.dgAcessosPorTurma.Columns.Where(Function(c) c.Visible).Select(Function(c) c.HeaderText))
        Assert.Equal($"7.º A|{P(0)}|{P(0.25)} [1 de 4 alunos com acesso]|{P(0.25)} [1 de 4 alunos com acesso]|", Celulas(painel.dgAcessosPorTurma)(2))
        Assert.Equal($"10.º P|{P(0)}|{P(1)} [1 de 1 aluno com acesso]|{P(0)}|", Celulas(painel.dgAcessosPorTurma)(4))
    End Sub

    <Theory>
    <InlineData(False, False, False, "7.º A,7.º B")>
    <InlineData(True, False, False, "7.º A,7.º B,EFA B")>
    <InlineData(False, True, False, "7.º A,7.º B,10.º P")>
    <InlineData(False, False, True, "7.º A,7.º B,12.º R")>
    Public Sub TiposDeCursoPelasOpcoes(temEFA As Boolean, temProfissional As Boolean, temRecorrente As Boolean, turmasEsperadas As String)
        Dim vm As New MonitorizacaoAcessosConsultaVM(2024, Inicio, Termo, temEFA, temProfissional, temRecorrente)

        Assert.Equal(turmasEsperadas, String.Join(",", vm.DaListaAcessosPorTurmas().Select(Function(t) t.nomeTurma)))
    End Sub

    <Fact>
    Public Sub OrdenaPelaColunaClicada()
        Dim painel = NovoPainel(False)
        Dim dg = painel.dgAcessosPorTurma

        dg.ClickCell(painel.dgvTurma.Index, -1)
        Assert.Equal({"7.º A", "7.º B", "10.º P", "EFA B", "12.º R"}, Turmas(painel))
        dg.ClickCell(painel.dgvTurma.Index, -1)
        Assert.Equal({"12.º R", "EFA B", "10.º P", "7.º B", "7.º A"}, Turmas(painel))
        dg.ClickCell(painel.dgvPercentagem.Index, -1)
        Assert.Equal({"EFA B", "12.º R", "7.º A", "7.º B", "10.º P"}, Turmas(painel))
        dg.ClickCell(painel.dgvPercentagem.Index, -1)
        Assert.Equal({"10.º P", "7.º A", "7.º B", "EFA B", "12.º R"}, Turmas(painel))
    End Sub

    <Fact>
    Public Sub MultiSerieOrdenaPelaPercentagemDaColuna()
        Dim painel = NovoPainel(True)
        Dim dg = painel.dgAcessosPorTurma

        dg.ClickCell(painel.colEE.Index, -1)
        Assert.Equal({"7.º B", "EFA B", "12.º R", "7.º A", "10.º P"}, Turmas(painel))
        dg.ClickCell(painel.colAluno.Index, -1)
        Assert.Equal({"7.º B", "10.º P", "EFA B", "12.º R", "7.º A"}, Turmas(painel))
        dg.ClickCell(painel.dgvPercentagem.Index, -1)
        Assert.Equal({"7.º A", "10.º P", "EFA B", "12.º R", "7.º B"}, Turmas(painel))
    End Sub

    <Fact>
    Public Sub CompareToDesempates()
        Dim a As New Dados With {.idAno = 7, .appItem = AppItem.Regular, .nomeTurma = "A", .totalAlunosTurma = 2, .totalAcessosAlunosTurma = 1}
        Dim comparar = Function(b As Dados) a.CompareTo(b)
        Dim compararPercentagem = Function(b As Dados, inverte As Boolean) a.CompareTo(b, True, inverte)

        Assert.Equal(-1, comparar(New Dados With {.idAno = 8, .appItem = AppItem.Regular, .nomeTurma = "A"}))
        Assert.Equal(-1, comparar(New Dados With {.idAno = 7, .appItem = AppItem.Profissional, .nomeTurma = "A"}))
        Assert.Equal(-1, comparar(New Dados With {.idAno = 7, .appItem = AppItem.Regular, .nomeTurma = "B", .totalAlunosTurma = 2, .totalAcessosAlunosTurma = 1}))
        Assert.Equal(1, comparar(New Dados With {.idAno = 7, .appItem = AppItem.Regular, .nomeTurma = "A", .totalAlunosTurma = 4, .totalAcessosAlunosTurma = 1}))
        Assert.Equal(0, comparar(New Dados With {.idAno = 7, .appItem = AppItem.Regular, .nomeTurma = "A", .totalAlunosTurma = 4, .totalAcessosAlunosTurma = 2}))
        Assert.Equal(1, compararPercentagem(New Dados With {.idAno = 8, .nomeTurma = "A", .totalAlunosTurma = 4, .totalAcessosAlunosTurma = 1}, False))
        Assert.Equal(1, compararPercentagem(New Dados With {.idAno = 8, .nomeTurma = "A", .totalAlunosTurma = 2, .totalAcessosAlunosTurma = 1}, True))
        Assert.Equal(1, compararPercentagem(New Dados With {.idAno = 8, .nomeTurma = "A", .totalAlunosTurma = 4, .totalAcessosAlunosTurma = 1}, True))
    End Sub

    <Fact>
    Public Sub PercentagemDaTurmaETurmaVazia()
        Dim turma As New Dados With {.totalAlunosTurma = 4, .totalAcessosAlunosTurma = 1, .totaisAcessos = New MonitorizacaoAcessosConsulta.TotaisAcessos With {.totalAcessoEE = 1}}
        Dim vazia As New Dados

        Assert.Equal(0.25, turma.PercentagemAcessosTurma())
        Assert.Equal(0.25, turma.PercentagemTotaisAcessos().percentagemAcessoEE)
        Assert.Equal(0, vazia.PercentagemAcessosTurma())
        Assert.Equal(0, vazia.PercentagemTotaisAcessos().percentagemAcessoEE)
        Assert.Equal("", vazia.PrettyPrint(0))
    End Sub

    <Fact>
    Public Sub BotaoEscondeEMostraATabela()
        Dim painel = NovoPainel(False)

        painel.btMostraTabela.PerformClick()
        Assert.Equal({"False", "<", "Mostrar tabela"}, {painel.dgAcessosPorTurma.Visible.ToString(), painel.btMostraTabela.Text, painel.ToolTip1.GetToolTip(painel.btMostraTabela)})
        painel.btMostraTabela.PerformClick()
        Assert.Equal({"True", ">", "Esconder tabela"}, {painel.dgAcessosPorTurma.Visible.ToString(), painel.btMostraTabela.Text, painel.ToolTip1.GetToolTip(painel.btMostraTabela)})
    End Sub

    <Fact>
    Public Sub EnderecoGuardadoNoDialogoDeConfiguracao()
        Dim painel = NovoPainel(False)
        Assert.Equal("Configurar consulta de logins falhados", painel.ToolTip1.GetToolTip(painel.btConfig))

        painel.btConfig.PerformClick()
        Dim dialogo = CType(Form.OpenForms.Single(), JConfigEndpoint)
        Assert.Equal("", dialogo.txtEndereco.Text)
        dialogo.txtEndereco.Text = "https://consulta.escola.pt/logins-falhados"
        dialogo.btnGuardar.PerformClick()
        painel.btConfig.PerformClick()

        Assert.Equal("https://consulta.escola.pt/logins-falhados", CType(Form.OpenForms.Last(), JConfigEndpoint).txtEndereco.Text)
    End Sub

    <Fact>
    Public Sub ModelosDoPainel()
        Dim painel As New MonitorizacaoAcessosConsulta
        painel.SetCustomTemplate("Etiqueta", "Tabela", "Recolher")

        Assert.Equal({"Etiqueta", "Tabela", "Recolher"}, {painel.lbPercAlunos.CustomTemplate, painel.dgAcessosPorTurma.CustomTemplate, painel.btMostraTabela.CustomTemplate})
    End Sub

End Class
