' Stands in for the Syncfusion EditControl (Syncfusion.Windows.Forms.Edit.EditControl), the
' program's SQL editor, written from the program's calls. It rests on a multi-line TextBox.
' Lines and columns are 1-based. Text and SelectedText join lines with LF; offsets (Selection,
' GetRealCursorPosition, ConvertVirtualPositionToOffset) count in the control's own text, where a
' line break is CR LF, which is why the program subtracts (line - 1) from an offset to index Text.
' Formats and lexems are kept (the lexems that drop the context choice list and the comment
' text are used); tokens are not coloured, and line numbers, column guides and the status bar
' are kept as settings only.
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Imports Syncfusion.Windows.Forms.Edit.Utils
Imports Syncfusion.Windows.Forms.Edit.Implementation.Config

Namespace Syncfusion.Windows.Forms.Edit
    Public Class EditControl
        Inherits TextBox
        Implements ISupportInitialize

        Private loading As Boolean
        Private modifiedFlag As Boolean
        Private pendingDrop As Boolean
        Private ReadOnly undoList As New List(Of KeyValuePair(Of String, Integer))
        Private ReadOnly redoList As New List(Of KeyValuePair(Of String, Integer))
        Private lastText As String = ""
        Private lastCaret As Integer
        Private restoring As Boolean
        Private groupDepth As Integer
        Private lastSel As Point = New Point(-1, -1)
        Private WithEvents Choice As New ContextChoiceController
        Private findDlg As FindDialog
        Private replaceDlg As FindDialog
        Private backBrush As Syncfusion.Drawing.BrushInfo
        Private cacheRaw As String
        Private cacheLines As String()

        Public Event SelectionChanged As EventHandler
        Public Event CursorPositionChanged As EventHandler
        Public Event MenuFill As EventHandler
        Public Event ContextChoiceBeforeOpen As CancelEventHandler
        Public Event ContextChoiceOpen As ContextChoiceEventHandler
        Public Event ContextChoiceUpdate As ContextChoiceEventHandler
        Public Event ContextChoiceSelectedTextInsert As ContextChoiceTextInsertEventHandler
        Public Event ContextChoiceItemSelected As ContextChoiceItemSelectedEventHandler

        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            AcceptsTab = True
            ScrollBars = ScrollBars.Both
            WordWrap = False
            MaxLength = 0
            HideSelection = False
            Language = New ConfigLanguage()
            KeyBinder.Bind(Keys.Control Or Keys.Z, AddressOf Undo)
            KeyBinder.Bind(Keys.Control Or Keys.Y, AddressOf Redo)
            KeyBinder.Bind(Keys.Control Or Keys.F, AddressOf ShowFindDialog)
            KeyBinder.Bind(Keys.Control Or Keys.H, AddressOf ShowReplaceDialog)
            KeyBinder.Bind(Keys.Control Or Keys.G, AddressOf ShowGoToDialog)
            KeyBinder.Bind(Keys.F3, AddressOf FindNext)
            KeyBinder.Bind(Keys.Control Or Keys.Space, AddressOf ShowContextChoice)
        End Sub

#Region "Settings kept for the program"
        Public Property Configurator As Config
        Public Property Language As ConfigLanguage
        Public Property StatusBarSettings As New StatusBarSettings
        Public Property WhiteSpaceIndicators As New WhiteSpaceIndicators
        Public ReadOnly Property KeyBinder As New KeyBinder
        Public Property CodeSnipptSize As Size
        Public Property IndicatorMarginBackColor As Color
        Public Property LineNumbersFont As Font
        Public Property ScrollPosition As Point
        Public Property ShowHorizontalSplitters As Boolean
        Public Property ShowVerticalSplitters As Boolean
        Public Property UseXPStyleBorder As Boolean
        Public Property VisualColumn As Integer
        Public Property ShowLineNumbers As Boolean
        Public Property ShowColumnGuides As Boolean
        Public Property ColumnGuideItems As ColumnGuideItem()
        Public Property ColumnGuidesMeasuringFont As Font
        Public Property ShowWhitespaces As Boolean
        Public Property MarkLineWrapping As Boolean
        Public Property MarkWrappedLines As Boolean
        Public Property MarkChangedLines As Boolean
        Public Property SaveOnClose As Boolean
        Public Property EnableRTL As Boolean
        Public Property HighlightCurrentLine As Boolean
        Public Property CurrentLineHighlightColor As Color
        Public Property UseTabStops As Boolean
        Public Property TabStopsArray As Integer() = New Integer(4) {}
        ''' <summary>False: Tab inserts TabSize spaces.</summary>
        Public Property UseTabs As Boolean = True
        Public Property TabSize As Integer = 4
        ''' <summary>Other than None: Enter repeats the current line's indentation.</summary>
        Public Property AutoIndentMode As AutoIndentMode
        ''' <summary>True: a right click with no ContextMenuStrip shows the menu MenuFill fills.</summary>
        Public Property ContextMenuEnabled As Boolean = True
        Public Property ContextChoiceSize As New Size(200, 200)
        Public ReadOnly Property Bookmarks As New List(Of Integer)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Starts the language afresh: the SQL formats and no lexems yet.</summary>
        Public Sub ApplyConfiguration(ByVal lang As KnownLanguages)
            ' The lang argument is ignored here, so every call gets the same new ConfigLanguage
            ' with its six default formats and drops any lexems added before, whereas the
            ' Syncfusion control applies the built-in configuration of the language it is given.
            Language = New ConfigLanguage()
        End Sub

        Public Shadows Property RenderRightToLeft As Boolean
            Get
                Return RightToLeft = RightToLeft.Yes
            End Get
            Set(ByVal value As Boolean)
                RightToLeft = If(value, RightToLeft.Yes, RightToLeft.No)
            End Set
        End Property

        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo
            Get
                Return backBrush
            End Get
            Set(ByVal value As Syncfusion.Drawing.BrushInfo)
                backBrush = value
                If value IsNot Nothing Then BackColor = value.BackColor
            End Set
        End Property

        ''' <summary>A text box cannot be transparent: such a colour leaves the window colour.</summary>
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(ByVal value As Color)
                MyBase.BackColor = If(value.A < 255, SystemColors.Window, value)
            End Set
        End Property

        ''' <summary>The format manager dialog: here the editor font.</summary>
        Public Sub ShowFormatsCustomizationDialog()
            Using dlg As New FontDialog With {.Font = Font}
                If dlg.ShowDialog(Me) = DialogResult.OK Then Font = dlg.Font
            End Using
        End Sub
#End Region

#Region "Text, lines and positions"
        Private Shared Function ToCrLf(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Return s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
        End Function

        Public Overrides Property Text As String
            Get
                Return MyBase.Text.Replace(vbCrLf, vbLf)
            End Get
            Set(ByVal value As String)
                loading = True
                MyBase.Text = ToCrLf(value)
                loading = False
                modifiedFlag = False
                [Select](0, 0)
            End Set
        End Property

        Public Overrides Property SelectedText As String
            Get
                Return MyBase.SelectedText.Replace(vbCrLf, vbLf)
            End Get
            Set(ByVal value As String)
                MyBase.SelectedText = ToCrLf(value)
                CheckCaret()
            End Set
        End Property

        ''' <summary>True once the text has been edited since it was last set whole.</summary>
        Public ReadOnly Property IsModified As Boolean
            Get
                Return modifiedFlag
            End Get
        End Property

        Public Shadows Property Lines As EditLines
            Get
                Return New EditLines(AllLines())
            End Get
            Set(ByVal value As EditLines)
                Text = String.Join(vbLf, CType(value, String()))
            End Set
        End Property

        ''' <summary>The lines, split again only when the text has changed.</summary>
        Private Function AllLines() As String()
            Dim t = MyBase.Text
            If cacheLines Is Nothing OrElse t <> cacheRaw Then
                cacheRaw = t
                cacheLines = t.Replace(vbCrLf, vbLf).Split(ChrW(10))
            End If
            Return cacheLines
        End Function

        Private ReadOnly Property LineCount As Integer
            Get
                Return AllLines().Length
            End Get
        End Property

        ''' <summary>The text of a 1-based line; "" past the ends.</summary>
        Public Function GetLineText(ByVal line As Integer) As String
            Dim ls = AllLines()
            If line < 1 OrElse line > ls.Length Then Return ""
            Return ls(line - 1)
        End Function

        Public Function GetLine(ByVal line As Integer) As String
            Return GetLineText(line)
        End Function

        ''' <summary>The offset of a 1-based line and column, kept within that line.</summary>
        Private Function OffsetOf(ByVal line As Integer, ByVal column As Integer) As Integer
            Dim t = MyBase.Text, pos = 0
            For i = 1 To line - 1
                Dim nl = t.IndexOf(ChrW(10), pos)
                If nl < 0 Then Return t.Length
                pos = nl + 1
            Next
            Dim lineEnd = t.IndexOf(ChrW(10), pos)
            If lineEnd < 0 Then
                lineEnd = t.Length
            ElseIf lineEnd > pos AndAlso t(lineEnd - 1) = ChrW(13) Then
                lineEnd -= 1
            End If
            Return Math.Min(pos + Math.Max(column, 1) - 1, lineEnd)
        End Function

        Private Function PointAt(ByVal offset As Integer) As TextPoint
            Dim t = MyBase.Text
            offset = Math.Max(0, Math.Min(offset, t.Length))
            Dim line = 1, start = 0
            Dim nl = t.IndexOf(ChrW(10))
            While nl >= 0 AndAlso nl < offset
                line += 1
                start = nl + 1
                nl = t.IndexOf(ChrW(10), start)
            End While
            Return New TextPoint(line, offset - start + 1, offset)
        End Function

        ''' <summary>The selection's end: Mono's SelectionLength counts line breaks its own way, the
        ''' selected text does not.</summary>
        Private ReadOnly Property Caret As Integer
            Get
                Return SelectionStart + MyBase.SelectedText.Length
            End Get
        End Property

        Public ReadOnly Property CurrentLine As Integer
            Get
                Return PointAt(Caret).VirtualLine
            End Get
        End Property

        Public ReadOnly Property CurrentColumn As Integer
            Get
                Return PointAt(Caret).VirtualColumn
            End Get
        End Property

        Public ReadOnly Property CurrentLineText As String
            Get
                Return GetLineText(CurrentLine)
            End Get
        End Property

        ''' <summary>X is the column, Y the line.</summary>
        Public Property CurrentPosition As Point
            Get
                Dim p = PointAt(Caret)
                Return New Point(p.VirtualColumn, p.VirtualLine)
            End Get
            Set(ByVal value As Point)
                SelectRange(OffsetOf(value.Y, value.X), 0)
            End Set
        End Property

        Public Function GetRealCursorPosition() As TextPoint
            Return PointAt(Caret)
        End Function

        Public Function ConvertVirtualPositionToOffset(ByVal position As Point) As Integer
            Return OffsetOf(position.Y, position.X)
        End Function

        ''' <summary>The character at the caret, or "" at the end.</summary>
        Public Function GetCurrentCharacter() As String
            Dim t = MyBase.Text, c = Caret
            Return If(c < t.Length, t(c).ToString(), "")
        End Function

        ''' <summary>The selection, or Nothing when none.</summary>
        Public ReadOnly Property Selection As ITextRange
            Get
                If SelectionLength = 0 Then Return Nothing
                Return New TextRange(PointAt(SelectionStart), PointAt(Caret))
            End Get
        End Property

        Private Sub SelectRange(ByVal start As Integer, ByVal length As Integer)
            [Select](start, length)
            ScrollToCaret()
            CheckCaret()
        End Sub

        ''' <summary>Selects from one 1-based column and line to another (end excluded).</summary>
        Public Sub SetSelection(ByVal startColumn As Integer, ByVal startLine As Integer, ByVal endColumn As Integer, ByVal endLine As Integer)
            Dim a = OffsetOf(startLine, startColumn), b = OffsetOf(endLine, endColumn)
            SelectRange(Math.Min(a, b), Math.Abs(b - a))
        End Sub

        ''' <summary>Inserts text at a 1-based line and column; a column past the line's end is
        ''' reached with spaces, a line past the last with line breaks.</summary>
        Public Sub InsertText(ByVal line As Integer, ByVal column As Integer, ByVal text As String)
            Dim prefix = ""
            Dim n = LineCount
            If line > n Then
                prefix = String.Concat(Enumerable.Repeat(vbCrLf, line - n))
                column = 1
            End If
            Dim pad = column - 1 - If(line > n, 0, GetLineText(line).Length)
            Dim at = If(line > n, MyBase.Text.Length, OffsetOf(line, column))
            [Select](at, 0)
            MyBase.SelectedText = prefix & Space(Math.Max(pad, 0)) & ToCrLf(text)
            CheckCaret()
        End Sub

        Public Sub DeleteText(ByVal fromPoint As TextPoint, ByVal toPoint As TextPoint)
            Dim a = OffsetOf(fromPoint.VirtualLine, fromPoint.VirtualColumn), b = OffsetOf(toPoint.VirtualLine, toPoint.VirtualColumn)
            [Select](Math.Min(a, b), Math.Abs(b - a))
            MyBase.SelectedText = ""
            CheckCaret()
        End Sub

        Public Sub MoveToBeginning()
            SelectRange(0, 0)
        End Sub

        Public Sub MoveToEnd()
            SelectRange(MyBase.Text.Length, 0)
        End Sub

        Public Sub MoveUp()
            Dim p = CurrentPosition
            If p.Y > 1 Then CurrentPosition = New Point(p.X, p.Y - 1)
        End Sub

        Public Sub MoveToLineEnd()
            CurrentPosition = New Point(Integer.MaxValue \ 2, CurrentLine)
        End Sub

        ''' <summary>Moves past the rest of the current word and the blanks after it.</summary>
        Public Sub MoveRightWord()
            Dim t = MyBase.Text, i = Caret
            While i < t.Length AndAlso (Char.IsLetterOrDigit(t(i)) OrElse t(i) = "_"c)
                i += 1
            End While
            If i = Caret AndAlso i < t.Length Then i += 1
            While i < t.Length AndAlso (t(i) = " "c OrElse t(i) = vbTab)
                i += 1
            End While
            SelectRange(i, 0)
        End Sub

        Public Sub [GoTo](ByVal line As Integer)
            SelectRange(OffsetOf(Math.Max(line, 1), 1), 0)
        End Sub

        ''' <summary>From "(" at the caret to its matching ")".</summary>
        Public Sub JumpToIndentBlockEnd()
            JumpToMatch("("c, ")"c, 1)
        End Sub

        ''' <summary>From ")" at the caret to its matching "(".</summary>
        Public Sub JumpToIndentBlockStart()
            JumpToMatch(")"c, "("c, -1)
        End Sub

        Private Sub JumpToMatch(ByVal open As Char, ByVal close As Char, ByVal dirn As Integer)
            Dim t = MyBase.Text, i = Caret, depth = 0
            If i >= t.Length OrElse t(i) <> open Then Return
            While i >= 0 AndAlso i < t.Length
                If t(i) = open Then depth += 1
                If t(i) = close Then depth -= 1
                If depth = 0 Then
                    SelectRange(i, 0)
                    Return
                End If
                i += dirn
            End While
        End Sub
#End Region

#Region "Comments, bookmarks, undo"
        Public Sub CommentLine(ByVal line As Integer)
            InsertText(line, 1, Language.CommentText)
        End Sub

        Public Sub UncommentLine(ByVal line As Integer)
            Dim s = GetLineText(line), lead = s.Length - s.TrimStart().Length
            If s.Substring(lead).StartsWith(Language.CommentText) Then
                Dim a = OffsetOf(line, lead + 1)
                [Select](a, Language.CommentText.Length)
                MyBase.SelectedText = ""
                CheckCaret()
            End If
        End Sub

        ''' <summary>The selected lines; a selection ending at column 1 leaves out that line.</summary>
        Private Sub SelectedLines(ByRef first As Integer, ByRef last As Integer)
            Dim r = Selection
            If r Is Nothing Then
                first = CurrentLine
                last = first
                Return
            End If
            first = r.Top.VirtualLine
            last = r.Bottom.VirtualLine
            If last > first AndAlso r.Bottom.VirtualColumn = 1 Then last -= 1
        End Sub

        Public Sub CommentSelection()
            Dim first, last As Integer
            SelectedLines(first, last)
            UndoGroupOpen()
            For l = first To last
                CommentLine(l)
            Next
            UndoGroupClose()
        End Sub

        Public Sub UncommentSelection()
            Dim first, last As Integer
            SelectedLines(first, last)
            UndoGroupOpen()
            For l = first To last
                UncommentLine(l)
            Next
            UndoGroupClose()
        End Sub

        Public Sub BookmarkToggle()
            Dim l = CurrentLine
            If Not Bookmarks.Remove(l) Then Bookmarks.Add(l)
            Bookmarks.Sort()
        End Sub

        Public Sub BookmarkNext()
            If Bookmarks.Count = 0 Then Return
            Dim l = CurrentLine
            Dim after = Bookmarks.Find(Function(b) b > l)
            [GoTo](If(after > 0, after, Bookmarks(0)))
        End Sub

        Public Sub BookmarkPrevious()
            If Bookmarks.Count = 0 Then Return
            Dim l = CurrentLine
            Dim before = Bookmarks.FindLast(Function(b) b < l)
            [GoTo](If(before > 0, before, Bookmarks(Bookmarks.Count - 1)))
        End Sub

        Public Shadows ReadOnly Property CanUndo As Boolean
            Get
                Return undoList.Count > 0
            End Get
        End Property

        Public ReadOnly Property CanRedo As Boolean
            Get
                Return redoList.Count > 0
            End Get
        End Property

        Public Shadows Sub Undo()
            StepBack(undoList, redoList)
        End Sub

        Public Sub Redo()
            StepBack(redoList, undoList)
        End Sub

        Private Sub StepBack(ByVal source As List(Of KeyValuePair(Of String, Integer)), ByVal target As List(Of KeyValuePair(Of String, Integer)))
            If source.Count = 0 Then Return
            Dim s = source(source.Count - 1)
            source.RemoveAt(source.Count - 1)
            target.Add(New KeyValuePair(Of String, Integer)(MyBase.Text, Caret))
            restoring = True
            MyBase.Text = s.Key
            restoring = False
            SelectRange(Math.Min(s.Value, MyBase.Text.Length), 0)
        End Sub

        ''' <summary>Changes up to UndoGroupClose undo as one step.</summary>
        Public Sub UndoGroupOpen()
            If groupDepth = 0 Then Remember()
            groupDepth += 1
        End Sub

        Public Sub UndoGroupClose()
            groupDepth = Math.Max(0, groupDepth - 1)
        End Sub

        Public Sub ResetUndoInfo()
            undoList.Clear()
            redoList.Clear()
        End Sub

        Private Sub Remember()
            undoList.Add(New KeyValuePair(Of String, Integer)(lastText, lastCaret))
            If undoList.Count > 200 Then undoList.RemoveAt(0)
            redoList.Clear()
        End Sub
#End Region

#Region "Find, replace, go to, print, RTF"
        Public ReadOnly Property FindControl As FindDialog
            Get
                If findDlg Is Nothing OrElse findDlg.IsDisposed Then findDlg = New FindDialog(Me, False)
                Return findDlg
            End Get
        End Property

        Public ReadOnly Property ReplaceControl As FindDialog
            Get
                If replaceDlg Is Nothing OrElse replaceDlg.IsDisposed Then replaceDlg = New FindDialog(Me, True)
                Return replaceDlg
            End Get
        End Property

        Public Sub ShowFindDialog()
            FindControl.Show(FindForm())
        End Sub

        Public Sub ShowReplaceDialog()
            ReplaceControl.Show(FindForm())
        End Sub

        Public Sub FindNext()
            If FindControl.SearchText <> "" Then FindControl.FindNext()
        End Sub

        ''' <summary>Selects the next occurrence after the selection, going round to the start.</summary>
        Friend Function FindText(ByVal what As String, ByVal matchCase As Boolean) As Boolean
            If String.IsNullOrEmpty(what) Then Return False
            Dim t = MyBase.Text, how = If(matchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim i = t.IndexOf(what, Math.Min(Caret, t.Length), how)
            If i < 0 Then i = t.IndexOf(what, 0, how)
            If i < 0 Then Return False
            SelectRange(i, what.Length)
            Return True
        End Function

        Public Sub ShowGoToDialog()
            Dim s = Interaction.InputBox("Line number (1 - " & LineCount & "):", "Go To Line", CStr(CurrentLine))
            If IsNumeric(s) Then [GoTo](CInt(s))
        End Sub

        Public Sub Print()
            Using doc = MakePrintDocument(), dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then doc.Print()
            End Using
        End Sub

        Public Sub PrintPreview()
            Using doc = MakePrintDocument(), dlg As New PrintPreviewDialog With {.Document = doc}
                dlg.ShowDialog(Me)
            End Using
        End Sub

        ''' <summary>Prints the lines in the editor font, page after page.</summary>
        Private Function MakePrintDocument() As Printing.PrintDocument
            Dim doc As New Printing.PrintDocument With {.DocumentName = If(FindForm()?.Text, "SQL")}
            Dim ls() As String = Nothing, nextLine = 0
            AddHandler doc.BeginPrint, Sub()
                                           ls = Text.Split(ChrW(10))
                                           nextLine = 0
                                       End Sub
            AddHandler doc.PrintPage, Sub(sender As Object, e As Printing.PrintPageEventArgs)
                                          Dim y As Single = e.MarginBounds.Top, h = Font.GetHeight(e.Graphics)
                                          While nextLine < ls.Length AndAlso y + h <= e.MarginBounds.Bottom
                                              e.Graphics.DrawString(ls(nextLine).Replace(vbTab, Space(TabSize)), Font, Brushes.Black, e.MarginBounds.Left, y)
                                              y += h
                                              nextLine += 1
                                          End While
                                          e.HasMorePages = nextLine < ls.Length
                                      End Sub
            Return doc
        End Function

        ''' <summary>The text between two places (all of it by default) as RTF in the editor font.</summary>
        Public Function GetTextAsRTF(Optional ByVal startPoint As TextPoint = Nothing, Optional ByVal endPoint As TextPoint = Nothing) As String
            Dim t = MyBase.Text
            Dim startOffset = If(startPoint Is Nothing, 0, Math.Min(startPoint.Offset, t.Length))
            Dim endOffset = If(endPoint Is Nothing, t.Length, Math.Min(endPoint.Offset, t.Length))
            Dim sb As New System.Text.StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 " & Font.Name & ";}}\f0\fs" & CInt(Font.SizeInPoints * 2) & " ")
            For Each c In t.Substring(startOffset, Math.Max(0, endOffset - startOffset)).Replace(vbCrLf, vbLf)
                Select Case c
                    Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(c)
                    Case ChrW(10) : sb.Append("\par" & vbCrLf)
                    Case ChrW(9) : sb.Append("\tab ")
                    Case Else
                        If AscW(c) < 128 Then sb.Append(c) Else sb.Append("\u" & CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0)) & "?")
                End Select
            Next
            Return sb.Append("}").ToString()
        End Function
#End Region

#Region "Context choice"
        Public ReadOnly Property ContextChoiceController As IContextChoiceController
            Get
                Return Choice
            End Get
        End Property

        ''' <summary>Opens the list at the caret, as typing a dropper character would.</summary>
        Public Sub ShowContextChoice()
            OpenChoice(False)
        End Sub

        Public Sub CloseContextChoice()
            Choice.Close()
        End Sub

        Private Function IsDropper(ByVal c As Char) As Boolean
            For Each o In Language.Lexems
                Dim l = TryCast(o, ConfigLexem)
                If l IsNot Nothing AndAlso l.DropContextChoiceList AndAlso l.BeginBlock = c.ToString() Then Return True
            Next
            Return False
        End Function

        Private Sub OpenChoice(ByVal typed As Boolean)
            Choice.Close()
            Dim t = MyBase.Text, e = Caret - If(typed, 1, 0), s = e
            While s > 0 AndAlso Not Char.IsWhiteSpace(t(s - 1))
                s -= 1
            End While
            Choice.LexemBeforeDropper = If(s < e, New Lexem(t.Substring(s, e - s)), Nothing)
            Dim ce As New CancelEventArgs
            RaiseEvent ContextChoiceBeforeOpen(Me, ce)
            If ce.Cancel Then Return
            Choice.Items.Clear()
            RaiseEvent ContextChoiceOpen(Choice)
            Dim host = If(FindForm(), Parent)
            If Choice.Items.Count = 0 OrElse host Is Nothing Then Return
            ' Opened by hand, the list takes over the word already typed before the caret.
            Dim w = Caret
            While Not typed AndAlso w > 0 AndAlso (Char.IsLetterOrDigit(t(w - 1)) OrElse t(w - 1) = "_"c)
                w -= 1
            End While
            Choice.StartOffset = w
            Dim p = GetPositionFromCharIndex(Math.Max(0, Math.Min(Caret, t.Length - 1)))
            Dim at = host.PointToClient(PointToScreen(New Point(p.X, p.Y + Font.Height + 2)))
            Choice.Show(host, at, ContextChoiceSize, Font, t.Substring(w, Caret - w))
        End Sub

        ''' <summary>While the list is open: closes it when the caret leaves the typed word,
        ''' else lets the program update the items and selects the best match.</summary>
        Private Sub UpdateChoice()
            Dim t = MyBase.Text, c = Caret
            If c < Choice.StartOffset OrElse c > t.Length Then
                Choice.Close()
                Return
            End If
            Dim typed = t.Substring(Choice.StartOffset, c - Choice.StartOffset)
            If typed.Length > 0 AndAlso Not (Char.IsLetterOrDigit(typed.Last()) OrElse typed.Last() = "_"c) Then
                Choice.Close()
                Return
            End If
            RaiseEvent ContextChoiceUpdate(Choice)
            If Choice.IsOpen Then Choice.Refill(typed)
        End Sub

        ''' <summary>Puts the chosen item's text, as the program leaves it, over the typed word.</summary>
        Private Sub InsertChoice() Handles Choice.Chosen
            Dim item = Choice.SelectedItem
            Dim start = Choice.StartOffset, c = Caret, before = MyBase.Text
            Choice.Close()
            If item Is Nothing Then Return
            Dim e As New ContextChoiceTextInsertEventArgs(item)
            RaiseEvent ContextChoiceSelectedTextInsert(Choice, e)
            If MyBase.Text = before AndAlso start <= c Then [Select](start, c - start)
            SelectedText = e.InsertText
            RaiseEvent ContextChoiceItemSelected(Choice, New ContextChoiceItemSelectedEventArgs(item))
            Focus()
        End Sub
#End Region

#Region "Keys, mouse and change tracking"
        ''' <summary>The open list's keys, the editor's own bindings, Tab as spaces and auto-indent,
        ''' after the program's KeyDown handlers, so its menus and handlers come first.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Not HandleKey(e.KeyData) Then Return
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        Private Function HandleKey(ByVal keyData As Keys) As Boolean
            If Choice.IsOpen Then
                Select Case keyData
                    Case Keys.Up : Choice.MoveSelection(-1) : Return True
                    Case Keys.Down : Choice.MoveSelection(1) : Return True
                    Case Keys.PageUp : Choice.MoveSelection(-10) : Return True
                    Case Keys.PageDown : Choice.MoveSelection(10) : Return True
                    Case Keys.Enter, Keys.Tab : InsertChoice() : Return True
                    Case Keys.Escape : Choice.Close() : Return True
                End Select
            End If
            Dim action As Action = Nothing
            If KeyBinder.Bindings.TryGetValue(keyData, action) Then
                action()
                Return True
            End If
            If keyData = Keys.Tab AndAlso Not UseTabs AndAlso Not [ReadOnly] Then
                SelectedText = Space(Math.Max(TabSize, 1))
                Return True
            End If
            If keyData = Keys.Enter AndAlso AutoIndentMode <> AutoIndentMode.None AndAlso Not [ReadOnly] Then
                Dim s = CurrentLineText
                SelectedText = vbLf & s.Substring(0, s.Length - s.TrimStart(" "c, ChrW(9)).Length)
                Return True
            End If
            Return False
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso Not [ReadOnly] AndAlso IsDropper(e.KeyChar) Then pendingDrop = True
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If Not restoring AndAlso groupDepth = 0 Then Remember()
            lastText = MyBase.Text
            lastCaret = Caret
            If Not loading Then modifiedFlag = True
            MyBase.OnTextChanged(e)
            If pendingDrop Then
                pendingDrop = False
                OpenChoice(True)
            ElseIf Choice.IsOpen Then
                UpdateChoice()
            End If
            CheckCaret()
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            CheckCaret()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Choice.Close()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            CheckCaret()
            If e.Button = MouseButtons.Right AndAlso ContextMenuEnabled AndAlso ContextMenuStrip Is Nothing Then
                Dim menu As New ContextMenuStrip
                RaiseEvent MenuFill(New Implementation.ContextMenuManager(menu), EventArgs.Empty)
                If menu.Items.Count > 0 Then menu.Show(Me, e.Location)
            End If
        End Sub

        ''' <summary>Raises SelectionChanged and CursorPositionChanged when the selection moved.</summary>
        Private Sub CheckCaret()
            Dim s = New Point(SelectionStart, SelectionLength)
            If s = lastSel Then Return
            lastSel = s
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            RaiseEvent CursorPositionChanged(Me, EventArgs.Empty)
        End Sub
#End Region
    End Class

    ''' <summary>The editor's lines: an array of strings with an Item and a Length.</summary>
    Public Class EditLines
        Implements IEnumerable

        Private ReadOnly items As String()

        Public Sub New(ByVal lines As String())
            items = If(lines, New String() {})
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return items(index)
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return items.Length
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function

        Public Shared Widening Operator CType(ByVal lines As EditLines) As String()
            Return CType(lines.items.Clone(), String())
        End Operator

        Public Shared Widening Operator CType(ByVal lines As String()) As EditLines
            Return New EditLines(lines)
        End Operator
    End Class

    Friend Class Lexem
        Implements ILexem
        Public ReadOnly Property Text As String Implements ILexem.Text
        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class
End Namespace
