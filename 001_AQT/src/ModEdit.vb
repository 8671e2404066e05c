' Turns edit-menu commands into actions on a Syncfusion EditControl that holds SQL text, and
' supplies most of those actions as extension methods on the control. edit_item_clicked matches a
' command name and either calls the control directly or calls a helper here. The helpers cover
' comment toggling, bracket matching, clipboard copies, case changes, formatting and line
' wrapping. Formatting and unformatting ask get_sql_text to split the text into statements, rework
' each statement, join them with semicolons and write the result back over the selection or the
' whole text. Several routines share state: the abort flag, the words array with words_count, and
' the opt settings. init_ec must run on a control first so that its language formats, fonts and
' tab settings are in place.
Option Explicit On
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Utils
Imports Syncfusion.Windows.Forms.Edit.Implementation
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Module ModEdit
    ' constants for IDE syntax highlight
    Public Const SQL_SYNTAX_TEXT As String = "Text"
    Public Const SQL_SYNTAX_KEYWORD As String = "KeyWord"
    Public Const SQL_SYNTAX_NUMBER As String = "Number"
    Public Const SQL_SYNTAX_COMMENT As String = "Comment"
    Public Const SQL_SYNTAX_STRING As String = "String"
    Public Const SQL_SYNTAX_OPERATOR As String = "Operator"
    Public Const SQL_SYNTAX_COLUMN As String = "Column"
    Public Const SQL_SYNTAX_TABLE As String = "Table"

    ''' <summary>
    ''' Returns True when itemname is a known command and False for any other name, so a caller can
    ''' offer the name to another handler. The optional dbasql is only used by "cancel". ca and
    ''' abortbutton are only passed on to the wrap and external-editor commands.
    ''' </summary>
    Public Function edit_item_clicked( _
    ByVal db As AQTDatabase, _
    ByVal ec As EditControl, _
    ByVal itemname As String, _
    ByVal statm As System.Windows.Forms.ToolStripStatusLabel, _
    ByVal ca As System.Windows.Forms.Button, _
    ByVal abortbutton As System.Windows.Forms.ToolStripButton, _
    Optional ByRef dbasql As dbasql = Nothing) As Boolean
        Try


            'do EDIT menu functions
            Dim ir As Integer, ic As Integer
            Dim _clipboardText As String
            Dim X As Integer  '27JUN2018 - Reduce variable scope
            Dim pos As Integer

            ' Set before the Select so that a matched command still reports True when it throws
            ' and lands in the outer Catch; only Case Else clears it.
            edit_item_clicked = True

            ' Names are lowercased and trimmed first, so " Copy" and "copy" select the same
            ' branch.
            Select Case itemname.ToLower.Trim
                Case "print"
                    ec.Print()
                Case "brak"
                    ec.findBrak_Net(statm)
                Case "braksel"
                    ec.HighlightBrackText(statm)
                Case "copy"
                    Try
                        ec.Copy()
                        do_copy_msg(statm)
                    Catch ex As Exception
                        err_msg_simple("edit_item_clicked (copy)", ex)
                    End Try
                Case "copyall"
                    Try
                        ' Copy-all goes through CopySelection rather than ec.Copy, so the copied
                        ' text gets the same line-ending handling as cut.
                        ec.SelectAll()
                        CopySelection(ec, statm)   '24DEC2019 - fixed bug smart copy not working
                    Catch ex As Exception
                        err_msg("Unable to copy text" + vbCrLf + ex.Message)
                    End Try
                Case "copyrtf"
                    edit_copy_rtf(ec, statm)
                Case "cancel"
                    ' Cancel empties the editor and, when a dbasql is given, detaches its tab and
                    ' query name and refreshes its caption before moving the cursor to the start.
                    ec.Text = ""
                    If Not dbasql Is Nothing Then
                        dbasql.dbasql_tab = Nothing
                        dbasql.queryname = ""
                        dbasql.set_caption(False)
                    End If
                    ec.MoveToBeginning()
                Case "cut"
                    ' Cut copies first and deletes from the selection's Top to its Bottom only
                    ' afterwards. With no selection it shows a message and leaves both the text
                    ' and the clipboard unchanged.
                    If Not ec.Selection Is Nothing Then
                        CopySelection(ec, statm)
                        ec.DeleteText(ec.Selection.Top, ec.Selection.Bottom)
                    Else
                        MsgBox("Nothing selected")
                    End If
                Case "goto"
                    ec.ShowGoToDialog()
                Case "paste"
                    ' An empty clipboard gives a message. With opt.paste_fix set, the clipboard is
                    ' pasted as plain text: it is inserted at the cursor when nothing is selected,
                    ' or replaces the selection. Without that option the control's own Paste is
                    ' used.
                    If Len(My.Computer.Clipboard.GetText) > 0 Then
                        If opt.paste_fix.value = True Then
                            _clipboardText = My.Computer.Clipboard.GetText()

                            If ec.SelectedText = "" Then

                                ' Only the first and third outputs of ec_get_line_col_pos are
                                ' used; they go to InsertText as its line and column arguments.
                                ec_get_line_col_pos(ec, ic, ir, X, pos)
                                ec.InsertText(ic, X, _clipboardText)
                            Else
                                ec.SelectedText = _clipboardText
                            End If

                        Else
                            ec.Paste()
                        End If
                    Else
                        MsgBox("Nothing to paste")
                    End If
                Case "find"
                    ' The dialog is seeded with the selection, or cleared so that an old search
                    ' term is not reused.
                    If ec.SelectedText <> "" Then
                        ec.FindControl.SearchText = ec.SelectedText
                    Else
                        ec.FindControl.SearchText = ""
                    End If
                    ec.ShowFindDialog()
                Case "findnext"
                    ' Find-next only runs once a search term exists, which means after the find
                    ' dialog has been used.
                    If ec.FindControl.SearchText <> "" Then
                        ec.FindControl.FindNext()
                    End If
                Case "replace"
                    If ec.SelectedText <> "" Then
                        ' The replace control is reached through IFindDialogForm to set its
                        ' SearchText, in the same way as the find case.
                        CType(ec.ReplaceControl, IFindDialogForm).SearchText = ec.SelectedText
                    Else
                        CType(ec.ReplaceControl, IFindDialogForm).SearchText = ""
                    End If
                    ec.ShowReplaceDialog()
                Case "gotostart"
                    ec.MoveToBeginning()
                Case "gotoend"
                    ec.MoveToEnd()
                Case "comment"
                    ec.commentText_Net()
                Case "uncomment"
                    ec.UncommentText_Net()
                Case "remcomment"
                    RemComment(db, ec)
                Case "format"
                    ' The status text and wait cursor are set, and DoEvents lets the label repaint
                    ' before formatting blocks the UI thread. Both are reset afterwards because
                    ' edit_format handles its own errors and returns normally.
                    statm.Text = "Formatting SQL...."
                    SetCursor(True)
                    DoEvents()
                    edit_format(db, ec, False)
                    statm.Text = ""
                    SetCursor(False)
                Case "unformat"
                    statm.Text = "Unformatting SQL...."
                    SetCursor(True)
                    DoEvents()
                    edit_unformat(db, ec)
                    statm.Text = ""
                    SetCursor(False)
                Case "wrap60"
                    menwrap60_Click(db, ec, statm, ca, abortbutton)
                Case "undo"
                    ' Undo and redo are called only when the control reports they are available.
                    If ec.CanUndo Then ec.Undo()
                Case "redo"
                    If ec.CanRedo Then ec.Redo()
                Case "editfile"
                    ModFile.EditFileUsingEditor_Net(ec, statm, ca, abortbutton)
                Case "rownum"
                    ec.ShowLineNumbers = Not ec.ShowLineNumbers
                Case "book"
                    ec.BookmarkToggle()
                Case "bookprev"
                    ' Bookmark navigation is skipped when there are no bookmarks.
                    If ec.Bookmarks.Count > 0 Then
                        ec.BookmarkPrevious()
                    End If
                Case "booknext"
                    If ec.Bookmarks.Count > 0 Then
                        ec.BookmarkNext()
                    End If
                Case "commb"
                    commentTextB_net(ec)
                Case "uncommb"
                    UncommenttextB_Net(ec)
                Case "selall"
                    ec.SelectAll()
                Case "ucase"
                    ' The case commands map to docase codes through edit_changecase: ucase 2,
                    ' lcase 1, ccase 3.
                    edit_changecase(ec, 2)
                Case "lcase"
                    edit_changecase(ec, 1)
                Case "ccase"
                    edit_changecase(ec, 3)
                Case "invchars"
                    ec.edit_repl_invalid()
                Case "lr"
                    ec.RenderRightToLeft = Not ec.RenderRightToLeft
                Case Else
                    ' Unrecognised names return False without touching the control.
                    edit_item_clicked = False
            End Select

        Catch ex As Exception
            ' The item name is added to the error report so the failing command can be identified.
            err_msg_simple("edit_item_clicked", ex, itemname)
        End Try
    End Function

    ''' <summary>
    ''' Converts bare LF to CRLF only when the text has no CRLF at all. For example, "a" LF "b"
    ''' becomes "a" CRLF "b", while text that already contains one CRLF is copied unchanged even if
    ''' it also has bare LFs. The Nothing guard makes sure do_copy gets a string.
    ''' </summary>
    Private Sub CopySelection(ByVal ec As EditControl, ByVal statm As System.Windows.Forms.ToolStripStatusLabel)
        Dim T As String
        T = ec.SelectedText
        If InStr(T, vbCrLf) = 0 Then
            T = Replace(T, vbLf, vbCrLf)
        End If
        If T Is Nothing Then T = ""
        do_copy(T, statm)
    End Sub

    Private Sub edit_changecase(ByVal ec As EditControl, ByVal index As Short)
        On Error GoTo err_hand

        ' The selection is replaced by its case-converted form. With no selection, docase receives
        ' an empty string and that result is written back.
        ec.SelectedText = docase(ec.SelectedText, index, True)

        Exit Sub
err_hand:
        err_msg_simple("changecase", Err.Description)
    End Sub

    ''' <summary>
    ''' Comments whole lines. A selection that spans lines uses CommentSelection; a selection on a
    ''' single line, or no selection, comments only the current line.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub commentText_Net(ByRef ec As EditControl)
        '15AUG2017 - Changed method for uncommenting with C# controls
        '18MAY2016 - .net controls

        Dim selection As ITextRange
        selection = ec.Selection

        If Not selection Is Nothing Then

            If selection.Top.VirtualLine < selection.Bottom.VirtualLine Then
                ec.CommentSelection()

            ElseIf selection.Top.VirtualLine = selection.Bottom.VirtualLine Then
                ec.CommentLine(ec.CurrentLine)
            End If
        Else

            ec.CommentLine(ec.CurrentLine)

        End If

    End Sub

    ''' <summary>
    ''' Mirrors commentText_Net: a selection over several lines is uncommented as a block, otherwise
    ''' only the current line.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub UncommentText_Net(ByRef ec As EditControl)
        '15AUG2017 - Changed method for uncommenting with C# controls
        '18MAY2016 - .net controls

        Dim selection As ITextRange
        selection = ec.Selection

        If Not selection Is Nothing Then

            If selection.Top.VirtualLine < selection.Bottom.VirtualLine Then
                ec.UncommentSelection()

            ElseIf selection.Top.VirtualLine = selection.Bottom.VirtualLine Then
                ec.UncommentLine(ec.CurrentLine)
            End If
        Else

            ec.UnCommentLine(ec.CurrentLine)

        End If

    End Sub

    ''' <summary>
    ''' Deletes comments from every line and rewrites the control. Lines that become comment-only
    ''' are dropped according to the minq and inq flags from sql_remove_comment.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub RemComment(ByVal db As AQTDatabase, ByRef ec As EditControl)
        '18MAY2016 - .net controls
        Dim lines() As String
        Dim l As Integer
        Dim newtext() As String
        Dim nt As Integer
        Dim minq As Boolean
        Dim inq As Boolean
        Dim newtextline As String


        Try
            lines = ec.Lines
            If lines.Length = 0 Then Exit Sub
            ' The array is sized one slot larger than the line count. nt counts the kept lines and
            ' is also the next write index.
            ReDim newtext(lines.Length)

            For l = 0 To lines.Length - 1
                newtextline = lines(l)

                'NOTE - Modifications derived from VB6 'remove_comments' method - 03SEP2015
                newtextline = sql_remove_comment(db, newtextline, minq, inq)

                ' A line is kept when minq is False or inq is True. Kept lines lose trailing
                ' spaces.
                If (minq = False) Or (inq = True) Then
                    newtext(nt) = RTrim(newtextline)
                    nt = nt + 1
                End If
            Next
            ' The array is cut down to the kept lines: with 10 source lines and 7 kept, newtext
            ' becomes indices 0 to 6. When no line is kept the text is cleared instead, because
            ' Lines cannot be given an empty array this way.
            If nt > 0 Then
                '08SEP2017 - not removing last element from newtext array
                ReDim Preserve newtext(nt - 1)

                ec.Lines = newtext
            Else
                ec.Text = ""
            End If
            ' The line structure has been replaced, so the cursor is reset to the start.
            ec.MoveToBeginning()
        Catch ex As Exception
            err_msg_simple("RemoveComments", ex)
        End Try

    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub commentTextB_net(ByRef ec As EditControl)
        '18MAY2016 - .net controls
        '16.12.11
        Dim startl As Integer, startc As Integer
        Dim endl As Integer, endc As Integer

        'ec code
        Dim selection As ITextRange
        selection = ec.Selection

        If Not selection Is Nothing Then
            endl = selection.Top.VirtualLine
            startc = selection.Top.VirtualColumn
            startl = selection.Bottom.VirtualLine
            endc = selection.Bottom.VirtualColumn

            If selection.Top.VirtualLine = selection.Bottom.VirtualLine Then
                endc = endc + 2
            End If

            ec.InsertText(endl, startc, "/*")
            ec.InsertText(startl, endc, "*/")
        Else
            ec.InsertText(ec.CurrentLine, ec.CurrentColumn, "/**/")
        End If

    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub UncommenttextB_Net(ByRef ec As EditControl)
        '18MAY2016 - .net controls
        '16.12.11

        Dim startl As String, endl As String
        Dim firstpos As Integer, lastpos As Integer

        Dim selection As ITextRange
        selection = ec.Selection

        If Not selection Is Nothing Then
            ' The selection's first two and last two characters are compared with the comment
            ' markers.
            startl = ec.SelectedText.Substring(0, 2)
            endl = ec.SelectedText.Substring(ec.SelectedText.Length - 2, 2)

            If (startl = "/*") And (endl = "*/") Then
                Dim newselec As String
                newselec = ec.SelectedText
                newselec = newselec.Remove(0, 2)
                newselec = newselec.Remove(newselec.Length - 2, 2)
                ' The selection is deleted and the inner text is inserted at the cursor position
                ' left after the delete.
                ec.DeleteText(ec.Selection.Top, ec.Selection.Bottom)
                ec.InsertText(ec.CurrentLine, ec.CurrentColumn, newselec)
            End If
        Else
            'ec code
            Dim pos As Long, len_text As Integer
            Dim firstpart As String, secondpart As String
            len_text = ec.Text.Length
            pos = ec.ConvertVirtualPositionToOffset(ec.CurrentPosition)
            pos = pos - ec.CurrentLine + 1

            firstpart = ec.Text.Substring(0, pos)
            secondpart = ec.Text.Substring(pos, len_text - pos)

            firstpos = firstpart.LastIndexOf("/*", firstpart.Length)
            lastpos = secondpart.IndexOf("*/", 0, secondpart.Length)

            If firstpos <> -1 And lastpos <> -1 Then
                firstpart = firstpart.Remove(firstpos, 2)
                secondpart = secondpart.Remove(lastpos, 2)
                ' The whole text is replaced with the two markers removed, which resets the
                ' control's content in one step.
                ec.Text = firstpart + secondpart
            End If

        End If

    End Sub

    ' *************************************************************************
    <System.Runtime.CompilerServices.Extension()>
    Public Sub GetTextBeforeAfter_Net(ByRef ec As EditControl, _
    ByRef beforetext As String, ByRef aftertext As String)


        ' When text is selected, fills beforetext with every line above the selection plus the
        ' start of the selection's top line, and aftertext with the rest of the bottom line plus
        ' every later line. Each full line ends with CRLF. Both outputs are empty when nothing is
        ' selected.
        Dim afterbuild As New System.Text.StringBuilder
        Dim beforebuild As New System.Text.StringBuilder

        Dim r As Integer
        Dim startl As Integer, startc As Integer
        Dim endl As Integer, endc As Integer

        ' The outputs are cleared first so callers get empty strings when there is no selection.
        aftertext = ""
        beforetext = ""

        'ec code
        If ec.SelectedText <> "" Then
            Dim selection As ITextRange
            selection = ec.Selection
            endl = selection.Bottom.VirtualLine
            startl = selection.Top.VirtualLine
            endc = selection.Bottom.VirtualColumn
            startc = selection.Top.VirtualColumn

            '07NOV2014 - bug "beforetext" is missing the first line of the sql 
            'when select is not start on the first position of the first line of sql.(select <sel > from...)
            'caused by redim on mmwiththin (changed). they must have +1
            If startl > 1 Then
                For r = 1 To startl - 1
                    beforebuild.Append(ec.GetLineText(r) + Microsoft.VisualBasic.vbCrLf)
                Next
            End If
            If startc > 0 Then
                ' When startl is 1 the loop above never runs and r is still 0, so it is forced to
                ' 1 to point at the selection's own line.
                If r < 1 Then r = 1  '28NOV2016
                ' Takes the characters before the selection's column, with columns counted from 1.
                ' If the selection starts at column 8, the first 7 characters are added with no
                ' line break, so the selection will join onto them directly.
                beforetext = beforetext & Microsoft.VisualBasic.Left(ec.GetLineText(r), startc - 1)
                beforebuild.Append(beforetext)
            End If
            beforetext = beforebuild.ToString()

            '' afterselection
            '04NOV2014 "aftertext" too was missing the last charters of the same line when 
            'the selection word (from a previous error ) end not on the end of sql line (end_of/select <sel> from /end_of_line)
            If ec.GetLineText(endl).Length > endc - 1 Then
                ' add all characters after the selected word ( same line )
                afterbuild.Append(ec.GetLineText(endl).Substring(endc - 1, ec.GetLineText(endl).Length - endc + 1))
                afterbuild.Append(Microsoft.VisualBasic.vbCrLf)
            End If
            ' The lines below the selection, endl+1 up to the line count, are appended, each
            ' followed by CRLF.
            If endl < ec.Lines.Length Then
                For r = endl + 1 To ec.Lines.Length
                    afterbuild.Append(ec.GetLineText(r) + Microsoft.VisualBasic.vbCrLf)
                Next
            End If

            aftertext = afterbuild.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Ignores its arguments and always returns an empty string.
    ''' </summary>
    Public Function unused_GetSQLText(ByRef sv As String, ByRef get_sql_text_partial As Boolean, _
    Optional ByRef minlen As Short = 5, Optional ByRef maxlines As Integer = 0) As String


        Return ""
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetSQLText_Net(ByVal ec As EditControl, ByRef get_sql_text_partial As Boolean, _
    Optional ByRef minlen As Integer = 5, Optional ByRef maxlines As Integer = 0) As String
        ' Passes the control's full line count as ecLinesLength to the main overload.
        Return GetSQLText_Net(ec, ec.Lines.Length, get_sql_text_partial, minlen, maxlines)
    End Function



    ' *************************************************************************
    '** will get selection
    ' if nothing selected it will gets current query
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetSQLText_Net(ByVal ec As EditControl, ByVal ecLinesLength As Integer, ByRef get_sql_text_partial As Boolean, _
    Optional ByRef minlen As Short = 5, Optional ByRef maxlines As Integer = 0) As String
        '20MAY2016 - .net controls

        Dim get_ec As Boolean
        ' Returns the selected text and sets get_sql_text_partial to True when the selection is at
        ' least minlen characters long. Otherwise it returns the whole text (maxlines 0, partial
        ' False) or only the first maxlines lines (partial True).
        Try

            GetSQLText_Net = ""

            If ec.SelectedText <> "" Then
                GetSQLText_Net = ec.SelectedText
                get_sql_text_partial = True
                ' A selection shorter than minlen counts as none. With the default minlen of 5,
                ' selecting "abc" returns the whole text instead.
                If (Len(GetSQLText_Net) < minlen) Then get_ec = True
            Else
                get_ec = True
            End If

            If get_ec Then
                If maxlines = 0 Then
                    GetSQLText_Net = ec.Text
                    get_sql_text_partial = False
                Else
                    GetSQLText_Net = GetECText_Net(ec, ecLinesLength, maxlines)
                    get_sql_text_partial = True
                End If
            End If

        Catch ex As Exception
            err_msg_simple("GetSQLText_Net", ex.Message, "")
            ' Any error is reported and an empty string is returned.
            GetSQLText_Net = ""
        End Try

    End Function

    ' *************************************************************************
    '** will retrieve all text or maximum of <maxlines> - from edit control to string "ecstring"
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetECText_Net(ByRef ec As EditControl, ByVal ecLinesLength As Integer, Optional ByRef maxlines As Integer = 0) As String

        '20MAY2016 - .net controls
        '18DEc2014 - Support more than 64000 lines in SQL Code
        '03DEC2014
        '11MAY2005 - Fixed minor bug, semi-colon was being added to edit control

        Dim i As Integer, nl As Integer, lines_to_get As Integer
        ' Joins the control's lines with CRLF, with no trailing break, stopping after maxlines
        ' lines when maxlines is above 0. The text is collected with addstring into a preallocated
        ' buffer, and bufflen tracks the used length.
        Dim buff As String = Space(1000)   'initial length of buffer
        Dim bufflen As Integer = 1
        Dim ws As Boolean
        Dim ecline As String
        Dim c As Integer
        Try
            If maxlines = 0 Then
                lines_to_get = ecLinesLength
            Else
                lines_to_get = minL(maxlines, ecLinesLength)
            End If

            i = ecLinesLength

            If i > maxlines Then i = maxlines

            nl = 0

            ' 09MAY2018 - Changed to access lines as a string array. This overcomes E_FAIL type
            ' error that was returned from edit control with line length in excess of 200000 chars
            ' This is probably an issue in IE version 9 and may? affect these edit controls
            Dim lines() As String = ec.Lines
            For c = 0 To lines.Length - 1
                ecline = lines(c)
                nl = nl + 1

                ' nl counts the lines read so far, so with maxlines 3 the loop stops as it reaches
                ' the fourth line.
                If (maxlines > 0) And (nl > maxlines) Then
                    Exit For
                End If

                ' ws is False only for the first line, so CRLF appears between lines and never
                ' before the first.
                If ws Then
                    ecline = vbCrLf & ecline
                End If

                addstring(buff, ecline, bufflen)

                ws = True
            Next

        Catch ex As Exception
            err_msg_simple("GetECText_Net", ex.Message, "")
        End Try

        ' The buffer is cut to bufflen - 1 characters, which treats bufflen as one past the last
        ' written character. This line runs after the Catch too, so an error returns the lines
        ' collected before it.
        GetECText_Net = Left(buff, bufflen - 1)
    End Function

    ' *************************************************************************
    '** will show us the first closing bracket from the current cursor position
    <System.Runtime.CompilerServices.Extension()>
    Public Sub findBrak_Net(ByRef ec As EditControl, ByRef stat As ToolStripStatusLabel)
        '16MAY2016 - .net controls

        If ec.GetCurrentCharacter = "(" Or ec.GetCurrentCharacter = ")" Then
            ' The cursor must be on a bracket. From "(" the cursor jumps to the end of the indent
            ' block, and from ")" to its start. The character reached is checked to confirm a
            ' matching bracket was found.
            If ec.GetCurrentCharacter = "(" Then
                ec.JumpToIndentBlockEnd()

                If ec.GetCurrentCharacter <> ")" Then
                    ' On success the cursor is left on the matching bracket and the status text is
                    ' not changed.
                    stat.Text = "No matching bracket found"
                End If
            ElseIf ec.GetCurrentCharacter = ")" Then
                ec.JumpToIndentBlockStart()
                If ec.GetCurrentCharacter <> "(" Then
                    stat.Text = "No matching bracket found"
                    Exit Sub
                Else

                End If
            End If
        Else
            stat.Text = "To use this function, position the cursor before a bracket"
        End If


    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub HighlightBrackText(ByRef ec As EditControl, ByRef stat As ToolStripStatusLabel)
        '16.12.10
        '16MAY2016 - .net controls
        If ec.GetCurrentCharacter = "(" Or ec.GetCurrentCharacter = ")" Then
            ' Selects the span between a bracket under the cursor and its match, both brackets
            ' included. The start position is saved before the jump.
            Dim startc As Integer, startl As Integer


            If ec.GetCurrentCharacter = "(" Then
                startl = ec.CurrentLine
                startc = ec.CurrentColumn
                ec.JumpToIndentBlockEnd()

                If ec.GetCurrentCharacter <> ")" Then
                    stat.Text = "No matching bracket found"
                    Exit Sub
                Else
                    ec.SetSelection(startc, startl, ec.CurrentColumn + 1, ec.CurrentLine)
                End If

            End If

            If ec.GetCurrentCharacter = ")" Then
                startl = ec.CurrentLine
                startc = ec.CurrentColumn
                ec.JumpToIndentBlockStart()

                If ec.GetCurrentCharacter <> "(" Then
                    stat.Text = "No matching bracket found"
                    Exit Sub
                Else
                    ' When starting from ")", the jump leaves the cursor on "(", so the cursor
                    ' becomes the start and the saved position plus 1 becomes the end.
                    ec.SetSelection(ec.CurrentColumn, ec.CurrentLine, startc + 1, startl)
                End If
            End If
        Else
            stat.Text = "To use this function, position the cursor before a bracket"
        End If
    End Sub
    ' *************************************************************************
    '** will format the content of the Edit Control
    <System.Runtime.CompilerServices.Extension()>
    Public Sub edit_format_old(ByVal db As AQTDatabase, ByVal ec As EditControl)
        '18MAY2016 - .net controls
        '08JAN2007 - Added aft variable
        '28SEP2006 - Upgraded version which identifies 'SELECT..INTO' clauses and 
        'avoids splitting them in two (aqt itfself always uses them so it was a major
        'source of error!

        On Error GoTo menformat_err

        ' Formats by splitting the selection, or the whole text, at semicolons through
        ' edit_splitsql. Each piece is cleaned and formatted, and the control text is rebuilt from
        ' the text before the selection, the formatted statements and the text after it.
        Dim ws As String, buff As String, buff2 As String
        Dim wordsarr() As String
        Dim wc As Short, apos As Boolean, i As Short
        Dim words2 As String, wtemp As String
        Dim _ErrorMsg As String

        'init
        ws = ""        'words surrounded
        wtemp = ""
        i = 0
        wc = 0
        words2 = ""
        buff2 = ""
        buff = ""
        apos = False
        _ErrorMsg = ""
        abort = False

        ws = GetSQLText_Net(ec, apos)

        GetTextBeforeAfter_Net(ec, buff, buff2)

        ws = Replace(ws, Chr(160), " ")

        edit_splitsql(db, ws)

        'GET NO OF WORDS ON LINE1
        If words_count = 0 Then Exit Sub

        wc = words_count
        ReDim wordsarr(wc)

        ' 09AUG13 - Added to remove leading comment lines
        init_array(wordsarr)

        'format and concatenate
        For i = 1 To wc
            ' Each piece from the shared words array is cleaned at its start into wordsarr, which
            ' uses the same one-based indexing.
            wordsarr(i) = clean_text_start(words(i))

        Next


        For i = 1 To wc
            wtemp = format_sql(db, wordsarr(i), _ErrorMsg, False)
            ' A formatted result replaces the piece only when format_sql reports no error.
            ' Otherwise the cleaned original stays, and the message is shown once all pieces are
            ' done.
            If _ErrorMsg = "" Then
                wordsarr(i) = wtemp
            End If

            ' When there are several pieces, every one of them, including the last, gets a
            ' semicolon.
            If wc > 1 Then wordsarr(i) = wordsarr(i) & ";"
            words2 = concat(words2, wordsarr(i), vbCrLf)

            System.Windows.Forms.Application.DoEvents()
        Next

        ' A single statement gets its trailing semicolon back if the source ended with one and
        ' formatting dropped it.
        If wc = 1 And strRight(Trim(ws), 1) = ";" Then
            If strRight(Trim(words2), 1) <> ";" Then words2 = words2 & ";"
        End If

        ' The before text, the formatted SQL, a CRLF and the right-trimmed after text are put back
        ' as the whole control text.
        ec.Text = buff & words2 & vbCrLf & buff2.TrimEnd()

        ec.MoveToBeginning()
        If _ErrorMsg <> "" Then
            MsgBox(_ErrorMsg)
        End If

        Exit Sub

menformat_err:
        err_msg_simple("menformat", Err.Description)
    End Sub


    <System.Runtime.CompilerServices.Extension()>
    Public Sub edit_format(ByVal db As AQTDatabase, ByVal ec As EditControl, Optional ByVal rewrite As Boolean = False)
        '18MAY2016 - .net controls
        '08JAN2007 - Added aft variable
        '28SEP2006 - Upgraded version which identifies 'SELECT..INTO' clauses and 
        'avoids splitting them in two (aqt itfself always uses them so it was a major
        'source of error!

        ' NOTE: ERROR WITH SELECT INTO; EARLIER VERSION CONTAINS CORRECTLY FORMATTED CODE - 13APR2017

        On Error GoTo menformat_err


        ' Formats each statement that get_sql_text returns and keeps each statement's leading
        ' comments above its formatted body. The result goes back over the selection when
        ' get_sql_text used it, otherwise over the whole text. rewrite is passed on to format_sql.
        Dim words2 As String, wtemp As String, newsql As String

        'init
        wtemp = ""
        words2 = ""
        newsql = ""
        abort = False

        Dim sqls As Collection
        ' get_all True collects every statement, not just enough to find two; comments are not
        ' removed at this stage.
        sqls = get_sql_text(ec, db, True, False)

        ' When no statement is found the text is left unchanged.
        If sqls.Count = 0 Then Exit Sub

        ' The selection is used only when get_sql_text used it too; a short selection inside one
        ' line counts as none there.
        Dim sel_used As Boolean = False
        Dim sel_startl As Integer, sel_endl As Integer, sel_startc As Integer, sel_endc As Integer
        If ec.SelectedText <> "" Then
            ec_get_selected_rowcol(ec, sel_startl, sel_endl, sel_startc, sel_endc)
            sel_used = Not (sel_startl = sel_endl And sel_endc - sel_startc < 6)
        End If

        Dim sql_last_char As Boolean
        If sel_used Then
            ' The last 20 characters of the source are cleaned and trimmed to see whether it ends
            ' in ";". A trailing semicolon can then be added after the statements are joined.
            sql_last_char = Microsoft.VisualBasic.Right(clean_text(Microsoft.VisualBasic.Right(ec.SelectedText, 20), 200).Trim, 1) = ";"
        Else
            sql_last_char = Microsoft.VisualBasic.Right(clean_text(Microsoft.VisualBasic.Right(ec.Text, 20), 200).Trim, 1) = ";"
        End If

        Dim sql As String, start_comments As String, sql_taf As String
        Dim sql_count As Integer

        sql_count = 0

        For Each sql In sqls

            sql_count = sql_count + 1

            ' Leading comments are taken out first. The body then has its comments removed and is
            ' cleaned before format_sql sees it.
            start_comments = get_start_comments(db, sql)


            sql_taf = remove_comments(sql, False)

            sql_taf = clean_text(sql_taf, 0)
            '14OCT2019
            sql_taf = format_sql(db, sql_taf, newsql, rewrite)

            If newsql = "" Then
                ' CRLF is put between the comments and the body only when both are present.
                If start_comments = "" Or sql_taf = "" Then
                    sql = start_comments & sql_taf
                Else
                    sql = start_comments & vbCrLf & sql_taf
                End If
            End If

            ' Every statement except the last gets a semicolon unless isaqtcomm recognises it.
            ' Three statements get ";" after the first two, and the last gets one only when the
            ' source ended with one.
            If sql_count < sqls.Count Then
                If Not isaqtcomm(sql) Then
                    sql = sql & ";"
                End If
            End If

            words2 = concat(words2, sql, vbCrLf)

            ' DoEvents keeps the window responsive while many statements are processed.
            System.Windows.Forms.Application.DoEvents()

        Next

        If sql_last_char Then words2 = words2 & ";"

        ' The same sel_used test decides the write target, so the text that was read is the text
        ' that is replaced.
        If sel_used Then
            ec.SelectedText = words2
        Else
            ec.Text = words2
        End If


        ec.MoveToBeginning()
        If newsql <> "" Then
            MsgBox(newsql)
        End If

        Exit Sub

menformat_err:
        err_msg_simple("menformat", Err.Description)
    End Sub

    ' *************************************************************************
    '** will unformat the content of the Edit Control
    <System.Runtime.CompilerServices.Extension()>
    Public Sub edit_unformat(ByVal db As AQTDatabase, ByVal ec As EditControl)
        '18MAY2016 - .net controls
        '08JAN2007 - Added aft variable
        ' 25SEP2006 - Upgraded version which identifies 'SELECT..INTO' clauses and 
        ' avoids splitting them up.

        On Error GoTo menformat_err


        ' Uses the same statement pipeline as edit_format, but each body goes through clean_text3
        ' instead of format_sql, and no error message is produced.
        Dim words2 As String, wtemp As String


        'init
        wtemp = ""
        words2 = ""

        Dim sqls As Collection
        sqls = get_sql_text(ec, db, True, False)

        If sqls.Count = 0 Then Exit Sub

        Dim sql_last_char As Boolean
        ' Here any non-empty selection decides both the last-character test and the write target,
        ' without the short-selection rule.
        If ec.SelectedText <> "" Then
            sql_last_char = Microsoft.VisualBasic.Right(clean_text(Microsoft.VisualBasic.Right(ec.SelectedText, 20), 200).Trim, 1) = ";"
        Else
            sql_last_char = Microsoft.VisualBasic.Right(clean_text(Microsoft.VisualBasic.Right(ec.Text, 20), 200).Trim, 1) = ";"
        End If


        Dim sql As String, start_comments As String, sql_taf As String
        Dim sql_count As Integer

        sql_count = 0
        For Each sql In sqls

            sql_count = sql_count + 1

            start_comments = get_start_comments(db, sql)

            sql_taf = remove_comments(sql, False)

            sql_taf = clean_text3(sql_taf, 0, False)

            If start_comments = "" Or sql_taf = "" Then
                sql = start_comments & sql_taf
            Else
                sql = start_comments & vbCrLf & sql_taf
            End If

            If sql_count < sqls.Count Then
                If Not isaqtcomm(sql) Then
                    sql = sql & ";"
                End If
            End If

            words2 = concat(words2, sql, vbCrLf)

            System.Windows.Forms.Application.DoEvents()

        Next

        If sql_last_char Then words2 = words2 & ";"

        If ec.SelectedText <> "" Then
            ec.SelectedText = words2
        Else
            ec.Text = words2
        End If

        ec.MoveToBeginning()

        Exit Sub

menformat_err:
        err_msg_simple("menformat", Err.Description)
    End Sub

    Private Sub edit_unformat_old(ByVal db As AQTDatabase, ByVal ec As EditControl)
        '18MAY2016 - .net controls
        '08JAN2007 - Added aft variable
        ' 25SEP2006 - Upgraded version which identifies 'SELECT..INTO' clauses and 
        ' avoids splitting them up.

        On Error GoTo menunformat_err

        ' Older unformat path built on edit_splitsql and the shared words array. The text before
        ' and after the selection is read with GetTextBeforeAfter_Net and put back around the
        ' unformatted SQL.
        Dim ws As String   'txt before and after sel,words - strings surrounded, words without spaces
        Dim words2 As String, wtemp As String, m As String
        Dim i As Short
        Dim apos As Boolean

        'init
        ws = ""
        words2 = ""
        i = 0
        wtemp = ""
        m = ""
        apos = False

        ws = GetSQLText_Net(ec, apos)
        ws = Replace(ws, Chr(160), " ")

        GetTextBeforeAfter_Net(ec, wtemp, m)

        edit_splitsql(db, ws)

        For i = 1 To words_count
            '15AUG2013
            words(i) = clean_text3(words(i), 0, False)
            ' With several pieces, each piece, including the last, is given a semicolon before
            ' they are joined with CRLF.
            If words_count > 1 Then words(i) = words(i) & ";"
            words2 = concat(words2, words(i), vbCrLf)
        Next


        If words_count = 1 And strRight(Trim(ws), 1) = ";" Then
            If strRight(Trim(words2), 1) <> ";" Then words2 = words2 & ";"
        End If

        ' The before text, the unformatted SQL, a CRLF and the right-trimmed after text replace
        ' the whole control content.
        ec.Text = wtemp & words2 & vbCrLf & m.TrimEnd()


' The error handler also jumps here, so the cursor goes to the start whether or not an error
' occurred.
menunformat_exit:
        ec.MoveToBeginning()
        Exit Sub

menunformat_err:
        err_msg_simple("menunformat", Err.Description)
        GoTo menunformat_exit

    End Sub
    ' *************************************************************************
    '** will collapse the selected text
    Private Function edit_splitsql(ByVal db As AQTDatabase, ByRef sqlline As String) As Short
        ' 22FEB2015 - Changed splitup_line call to remove ref[] and added options
        Dim dbc As Short


        ' Tidies sqlline with tidy_sql, which also receives dbc by reference, and then fills the
        ' shared words array and words_count. The function returns dbc.
        dbc = 0
        sqlline = tidy_sql(sqlline, ";", db, dbc)

        'Do the splits
        If InStr(sqlline, ";") > 0 Then   'only if semicolons

            ' Splits at ";" into up to 1000 pieces. When the piece after the last ";" is blank
            ' once cleaned, it is not counted, so "select 1; select 2;" gives two statements.
            words_count = splitup_line_simple(Trim(sqlline), ";", 1000, words, True, False, True, False, "", False, False, False)


            'remove last line if blank - seems to have added a blank last line
            If words_count > 1 Then
                If Len(Trim(clean_text(words(words_count), 200))) = 0 Then
                    words_count = words_count - 1
                End If
            End If

        Else
            ' With no semicolon the whole text becomes the only entry, words(1).
            words_count = 1
            words(1) = sqlline
        End If

        Return dbc

    End Function
    ' *************************************************************************
    '** menu function
    Private Sub menwrap60_Click(ByVal db As AQTDatabase, ByVal ec As EditControl, ByVal stat As ToolStripStatusLabel, _
    ByVal comabort As Button, ByVal abortbutton As ToolStripButton)
        '14AUG2016 - Added back in support for limits other than just '60' to work.     
        '04FEB2006 - Added code to limit total characters added to __sqlstr to < 32760
        ' - interferes with us adding carriate returns 

        On Error GoTo menwrap60_err

        ' Wraps every line of the selection, or of the whole text, at the wrap limit and puts the
        ' result back between the text before and after the selection. While it runs, both abort
        ' controls are enabled so the abort flag can be raised between lines.
        Dim txtbef As String, txtaft As String
        Dim sqltxt() As String, sqllinecount As Integer, minq As Boolean, j As Integer
        Dim refs As Long, newtext As String
        Dim _errorMsg As String

        'init
        Dim sqlall As String = ""
        Dim resultlen As Long
        txtbef = ""
        txtaft = ""
        newtext = ""
        _errorMsg = ""
        minq = False

        'reset status bar
        If Not stat Is Nothing Then stat.Text = "Parsing SQL - please wait"
        abort = False
        If abortbutton IsNot Nothing Then
            abortbutton.Enabled = True
        End If
        If comabort IsNot Nothing Then
            comabort.Enabled = True
        End If

        'OPT - GET WRAP LIMIT
        Dim wraplim As Integer
        wraplim = opt.WrapLimit.value
        ' Limits outside 20 to 1000 fall back to 60: a WrapLimit of 10 gives 60, while 120 is used
        ' as it is.
        If wraplim < 20 Or wraplim > 1000 Then
            wraplim = 60
        End If

        'i.. GET old ec text or selected text using ec to textbox
        sqlall = GetSQLText_Net(ec, minq)

        '2. get strings before and after the selected text
        GetTextBeforeAfter_Net(ec, txtbef, txtaft)


        'version 22.07.01/CHECK TOTAL SQL CHARS < 32760
        refs = count_char_int(sqlall, vbLf) + 1

        If refs > 32760 Then
            MsgBox("SQL text too large for this function")
            Exit Sub
        End If

        'Split the sql into separate lines as currently not wrapped
        ReDim sqltxt(refs)

        ' Splits at CRLF into sqltxt. When no line results, the routine returns without changing
        ' the text.
        sqllinecount = splitup_line_simple(sqlall, vbCrLf, refs, sqltxt, False, False, False, False, "", False, False, False)

        If sqllinecount = 0 Then Exit Sub
        'reset status bar
        If Not stat Is Nothing Then stat.Text = "Wrapping SQL - please wait"

        newtext = ""
        resultlen = 1
        For j = 1 To sqllinecount

            sqltxt(j) = RTrim(sqltxt(j))
            ' Each line loses its trailing spaces and is wrapped separately, then appended with
            ' CRLF. addstring advances resultlen as the buffer grows.
            addstring(newtext, wrapline(db, sqltxt(j), wraplim) & vbCrLf, resultlen)

            ' The abort flag is checked after each line. Jumping to txtabort skips the write-back,
            ' so the text stays as it was while the abort controls are disabled again.
            If abort Then GoTo txtabort
            DoEvents()
        Next

        ' Only the used part of the buffer is kept: the first resultlen - 1 characters.
        If resultlen > 1 Then
            newtext = Left(newtext, resultlen - 1)
        Else
            newtext = ""
        End If

        'put the complete text back into the ec
        ec.Text = txtbef & newtext & txtaft


        'Ensure cursor is at the start of the sql
        ec.MoveToBeginning()
' Normal completion and the error handler both arrive here. The status text is set, then control
' falls through into txtabort so the abort controls are disabled.
menwrap60_exit:
        If Not stat Is Nothing Then
            If _errorMsg <> "" Then
                stat.Text = _errorMsg
            Else
                stat.Text = "SQL Wrapped"
            End If
        End If

txtabort:
        If abortbutton IsNot Nothing Then
            abortbutton.Enabled = False
        End If
        If Not comabort Is Nothing Then
            comabort.Enabled = False
        End If
        Exit Sub

menwrap60_err:
        err_msg_simple("menwrap60", Err, "")
        GoTo menwrap60_exit
    End Sub
    ' *************************************************************************
    '** will wrap the specified line
    Public Function wrapline(ByVal db As AQTDatabase, ByVal inline As String, ByVal wraplimit As Integer) As String
        '05MAY2016
        '03FEB2006
        On Error GoTo wrapline_err

        ' Splits inline into pieces of at most wraplimit characters. Each break is the last space
        ' or comma inside the first wraplimit characters that is outside quotes and outside the db
        ' bracket characters, and the break character stays at the end of its piece. Pieces are
        ' joined by CRLF.
        Dim i As Integer
        Const commstart As String = "--"

        Dim inq As Boolean, indq As Boolean, inside As Boolean
        Dim loop_done As Boolean = False
        Dim sl As String

        Dim lastbreak As Long = 0
        Dim retval As String = ""
        Dim reset_comm As Boolean


        ' A line that starts with "--" is remembered as a comment, and every continuation piece
        ' gets "--" in front so it stays a comment.
        reset_comm = (Left(inline, 2) = commstart)


        While Not loop_done 'wente to a do until instead of a do while
            ' The remainder fits, so it is emitted and the loop ends. With limit 20, "select a, b,
            ' c from table_x" becomes "select a, b, c from " and then "table_x".
            If Len(inline) <= wraplimit Then
                If reset_comm Then
                    If Left(inline, 2) <> commstart Then
                        inline = commstart & inline
                    End If
                End If
                retval = retval & inline & vbCrLf
                loop_done = True    ' quit FROM for I = 1 to wraplimit
            Else
                ' The quote and bracket flags start fresh for each piece, since each scan starts
                ' at the beginning of the remaining text.
                inq = False
                indq = False
                inside = False
                lastbreak = 0

                'scan each character until we reached wraplimit characters 
                For i = 1 To wraplimit

                    Select Case Mid(inline, i, 1)
                        Case "'" 'quote
                            inq = Not inq
                        Case Chr(34) 'double quote
                            indq = Not indq
                        Case " ", ","
                            If inq = False And indq = False And inside = False Then
                                lastbreak = i
                            End If
                            '08SEP2017 - Fix for inside brackets
                        Case db.dbms_char_left
                            ' Characters between db.dbms_char_left and db.dbms_char_right set the
                            ' inside flag, and no break is taken there. Because the earlier Case
                            ' branches are tested first, a quote, space or comma is never treated
                            ' as one of these characters.
                            inside = True
                        Case db.dbms_char_right
                            inside = False

                    End Select
                Next i
                ' With no break point, the whole remainder becomes one piece, however long, and
                ' wrapping stops.
                If lastbreak = 0 Then
                    sl = inline
                    loop_done = True    ' quit FROM for I = 1 to wraplimit
                Else
                    sl = Left(inline, lastbreak)
                    ' The remainder starts just after the break character.
                    inline = Mid(inline, lastbreak + 1)
                End If
                If reset_comm Then
                    If Left(sl, 2) <> commstart Then
                        sl = commstart & sl
                        'comments have a issue for there is one extra
                        'character on the char count
                    End If
                End If
                retval = retval & sl & vbCrLf
            End If 'If Len(inLine) <= wraplimit Then
        End While
        'remove last crlf
        If Right(retval, 2) = vbCrLf Then
            wrapline = Left(retval, Len(retval) - 2)
        Else
            wrapline = retval
        End If
        Exit Function
wrapline_err:
        err_msg_simple("wrapline", Err, "")
        ' On error, the pieces built so far are returned.
        wrapline = retval
    End Function
    ' *************************************************************************

    ' *************************************************************************
    '** will replace in EC invalid characters
    <System.Runtime.CompilerServices.Extension()>
    Public Sub edit_repl_invalid(ByVal ec As EditControl)
        '18MAY2016 - .net controls
        '22OCT2013 - Fixed problem where illegal chars not being replaced
        'correctly by clipboard replacement code.
        Try
            Dim t As String
            ' Works on the whole text, not just the selection, and writes it back even when
            ' nothing was replaced.
            t = ec.Text
            t = Replace(t, Chr(160), " ") 'replace nbsp by spaces (ill)
            t = Replace(t, Chr(145), "'") 'replace left signlequote by true sigle
            t = Replace(t, Chr(146), "'") 'replace right signlequote by true sigle
            t = Replace(t, Chr(147), """") 'replace left double quote
            t = Replace(t, Chr(148), """") 'replace right double quote
            t = Replace(t, "¬_", "_")
            ec.Text = t
        Catch ex As Exception
            err_msg_simple("edit_repl_invalid", ex.Message)
        End Try
    End Sub
    ' *************************************************************************
    '** will copy the content of the Edit Control as RTF to the Windows clipboard
    Private Sub edit_copy_rtf(ByVal ec As EditControl, ByRef stat As ToolStripStatusLabel)
        '19MAY2016 - .net controls
        '27FEB2009

        Dim T As String

        ' Copies the selection, or the whole text when nothing is selected, to the clipboard as
        ' RTF. The status bar then shows the plain-text length.
        Try
            If ec.SelectedText <> "" Then 'If TextBox1.SelectionLength > 0 Then
                T = ec.SelectedText

                ' A selection can be made backwards, so Start and End are put in order before
                ' GetTextAsRTF is called.
                If ec.Selection.Start < ec.Selection.End Then
                    Clipboard.SetText(ec.GetTextAsRTF(ec.Selection.Start, ec.Selection.End), TextDataFormat.Rtf)
                Else
                    Clipboard.SetText(ec.GetTextAsRTF(ec.Selection.End, ec.Selection.Start), TextDataFormat.Rtf)
                End If
            Else
                T = ec.Text
                Clipboard.SetText(ec.GetTextAsRTF(), TextDataFormat.Rtf)
            End If
            ' The count is the character length of the plain text, not the size of the RTF.
            stat.Text = format_word("byte", Len(T), False) & " copied"
        Catch ex As Exception
            err_msg_simple("edit_copy_rtf", ex.Message)
        End Try


    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub Edit_Align_Text(ByRef ec As EditControl)
        '21MAY2016
        Dim num As Integer
        Try

            ' Gives every format in the control's language the control's own font name, size and
            ' style, reaching each one through the FormatManager indexer.
            For num = 0 To ec.Language.Count - 1
                CType(CType(ec.Language, Formatting.FormatManager)(num), Formatting.Format).Font = New Font(ec.Font.Name, ec.Font.Size, ec.Font.Style)
            Next
        Catch ex As Exception
            err_msg_simple("ModEdit > Edit_Align_Text", ex.Message)
        End Try
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CursorPositionChanged(ByVal ec As EditControl, ByRef stat As ToolStripStatusLabel, ByVal show_hex_value As Boolean)
        '17MAY2016 - .net controls

        Dim X As Integer, Y As Integer, ln As String, ch As String

        Try
            '20AUG2004
            Y = ec.CurrentPosition.Y
            X = ec.CurrentPosition.X

            ln = ec.CurrentLineText
            stat.Text = "line " & Str(Y) & " col " & Str(X)

            If ec.SelectedText.Length > 0 Then
                stat.Text = stat.Text & " (" & format_word("byte", ec.SelectedText.Length, False) & " selected)"
            End If

            ' Mid uses X as a one-based column into the current line. Past the end of the line it
            ' returns "" and no code is shown. AscW gives the decimal character code.
            If show_hex_value Then
                ch = Mid(ln, X, 1)
                If ch <> "" Then
                    stat.Text = stat.Text & " ascii=" & AscW(ch)
                End If
            End If
        Catch ex As Exception
            err_msg_simple("ModEdit > CursorPositionChanged: ", ex.Message)
        End Try


    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Function get_sql_text(ByVal ec As EditControl, ByVal db As AQTDatabase, ByRef get_all As Boolean, _
     ByRef remove_comments As Boolean) As Collection
        '18MAY2016 - .net controls
        '27FEB2014 - Added clear commands to remove persistence in variables which were not being reset as required
        '17DEC2009 - Changed to collection
        'take the text from the edit control (ec)
        Dim UpdateSqlText As String = ""

        ' Splits the control text into statements and returns them in a Collection. A short
        ' selection on one line, or no selection, means all lines from column 1; otherwise only
        ' the selected range is used. On an error it returns the statements collected so far.
        On Error GoTo load_set_err
        '05JAN08

        get_sql_text = New Collection

        Dim sql_sel As String = ""
        Dim comm As Boolean = False
        Dim i As Integer = 1
        Dim comment_lines As Short = 0
        Dim aqtcomm_runable_count As Short = 0
        Dim sql_count As Integer = 0
        Dim semicolon_delim As String
        Dim ret_val As Boolean = False
        Dim ecs As New Collection

        Dim sql_all_selected As Boolean = False
        Dim startl As Integer, endl As Integer, startc As Integer, endc As Integer
        Dim sql_all_line_count As Integer

        Dim SqlStart As Integer = 0


        ' The statement separator comes from the database-specific option, not a fixed ";".
        semicolon_delim = opt.semidelim(db)


        If ec.SelectedText <> "" Then
            ec_get_selected_rowcol(ec, startl, endl, startc, endc)
            ' A selection on one line that spans fewer than 6 columns is treated as no selection;
            ' edit_format applies the same rule.
            If startl = endl And endc - startc < 6 Then
                sql_all_selected = True
            End If
        Else
            sql_all_selected = True
        End If

        sql_all_line_count = ec.Lines.Length
        If sql_all_selected Then
            'using all sql
            startl = 1
            endl = sql_all_line_count
            startc = 1
            endc = 0
        End If

        SqlStart = startl - 1


        ' The text is split at LF once, and the pieces are passed to every get_next_sql_stmt_Net
        ' call.
        ecs = splitup_line_coll(ec.Text, vbLf, False, False, False, "", False, False, False, False)


        ' get_next_sql_stmt_Net is called repeatedly, advancing through i, SqlStart and the other
        ' ByRef state, until ret_val is True and UpdateSqlText is empty.
        While Not (ret_val And Len(UpdateSqlText) = 0)


            sql_sel = get_next_sql_stmt_Net(db, "", semicolon_delim, i, remove_comments, ret_val, ec, sql_all_line_count, _
                UpdateSqlText, SqlStart, sql_count, startl, startc, endl, endc, comm, ecs)

            sql_sel = Trim(sql_sel)
            If Len(sql_sel) > 0 Then
                get_sql_text.Add(sql_sel)
                ' Statements flagged as comments are counted, and those that isaqtcomm_runable
                ' accepts are counted back as runnable.
                If comm Then
                    comment_lines = comment_lines + 1
                    If isaqtcomm_runable(sql_sel) Then
                        aqtcomm_runable_count = aqtcomm_runable_count + 1
                    End If
                End If

                ' With get_all False, the function returns as soon as more than one runnable
                ' statement exists. For example, after one plain comment and two SQL statements
                ' the count is 2 + 0 - 1 = 1, and the next statement makes it 2.
                If get_sql_text.Count + aqtcomm_runable_count - comment_lines > 1 And Not get_all Then    'there are at least two sqls 
                    Return get_sql_text
                End If

            End If
        End While

        Return get_sql_text

load_set_err:
        err_msg_simple("get_sql_text", Err.Description)
    End Function
    ' ************************************************************************************
    ' to init every EC
    <System.Runtime.CompilerServices.Extension()>
    Public Sub init_ec(ByRef ec As EditControl, Optional ByRef simplestyle As Boolean = True, Optional db As AQTDatabase = Nothing)
        '19MAY2016 - .net controls
        Dim step_no As Short
        ' Prepares a control for SQL editing: the language configuration and extra lexem, Column
        ' and Table formats, fonts and colours, tab settings, display flags and tab stops. step_no
        ' is advanced stage by stage so an error report names the stage reached.
        Try


            Dim i As Integer
            Dim snippet_text As Syncfusion.Windows.Forms.Edit.Interfaces.ISnippetFormat
            Dim snippet_column As Syncfusion.Windows.Forms.Edit.Interfaces.ISnippetFormat
            Dim snippet_table As Syncfusion.Windows.Forms.Edit.Interfaces.ISnippetFormat
            Dim f As Microsoft.VisualBasic.Collection
            Dim l As String

            step_no = 0

            ec.ApplyConfiguration(CType(7, Syncfusion.Windows.Forms.Edit.Enums.KnownLanguages))
            step_no = 1

            ec.Language.Lexems.Add(New Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem("INNER", "", CType(14, Syncfusion.Windows.Forms.Edit.Enums.FormatType), False))

            snippet_text = ec.Language(SQL_SYNTAX_TEXT)

            snippet_column = ec.Language(SQL_SYNTAX_COLUMN)
            ' Add creates a format named Column based on the Text format and returns it, replacing
            ' the value looked up just before; Table is created the same way.
            snippet_column = ec.Language.Add(SQL_SYNTAX_COLUMN, snippet_text)
            snippet_table = ec.Language(SQL_SYNTAX_TABLE)
            snippet_table = ec.Language.Add(SQL_SYNTAX_TABLE, snippet_text)

            step_no = 2

            init_ec_FontColours(ec, sql_fontname, sql_fontsize, sql_fontbold, db)

            step_no = 3
            With ec
                .WordWrap = True


                ' The control's UseTabs is set to the opposite of opt.SQL_UseTabs.
                .UseTabs = Not opt.SQL_UseTabs.value
                '20JAN2017
                step_no = 4
                'default to 1 because of divisions
                If opt.SQL_TabSize(db) = 0 Then
                    .TabSize = 1
                Else
                    .TabSize = opt.SQL_TabSize(db)
                End If
                .AutoIndentMode = CType(opt.SQL_AutoIndent(db), Syncfusion.Windows.Forms.Edit.Enums.AutoIndentMode)

                step_no = 5
                'moved 28FEB2009
                'defaults to false - optional for show line numbers (optSQL_LineNumbers menu)
                If optsql_linenumbers And Not simplestyle Then
                    ec.ShowLineNumbers = True
                Else
                    ec.ShowLineNumbers = False
                End If

                .ShowVerticalSplitters = False
                .ShowHorizontalSplitters = False
                '31MAY2007
                .SaveOnClose = False
                .MarkLineWrapping = False
                .MarkWrappedLines = False
                .MarkChangedLines = False
                .ContextMenuEnabled = False
                '09JUN2015
                .StatusBarSettings.StatusPanel.Visible = True

                .RenderRightToLeft = False
                .EnableRTL = False
            End With

            'set SQL page style for EC 2nd
            ec_set_currentlinecolor(ec, Nothing)


            'set tabstops of all ECs

            i = 0     'number the tabstops

            step_no = 6
            l = opt.SQL_TabStops.value

            ' Tab stops are used only when the list is not empty and opt.SQL_UseTabs is False.
            ' Each entry keeps its own index, a non-numeric entry leaves its slot untouched, and
            ' at most five entries are read: "4,x,12" sets slot 0 to 4 and slot 2 to 12.
            If (l <> "") And (opt.SQL_UseTabs.value = False) Then
                ec.UseTabStops = True
                f = splitup_line_coll(l, ",", True, False, False, "", False, False, False, False)
                step_no = 7
                For Each X As String In f
                    If IsNumeric(X) Then
                        ec.TabStopsArray(i) = CInt(X)
                    End If
                    i = i + 1
                    '15MAY2014 - At least partially support use of variable length tabs
                    If i >= 5 Then
                        Exit For 'tab stops supporting more than five will need some more thought
                    End If
                Next
            Else
                ec.UseTabStops = False
            End If

        Catch ex As Exception
            ' step_no is added to the report to show how far initialisation got.
            err_msg_simple("init_ec: ", ex.Message, step_no.ToString)
        End Try
    End Sub

End Module
