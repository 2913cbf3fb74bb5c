<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AcessoAlunoConsulta
    Inherits Gizmox.WebGUI.Forms.UserControl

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle1 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle5 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle7 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.dgAcessosAluno = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgvLegenda = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvSet = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvOut = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvNov = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvDez = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvJan = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvFev = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvMar = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvAbr = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvMai = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvJun = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvJul = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvAgo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        CType(Me.dgAcessosAluno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgAcessosAluno
        '
        Me.dgAcessosAluno.AllowDrag = False
        Me.dgAcessosAluno.AllowDragTargetsPropagation = False
        Me.dgAcessosAluno.AllowUserToAddRows = False
        Me.dgAcessosAluno.AllowUserToDeleteRows = False
        Me.dgAcessosAluno.AllowUserToResizeColumns = False
        Me.dgAcessosAluno.AllowUserToResizeRows = False
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgAcessosAluno.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgAcessosAluno.ColumnHeadersHeight = 20
        Me.dgAcessosAluno.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgAcessosAluno.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgvLegenda, Me.dgvSet, Me.dgvOut, Me.dgvNov, Me.dgvDez, Me.dgvJan, Me.dgvFev, Me.dgvMar, Me.dgvAbr, Me.dgvMai, Me.dgvJun, Me.dgvJul, Me.dgvAgo})
        Me.dgAcessosAluno.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.dgAcessosAluno.Location = New System.Drawing.Point(0, 0)
        Me.dgAcessosAluno.MultiSelect = False
        Me.dgAcessosAluno.Name = "dgAcessosAluno"
        Me.dgAcessosAluno.ReadOnly = True
        Me.dgAcessosAluno.RowHeadersVisible = False
        Me.dgAcessosAluno.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgAcessosAluno.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.None
        Me.dgAcessosAluno.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAcessosAluno.ShowCellErrors = False
        Me.dgAcessosAluno.ShowEditingIcon = False
        Me.dgAcessosAluno.ShowRowErrors = False
        Me.dgAcessosAluno.Size = New System.Drawing.Size(650, 50)
        Me.dgAcessosAluno.TabIndex = 0
        '
        'dgvLegenda
        '
        Me.dgvLegenda.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvLegenda.HeaderText = " "
        Me.dgvLegenda.Name = "dgvLegenda"
        Me.dgvLegenda.ReadOnly = True
        Me.dgvLegenda.Width = 108
        '
        'dgvSet
        '
        Me.dgvSet.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvSet.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvSet.HeaderText = "set"
        Me.dgvSet.MinimumWidth = 45
        Me.dgvSet.Name = "dgvSet"
        Me.dgvSet.ReadOnly = True
        Me.dgvSet.ToolTipText = "Setembro"
        Me.dgvSet.Width = 45
        '
        'dgvOut
        '
        Me.dgvOut.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvOut.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvOut.HeaderText = "out"
        Me.dgvOut.MinimumWidth = 45
        Me.dgvOut.Name = "dgvOut"
        Me.dgvOut.ReadOnly = True
        Me.dgvOut.ToolTipText = "Outubro"
        Me.dgvOut.Width = 45
        '
        'dgvNov
        '
        Me.dgvNov.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvNov.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvNov.HeaderText = "nov"
        Me.dgvNov.MinimumWidth = 45
        Me.dgvNov.Name = "dgvNov"
        Me.dgvNov.ReadOnly = True
        Me.dgvNov.ToolTipText = "Novembro"
        Me.dgvNov.Width = 45
        '
        'dgvDez
        '
        Me.dgvDez.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvDez.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvDez.HeaderText = "dez"
        Me.dgvDez.MinimumWidth = 45
        Me.dgvDez.Name = "dgvDez"
        Me.dgvDez.ReadOnly = True
        Me.dgvDez.ToolTipText = "Dezembro"
        Me.dgvDez.Width = 45
        '
        'dgvJan
        '
        Me.dgvJan.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvJan.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgvJan.HeaderText = "jan"
        Me.dgvJan.MinimumWidth = 45
        Me.dgvJan.Name = "dgvJan"
        Me.dgvJan.ReadOnly = True
        Me.dgvJan.ToolTipText = "Janeiro"
        Me.dgvJan.Width = 45
        '
        'dgvFev
        '
        Me.dgvFev.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvFev.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgvFev.HeaderText = "fev"
        Me.dgvFev.MinimumWidth = 45
        Me.dgvFev.Name = "dgvFev"
        Me.dgvFev.ReadOnly = True
        Me.dgvFev.ToolTipText = "Fevereiro"
        Me.dgvFev.Width = 45
        '
        'dgvMar
        '
        Me.dgvMar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvMar.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvMar.HeaderText = "mar"
        Me.dgvMar.MinimumWidth = 45
        Me.dgvMar.Name = "dgvMar"
        Me.dgvMar.ReadOnly = True
        Me.dgvMar.ToolTipText = "Março"
        Me.dgvMar.Width = 45
        '
        'dgvAbr
        '
        Me.dgvAbr.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvAbr.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvAbr.HeaderText = "abr"
        Me.dgvAbr.MinimumWidth = 45
        Me.dgvAbr.Name = "dgvAbr"
        Me.dgvAbr.ReadOnly = True
        Me.dgvAbr.ToolTipText = "Abril"
        Me.dgvAbr.Width = 45
        '
        'dgvMai
        '
        Me.dgvMai.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvMai.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMai.HeaderText = "mai"
        Me.dgvMai.MinimumWidth = 45
        Me.dgvMai.Name = "dgvMai"
        Me.dgvMai.ReadOnly = True
        Me.dgvMai.ToolTipText = "Maio"
        Me.dgvMai.Width = 45
        '
        'dgvJun
        '
        Me.dgvJun.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvJun.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvJun.HeaderText = "jun"
        Me.dgvJun.MinimumWidth = 45
        Me.dgvJun.Name = "dgvJun"
        Me.dgvJun.ReadOnly = True
        Me.dgvJun.ToolTipText = "Junho"
        Me.dgvJun.Width = 45
        '
        'dgvJul
        '
        Me.dgvJul.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvJul.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvJul.HeaderText = "jul"
        Me.dgvJul.MinimumWidth = 45
        Me.dgvJul.Name = "dgvJul"
        Me.dgvJul.ReadOnly = True
        Me.dgvJul.ToolTipText = "Julho"
        Me.dgvJul.Width = 45
        '
        'dgvAgo
        '
        Me.dgvAgo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvAgo.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvAgo.HeaderText = "ago"
        Me.dgvAgo.MinimumWidth = 45
        Me.dgvAgo.Name = "dgvAgo"
        Me.dgvAgo.ReadOnly = True
        Me.dgvAgo.ToolTipText = "Agosto"
        Me.dgvAgo.Width = 45
        '
        'AcessoAlunoConsulta
        '
        Me.Controls.Add(Me.dgAcessosAluno)
        Me.Size = New System.Drawing.Size(650, 50)
        CType(Me.dgAcessosAluno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgAcessosAluno As Gizmox.WebGUI.Forms.DataGridView

    Friend WithEvents dgvLegenda As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvSet As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvOut As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvNov As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvDez As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvJan As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvFev As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvMar As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvAbr As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvMai As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvJun As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvJul As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvAgo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
