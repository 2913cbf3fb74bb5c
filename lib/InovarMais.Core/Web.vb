Imports System.Runtime.CompilerServices
Imports Gizmox.WebGUI.Forms

Namespace InovarMais.Core.Web

    Public Class FormBase
        Inherits Form

        ''' <summary>Delivers the bytes to the user as a download of that name.</summary>
        Public Sub SendFile(conteudo As Byte(), nomeFicheiro As String, tipo As [Shared].DownloadContentType)
            IO.File.WriteAllBytes(IO.Path.Combine(DownloadFolder, nomeFicheiro), conteudo)
        End Sub
    End Class

    Public Class UserControlBase
        Inherits UserControl
    End Class

    Public Module DataGridViewExtensions

        ''' <summary>A column per grid column, named by its header text, and a row per grid row.</summary>
        ''' <param name="apenasVisiveis">Only the visible columns.</param>
        ''' <param name="valorVazio">What an empty cell holds; DBNull when Nothing.</param>
        <Extension>
        Public Function ToDataTableByHeaderText(dg As DataGridView, apenasVisiveis As Boolean, valorVazio As Object) As DataTable
            Dim dt As New DataTable
            Dim colunas = dg.Columns.Where(Function(c) c.Visible OrElse Not apenasVisiveis).ToList()
            colunas.ForEach(Sub(c) dt.Columns.Add(c.HeaderText))
            For Each row As DataGridViewRow In dg.Rows
                dt.Rows.Add(colunas.Select(Function(c) If(row.Cells(c.Index).Value, If(valorVazio, DBNull.Value))).ToArray())
            Next
            Return dt
        End Function

    End Module

End Namespace

Namespace InovarMais.Core.Web.Extensions.UI

    Public Module General

        ''' <summary>The address of the user on whose request the control runs.</summary>
        Public Function GetCallerIP(control As Control) As String
            Return Form.ClientAddress
        End Function

    End Module

End Namespace
