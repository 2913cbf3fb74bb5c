' A user control that reports how many students accessed the consultation. PopulateForm reads a
' view model and fills a percentage label, a per-class grid and, when enabled, a chart. The chart
' data is stored in a shared cache under this instance's GUID, and an embedded ASP page box is
' pointed at a chart page with that id and a height in its query string. MostraGrafico must run
' before PopulateForm, because PopulateForm sends chart data only when the flag it sets is true.
' Each grid row keeps its data object in Tag, which the sort handler passes to CompareTo.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Common
Imports InovarMais.Core.Shared

Public Class MonitorizacaoAcessosConsulta
    Inherits UserControlBase
    ''' <summary>
    ''' Shared by every instance and keyed by each instance's GUID, which is also the id sent to the
    ''' hosted chart page. Repeated populates overwrite the same entry, and disposing the instance
    ''' removes it. Sessions share it, so it is read and written under SyncLock on the dictionary.
    ''' </summary>
    Public Shared GraphCacheAcessosConsulta As New Dictionary(Of String, GraphCache)

    ''' <summary>
    ''' TemMultiSerie decides both which chart data method is called and the grid layout. The chart
    ''' methods are called only when the chart is enabled, and at most one of them per populate.
    ''' </summary>
    Public Interface IMonitorizacaoAcessosConsultaVM
        Function DaDadosParaGrafico() As Dictionary(Of Date, Integer)
        Function DaDadosParaGraficoMultiSerie() As List(Of List(Of Object))
        Function DaPercentagemGlobal() As Double
        Function DaListaAcessosPorTurmas() As List(Of DadosTabelaAcessosPorTurma)
        Function TemMultiSerie() As Boolean
    End Interface
    ''' <summary>
    ''' Per-class counts for each access kind, with each count's share of the class size. Shares are
    ''' fractions from 0 to 1 that the grid formats with "{0:P}".
    ''' </summary>
    Public Class TotaisAcessos
        Property percentagemAcessoNativo As Double = 0
        Property percentagemAcessoEE As Double = 0
        Property percentagemAcessoAluno As Double = 0
        Property totalAcessoNativo As Integer
        Property totalAcessoEE As Integer
        Property totalAcessoAluno As Integer
    End Class
    Public Class DadosTabelaAcessosPorTurma
        Property idAno As Integer
        Property idTurma As Integer
        Property nomeTurma As String
        Property totalAlunosTurma As Integer
        Property totalAcessosAlunosTurma As Integer
        Property appItem As AppItem
        Property totaisAcessos As TotaisAcessos
        ''' <summary>
        ''' Share of the class with access, for example 12 of 25 gives 0.48, shown as a percentage.
        ''' An empty class returns 0 rather than dividing 0 by 0, which would give NaN.
        ''' </summary>
        Public Function PercentagemAcessosTurma() As Double
            If totalAlunosTurma = 0 Then
                Return 0
            End If
            Return totalAcessosAlunosTurma / totalAlunosTurma
        End Function
        ''' <summary>
        ''' Returns a new object, so the stored totaisAcessos is not changed. Each count is divided
        ''' by the class size, for example 5 EE accesses in a class of 20 gives 0.25. totaisAcessos
        ''' must be set whenever totalAcessosAlunosTurma is non-zero. When it is zero, all values
        ''' stay 0 and totaisAcessos is not read.
        ''' </summary>
        Public Function PercentagemTotaisAcessos() As TotaisAcessos
            Dim tAcessos As New TotaisAcessos
            If totalAcessosAlunosTurma = 0 Then
                Return tAcessos
            End If
            tAcessos.percentagemAcessoNativo = totaisAcessos.totalAcessoNativo / totalAlunosTurma
            tAcessos.percentagemAcessoEE = totaisAcessos.totalAcessoEE / totalAlunosTurma
            tAcessos.percentagemAcessoAluno = totaisAcessos.totalAcessoAluno / totalAlunosTurma

            tAcessos.totalAcessoNativo = totaisAcessos.totalAcessoNativo
            tAcessos.totalAcessoEE = totaisAcessos.totalAcessoEE
            tAcessos.totalAcessoAluno = totaisAcessos.totalAcessoAluno

            Return tAcessos
        End Function
        Public Function PrettyPrint() As String
            Return String.Format("{0} de {1} alunos da turma {2} acederam à consulta", totalAcessosAlunosTurma, totalAlunosTurma, nomeTurma)
        End Function
        ''' <summary>
        ''' Zero accesses gives an empty tooltip. The plural "s" depends on the class size, not on
        ''' the access count.
        ''' </summary>
        Public Function PrettyPrint(acessos As Integer) As String
            If acessos = 0 Then Return ""
            Return String.Format("{0} de {1} aluno{2} com acesso", acessos, totalAlunosTurma, If(totalAlunosTurma > 1, "s", ""))

        End Function
        ''' <summary>
        ''' When the percentage column is sorted descending and the two percentages are equal, the
        ''' ano/app/turma tie-break result is negated. A non-zero percentage result is never negated
        ''' here. Without percentage-first, percentage is only the last tie-breaker. The percentage is
        ''' the class's PercentagemAcessosTurma unless Percentagem picks another one.
        ''' </summary>
        Public Function CompareTo(Value As DadosTabelaAcessosPorTurma, Optional PercentagemPrimeiro As Boolean = False, Optional Inverte As Boolean = False, Optional Percentagem As Func(Of DadosTabelaAcessosPorTurma, Double) = Nothing) As Integer
            ' All four comparisons are computed before any is used, so appItem must be non-null on
            ' this row.
            Dim compararAno As Integer = idAno.CompareTo(Value.idAno)
            Dim compararApp As Integer = appItem.CompareTo(Value.appItem)
            Dim compararTurma As Integer = String.Compare(nomeTurma, Value.nomeTurma)
            ' A custom selector is applied to both rows, so a multi-series column compares like
            ' with like.
            Dim compararPercentagem As Integer = If(Percentagem Is Nothing, PercentagemAcessosTurma.CompareTo(Value.PercentagemAcessosTurma), Percentagem(Me).CompareTo(Percentagem(Value)))
            Dim Retorno As Integer

            Dim inverter As Integer = 1


            Retorno = 0
            If PercentagemPrimeiro Then
                Retorno = compararPercentagem
                ' The sign is flipped only when sorting percentage-first, descending, with equal
                ' percentages. Example: two rows at 50%, ano 5 and ano 7, give compararAno = -1,
                ' and the method returns 1.
                If Inverte Then
                    If Retorno = 0 Then
                        inverter = -1
                    End If
                End If
            End If

            If Retorno = 0 Then

                ' Takes the first non-zero comparison in the order ano, app, turma, percentage. If
                ' all are equal, the result is 0.
                Select Case True
                    Case (compararAno <> 0)
                        Retorno = compararAno
                    Case (compararApp <> 0)
                        Retorno = compararApp
                    Case (compararTurma <> 0)
                        Retorno = compararTurma
                    Case (compararPercentagem <> 0)
                        Retorno = compararPercentagem
                    Case Else
                        Retorno = 0
                End Select

            End If


            Return Retorno * inverter


        End Function

    End Class
    ''' <summary>
    ''' The chart page address. A chart is shown only when both this and ParametroIDGrafico are
    ''' non-blank.
    ''' </summary>
    Public Property EnderecoComponenteGraficoLinha As String
    Public Property ParametroIDGrafico As String
    Public Property AlturaComponenteGraficoLinha As Integer
    ''' <summary>
    ''' Name of the query parameter that carries the height. The overload of MostraGrafico defaults
    ''' it to "Altura".
    ''' </summary>
    Public Property ParametroAlturaGrafico As String
    ''' <summary>
    ''' Created once per instance. It is the cache key and the chart id sent in the URL, so every
    ''' populate of one instance overwrites the same entry.
    ''' </summary>
    Private GUID As System.Guid
    ''' <summary>
    ''' Set only by MostraGrafico. PopulateForm checks it before building any chart data.
    ''' </summary>
    Private _mostraGrafico As Boolean = False
    Const ALTURA_MINIMA_GRAFICO As Integer = 100
    Const ALTURA_DEFAULT_GRAFICO As Integer = 250

    ''' <summary>
    ''' The chart panel starts hidden with zero height until MostraGrafico enables it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AlturaComponenteGraficoLinha = ALTURA_DEFAULT_GRAFICO
        GUID = System.Guid.NewGuid()
        pnlGrafico.Visible = False
        pnlGrafico.Size = New Size(pnlGrafico.Width, 0)
    End Sub
    Public Function MostraGrafico() As Boolean
        ' The flag is reset first, so a call with a blank address or id leaves chart data
        ' disabled. Heights below 100 are raised, for example 60 becomes 100.
        _mostraGrafico = False
        If Not String.IsNullOrWhiteSpace(EnderecoComponenteGraficoLinha) AndAlso Not String.IsNullOrWhiteSpace(ParametroIDGrafico) Then
            pnlGrafico.Visible = True
            AspPageBox1.Visible = True
            If AlturaComponenteGraficoLinha < ALTURA_MINIMA_GRAFICO Then
                AlturaComponenteGraficoLinha = ALTURA_MINIMA_GRAFICO
            End If
            AspPageBox1.Size = New Size(AspPageBox1.Width, AlturaComponenteGraficoLinha)
            _mostraGrafico = True

        End If
        Return _mostraGrafico
    End Function
    ''' <summary>
    ''' Stores the arguments, then lets the parameterless overload validate them and size the box.
    ''' </summary>
    Public Function MostraGrafico(EnderecoGraficoLinha As String, ParametroID As String, _
                          Optional ParametroAltura As String = "Altura", _
                          Optional AlturaGraficoLinha As Integer = ALTURA_DEFAULT_GRAFICO) As Boolean

        Me.EnderecoComponenteGraficoLinha = EnderecoGraficoLinha
        Me.ParametroIDGrafico = ParametroID
        Me.ParametroAlturaGrafico = ParametroAltura
        Me.AlturaComponenteGraficoLinha = AlturaGraficoLinha
        Return MostraGrafico()
    End Function

    Public Sub PopulateForm(VM As IMonitorizacaoAcessosConsultaVM)
        ' A null view model leaves the control unchanged. Otherwise the chart, label and grid are
        ' filled in that order.
        If VM Is Nothing Then Return
        Dim MultiSeries As Boolean = VM.TemMultiSerie

        If MultiSeries Then
            If _mostraGrafico Then
                DefineDadosDoGraficoMultiSerie(VM.DaDadosParaGraficoMultiSerie)
            End If
        Else
            If _mostraGrafico Then
                DefineDadosDoGrafico(VM.DaDadosParaGrafico)
            End If
        End If
        DefinePercentagemAcessosGlobal(VM.DaPercentagemGlobal)
        DefineDadosDaTabelaAcessosPorTurma(VM.DaListaAcessosPorTurmas, MultiSeries)
    End Sub
    ''' <summary>
    ''' A new cache object is built on each populate, so no series from an earlier populate carry
    ''' over.
    ''' </summary>
    Private Function DaGraphCache() As GraphCache
        Dim GC As New GraphCache
        GC.Titutlo = "Nº acessos consulta"
        Return GC
    End Function
    Private Sub CallAspPageBox(idGrafico As String, grafCache As GraphCache)

        ' Example: address "g.aspx", id parameter "id" and height 250 give
        ' "g.aspx?id=<guid>&Altura=250". The values are inserted without URL encoding.
        AspPageBox1.Path = String.Format("{0}?{1}={2}&{3}={4}", EnderecoComponenteGraficoLinha, ParametroIDGrafico, idGrafico, ParametroAlturaGrafico, AlturaComponenteGraficoLinha)
        AspPageBox1.Update()
    End Sub

    Private Sub DefineDadosDoGrafico(dados As Dictionary(Of Date, Integer))

        Dim id As String = GUID.ToString
        Dim grafCache As GraphCache = DaGraphCache()

        ' Sorting by date means series are added in time order. Each date becomes its own series
        ' with a single point keyed by its yyyy-MM-dd text. An empty dictionary gives an empty
        ' data source.
        For Each kvp In (From x In dados Order By x.Key)
            Dim dicDados As New Dictionary(Of String, Double)
            dicDados(kvp.Key.ToString("yyyy-MM-dd")) = CDbl(kvp.Value)

            Dim serie As New GraphCache.Info With {.SerieName = kvp.Key.ToString("yyyy-MM-dd"), .DicValues = dicDados}
            grafCache.DataSource.Add(serie)
        Next

        ' The entry is stored before the page box is updated, so the chart page can find the data
        ' under the id in its URL.
        SyncLock GraphCacheAcessosConsulta
            GraphCacheAcessosConsulta(id) = grafCache
        End SyncLock
        CallAspPageBox(id, grafCache)
    End Sub

    Private Sub DefineDadosDoGraficoMultiSerie(dados As List(Of List(Of Object)))

        Dim id As String = GUID.ToString
        Dim grafCache As GraphCache = DaGraphCache()
        ' The view model's nested list is handed to the cache as it is, with no sorting or
        ' conversion.
        grafCache.DataSourceMultiSerie = dados
        SyncLock GraphCacheAcessosConsulta
            GraphCacheAcessosConsulta(id) = grafCache
        End SyncLock
        CallAspPageBox(id, grafCache)
    End Sub

    Private Sub DefinePercentagemAcessosGlobal(valor As Double)
        ' The label's Tag holds the format string, and {0} receives the global percentage. The Tag
        ' must be a format string, since String.Format throws on a null format.
        lbPercAlunos.Text = String.Format(CType(lbPercAlunos.Tag, String), valor)
    End Sub


    Private Sub DefineDadosDaTabelaAcessosPorTurma(dados As List(Of DadosTabelaAcessosPorTurma), MultiSerie As Boolean)
        ' Rows are cleared first, so repeated populates replace the grid rather than append to it.
        ' Multi-series mode widens the grid to fit the EE and Aluno columns.
        dgAcessosPorTurma.Rows.Clear()
        If MultiSerie = True Then
            dgAcessosPorTurma.Width = 365
            dgvPercentagem.HeaderText = "% Nativo"
            dgvPercentagem.Width = 70
            colEE.Visible = True
            colAluno.Visible = True
        Else
            dgAcessosPorTurma.Width = 295
            dgvPercentagem.HeaderText = "% alunos com acessos"
            dgvPercentagem.Width = 135
            colEE.Visible = False
            colAluno.Visible = False
        End If

        ' The initial order is ascending by overall class percentage, then ano, app and turma.
        ' This applies in multi-series mode too, even though the first column then shows the
        ' Nativo share.
        For Each x In (From t In dados Select t Order By t.PercentagemAcessosTurma, t.idAno, t.appItem, t.nomeTurma)
            Dim row = dgAcessosPorTurma.Rows(dgAcessosPorTurma.Rows.Add())
            row.Cells(dgvTurma.Index).Value = x.nomeTurma


            If MultiSerie Then
                Dim TAcessos As TotaisAcessos = x.PercentagemTotaisAcessos
                ' Each cell shows a share as a percentage, and its tooltip shows the raw count
                ' against the class size.
                row.Cells(dgvPercentagem.Index).Value = String.Format("{0:P}", TAcessos.percentagemAcessoNativo)
                row.Cells(dgvPercentagem.Index).ToolTipText = x.PrettyPrint(TAcessos.totalAcessoNativo)

                row.Cells(colEE.Index).Value = String.Format("{0:P}", TAcessos.percentagemAcessoEE)
                row.Cells(colEE.Index).ToolTipText = x.PrettyPrint(TAcessos.totalAcessoEE)

                row.Cells(colAluno.Index).Value = String.Format("{0:P}", TAcessos.percentagemAcessoAluno)
                row.Cells(colAluno.Index).ToolTipText = x.PrettyPrint(TAcessos.totalAcessoAluno)

            Else


                row.Cells(dgvPercentagem.Index).Value = String.Format("{0:P}", x.PercentagemAcessosTurma)
                row.Cells(dgvPercentagem.Index).ToolTipText = x.PrettyPrint()
            End If

            ' The sort handler reads the row's data object back from here, so every row must have
            ' it.
            row.Tag = x
        Next
    End Sub

    ''' <summary>
    ''' Applies the caller's custom templates to the label, the grid and the collapse button.
    ''' </summary>
    Public Sub SetCustomTemplate(LabelTemplate As String, DGTemplate As String, ButtonCollapseTemplate As String)
        lbPercAlunos.CustomTemplate = LabelTemplate
        dgAcessosPorTurma.CustomTemplate = DGTemplate
        btMostraTabela.CustomTemplate = ButtonCollapseTemplate
    End Sub

    Private Sub dgAcessosPorTurma_SortCompare(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewSortCompareEventArgs) Handles dgAcessosPorTurma.SortCompare
        Dim Value1 As DadosTabelaAcessosPorTurma = dgAcessosPorTurma.Rows(e.RowIndex1).Tag
        Dim Value2 As DadosTabelaAcessosPorTurma = dgAcessosPorTurma.Rows(e.RowIndex2).Tag

        ' In multi-series mode each percentage column sorts by the share it shows.
        Dim Percentagem As Func(Of DadosTabelaAcessosPorTurma, Double) = Nothing
        ' colEE being visible is used as the multi-series flag, since the grid fill shows it only
        ' in that mode.
        If colEE.Visible Then
            Select Case e.Column.Name
                Case dgvPercentagem.Name
                    Percentagem = Function(d) d.PercentagemTotaisAcessos.percentagemAcessoNativo
                Case colEE.Name
                    Percentagem = Function(d) d.PercentagemTotaisAcessos.percentagemAcessoEE
                Case colAluno.Name
                    Percentagem = Function(d) d.PercentagemTotaisAcessos.percentagemAcessoAluno
            End Select
        End If

        ' Percentage goes first when the single percentage column or any multi-series share column
        ' is sorted. In single-series mode the selector stays Nothing, so CompareTo uses
        ' PercentagemAcessosTurma. Sorting the class column uses the ano, app and turma order.
        e.SortResult = Value1.CompareTo(Value2, e.Column.Name = dgvPercentagem.Name OrElse Percentagem IsNot Nothing, dgAcessosPorTurma.SortOrder = SortOrder.Descending, Percentagem)

        ' Marking the event handled makes the grid use this result instead of comparing the
        ' formatted cell text.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Removing the entry on dispose stops the shared dictionary from keeping data for controls
    ''' that no longer exist.
    ''' </summary>
    Private Sub MonitorizacaoAcessosConsulta_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        SyncLock GraphCacheAcessosConsulta
            GraphCacheAcessosConsulta.Remove(GUID.ToString)
        End SyncLock
    End Sub

    Private Sub btMostraTabela_Click(sender As Object, e As EventArgs) Handles btMostraTabela.Click
        ' The button text works as an arrow, and its tooltip names the action that the next click
        ' will take.
        If dgAcessosPorTurma.Visible Then
            dgAcessosPorTurma.Hide()
            btMostraTabela.Text = "<"
            ToolTip1.SetToolTip(btMostraTabela, "Mostrar tabela")
        Else
            dgAcessosPorTurma.Show()
            btMostraTabela.Text = ">"
            ToolTip1.SetToolTip(btMostraTabela, "Esconder tabela")
        End If
    End Sub

    Private Sub btConfig_Click(sender As Object, e As EventArgs) Handles btConfig.Click
        ' The dialog is populated before it is shown modally.
        Dim JC As New JConfigEndpoint
        JC.Populate()
        Call JC.ShowDialog()
    End Sub
End Class
