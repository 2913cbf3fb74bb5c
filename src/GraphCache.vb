' Holds chart settings (size, title, RedLine) and the chart's data, given either as Info series or
' as rows of objects in DataSourceMultiSerie.
Imports System.Collections.Generic

Public Class GraphCache
    Public Property GWidth() As Integer
    Public Property GHeight() As Integer
    Public Property Titutlo() As String
    Public Property RedLine() As Integer

    Public Class Info
        Public Property FieldName() As String
        Public Property SerieName() As String
        Public Property Value() As Double()
        ''' <summary>
        ''' Starts empty for each Info, so entries can be added without creating it first.
        ''' </summary>
        Public Property DicValues() As New Dictionary(Of String, Double)
    End Class

    Public Property DataSource() As New List(Of Info)
    Public Property DataSourceMultiSerie() As New List(Of List(Of Object))

End Class
