' Stands in for the Xceed Grid library's cell editors (Xceed.Grid.Editors), written from the
' program's calls. An editor puts its Xceed.Editors control over the cell, loads the cell's value
' into it and reads the edited value back.
Imports Xceed.Editors

Namespace Xceed.Grid.Editors

    Public Class CellEditorEventArgs
        Inherits EventArgs
        Public Sub New(ByVal cell As Cell, ByVal control As Control)
            Me.Cell = cell
            Me.Control = control
        End Sub
        Public ReadOnly Property Cell As Cell
        Public ReadOnly Property Control As Control
    End Class

    Public Delegate Sub CellEditorEventHandler(ByVal sender As Object, ByVal e As CellEditorEventArgs)

    Public MustInherit Class CellEditorManager
        Private ReadOnly m_template As Control
        Private m_instance As Control

        Public Event ActivatingControl As CellEditorEventHandler
        Public Event DeactivatingControl As CellEditorEventHandler

        Protected Sub New(ByVal templateControl As Control)
            m_template = templateControl
        End Sub

        Public ReadOnly Property TemplateControl As Control
            Get
                Return m_template
            End Get
        End Property

        ''' <summary>
        ''' This stub never reads CreateControlMode. CreateControl hands out the template control
        ''' itself, so each cell of the column is edited in that one control. The Xceed grid clones
        ''' the template for each edit when the mode is ClonedInstance.
        ''' </summary>
        Protected Overridable ReadOnly Property CreateControlMode As CreateControlMode
            Get
                Return CreateControlMode.SingleInstance
            End Get
        End Property

        ''' <summary>The control that edits the cells; one instance is made and reused.</summary>
        Protected Overridable Function CreateControl() As Control
            Return m_template
        End Function

        Friend Function ActivateControl(ByVal cell As Cell) As Control
            If m_instance Is Nothing OrElse m_instance.IsDisposed Then m_instance = CreateControl()
            Dim ctl = m_instance
            If ctl Is Nothing Then Return Nothing
            ctl.Font = cell.Font
            SetControlValue(ctl, cell)
            Return ctl
        End Function

        ''' <summary>Raised once the control is over the cell, so a combo's list opens under it.</summary>
        Friend Sub RaiseActivatingControl(ByVal cell As Cell, ByVal ctl As Control)
            RaiseEvent ActivatingControl(Me, New CellEditorEventArgs(cell, ctl))
        End Sub

        Friend Sub DeactivateControl(ByVal cell As Cell, ByVal ctl As Control)
            RaiseEvent DeactivatingControl(Me, New CellEditorEventArgs(cell, ctl))
        End Sub

        Protected MustOverride Sub SetControlValue(ByVal ctl As Control, ByVal cell As Cell)
        Protected MustOverride Function ReadControlValue(ByVal ctl As Control, ByVal cell As Cell) As Object

        Friend Function GetControlValue(ByVal ctl As Control, ByVal cell As Cell) As Object
            Return ReadControlValue(ctl, cell)
        End Function

        ''' <summary>A key typed on the grid that started the edit goes into the editor.</summary>
        Friend Overridable Sub TypeInto(ByVal ctl As Control, ByVal ch As Char)
            Dim tb = TryCast(ctl, WinTextBoxBase)
            If tb Is Nothing Then Return
            tb.Text = ch
            tb.SelectionStart = 1
        End Sub

        ''' <summary>Text typed in an editor, made into a value of the column's type.</summary>
        Protected Shared Function ConvertText(ByVal text As String, ByVal cell As Cell) As Object
            Dim t = If(cell.ParentColumn Is Nothing, GetType(String), cell.ParentColumn.DataType)
            If t Is GetType(String) OrElse t Is GetType(Object) Then Return text
            If text Is Nothing OrElse text.Trim = "" Then Return Nothing
            If t Is GetType(Date) Then Return CDate(text)
            If t Is GetType(Boolean) Then Return CBool(text)
            Return Convert.ChangeType(text, t, Globalization.CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class TextEditor
        Inherits CellEditorManager

        Public Sub New()
            MyBase.New(New WinTextBox(EnhancedBorderStyle.None))
        End Sub

        Public Sub New(ByVal templateControl As WinTextBox)
            MyBase.New(templateControl)
        End Sub

        Public Shadows ReadOnly Property TemplateControl As WinTextBox
            Get
                Return CType(MyBase.TemplateControl, WinTextBox)
            End Get
        End Property

        Protected Overrides Sub SetControlValue(ByVal ctl As Control, ByVal cell As Cell)
            Dim v = cell.Value
            Dim tb = CType(ctl, WinTextBoxBase)
            tb.Text = If(v Is Nothing OrElse IsDBNull(v), "", cell.FormatValue(v))
            tb.SelectAll()
        End Sub

        Protected Overrides Function ReadControlValue(ByVal ctl As Control, ByVal cell As Cell) As Object
            Return ConvertText(ctl.Text, cell)
        End Function
    End Class

    Public Class ComboBoxEditor
        Inherits CellEditorManager

        Public Sub New()
            MyBase.New(New WinComboBox())
        End Sub

        Public Sub New(ByVal templateControl As WinComboBox)
            MyBase.New(templateControl)
        End Sub

        Public Shadows ReadOnly Property TemplateControl As WinComboBox
            Get
                Return CType(MyBase.TemplateControl, WinComboBox)
            End Get
        End Property

        ''' <summary>The items of the editor's combo box.</summary>
        Public ReadOnly Property Items As ComboBoxItemCollection
            Get
                Return TemplateControl.Items
            End Get
        End Property

        Protected Overrides Sub SetControlValue(ByVal ctl As Control, ByVal cell As Cell)
            Dim cb = CType(ctl, WinComboBox)
            Dim v = cell.Value
            cb.SelectedValue = v
            If cb.SelectedIndex < 0 Then cb.Text = If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
            cb.SelectAll()
        End Sub

        ''' <summary>The chosen item's value (made into the column's type when it is a plain value), or the typed text where no item matches.</summary>
        Protected Overrides Function ReadControlValue(ByVal ctl As Control, ByVal cell As Cell) As Object
            Dim cb = CType(ctl, WinComboBox)
            If cb.SelectedIndex >= 0 Then
                Dim v = cb.SelectedValue
                If v Is Nothing OrElse Not TypeOf v Is IConvertible OrElse cell.ParentColumn Is Nothing OrElse cell.ParentColumn.DataType.IsInstanceOfType(v) Then Return v
                Return ConvertText(v.ToString, cell)
            End If
            Return ConvertText(cb.Text, cell)
        End Function
    End Class

    Public Class CheckBoxEditor
        Inherits CellEditorManager

        Public Sub New()
            MyBase.New(New WinCheckBox())
        End Sub

        Public Sub New(ByVal templateControl As WinCheckBox)
            MyBase.New(templateControl)
        End Sub

        Public Shadows ReadOnly Property TemplateControl As WinCheckBox
            Get
                Return CType(MyBase.TemplateControl, WinCheckBox)
            End Get
        End Property

        Protected Overrides Sub SetControlValue(ByVal ctl As Control, ByVal cell As Cell)
            Dim v = cell.Value
            Dim b = False
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                Try
                    b = CBool(v)
                Catch ex As InvalidCastException
                End Try
            End If
            CType(ctl, CheckBox).Checked = b
        End Sub

        Protected Overrides Function ReadControlValue(ByVal ctl As Control, ByVal cell As Cell) As Object
            Dim b = CType(ctl, CheckBox).Checked
            If cell.ParentColumn IsNot Nothing AndAlso cell.ParentColumn.DataType Is GetType(String) Then Return b.ToString
            Return b
        End Function

        ''' <summary>A space toggles the box.</summary>
        Friend Overrides Sub TypeInto(ByVal ctl As Control, ByVal ch As Char)
            If ch = " "c Then CType(ctl, CheckBox).Checked = Not CType(ctl, CheckBox).Checked
        End Sub
    End Class

End Namespace
