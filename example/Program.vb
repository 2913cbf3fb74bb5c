Imports AcessosConsulta
Imports Gizmox.WebGUI.Forms

''' <summary>
''' Does the host's part: puts the controls on a page, fills them from the database that
''' Example.exe.config names, and prints what the page shows.
''' Usage: Example.exe schoolYear studentId
''' </summary>
Module Program

    Sub Main(args As String())
        ' The school year in args(0) sets both view models' year and the monitoring period below.
        ' CInt throws if the argument is missing or not a number, and so does args(1) further
        ' down.
        Dim ano As Integer = CInt(args(0))
        Dim pagina As New Form

        Dim acessos As New AcessoAlunoConsulta
        acessos.PopulateForm(New AcessoAlunoConsultaVM(CInt(args(1)), ano))
        pagina.Controls.Add(acessos)

        Dim monitorizacao As New MonitorizacaoAcessosConsulta
        monitorizacao.MostraGrafico("GraficoLinha.aspx", "id")
        ' The period runs from 1 September of the school year to 31 August of the next. For
        ' example, 2023 gives 2023-09-01 to 2024-08-31.
        monitorizacao.PopulateForm(New MonitorizacaoAcessosConsultaVM(ano, New Date(ano, 9, 1), New Date(ano + 1, 8, 31), True, True, True, True))
        pagina.Controls.Add(monitorizacao)

        Mostra(pagina)
    End Sub

    Private Sub Mostra(controlo As Control)
        ' The recursion at the end is never reached for a hidden control, so its whole subtree is
        ' left out.
        If Not controlo.Visible Then Return
        If TypeOf controlo Is DataGridView Then
            Dim dg = CType(controlo, DataGridView)
            ' The header line and every row line use the same visible-column list, so their fields
            ' line up.
            Dim colunas = dg.Columns.Where(Function(c) c.Visible).ToList()
            Console.WriteLine(String.Join(" | ", colunas.Select(Function(c) c.HeaderText)))
            For Each row As DataGridViewRow In dg.Rows
                Console.WriteLine(String.Join(" | ", colunas.Select(Function(c) Celula(row.Cells(c.Index)))))
            Next
        ElseIf TypeOf controlo Is Label Then
            Console.WriteLine(controlo.Text)
        ElseIf TypeOf controlo Is Hosts.AspPageBox Then
            Dim path As String = CType(controlo, Hosts.AspPageBox).Path
            Console.WriteLine("Gráfico: " & path)
            ' Splitting on both '?' and '&' turns each query parameter into its own piece. For
            ' example, "GraficoLinha.aspx?a=1&id=7" yields "id=7" and then "7". First throws if
            ' the path has no id parameter.
            Dim id As String = path.Split("?"c, "&"c).First(Function(p) p.StartsWith("id=")).Substring(3)
            Dim grafico As GraphCache = MonitorizacaoAcessosConsulta.GraphCacheAcessosConsulta(id)
            ' Only the first value of each item's DicValues is printed.
            grafico.DataSource.ForEach(Sub(i) Console.WriteLine("[" & i.SerieName & "," & i.DicValues.Values.First() & "]"))
            grafico.DataSourceMultiSerie.ForEach(Sub(l) l.ForEach(Sub(linha) Console.WriteLine(linha)))
        End If
        For Each c As Control In controlo.Controls
            Mostra(c)
        Next
    End Sub

    Private Function Celula(cell As DataGridViewCell) As String
        ' A tooltip goes in parentheses after the value. For example, value 3 with tooltip "x"
        ' gives "3 (x)".
        Return If(String.IsNullOrEmpty(cell.ToolTipText), CStr(cell.Value), cell.Value & " (" & cell.ToolTipText & ")")
    End Function

End Module
