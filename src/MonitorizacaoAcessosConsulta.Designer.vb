<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitorizacaoAcessosConsulta
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Me.pnlGrafico = New Gizmox.WebGUI.Forms.Panel
        Me.btMostraTabela = New Gizmox.WebGUI.Forms.Button
        Me.AspPageBox1 = New Gizmox.WebGUI.Forms.Hosts.AspPageBox
        Me.dgAcessosPorTurma = New Gizmox.WebGUI.Forms.DataGridView
        Me.dgvTurma = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgvPercentagem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.colEE = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.colAluno = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.lbPercAlunos = New Gizmox.WebGUI.Forms.Label
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.btConfig = New Gizmox.WebGUI.Forms.Button
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.pnlGrafico.SuspendLayout()
        CType(Me.dgAcessosPorTurma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.MinimumWidth = 20
        DataGridViewTextBoxColumn1.Name = "dgvScrollBarSpace"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 20
        '
        'pnlGrafico
        '
        Me.pnlGrafico.Controls.Add(Me.btMostraTabela)
        Me.pnlGrafico.Controls.Add(Me.AspPageBox1)
        Me.pnlGrafico.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlGrafico.Location = New System.Drawing.Point(0, 30)
        Me.pnlGrafico.Name = "pnlGrafico"
        Me.pnlGrafico.Size = New System.Drawing.Size(556, 320)
        Me.pnlGrafico.TabIndex = 2
        '
        'btMostraTabela
        '
        Me.btMostraTabela.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.btMostraTabela.Location = New System.Drawing.Point(536, 0)
        Me.btMostraTabela.Name = "btMostraTabela"
        Me.btMostraTabela.Size = New System.Drawing.Size(20, 320)
        Me.btMostraTabela.TabIndex = 1
        Me.btMostraTabela.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btMostraTabela, "Esconder tabela")
        '
        'AspPageBox1
        '
        Me.AspPageBox1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.AspPageBox1.Location = New System.Drawing.Point(0, 0)
        Me.AspPageBox1.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 5, 0)
        Me.AspPageBox1.Name = "AspPageBox1"
        Me.AspPageBox1.Path = Nothing
        Me.AspPageBox1.Size = New System.Drawing.Size(556, 320)
        Me.AspPageBox1.TabIndex = 0
        '
        'dgAcessosPorTurma
        '
        Me.dgAcessosPorTurma.AllowDrag = False
        Me.dgAcessosPorTurma.AllowUserToAddRows = False
        Me.dgAcessosPorTurma.AllowUserToDeleteRows = False
        Me.dgAcessosPorTurma.AllowUserToResizeColumns = False
        Me.dgAcessosPorTurma.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgAcessosPorTurma.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgAcessosPorTurma.ColumnHeadersHeight = 20
        Me.dgAcessosPorTurma.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAcessosPorTurma.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgvTurma, Me.dgvPercentagem, Me.colEE, Me.colAluno, DataGridViewTextBoxColumn1})
        Me.dgAcessosPorTurma.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.dgAcessosPorTurma.ItemsPerPage = 18
        Me.dgAcessosPorTurma.Location = New System.Drawing.Point(665, 30)
        Me.dgAcessosPorTurma.MinimumSize = New System.Drawing.Size(295, 60)
        Me.dgAcessosPorTurma.Name = "dgAcessosPorTurma"
        Me.dgAcessosPorTurma.RowHeadersVisible = False
        Me.dgAcessosPorTurma.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgAcessosPorTurma.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Auto
        Me.dgAcessosPorTurma.Size = New System.Drawing.Size(295, 320)
        Me.dgAcessosPorTurma.TabIndex = 1
        Me.dgAcessosPorTurma.UseInternalPaging = False
        '
        'dgvTurma
        '
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.dgvTurma.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvTurma.HeaderText = "Turma"
        Me.dgvTurma.MinimumWidth = 140
        Me.dgvTurma.Name = "dgvTurma"
        Me.dgvTurma.ReadOnly = True
        Me.dgvTurma.Width = 140
        '
        'dgvPercentagem
        '
        Me.dgvPercentagem.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.dgvPercentagem.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPercentagem.HeaderText = "% alunos com acessos"
        Me.dgvPercentagem.MinimumWidth = 70
        Me.dgvPercentagem.Name = "dgvPercentagem"
        Me.dgvPercentagem.ReadOnly = True
        Me.dgvPercentagem.Width = 135
        '
        'colEE
        '
        Me.colEE.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.colEE.DefaultCellStyle = DataGridViewCellStyle3
        Me.colEE.HeaderText = "% E.E"
        Me.colEE.MinimumWidth = 70
        Me.colEE.Name = "colEE"
        Me.colEE.ReadOnly = True
        Me.colEE.Visible = False
        Me.colEE.Width = 70
        '
        'colAluno
        '
        Me.colAluno.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.colAluno.DefaultCellStyle = DataGridViewCellStyle4
        Me.colAluno.HeaderText = "% Aluno"
        Me.colAluno.MinimumWidth = 70
        Me.colAluno.Name = "colAluno"
        Me.colAluno.ReadOnly = True
        Me.colAluno.Visible = False
        Me.colAluno.Width = 70
        '
        'lbPercAlunos
        '
        Me.lbPercAlunos.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.lbPercAlunos.Location = New System.Drawing.Point(0, 0)
        Me.lbPercAlunos.Name = "lbPercAlunos"
        Me.lbPercAlunos.Size = New System.Drawing.Size(957, 30)
        Me.lbPercAlunos.TabIndex = 0
        Me.lbPercAlunos.Tag = "Alunos matriculados, relativamente aos quais houve acessos: {0:P}"
        Me.lbPercAlunos.Text = "Alunos matriculados, relativamente aos quais houve acessos: "
        Me.lbPercAlunos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btConfig
        '
        Me.btConfig.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btConfig.CustomTemplate = "BtConfigurar_Style"
        Me.btConfig.Location = New System.Drawing.Point(970, 3)
        Me.btConfig.Name = "btConfig"
        Me.btConfig.Size = New System.Drawing.Size(25, 25)
        Me.btConfig.TabIndex = 1
        Me.btConfig.Text = "c"
        Me.ToolTip1.SetToolTip(Me.btConfig, "Configurar consulta de logins falhados")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btConfig)
        Me.Panel1.Controls.Add(Me.lbPercAlunos)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 30)
        Me.Panel1.TabIndex = 3
        '
        'MonitorizacaoAcessosConsulta
        '
        Me.Controls.Add(Me.pnlGrafico)
        Me.Controls.Add(Me.dgAcessosPorTurma)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(400, 250)
        Me.Name = "MonitorizacaoAcessosConsulta"
        Me.Size = New System.Drawing.Size(1000, 350)
        Me.pnlGrafico.ResumeLayout(False)
        CType(Me.dgAcessosPorTurma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlGrafico As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents dgAcessosPorTurma As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgvTurma As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvPercentagem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbPercAlunos As Gizmox.WebGUI.Forms.Label
    Friend WithEvents AspPageBox1 As Gizmox.WebGUI.Forms.Hosts.AspPageBox
    Friend WithEvents btMostraTabela As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btConfig As Gizmox.WebGUI.Forms.Button
    Friend WithEvents colEE As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAluno As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
