Imports OfficeOpenXml

Namespace ManageExcel

    ''' <summary>An Excel workbook (xlsx) built a sheet at a time from DataTables.</summary>
    Public Class PretyXLS2007

        Private ReadOnly _pacote As New ExcelPackage()

        ''' <summary>Adds a sheet with the table's header row and rows.</summary>
        ''' <param name="alturaCabecalho">The header row's height.</param>
        ''' <param name="tamanhoLetra">The sheet's font size.</param>
        ''' <param name="comFiltro">Puts a filter on the header row.</param>
        Public Sub AddShet(dt As DataTable, alturaCabecalho As Integer, tamanhoLetra As Integer, nomeFolha As String, comFiltro As Boolean)
            Dim folha = _pacote.Workbook.Worksheets.Add(nomeFolha)
            folha.Cells("A1").LoadFromDataTable(dt, True)
            folha.Cells.Style.Font.Size = tamanhoLetra
            folha.Row(1).Height = alturaCabecalho
            folha.Row(1).Style.Font.Bold = True
            If comFiltro AndAlso dt.Columns.Count > 0 Then folha.Cells(1, 1, 1, dt.Columns.Count).AutoFilter = True
        End Sub

        Public Function AsByteArray() As Byte()
            Return _pacote.GetAsByteArray()
        End Function

    End Class

End Namespace
