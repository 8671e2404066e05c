''' <summary>
''' A label used as a clickable, checkable entry on the connect panel. It shows MouseOverColor
''' while the mouse is over it and CheckedColor while it is checked; CheckOnClick makes a click
''' toggle Checked.
''' </summary>
Public Class userlabel
    Inherits System.Windows.Forms.Label

    Private v_checked As Boolean
    Private v_checkedcolor As Color = Color.LightCyan
    Private v_mouseovercolor As Color = Color.LightGray
    Private v_checkonclick As Boolean
    Private v_backcolor As Color
    Private v_mouseover As Boolean

    Public Property Checked() As Boolean
        Get
            Return v_checked
        End Get
        Set(ByVal Value As Boolean)
            v_checked = Value
            set_colour()
        End Set
    End Property

    Public Property CheckedColor() As Color
        Get
            Return v_checkedcolor
        End Get
        Set(ByVal Value As Color)
            v_checkedcolor = Value
            set_colour()
        End Set
    End Property

    Public Property MouseOverColor() As Color
        Get
            Return v_mouseovercolor
        End Get
        Set(ByVal Value As Color)
            v_mouseovercolor = Value
        End Set
    End Property

    Public Property CheckOnClick() As Boolean
        Get
            Return v_checkonclick
        End Get
        Set(ByVal Value As Boolean)
            v_checkonclick = Value
        End Set
    End Property

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            'the colour set from outside is the one shown when neither checked nor under the mouse
            v_backcolor = Value
            set_colour()
        End Set
    End Property

    Private Sub set_colour()
        If v_mouseover Then
            MyBase.BackColor = v_mouseovercolor
        ElseIf v_checked Then
            MyBase.BackColor = v_checkedcolor
        Else
            MyBase.BackColor = v_backcolor
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        v_mouseover = True
        set_colour()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        v_mouseover = False
        set_colour()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If v_checkonclick Then Checked = Not v_checked
        MyBase.OnClick(e)
    End Sub

    Public Sub New()
        MyBase.New()
        v_backcolor = MyBase.BackColor
    End Sub
End Class
