' Stand-in for the Gizmox.WebGUI.Forms framework: an in-memory control tree without rendering.
' The host acts as the browser user through PerformClick, ShowDialog's open forms, the download
' folder and the client address.
Imports System.ComponentModel

Namespace Gizmox.WebGUI.Forms

    Public Class Control
        Inherits Component

        Public ReadOnly Property Controls As New ControlCollection(Me)
        Public Property Parent As Control
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Tag As Object
        Public Property CustomTemplate As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property MinimumSize As Size
        Public Property Margin As Padding
        Public Property Dock As DockStyle
        Public Property Anchor As AnchorStyles
        Public Property TabIndex As Integer
        Public Property TabStop As Boolean = True
        Public Property AutoSize As Boolean
        Public Property Font As Font
        Public Property ForeColor As Color

        Public Event Click As EventHandler

        Public ReadOnly Property HasChildren As Boolean
            Get
                Return Controls.Count > 0
            End Get
        End Property

        Public Property Width As Integer
            Get
                Return Size.Width
            End Get
            Set(value As Integer)
                Size = New Size(value, Size.Height)
            End Set
        End Property

        ''' <summary>A user's click: only a control that is shown and enabled, with all its parents, takes it.</summary>
        Public Sub PerformClick()
            Dim c As Control = Me
            While c IsNot Nothing
                If Not c.Visible OrElse Not c.Enabled Then Return
                c = c.Parent
            End While
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Public Sub Show()
            Visible = True
        End Sub

        Public Sub Hide()
            Visible = False
        End Sub

        ''' <summary>
        ''' Update, SuspendLayout and ResumeLayout have empty bodies here, so nothing is repainted
        ''' or laid out. In the real control classes these calls repaint or suspend and resume
        ''' layout.
        ''' </summary>
        Public Sub Update()
        End Sub

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(performLayout As Boolean)
        End Sub

        Public Class ControlCollection
            Inherits ObjectModel.Collection(Of Control)

            Private ReadOnly _owner As Control

            Public Sub New(owner As Control)
                _owner = owner
            End Sub

            Protected Overrides Sub InsertItem(index As Integer, item As Control)
                item.Parent = _owner
                MyBase.InsertItem(index, item)
            End Sub
        End Class
    End Class

    Public Class UserControl
        Inherits Control
    End Class

    Public Class Form
        Inherits Control

        ''' <summary>The forms that ShowDialog opened, as the browser shows them.</summary>
        Public Shared ReadOnly Property OpenForms As New List(Of Form)
        ''' <summary>Where the browser user's downloads land.</summary>
        Public Shared Property DownloadFolder As String = IO.Path.GetTempPath()
        ''' <summary>The browser user's address.</summary>
        Public Shared Property ClientAddress As String = "127.0.0.1"

        Public Property FormBorderStyle As FormBorderStyle

        ''' <summary>Opens the form without blocking, as on a web page.</summary>
        Public Sub ShowDialog()
            Visible = True
            OpenForms.Add(Me)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            OpenForms.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class Panel
        Inherits Control
    End Class

    Public Class Button
        Inherits Control
    End Class

    Public Class CheckBox
        Inherits Control
    End Class

    Public Class TextBox
        Inherits Control
    End Class

    Public Class GroupBox
        Inherits Control
        Public Property FlatStyle As FlatStyle
    End Class

    Public Class Label
        Inherits Control
        Public Property TextAlign As ContentAlignment
    End Class

    Public Class ToolTip
        Private ReadOnly _textos As New Dictionary(Of Control, String)

        Public Sub SetToolTip(control As Control, caption As String)
            _textos(control) = caption
        End Sub

        Public Function GetToolTip(control As Control) As String
            Return If(_textos.ContainsKey(control), _textos(control), "")
        End Function
    End Class

    Public Structure Padding
        Public Left, Top, Right, Bottom As Integer

        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Structure

    Public Class BorderColor
        Public ReadOnly Property Color As Color

        Public Sub New(color As Color)
            Me.Color = color
        End Sub
    End Class

    Public Enum DockStyle
        None
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    <Flags>
    Public Enum AnchorStyles
        None = 0
        Top = 1
        Right = 8
    End Enum

    Public Enum BorderStyle
        None
        FixedSingle
    End Enum

    Public Enum FlatStyle
        Standard
        Flat
    End Enum

    Public Enum FormBorderStyle
        Sizable
        FixedSingle
    End Enum

    Public Enum ScrollBars
        None
        Auto
    End Enum

End Namespace

Namespace Gizmox.WebGUI.Forms.Hosts

    ''' <summary>A frame that shows the page at Path; the stand-in only keeps the path.</summary>
    Public Class AspPageBox
        Inherits Control
        Public Property Path As String
    End Class

End Namespace
