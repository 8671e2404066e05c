' Stand-in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6 (RadioButtonArray,
' ButtonArray, TextBoxArray, ...), written from the program's calls: the designer files create an
' array, give each control its index with SetIndex and handle an event of the array, which is
' raised for any of its controls; the handlers read the index with GetIndex(sender), the code
' reaches a control by index, counts them and loads new ones (Load) copied from the first.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public MustInherit Class BaseControlArray(Of T As Component)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly byIndex As New SortedList(Of Short, T)
        Private ReadOnly indexOf As New Dictionary(Of T, Short)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(index As Short) As T
            Get
                Dim o As T = Nothing
                If Not byIndex.TryGetValue(index, o) Then Throw New IndexOutOfRangeException("Control array element " & index & " doesn't exist")
                Return o
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return byIndex.Count
            End Get
        End Property

        Public Function UBound() As Short
            Return If(byIndex.Count = 0, -1S, byIndex.Keys(byIndex.Count - 1))
        End Function

        Public Function GetIndex(o As T) As Short
            Dim i As Short
            If o Is Nothing OrElse Not indexOf.TryGetValue(o, i) Then Throw New ArgumentException("The object is not in this control array")
            Return i
        End Function

        Public Sub SetIndex(o As T, index As Short)
            Dim old As Short
            If indexOf.TryGetValue(o, old) Then
                byIndex.Remove(old)
            Else
                HookUpEvents(o)
            End If
            byIndex(index) = o
            indexOf(o) = index
        End Sub

        ' Creates element index as a copy of the lowest element, hidden, beside it.
        Public Sub Load(index As Short)
            If byIndex.ContainsKey(index) Then Throw New ArgumentException("Object already loaded")
            If byIndex.Count = 0 Then Throw New InvalidOperationException("The control array has no element to copy")
            Dim o As T = CopyOf(byIndex.Values(0), byIndex.Values(byIndex.Count - 1))
            SetIndex(o, index)
        End Sub

        Protected MustOverride Sub HookUpEvents(o As T)
        Protected MustOverride Function CopyOf(template As T, last As T) As T

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' Arrays of controls: the events that the program handles on any of its control arrays.
    Public MustInherit Class ControlArray(Of T As {Control, New})
        Inherits BaseControlArray(Of T)

        ''' <summary>
        ''' Only these seven events of each control are relayed to the array, plus one extra event
        ''' in three of the subclasses below. The library's control arrays declare and relay the
        ''' other events of their control type as well.
        ''' </summary>
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler
        Public Event TextChanged As EventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event MouseMove As MouseEventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Protected Overrides Sub HookUpEvents(o As T)
            AddHandler o.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler o.DoubleClick, Sub(s, e) RaiseEvent DoubleClick(s, e)
            AddHandler o.Enter, Sub(s, e) RaiseEvent Enter(s, e)
            AddHandler o.Leave, Sub(s, e) RaiseEvent Leave(s, e)
            AddHandler o.TextChanged, Sub(s, e) RaiseEvent TextChanged(s, e)
            AddHandler o.KeyUp, Sub(s, e) RaiseEvent KeyUp(s, e)
            AddHandler o.MouseMove, Sub(s, e) RaiseEvent MouseMove(s, e)
        End Sub

        Protected Overrides Function CopyOf(template As T, last As T) As T
            Dim c As New T
            c.Bounds = template.Bounds
            c.Font = template.Font
            c.ForeColor = template.ForeColor
            c.BackColor = template.BackColor
            c.Anchor = template.Anchor
            c.Cursor = template.Cursor
            c.Enabled = template.Enabled
            c.Text = template.Text
            c.Visible = False
            If template.Parent IsNot Nothing Then template.Parent.Controls.Add(c)
            Return c
        End Function
    End Class

    Public Class ButtonArray
        Inherits ControlArray(Of Button)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits ControlArray(Of GroupBox)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class PanelArray
        Inherits ControlArray(Of Panel)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits ControlArray(Of PictureBox)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)
        Public Event CheckedChanged As EventHandler
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookUpEvents(o As RadioButton)
            MyBase.HookUpEvents(o)
            AddHandler o.CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(s, e)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits ControlArray(Of CheckBox)
        Public Event CheckStateChanged As EventHandler
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookUpEvents(o As CheckBox)
            MyBase.HookUpEvents(o)
            AddHandler o.CheckStateChanged, Sub(s, e) RaiseEvent CheckStateChanged(s, e)
        End Sub
    End Class

    Public Class ComboBoxArray
        Inherits ControlArray(Of ComboBox)
        Public Event SelectedIndexChanged As EventHandler
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookUpEvents(o As ComboBox)
            MyBase.HookUpEvents(o)
            AddHandler o.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(s, e)
        End Sub
    End Class

    Public Class ToolStripMenuItemArray
        Inherits BaseControlArray(Of ToolStripMenuItem)

        Public Event Click As EventHandler
        Public Event DropDownOpening As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Protected Overrides Sub HookUpEvents(o As ToolStripMenuItem)
            AddHandler o.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler o.DropDownOpening, Sub(s, e) RaiseEvent DropDownOpening(s, e)
        End Sub

        ' A loaded menu item goes after the last element, in the same menu.
        Protected Overrides Function CopyOf(template As ToolStripMenuItem, last As ToolStripMenuItem) As ToolStripMenuItem
            Dim m As New ToolStripMenuItem(template.Text)
            m.Font = template.Font
            m.Enabled = template.Enabled
            m.Visible = False
            Dim owner As ToolStrip = If(last.Owner, last.GetCurrentParent())
            If owner IsNot Nothing Then owner.Items.Insert(owner.Items.IndexOf(last) + 1, m)
            Return m
        End Function
    End Class

End Namespace
