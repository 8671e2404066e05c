' Stands in for the context choice (intellisense) list of the Syncfusion EditControl and its
' event arguments (Syncfusion.Windows.Forms.Edit). Written from the program's calls: the program
' fills Items in the ContextChoiceOpen/Update events, may change the text to insert in
' ContextChoiceSelectedTextInsert, and asks for images by name. The list shows under the caret.
Imports Syncfusion.Windows.Forms.Edit.Interfaces

Namespace Syncfusion.Windows.Forms.Edit
    Public Delegate Sub ContextChoiceEventHandler(ByVal controller As IContextChoiceController)
    Public Delegate Sub ContextChoiceTextInsertEventHandler(ByVal sender As IContextChoiceController, ByVal e As ContextChoiceTextInsertEventArgs)
    Public Delegate Sub ContextChoiceItemSelectedEventHandler(ByVal sender As IContextChoiceController, ByVal e As ContextChoiceItemSelectedEventArgs)

    ''' <summary>The chosen item's text, which a handler may change before it is inserted.</summary>
    Public Class ContextChoiceTextInsertEventArgs
        Inherits EventArgs
        Public Property InsertText As String
        Public Sub New(ByVal item As IContextChoiceItem)
            InsertText = item.Text
        End Sub
    End Class

    Public Class ContextChoiceItemSelectedEventArgs
        Inherits EventArgs
        Public ReadOnly Property SelectedItem As IContextChoiceItem
        Public Sub New(ByVal item As IContextChoiceItem)
            SelectedItem = item
        End Sub
    End Class

    ''' <summary>The list itself: its items, its images and the list box that shows them.</summary>
    Friend Class ContextChoiceController
        Implements IContextChoiceController

        Private ReadOnly imageTable As New Dictionary(Of String, Image)(StringComparer.OrdinalIgnoreCase)
        Private WithEvents Box As New ListBox With {.DrawMode = DrawMode.OwnerDrawFixed, .IntegralHeight = False, .TabStop = False}
        ''' <summary>Offset where the text typed since the list opened begins.</summary>
        Friend StartOffset As Integer
        Friend Event Chosen As EventHandler

        Public ReadOnly Property Items As New ContextChoiceItemCollection Implements IContextChoiceController.Items
        Public Property LexemBeforeDropper As ILexem Implements IContextChoiceController.LexemBeforeDropper

        Public ReadOnly Property Images(ByVal name As String) As Image Implements IContextChoiceController.Images
            Get
                Dim img As Image = Nothing
                If name IsNot Nothing Then imageTable.TryGetValue(name, img)
                Return img
            End Get
        End Property

        Public Sub AddImage(ByVal name As String, ByVal image As Image) Implements IContextChoiceController.AddImage
            imageTable(name) = image
        End Sub

        Friend ReadOnly Property IsOpen As Boolean
            Get
                Return Box.Parent IsNot Nothing AndAlso Box.Visible
            End Get
        End Property

        Friend ReadOnly Property SelectedItem As IContextChoiceItem
            Get
                Return TryCast(Box.SelectedItem, IContextChoiceItem)
            End Get
        End Property

        ''' <summary>Shows the items on the editor's form, at a point in the form's coordinates.</summary>
        Friend Sub Show(ByVal host As Control, ByVal location As Point, ByVal size As Size, ByVal font As Font, ByVal prefix As String)
            If Box.Parent IsNot host Then host.Controls.Add(Box)
            Box.Font = font
            Box.ItemHeight = Math.Max(font.Height, 18)
            Box.Bounds = New Rectangle(location, size)
            Refill(prefix)
            Box.Visible = True
            Box.BringToFront()
        End Sub

        ''' <summary>Shows Items again and selects the first one that starts with prefix.</summary>
        Friend Sub Refill(ByVal prefix As String)
            Box.BeginUpdate()
            Box.Items.Clear()
            For Each item In Items
                Box.Items.Add(item)
            Next
            Box.EndUpdate()
            If Box.Items.Count = 0 Then Return
            Box.SelectedIndex = 0
            For i = 0 To Items.Count - 1
                If prefix <> "" AndAlso Items(i).Text IsNot Nothing AndAlso Items(i).Text.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then
                    Box.SelectedIndex = i
                    Exit For
                End If
            Next
        End Sub

        Friend Sub MoveSelection(ByVal delta As Integer)
            If Box.Items.Count = 0 Then Return
            Box.SelectedIndex = Math.Max(0, Math.Min(Box.Items.Count - 1, Box.SelectedIndex + delta))
        End Sub

        Friend Sub Close()
            If Box.Parent IsNot Nothing Then Box.Parent.Controls.Remove(Box)
            Box.Visible = False
        End Sub

        Private Sub Box_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Box.DoubleClick
            RaiseEvent Chosen(Me, EventArgs.Empty)
        End Sub

        Private Sub Box_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles Box.DrawItem
            If e.Index < 0 OrElse e.Index >= Box.Items.Count Then Return
            Dim item = CType(Box.Items(e.Index), IContextChoiceItem)
            Dim selected = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            Dim back = If(selected, SystemColors.Highlight, If(item.BackColor.IsEmpty, Box.BackColor, item.BackColor))
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, e.Bounds)
            End Using
            Dim x = e.Bounds.Left + 2
            If item.Image IsNot Nothing Then
                e.Graphics.DrawImage(item.Image, x, e.Bounds.Top + 1, 16, 16)
                x += 18
            End If
            TextRenderer.DrawText(e.Graphics, item.Text, Box.Font, New Point(x, e.Bounds.Top + 1), If(selected, SystemColors.HighlightText, Box.ForeColor))
        End Sub
    End Class
End Namespace
