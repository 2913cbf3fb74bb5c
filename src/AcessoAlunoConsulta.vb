' Shows a student's consultation accesses in a grid with one column per month, running September
' to August. PopulateForm clears the grid and, depending on the view model, fills either a single
' row of monthly totals or one row per user description. Each month cell's tooltip shows the
' latest access date counted in it. In description mode each cell also stores its dates in Tag,
' and clicking the cell opens a detail log dialog built from those dates and the values kept in
' the fields.
Imports AcessosConsulta.DTOComplexos
Imports EnsinoBasico
Imports EnsinoBasico.DataManager
Imports Gizmox.WebGUI.Forms
Imports GalmelioServices.DTOConsultas
Imports Galmelio.MaisF.BizDefined
Imports GalmelioServices

Partial Public Class AcessoAlunoConsulta
    Inherits Gizmox.WebGUI.Forms.UserControl

    ''' <summary>
    ''' Only the description fill sets these, and the cell click reads them, so after a totals fill
    ''' they still hold whatever the last description fill stored.
    ''' </summary>
    Private _idAluno As Integer
    Private _matricula As Integer
    Private _podeVerDetalhe As Boolean

    Public Interface IAcessoAlunoConsultaVM
        Function DaDatasAcessosConsulta() As List(Of DateTime)
        Function DaAcessoConsultaLog() As List(Of DTOAcessoAlunoConsultaLogSimples)
        Property IdAluno() As Integer
        Property Matricula() As Integer
        Property ComDescricaoUtilizador() As Boolean
        Property PodeVerDetalhe As Boolean
    End Interface

#Region " ControlsLoad "

    ''' <summary>
    ''' Maps each month column's index to its calendar month number. Only the month is compared, so
    ''' accesses from the same month of different years land in the same cell.
    ''' </summary>
    Function DaListaMeses() As Dictionary(Of Integer, Integer)
        Dim lista As New Dictionary(Of Integer, Integer)
        lista.Add(dgvSet.Index, 9)
        lista.Add(dgvOut.Index, 10)
        lista.Add(dgvNov.Index, 11)
        lista.Add(dgvDez.Index, 12)
        lista.Add(dgvJan.Index, 1)
        lista.Add(dgvFev.Index, 2)
        lista.Add(dgvMar.Index, 3)
        lista.Add(dgvAbr.Index, 4)
        lista.Add(dgvMai.Index, 5)
        lista.Add(dgvJun.Index, 6)
        lista.Add(dgvJul.Index, 7)
        lista.Add(dgvAgo.Index, 8)

        Return lista
    End Function

    Sub PopulateForm(ByVal vm As IAcessoAlunoConsultaVM)

        dgAcessosAluno.Rows.Clear()
        If vm.ComDescricaoUtilizador Then
            PreencheAcessosConsultaPorDescricao(vm, vm.IdAluno, vm.Matricula)
        Else
            PreencheAcessosConsulta(vm)
        End If

    End Sub

    ''' <summary>
    ''' Writes to row 0, which is only the new row because PopulateForm clears the grid first. A
    ''' null or empty list gives 0 and an empty tooltip in every month.
    ''' </summary>
    Sub PreencheAcessosConsulta(ByVal vm As IAcessoAlunoConsultaVM)
        dgAcessosAluno.Rows.Add()

        Dim row As DataGridViewRow = dgAcessosAluno.Rows(0)
        Dim listaAcessos As List(Of Date) = vm.DaDatasAcessosConsulta
        dgAcessosAluno(dgvLegenda.Index, 0).Value = "N.º acessos"

        DaListaMeses.ToList.ForEach(
            Sub(m)
                Dim count As Integer = 0
                Dim textoTooltip As String = ""
                If listaAcessos IsNot Nothing AndAlso listaAcessos.Any Then
                    ' For example, three March dates put 3 in the March column, with the latest of
                    ' the three in the tooltip.
                    Dim filtrado As List(Of Date) = listaAcessos.Where(Function(x) x.Month = m.Value).ToList
                    If filtrado IsNot Nothing AndAlso filtrado.Any Then
                        count = filtrado.Count
                        textoTooltip = GeraTextoToolTip(filtrado.Max)
                    End If
                End If
                dgAcessosAluno(m.Key, 0).Value = count
                dgAcessosAluno(m.Key, 0).ToolTipText = textoTooltip
            End Sub)

    End Sub

    Sub PreencheAcessosConsultaPorDescricao(ByVal vm As IAcessoAlunoConsultaVM, ByVal idAluno As Integer, ByVal matricula As Integer)
        _idAluno = idAluno
        _matricula = matricula
        _podeVerDetalhe = vm.PodeVerDetalhe

        Dim listaAcessos As List(Of DTOAcessoAlunoConsultaLogSimples) = vm.DaAcessoConsultaLog
        ' The grid was already cleared, so a null log leaves it with no rows.
        If listaAcessos Is Nothing Then Exit Sub

        ' One row per viewer description; each month cell keeps the dates it counts in its Tag,
        ' which the cell click hands to the detail log.
        For Each descricao In listaAcessos.Select(Function(x) x.DescricaoUtilizador).Distinct
            Dim linha As Integer = dgAcessosAluno.Rows.Add()
            dgAcessosAluno(dgvLegenda.Index, linha).Value = descricao

            DaListaMeses.ToList.ForEach(
                Sub(m)
                    ' Descriptions are matched by plain string equality, the same value that
                    ' Distinct used to build the rows.
                    Dim filtrado As DateTime() = listaAcessos.Where(Function(x) x.DescricaoUtilizador = descricao AndAlso x.Data.Month = m.Value).Select(Function(x) x.Data).ToArray
                    dgAcessosAluno(m.Key, linha).Value = filtrado.Length
                    dgAcessosAluno(m.Key, linha).ToolTipText = If(filtrado.Any, GeraTextoToolTip(filtrado.Max), "")
                    ' The Tag is set even when the array is empty. The click handler ignores empty
                    ' arrays, so the dialog only opens for months that have accesses.
                    dgAcessosAluno(m.Key, linha).Tag = filtrado
                End Sub)
        Next
    End Sub

#End Region

    Private Sub dgAcessosAluno_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles dgAcessosAluno.CellClick

        ' Clicks on the legend column, or when the stored permission is off, do nothing.
        If SkipCellClick(dgAcessosAluno, e) OrElse e.ColumnIndex = dgvLegenda.Index OrElse Not _podeVerDetalhe Then Exit Sub

        If dgAcessosAluno.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then Exit Sub
        Dim listaDatasAcessos As DateTime() = dgAcessosAluno.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag

        If listaDatasAcessos Is Nothing OrElse Not listaDatasAcessos.Any Then Exit Sub

        Dim textoDescricaoAcesso As String = dgAcessosAluno.Item(dgvLegenda.Index, e.RowIndex).Value.ToString

        Dim acessosConsulta As JAcessoAlunoConsultaLog = New JAcessoAlunoConsultaLog()
        ' The dialog's range runs from the earliest to the latest date in the cell, with the time
        ' of day dropped from both.
        acessosConsulta.Populate(_podeVerDetalhe, _idAluno, _matricula, textoDescricaoAcesso, listaDatasAcessos.Min.Date, listaDatasAcessos.Max.Date)
        acessosConsulta.ShowDialog()

    End Sub

    ''' <summary>
    ''' Returns an empty string when no date is given. Otherwise only the date part is shown,
    ''' formatted day-month-year.
    ''' </summary>
    Private Function GeraTextoToolTip(ByVal dataUltimoAcesso As DateTime?) As String

        Dim texto As String = ""

        If Not dataUltimoAcesso.HasValue Then Return texto

        texto = "Último acesso em: " & dataUltimoAcesso.Value.Date.ToString("dd-MM-yyyy")

        Return texto

    End Function

    Sub SetDGCustomTemplate(Value As String)
        dgAcessosAluno.CustomTemplate = Value
    End Sub

End Class
