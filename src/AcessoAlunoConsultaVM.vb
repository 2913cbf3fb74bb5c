' Loads, for one student and school year, either the plain list of access dates or the detailed
' access log from the ConsultaLogger service. It exposes whichever one was loaded through the
' IAcessoAlunoConsultaVM getters. Both constructors run the load at once, and the
' ComDescricaoUtilizador property's value at that moment picks the mode.
Imports AcessoAlunoConsulta
Imports InovarServices.Consulta
Imports InovarServices.DTOConsultas


Public Class AcessoAlunoConsultaVM
    Implements IAcessoAlunoConsultaVM
    Private _acessos As New List(Of DateTime)
    Private _acessosLog As List(Of DTOAcessoAlunoConsultaLogSimples)
     

    Public Property IdAluno As Integer Implements IAcessoAlunoConsultaVM.IdAluno
    Public Property Matricula As Integer Implements IAcessoAlunoConsultaVM.Matricula
    Public Property ComDescricaoUtilizador As Boolean Implements IAcessoAlunoConsultaVM.ComDescricaoUtilizador
    Public Property PodeVerDetalhe As Boolean Implements IAcessoAlunoConsultaVM.PodeVerDetalhe
  
    Public Sub New(idAluno As Integer, AnoLectivo As Integer)

        ' ComDescricaoUtilizador is still False here, so this path loads only the date list, and
        ' IdAluno keeps its default.
        Call ObtemDados(idAluno, AnoLectivo, False)

    End Sub
    Public Sub New(matricula As Integer, idAluno As Integer, AnoLectivo As Integer, PodeVerDetalhe As Boolean)
        Me.IdAluno = idAluno
        Me.Matricula = matricula
        ' Set before ObtemDados runs, because the load branches on this property, not on its own
        ' parameter.
        Me.ComDescricaoUtilizador = True
        Me.PodeVerDetalhe = PodeVerDetalhe
        Call ObtemDados(idAluno, AnoLectivo, ComDescricaoUtilizador)
    End Sub

    Private Sub ObtemDados(idAluno As Integer, AnoLectivo As Integer, ComDescricaoUtilizador As Boolean)
        ' The school year runs from 1 September of AnoLectivo N to 23:59:59 on 31 August of N+1.
        Dim DataInicio = New Date(AnoLectivo, 9, 1)
        Dim DataFim = New Date(AnoLectivo + 1, 8, 31, 23, 59, 59)

        Dim consulta = New InovarServices.Consulta.ConsultaLogger

        If Me.ComDescricaoUtilizador Then

            _acessosLog = consulta.DaAcessoConsultaLog(idAluno, DataInicio, DataFim)

        Else
            _acessos = consulta.DaListaAcessosAluno(idAluno, DataInicio, DataFim)
        End If

    End Sub
    Public Function DaDatasAcessosConsulta() As List(Of Date) Implements IAcessoAlunoConsultaVM.DaDatasAcessosConsulta
        ' Stays the initial empty list when the log mode was used, since only the other field is
        ' filled.
        Return _acessos
    End Function

    Public Function DaAcessoConsultaLog() As List(Of DTOAcessoAlunoConsultaLogSimples) Implements IAcessoAlunoConsultaVM.DaAcessoConsultaLog
        ' Nothing when the date mode was used.
        Return _acessosLog
    End Function
End Class
