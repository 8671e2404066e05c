' Stands in for the smaller parts of the Syncfusion EditControl that the program reaches through
' it: status bar and whitespace settings, the key bindings, the context menu filler and the
' find/replace dialog (FindControl, ReplaceControl). Written from the program's calls.
Imports System.Text.RegularExpressions
Imports Syncfusion.Windows.Forms.Edit.Interfaces

Namespace Syncfusion.Windows.Forms.Edit
    Public Class StatusBarPanelSettings
        Public Property Width As Integer
        Public Property AutoSize As Boolean
        Public Property Visible As Boolean
    End Class

    ''' <summary>The editor's status bar settings (kept; the status bar is not drawn).</summary>
    Public Class StatusBarSettings
        Public Property CoordsPanel As New StatusBarPanelSettings
        Public Property EncodingPanel As New StatusBarPanelSettings
        Public Property FileNamePanel As New StatusBarPanelSettings
        Public Property InsertPanel As New StatusBarPanelSettings
        Public Property StatusPanel As New StatusBarPanelSettings
        Public Property TextPanel As New StatusBarPanelSettings
        Public Property Offcie2007ColorScheme As Syncfusion.Windows.Forms.Office2007Theme
        Public Property Offcie2010ColorScheme As Syncfusion.Windows.Forms.Office2010Theme
        Public Property VisualStyle As Syncfusion.Windows.Forms.Tools.Controls.StatusBar.VisualStyle
    End Class

    Public Class WhiteSpaceIndicators
        Public Property ShowSpaces As Boolean
        Public Property ShowTabs As Boolean
        Public Property ShowNewLines As Boolean
    End Class

    ''' <summary>The editor's own shortcut keys.</summary>
    Public Class KeyBinder
        Friend ReadOnly Bindings As New Dictionary(Of Keys, Action)

        Friend Sub Bind(ByVal keyData As Keys, ByVal action As Action)
            Bindings(keyData) = action
        End Sub

        Public Sub RemoveBinding(ByVal keyData As Keys)
            Bindings.Remove(keyData)
        End Sub
    End Class

    ''' <summary>A modeless find (or find and replace) dialog working on one editor.</summary>
    Public Class FindDialog
        Inherits Form
        Implements IFindDialogForm

        Private ReadOnly editor As EditControl
        Private ReadOnly findBox As New TextBox With {.Left = 90, .Top = 10, .Width = 220}
        Private ReadOnly replaceBox As New TextBox With {.Left = 90, .Top = 40, .Width = 220}
        Private ReadOnly caseBox As New CheckBox With {.Text = "Match case", .Left = 10, .Top = 72, .Width = 150}

        Public Sub New(ByVal editor As EditControl, ByVal withReplace As Boolean)
            Me.editor = editor
            Text = If(withReplace, "Replace", "Find")
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            ClientSize = New Size(420, 105)
            Controls.Add(New Label With {.Text = "Find what:", .Left = 10, .Top = 13, .Width = 80})
            Controls.Add(findBox)
            Controls.Add(caseBox)
            AddButton("Find Next", 10, Sub() FindNext())
            If withReplace Then
                Controls.Add(New Label With {.Text = "Replace with:", .Left = 10, .Top = 43, .Width = 80})
                Controls.Add(replaceBox)
                AddButton("Replace", 40, AddressOf ReplaceOne)
                AddButton("Replace All", 70, AddressOf ReplaceAll)
            End If
        End Sub

        Private Sub AddButton(ByVal caption As String, ByVal top As Integer, ByVal click As Action)
            Dim b As New Button With {.Text = caption, .Left = 320, .Top = top - 2, .Width = 90}
            AddHandler b.Click, Sub() click()
            Controls.Add(b)
            If AcceptButton Is Nothing Then AcceptButton = b
        End Sub

        Public Property SearchText As String Implements IFindDialogForm.SearchText
            Get
                Return findBox.Text
            End Get
            Set(ByVal value As String)
                findBox.Text = value
            End Set
        End Property

        Public Function FindNext() As Boolean
            Dim found = editor.FindText(SearchText, caseBox.Checked)
            If Not found AndAlso Visible Then MessageBox.Show(Me, """" & SearchText & """ was not found.", Text)
            Return found
        End Function

        Private Function SelectionMatches() As Boolean
            Return String.Compare(editor.SelectedText, SearchText, Not caseBox.Checked) = 0 AndAlso SearchText <> ""
        End Function

        Private Sub ReplaceOne()
            If SelectionMatches() Then editor.SelectedText = replaceBox.Text
            FindNext()
        End Sub

        Private Sub ReplaceAll()
            If SearchText = "" Then Return
            Dim how = If(caseBox.Checked, RegexOptions.None, RegexOptions.IgnoreCase)
            editor.UndoGroupOpen()
            editor.SelectAll()
            editor.SelectedText = Regex.Replace(editor.Text, Regex.Escape(SearchText), replaceBox.Text.Replace("$", "$$"), how)
            editor.UndoGroupClose()
        End Sub

        ''' <summary>Closing only hides it, so the search text stays for FindNext.</summary>
        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Hide()
            End If
            MyBase.OnFormClosing(e)
        End Sub
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Edit.Implementation
    ''' <summary>Handed to MenuFill handlers to build the editor's context menu.</summary>
    Public Class ContextMenuManager
        Private ReadOnly menu As ContextMenuStrip

        Friend Sub New(ByVal menu As ContextMenuStrip)
            Me.menu = menu
        End Sub

        Public Sub ClearMenu()
            menu.Items.Clear()
        End Sub

        Public Sub AddSeparator()
            menu.Items.Add(New ToolStripSeparator)
        End Sub

        Public Sub AddMenuItem(ByVal text As String, ByVal handler As EventHandler)
            menu.Items.Add(text, Nothing, handler)
        End Sub
    End Class
End Namespace
