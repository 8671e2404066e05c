' Stand-in for the Xceed Editors combo box (Xceed.Editors.WinComboBox, ComboBoxItem,
' QueryImageEventArgs), written from the program's calls: a TextBoxArea with a drop-down button
' that opens a list of the items; each item holds one or more values, the first one is shown.
Namespace Xceed.Editors

    Public Class ComboBoxItem
        Private ReadOnly m_values As Object()

        Public Sub New(ByVal ParamArray values As Object())
            m_values = values
        End Sub

        Public ReadOnly Property Values As Object()
            Get
                Return m_values
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return m_values(index)
            End Get
        End Property

        Public Overrides Function ToString() As String
            If m_values Is Nothing OrElse m_values.Length = 0 OrElse m_values(0) Is Nothing Then Return ""
            Return m_values(0).ToString
        End Function
    End Class

    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ComboBoxItem)

        Public Overloads Function Add(ByVal ParamArray values As Object()) As ComboBoxItem
            Dim item As New ComboBoxItem(values)
            MyBase.Add(item)
            Return item
        End Function
    End Class

    Public Class QueryImageEventArgs
        Inherits EventArgs
        Public Property Image As Image
    End Class

    Public Class WinComboBox
        Inherits WinTextBoxBase

        Private ReadOnly m_items As New ComboBoxItemCollection
        Private ReadOnly m_button As New Button
        Private ReadOnly m_image As New PictureBox
        Private m_index As Integer = -1
        Private m_setting As Boolean
        Private m_drop As ToolStripDropDown

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedValueChanged As EventHandler
        Public Event QueryImage As EventHandler(Of QueryImageEventArgs)

        Public Property AllowFreeText As Boolean = True
        Public Property SearchMode As SearchMode = SearchMode.None
        ''' <summary>Size of the drop-down list; empty for the combo's width and up to 12 rows.</summary>
        Public Property DropDownSize As Size

        Public Sub New()
            MyBase.New()
            AddHandler m_button.Paint, Sub(s, e)
                                           Dim c = New Point(m_button.Width \ 2, m_button.Height \ 2)
                                           e.Graphics.FillPolygon(Brushes.Black, {New Point(c.X - 4, c.Y - 2), New Point(c.X + 4, c.Y - 2), New Point(c.X, c.Y + 3)})
                                       End Sub
            m_button.Width = 18
            m_button.Dock = DockStyle.Right
            m_button.FlatStyle = FlatStyle.Flat
            m_button.TabStop = False
            m_image.Width = 0
            m_image.Dock = DockStyle.Left
            m_image.SizeMode = PictureBoxSizeMode.CenterImage
            Me.Controls.Add(m_button)
            Me.Controls.Add(m_image)
            AddHandler m_button.Click, Sub(s, e) OpenDropDown()
            AddHandler TextBoxArea.TextChanged, AddressOf Area_TextChanged
            AddHandler TextBoxArea.KeyDown, AddressOf Area_KeyDown
        End Sub

        Public ReadOnly Property Items As ComboBoxItemCollection
            Get
                Return m_items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return m_index
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= m_items.Count Then value = -1
                If value = m_index Then Return
                m_index = value
                m_setting = True
                If value >= 0 Then TextBoxArea.Text = m_items(value).ToString
                m_setting = False
                Dim q As New QueryImageEventArgs
                RaiseEvent QueryImage(Me, q)
                m_image.Image = q.Image
                m_image.Width = If(q.Image Is Nothing, 0, q.Image.Width + 2)
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return If(m_index >= 0 AndAlso m_index < m_items.Count, m_items(m_index), Nothing)
            End Get
            Set(ByVal value As Object)
                Dim item = TryCast(value, ComboBoxItem)
                If item IsNot Nothing Then
                    SelectedIndex = m_items.IndexOf(item)
                Else
                    SelectedIndex = FindItem(If(value Is Nothing, "", value.ToString), True)
                End If
            End Set
        End Property

        ''' <summary>The first value of the selected item.</summary>
        Public Property SelectedValue As Object
            Get
                Dim item = TryCast(SelectedItem, ComboBoxItem)
                If item Is Nothing OrElse item.Values.Length = 0 Then Return Nothing
                Return item.Values(0)
            End Get
            Set(ByVal value As Object)
                For i = 0 To m_items.Count - 1
                    If m_items(i).Values.Length > 0 AndAlso Object.Equals(m_items(i).Values(0), value) Then SelectedIndex = i : Return
                Next
                SelectedIndex = -1
            End Set
        End Property

        Private Function FindItem(ByVal text As String, ByVal exact As Boolean) As Integer
            For i = 0 To m_items.Count - 1
                Dim s = m_items(i).ToString
                If exact AndAlso String.Equals(s, text, StringComparison.OrdinalIgnoreCase) Then Return i
                If Not exact AndAlso text <> "" AndAlso s.StartsWith(text, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Sub Area_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_setting Then Return
            Dim i = FindItem(TextBoxArea.Text, True)
            If i >= 0 OrElse AllowFreeText Then
                m_setting = True
                SelectedIndex = i
                m_setting = False
            End If
        End Sub

        ' Typing in a list-only combo picks the first item that starts with what was typed.
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If AllowFreeText OrElse Char.IsControl(e.KeyChar) Then Return
            Dim typed = TextBoxArea.Text.Substring(0, Math.Min(TextBoxArea.SelectionStart, TextBoxArea.Text.Length)) & e.KeyChar
            Dim i = FindItem(typed, False)
            e.Handled = True
            If i < 0 Then Return
            SelectedIndex = i
            TextBoxArea.Select(typed.Length, TextBoxArea.Text.Length - typed.Length)
        End Sub

        Private Sub Area_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Down AndAlso e.Alt Then
                OpenDropDown()
            ElseIf e.KeyCode = Keys.Down AndAlso m_index < m_items.Count - 1 Then
                SelectedIndex = m_index + 1
            ElseIf e.KeyCode = Keys.Up AndAlso m_index > 0 Then
                SelectedIndex = m_index - 1
            Else
                Return
            End If
            e.Handled = True
        End Sub

        Public Property DroppedDown As Boolean
            Get
                Return m_drop IsNot Nothing AndAlso m_drop.Visible
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    OpenDropDown()
                ElseIf m_drop IsNot Nothing Then
                    m_drop.Close()
                End If
            End Set
        End Property

        Public Sub OpenDropDown()
            If m_items.Count = 0 OrElse DroppedDown Then Return
            Dim list As New ListBox With {.BorderStyle = Windows.Forms.BorderStyle.None, .IntegralHeight = False, .Font = Me.Font}
            For Each item In m_items
                list.Items.Add(item)
            Next
            list.SelectedIndex = m_index
            list.Size = If(DropDownSize.IsEmpty, New Size(Math.Max(Me.Width, 60), Math.Min(m_items.Count, 12) * (Me.Font.Height + 2) + 4), DropDownSize)
            Dim host As New ToolStripControlHost(list) With {.Margin = Padding.Empty, .Padding = Padding.Empty, .AutoSize = False, .Size = list.Size}
            Dim drop As New ToolStripDropDown With {.Padding = Padding.Empty}
            m_drop = drop
            drop.Items.Add(host)
            AddHandler list.Click, Sub(s, e)
                                       SelectedIndex = list.SelectedIndex
                                       drop.Close()
                                       TextBoxArea.Focus()
                                   End Sub
            drop.Show(Me, New Point(0, Me.Height))
            list.Focus()
        End Sub
    End Class

End Namespace
