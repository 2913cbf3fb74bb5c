' Shows a student's access records for the Consulta application in a grid and exports them to
' Excel. Populate validates its arguments, stores the student identifiers, creates the RGPD
' service, then calls FillDG, SetRGPD and SetStatus in that order. FillDG sets
' _descricaoUtilizador, which SetRGPD later writes into the access log. The Disposed handler
' releases the RGPD service, and the Excel button exports whatever rows the grid holds.
Imports EnsinoBasico
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports InovarServices
Imports InovarServices.Consulta
Imports InovarServices.GLOBAL_
Imports ManageExcel
Imports MembershipRolesProfiles.RGPD
Imports RGPD_UI

Partial Public Class JAcessoAlunoConsultaLog
   Inherits FormBase

   Private _idAluno As Integer
   Private _matricula As Integer
   Private _descricaoUtilizador As String
   Private _permissaoAcesso As Boolean

   Private _rgpdService As ControlsHidder
   Private _rgpdEntidadeUser As RGPD_LOG_Entidade

   Public Sub Populate(permissaoAcesso As Boolean, idAluno As Integer, matricula As Integer, _
                        descricaoUtilizador As String, dataInicio As Date, dataTermo As Date)
      ' A zero student id or a blank description makes Populate return at once, so the grid stays
      ' empty and no field is set.
      If idAluno = 0 OrElse String.IsNullOrWhiteSpace(descricaoUtilizador) Then
         Return
      End If

      ' Either date falling before 2023 also stops population; a start date in 2022 returns before
      ' any field is stored.
      If dataInicio.Year <= 1900 OrElse dataTermo.Year <= 1900 OrElse dataInicio.Year < 2023 OrElse dataTermo.Year < 2023 Then
         Return
      End If

      ' The id and matricula are stored before the permission check, so they are kept even when
      ' access is denied.
      _idAluno = idAluno
      _matricula = matricula

      If permissaoAcesso = False Then
         Return
      End If

      ' The flag only becomes True here; when permission is False it keeps its default False,
      ' which btnExcel_Click checks.
      _permissaoAcesso = permissaoAcesso

      _rgpdService = New ControlsHidder(SQL.GetConnectionString([Shared].BdItem.Consulta))
      _rgpdEntidadeUser = EnsinoBasico.RGPD_Helper.GetEntidadeUtilizador()
      ' FillDG has to run before SetRGPD because it sets _descricaoUtilizador, which SetRGPD uses
      ' as the log's extra data.
      FillDG(idAluno, descricaoUtilizador, dataInicio, dataTermo)
      SetRGPD()

      ' This line runs only when permission is True, so every control is enabled.
      SetStatus(Me, _permissaoAcesso)

   End Sub

   Private Sub SetRGPD()
      Dim rgpdEntidadeAluno As RGPD_LOG_Entidade = InovarServices.RGPD_Helper.GetEntidadeFromAlunoMatricula(_idAluno, _matricula)
      rgpdEntidadeAluno.DadosExtra = String.Format("Tipo de acesso: {0}", _descricaoUtilizador)

      Dim dataFields As New List(Of String)
      ' The five grid column headers are recorded as the data fields in the RGPD log and are
      ' reused as titles below.
      dataFields.AddRange({colData.HeaderText, colTipo.HeaderText, colDesc.HeaderText, colLogin.HeaderText, colIP.HeaderText})
      Dim rgpdEntidadeUtilizador As RGPD_LOG_Entidade = EnsinoBasico.RGPD_Helper.GetEntidadeUtilizador()
      Dim rgpdLog As RGPD_Log = EnsinoBasico.RGPD_Helper.BuildLog(Web.Extensions.UI.General.GetCallerIP(Me), "AcessoAlunoConsulta", rgpdEntidadeAluno, dataFields, rgpdEntidadeUtilizador)

      Dim buttons = {btnExcel}.ToList()

      Dim titles = {"Registos de acesso ao Inovar Consulta"}.ToList()
      titles.AddRange(dataFields)

      ' Hands the permission flag, the panel and group holding the grid, the access log, the Excel
      ' button and the titles to the RGPD service.
      _rgpdService.HideContent(_permissaoAcesso, pnlRegistos, grpRegistos, 60, _
                               LogConfig.ComDetalhesAutomaticos(rgpdLog, buttons, titles), _
                               ButtonConfig.SmallLeftAligned(0, 6))
   End Sub

   ''' <summary>
   ''' Nested controls are handled first through recursion, so every descendant gets the same
   ''' Enabled value.
   ''' </summary>
   Private Sub SetStatus(ByVal container As Gizmox.WebGUI.Forms.Control, ByVal enabled As Boolean)
      For Each c As Gizmox.WebGUI.Forms.Control In container.Controls
         If c.HasChildren Then
            SetStatus(c, enabled)
         End If
         c.Enabled = enabled
      Next
   End Sub

   Private Sub FillDG(ByVal idAluno As Integer, descricaoUtilizador As String, dataInicio As Date, dataTermo As Date)
      If Not _permissaoAcesso Then
         MyBase.Dispose()
      End If

      Dim consultaLogger As New ConsultaLogger
      ' Necessário converter para a descrição apropriada porque em cada registo de log da consulta, residem valores diferentes.
      _descricaoUtilizador = consultaLogger.TipoAcessoToDescricao(descricaoUtilizador)

      ' The query uses the converted description, not the raw argument.
      Dim result As List(Of DTOConsultas.DTOAcessoAlunoConsultaLog) = consultaLogger.DaDetalheAcessoConsultaLog(idAluno, dataInicio, dataTermo, _descricaoUtilizador)
      ' A null or empty result leaves the grid without rows and skips the row resize.
      If result Is Nothing OrElse Not result.Any() Then
         Return
      End If

      result.ForEach(Sub(x) dg.Rows.Add(x.Detalhe.Data, x.Tipo.ToString(), x.Detalhe.DescricaoUtilizador, x.Login, x.Ip))

      dg.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.True
      dg.AutoResizeRows()

      dg.Update()
   End Sub

   Private Sub JAcessoAlunoConsultaLog_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
      If _rgpdService IsNot Nothing Then
         _rgpdService.Dispose()
      End If
   End Sub

   Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
      If Not _permissaoAcesso Then
         Return
      End If

      Dim alunoService As New AlunoService()
      ' The matricula is looked up again from the service, not taken from _matricula, and is used
      ' only in the file name.
      Dim matricula As Integer = alunoService.DaNumeroPorID_Aluno(_idAluno)

      Dim dt As DataTable = dg.ToDataTableByHeaderText(False, Nothing)

      Dim excel As New PretyXLS2007()

      excel.AddShet(dt, 22, 9, "Folha1", False)

      ' For matricula 1234 the download is named "AcessoAlunoConsulta_1234.xls", after any invalid
      ' file-name characters are removed.
      Dim nomeFicheiro As String = String.Format("AcessoAlunoConsulta_{0}", matricula)
      SendFile(excel.AsByteArray(), InovarServices.Extensions.ReplaceInvalidFileNameChars(nomeFicheiro, "") & ".xls", [Shared].DownloadContentType.Excel)
   End Sub

End Class
