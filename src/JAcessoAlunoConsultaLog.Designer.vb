<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JAcessoAlunoConsultaLog
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
   Private Sub InitializeComponent()
      Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
      Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
      Me.btnExcel = New Gizmox.WebGUI.Forms.Button()
      Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
      Me.colData = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
      Me.colTipo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
      Me.colDesc = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
      Me.colLogin = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
      Me.colIP = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
      Me.chLogin = New Gizmox.WebGUI.Forms.CheckBox()
      Me.pnlBotoes = New Gizmox.WebGUI.Forms.Panel()
      Me.pnlRegistos = New Gizmox.WebGUI.Forms.Panel()
      Me.grpRegistos = New Gizmox.WebGUI.Forms.GroupBox()
      CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.pnlBotoes.SuspendLayout()
      Me.pnlRegistos.SuspendLayout()
      Me.grpRegistos.SuspendLayout()
      Me.SuspendLayout()
      '
      'btnExcel
      '
      Me.btnExcel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
      Me.btnExcel.CustomTemplate = "BtReportExcel_Style"
      Me.btnExcel.Location = New System.Drawing.Point(559, 8)
      Me.btnExcel.Name = "btnExcel"
      Me.btnExcel.Size = New System.Drawing.Size(23, 23)
      Me.btnExcel.TabIndex = 0
      Me.btnExcel.Text = "Ex"
      '
      'dg
      '
      Me.dg.AllowDrag = False
      Me.dg.AllowUserToAddRows = False
      Me.dg.AllowUserToDeleteRows = False
      Me.dg.AllowUserToResizeColumns = False
      Me.dg.AllowUserToResizeRows = False
      DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
      DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      Me.dg.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
      Me.dg.BackgroundColor = System.Drawing.Color.White
      Me.dg.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
      Me.dg.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
      Me.dg.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
      DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!)
      DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
      Me.dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
      Me.dg.ColumnHeadersHeight = 26
      Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.colData, Me.colTipo, Me.colDesc, Me.colLogin, Me.colIP})
      Me.dg.CustomTemplate = "TemporarioNovoStyle"
      Me.dg.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
      Me.dg.Location = New System.Drawing.Point(0, 0)
      Me.dg.Name = "dg"
      Me.dg.ReadOnly = True
      Me.dg.RowHeadersVisible = False
      Me.dg.RowHeadersWidth = 50
      Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      Me.dg.Size = New System.Drawing.Size(588, 242)
      Me.dg.TabIndex = 0
      Me.dg.UseInternalPaging = False
      '
      'colData
      '
      Me.colData.HeaderText = "Data"
      Me.colData.Name = "colData"
      Me.colData.ReadOnly = True
      Me.colData.Width = 118
      '
      'colTipo
      '
      DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      Me.colTipo.DefaultCellStyle = DataGridViewCellStyle3
      Me.colTipo.HeaderText = "Tipo"
      Me.colTipo.MinimumWidth = 50
      Me.colTipo.Name = "colTipo"
      Me.colTipo.ReadOnly = True
      '
      'colDesc
      '
      Me.colDesc.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
      DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      Me.colDesc.DefaultCellStyle = DataGridViewCellStyle4
      Me.colDesc.HeaderText = "Acesso"
      Me.colDesc.MinimumWidth = 70
      Me.colDesc.Name = "colDesc"
      Me.colDesc.ReadOnly = True
      '
      'colLogin
      '
      DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      Me.colLogin.DefaultCellStyle = DataGridViewCellStyle5
      Me.colLogin.HeaderText = "Login"
      Me.colLogin.Name = "colLogin"
      Me.colLogin.ReadOnly = True
      Me.colLogin.Width = 150
      '
      'colIP
      '
      DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
      Me.colIP.DefaultCellStyle = DataGridViewCellStyle6
      Me.colIP.HeaderText = "IP"
      Me.colIP.MinimumWidth = 100
      Me.colIP.Name = "colIP"
      Me.colIP.ReadOnly = True
      '
      'chLogin
      '
      Me.chLogin.AutoSize = True
      Me.chLogin.Location = New System.Drawing.Point(8, 19)
      Me.chLogin.Name = "chLogin"
      Me.chLogin.Size = New System.Drawing.Size(51, 17)
      Me.chLogin.TabIndex = 1
      Me.chLogin.Text = "Login"
      '
      'pnlBotoes
      '
      Me.pnlBotoes.Controls.Add(Me.btnExcel)
      Me.pnlBotoes.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
      Me.pnlBotoes.Location = New System.Drawing.Point(0, 242)
      Me.pnlBotoes.Name = "pnlBotoes"
      Me.pnlBotoes.Size = New System.Drawing.Size(588, 38)
      Me.pnlBotoes.TabIndex = 5
      '
      'pnlRegistos
      '
      Me.pnlRegistos.Controls.Add(Me.dg)
      Me.pnlRegistos.Controls.Add(Me.pnlBotoes)
      Me.pnlRegistos.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
      Me.pnlRegistos.Location = New System.Drawing.Point(3, 17)
      Me.pnlRegistos.Name = "pnlRegistos"
      Me.pnlRegistos.Size = New System.Drawing.Size(588, 280)
      Me.pnlRegistos.TabIndex = 30
      '
      'grpRegistos
      '
      Me.grpRegistos.Controls.Add(Me.pnlRegistos)
      Me.grpRegistos.CustomTemplate = "TemporarioTitulo"
      Me.grpRegistos.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
      Me.grpRegistos.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
      Me.grpRegistos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.grpRegistos.ForeColor = System.Drawing.Color.Blue
      Me.grpRegistos.Location = New System.Drawing.Point(0, 0)
      Me.grpRegistos.Margin = New Gizmox.WebGUI.Forms.Padding(0, 5, 0, 0)
      Me.grpRegistos.Name = "grpRegistos"
      Me.grpRegistos.Size = New System.Drawing.Size(594, 300)
      Me.grpRegistos.TabIndex = 2
      Me.grpRegistos.TabStop = False
      Me.grpRegistos.Text = "  Registos de acesso ao Inovar Consulta"
      '
      'JAcessoAlunoConsultaLog
      '
      Me.Controls.Add(Me.grpRegistos)
      Me.CustomTemplate = "PopUpMove"
      Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedSingle
      Me.Size = New System.Drawing.Size(594, 300)
      Me.Text = "Registos de Acessos"
      CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
      Me.pnlBotoes.ResumeLayout(False)
      Me.pnlRegistos.ResumeLayout(False)
      Me.grpRegistos.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents btnExcel As Gizmox.WebGUI.Forms.Button
    Friend WithEvents colData As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTipo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDesc As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLogin As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIP As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chLogin As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents pnlBotoes As Gizmox.WebGUI.Forms.Panel
   Private WithEvents pnlRegistos As Gizmox.WebGUI.Forms.Panel
   Private WithEvents grpRegistos As Gizmox.WebGUI.Forms.GroupBox
   Private WithEvents dg As Gizmox.WebGUI.Forms.DataGridView
End Class
