Namespace InovarServices.DTOConsultas

    ''' <summary>Accesses of one viewer to one student's data: one access, or a day's count.</summary>
    Public Class DTOAcessoAlunoConsultaLogSimples
        Public Property IdAluno As Integer
        Public Property DescricaoUtilizador As String
        Public Property Data As Date
        ''' <summary>
        ''' The default of 1 makes a record built for a single access count as one. The grouped
        ''' query in ConsultaLogger overwrites it with that day's count.
        ''' </summary>
        Public Property Acessos As Integer = 1

        Public ReadOnly Property DataFormatada As String
            Get
                ' The time of day is dropped. For example, 2024-03-05 14:20 gives "2024-03-05".
                Return Data.ToString("yyyy-MM-dd")
            End Get
        End Property
    End Class

    Public Class DTOAcessoAlunoConsultaLog
        Public Property Detalhe As DTOAcessoAlunoConsultaLogSimples
        Public Property Tipo As String
        Public Property Login As String
        Public Property Ip As String
    End Class

End Namespace
