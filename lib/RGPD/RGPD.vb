Imports System.Threading
Imports Gizmox.WebGUI.Forms
Imports MembershipRolesProfiles.RGPD

Namespace MembershipRolesProfiles.RGPD

    ''' <summary>A person in an RGPD log: whose data was seen, or who saw it.</summary>
    Public Class RGPD_LOG_Entidade
        Public Property Id As Integer
        Public Property Nome As String
        Public Property DadosExtra As String
    End Class

    Public Class RGPD_Log
        Public Property Data As Date
        Public Property Ip As String
        Public Property Origem As String
        Public Property Entidade As RGPD_LOG_Entidade
        Public Property Campos As List(Of String)
        Public Property Utilizador As RGPD_LOG_Entidade
    End Class

End Namespace

Namespace EnsinoBasico

    Public Class RGPD_Helper

        ''' <summary>The signed-in user, as the host gives it.</summary>
        Public Shared Function GetEntidadeUtilizador() As RGPD_LOG_Entidade
            Return New RGPD_LOG_Entidade With {.Nome = Thread.CurrentPrincipal?.Identity?.Name}
        End Function

        Public Shared Function BuildLog(ip As String, origem As String, entidade As RGPD_LOG_Entidade, campos As List(Of String), utilizador As RGPD_LOG_Entidade) As RGPD_Log
            Return New RGPD_Log With {.Data = Date.Now, .Ip = ip, .Origem = origem, .Entidade = entidade, .Campos = campos, .Utilizador = utilizador}
        End Function

    End Class

    Public Module GridHelper

        ''' <summary>True for a click outside the data cells: the header row or the row headers.</summary>
        Public Function SkipCellClick(dg As DataGridView, e As DataGridViewCellEventArgs) As Boolean
            Return e.RowIndex < 0 OrElse e.ColumnIndex < 0
        End Function

    End Module

End Namespace

Namespace RGPD_UI

    ''' <summary>What a reveal logs: the log, the buttons whose use is logged too, the fields seen.</summary>
    Public Class LogConfig
        Public Property Log As RGPD_Log
        Public Property Botoes As List(Of Button)
        Public Property Titulos As List(Of String)

        Public Shared Function ComDetalhesAutomaticos(log As RGPD_Log, botoes As List(Of Button), titulos As List(Of String)) As LogConfig
            Return New LogConfig With {.Log = log, .Botoes = botoes, .Titulos = titulos}
        End Function
    End Class

    ''' <summary>Where the show button stands in the container.</summary>
    Public Class ButtonConfig
        Public Property Posicao As Point
        Public Property Altura As Integer

        Public Shared Function SmallLeftAligned(esquerda As Integer, topo As Integer) As ButtonConfig
            Return New ButtonConfig With {.Posicao = New Point(esquerda, topo), .Altura = 20}
        End Function
    End Class

    ''' <summary>
    ''' Hides personal data behind a show button; showing it, or using a logged button, writes the
    ''' RGPD log into the database of the connection string.
    ''' </summary>
    Public Class ControlsHidder
        Implements IDisposable

        Private ReadOnly _connectionString As String
        Private _config As LogConfig

        Public Sub New(connectionString As String)
            _connectionString = connectionString
        End Sub

        ''' <param name="larguraBotao">The show button's width.</param>
        Public Sub HideContent(permissao As Boolean, conteudo As Control, contentor As Control, larguraBotao As Integer, config As LogConfig, botaoConfig As ButtonConfig)
            conteudo.Visible = False
            If Not permissao Then Return
            _config = config
            Dim botao As New Button With {.Text = "Mostrar", .Location = botaoConfig.Posicao, .Size = New Size(larguraBotao, botaoConfig.Altura)}
            AddHandler botao.Click, Sub()
                                        conteudo.Visible = True
                                        botao.Visible = False
                                        RegistaLog(botao, EventArgs.Empty)
                                    End Sub
            contentor.Controls.Add(botao)
            _config.Botoes.ForEach(Sub(b) AddHandler b.Click, AddressOf RegistaLog)
        End Sub

        Private Sub RegistaLog(sender As Object, e As EventArgs)
            Dim log = _config.Log
            InovarMais.Core.BaseDados.Executa(_connectionString,
                "INSERT INTO rgpd_log (data, ip, origem, id_entidade, entidade, dados_extra, utilizador, campos) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                Date.Now, log.Ip, log.Origem, log.Entidade.Id, log.Entidade.Nome, log.Entidade.DadosExtra, log.Utilizador.Nome, String.Join("; ", _config.Titulos))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _config IsNot Nothing Then _config.Botoes.ForEach(Sub(b) RemoveHandler b.Click, AddressOf RegistaLog)
            _config = Nothing
        End Sub

    End Class

End Namespace
