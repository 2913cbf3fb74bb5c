<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JConfigEndpoint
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
      Me.lblEndereco = New Gizmox.WebGUI.Forms.Label()
      Me.txtEndereco = New Gizmox.WebGUI.Forms.TextBox()
      Me.btnGuardar = New Gizmox.WebGUI.Forms.Button()
      Me.SuspendLayout()
      '
      'lblEndereco
      '
      Me.lblEndereco.Location = New System.Drawing.Point(8, 12)
      Me.lblEndereco.Name = "lblEndereco"
      Me.lblEndereco.Size = New System.Drawing.Size(380, 17)
      Me.lblEndereco.TabIndex = 0
      Me.lblEndereco.Text = "Endereço da consulta de logins falhados"
      '
      'txtEndereco
      '
      Me.txtEndereco.Location = New System.Drawing.Point(8, 32)
      Me.txtEndereco.Name = "txtEndereco"
      Me.txtEndereco.Size = New System.Drawing.Size(380, 20)
      Me.txtEndereco.TabIndex = 1
      '
      'btnGuardar
      '
      Me.btnGuardar.Location = New System.Drawing.Point(313, 62)
      Me.btnGuardar.Name = "btnGuardar"
      Me.btnGuardar.Size = New System.Drawing.Size(75, 23)
      Me.btnGuardar.TabIndex = 2
      Me.btnGuardar.Text = "Guardar"
      '
      'JConfigEndpoint
      '
      Me.Controls.Add(Me.lblEndereco)
      Me.Controls.Add(Me.txtEndereco)
      Me.Controls.Add(Me.btnGuardar)
      Me.CustomTemplate = "PopUpMove"
      Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedSingle
      Me.Size = New System.Drawing.Size(396, 95)
      Me.Text = "Configurar consulta de logins falhados"
      Me.ResumeLayout(False)

   End Sub
    Friend WithEvents lblEndereco As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtEndereco As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button
End Class
