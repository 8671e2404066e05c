' Stand-in for the Xceed Editors controls (namespace Xceed.Editors): WinTextBoxBase, WinTextBox,
' WinComboBox, WinCheckBox, TextBoxArea and the enumerations and event arguments the program uses.
' Written from the program's calls: the text editors are a panel holding a TextBoxArea (a real
' TextBox) as Controls(0), with any buttons the program adds docked at the right.
Namespace Xceed.Editors

    Public Enum EnhancedBorderStyle
        None
        FixedSingle
        Fixed3D
    End Enum

    Public Enum SearchMode
        None
        StartsWith
    End Enum

    ''' <summary>The text part of a WinTextBox or WinComboBox.</summary>
    Public Class TextBoxArea
        Inherits TextBox
    End Class

    Public Class WinTextBoxBase
        Inherits UserControl

        Private ReadOnly m_area As New TextBoxArea

        Public Sub New()
            m_area.BorderStyle = BorderStyle.None
            m_area.Dock = DockStyle.Fill
            Me.BackColor = SystemColors.Window
            Me.Controls.Add(m_area)
            Me.Height = m_area.PreferredHeight + 2
            AddHandler m_area.TextChanged, Sub(s, e) OnTextChanged(e)
            AddHandler m_area.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler m_area.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler m_area.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler m_area.Click, Sub(s, e) OnClick(e)
            AddHandler m_area.DoubleClick, Sub(s, e) OnDoubleClick(e)
        End Sub

        Public Sub New(ByVal borderStyle As EnhancedBorderStyle)
            Me.New()
            If borderStyle <> EnhancedBorderStyle.None Then Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        End Sub

        Public ReadOnly Property TextBoxArea As TextBoxArea
            Get
                Return m_area
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return m_area.Text
            End Get
            Set(ByVal value As String)
                m_area.Text = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return m_area.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_area.ReadOnly = value
            End Set
        End Property

        Public Property SelectionStart As Integer
            Get
                Return m_area.SelectionStart
            End Get
            Set(ByVal value As Integer)
                m_area.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return m_area.SelectionLength
            End Get
            Set(ByVal value As Integer)
                m_area.SelectionLength = value
            End Set
        End Property

        Public Sub SelectAll()
            m_area.SelectAll()
        End Sub

        ' Buttons the program adds beside the text go to the right edge.
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot m_area AndAlso e.Control.Dock = DockStyle.None Then e.Control.Dock = DockStyle.Right
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            m_area.Focus()
        End Sub
    End Class

    Public Class WinTextBox
        Inherits WinTextBoxBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal borderStyle As EnhancedBorderStyle)
            MyBase.New(borderStyle)
        End Sub
    End Class

    Public Class WinCheckBox
        Inherits CheckBox

        Public Sub New()
            Me.Text = ""
            Me.CheckAlign = ContentAlignment.MiddleCenter
        End Sub
    End Class

End Namespace
