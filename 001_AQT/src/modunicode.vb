' Provides the helpers behind a Syncfusion EditControl SQL editor: clipboard access, font, colour
' and tab setup, collapsible statement blocks, column guides, and finding the statement around the
' caret. It also rewrites SQL text whose quoted literals hold characters above code 255, either as
' database-specific Unicode expressions or as parameter markers. Most editor routines read their
' settings from the shared opt object, often per database through item(db). The literal rewriters
' share one scan that uses FindStringOutsideComments and is_unicode. unicode_sql_reformat hands
' the values it pulls out to the global words, words_count and sql_parms_value arrays.
' init_ec_FontColours configures the formats that the lexems refer to by name, and
' ec_load_collapse reuses any lexem whose BeginBlock already equals a command word.
Option Strict Off
Option Explicit On

Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports Syncfusion.Windows.Forms.Edit.Implementation.Config
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module modunicode
    Public Const CF_TEXT As Short = 1
    Public Const CF_OEMTEXT As Short = 7
    Public Const CF_UNICODETEXT As Short = 13
    Public Const CF_DSPTEXT As Short = &H81S
    Public Const FILE_ATTRIBUTE_NORMAL As Short = &H80S
    Public Const GMEM_FIXED As Short = &H0S

    Public keywords1_exists As Boolean
    ''' <summary>
    ''' Path of the file that convert_keyword_file writes; it must be set before that routine is
    ''' called.
    ''' </summary>
    Public keywords1_file As String

    ''' <summary>
    ''' Clipboard.SetText rejects an empty string, so empty input clears the clipboard instead. Any
    ''' exception from either call is swallowed without a message.
    ''' </summary>
    Public Sub clipboard_copy(ByRef t As String)
        Try
            If t = "" Then
                Clipboard.Clear()
            Else
                Clipboard.SetText(t)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike clipboard_copy this has no exception handling, so a clipboard failure reaches the
    ''' caller.
    ''' </summary>
    Public Function clipboard_get() As String
        Return Clipboard.GetText()
    End Function

    '----------------------------------------------------
    'Copy the [Keywords] section of aqt.ini to the keyword file.
    '----------------------------------------------------
    Public Sub convert_keyword_file()
        Dim filenum As Short
        Dim convfile As Short
        Dim fullfile As String
        Dim convfilename As String
        Dim errfile As Short
        Dim logfile As Short
        Dim eofFlag As Boolean
        Dim inline As String
        Dim state As Short
        Dim lineno, tempval As Short
        Dim tempstr As String

        ' One handler covers opening both files and every read, and it always ends at exit_here,
        ' so the files are closed on success and on failure alike.
        On Error GoTo err_handler

        filenum = 0
        eofFlag = False
        state = 0
        inline = ""
        lineno = 0
        tempval = 0

        errfile = 0
        logfile = 0
        tempstr = ""

        fullfile = ""
        convfilename = ""

        fullfile = My.Application.Info.DirectoryPath & "\aqt.ini"
        ' With no aqt.ini nothing is opened, and the keyword file is neither created nor emptied.
        If fileexists(fullfile, True) = False Then
            Exit Sub
        End If
        convfilename = keywords1_file

        filenum = FreeFile()
        FileOpen(filenum, fullfile, OpenMode.Input, OpenAccess.Default)

        convfile = FreeFile()
        ' OpenMode.Output truncates the target, so the keyword file is rebuilt from scratch each
        ' time.
        FileOpen(convfile, convfilename, OpenMode.Output, OpenAccess.Default)
        eofFlag = False
        Do While eofFlag = False
            lineno = lineno + 1
            inline = LineInput(filenum)
            ' EOF is tested after LineInput, so the final line is still processed before the loop
            ' ends.
            eofFlag = EOF(filenum)
            ' The header must match exactly, with no surrounding spaces and the same case. state
            ' never goes back to 0, so every later non-empty trimmed line is copied, whichever
            ' section it is in.
            If inline = "[Keywords]" Then
                'keywords
                state = 1
            Else
                tempstr = Trim(inline)
                If tempstr <> "" Then
                    'no empty lines
                    Select Case state
                        Case 1
                            PrintLine(convfile, tempstr)
                    End Select
                End If
            End If
        Loop
        GoTo exit_here

err_handler:
        err_msg_simple("read_keyword_file", [Err].Description, "")
        Resume exit_here
exit_here:
        ' Closing errors are ignored here, because the handler can arrive before one or both files
        ' were opened.
        On Error Resume Next
        FileClose(filenum)
        FileClose(convfile)
        If errfile > 0 Then
            FileClose(errfile)
        End If
        If logfile > 0 Then
            FileClose(logfile)
        End If
    End Sub

    Public Sub ec_apply_column_guides(ByRef ec As EditControl)
        Dim guide_columns As String 'options to split up
        Dim split_coll As Collection
        Dim coll_var As Collection
        Dim col_var As String
        Dim col As Short
        Dim actualcol As Short
        Dim coll_object As Object
        Dim colitem() As Utils.ColumnGuideItem
        Dim i As Short

        Try
            ' Expects a comma-separated list of one-based column numbers, for example "80,120". An
            ' empty option leaves the editor's current guides untouched.
            guide_columns = opt.SQL_ColumnGuides.value
            coll_var = New Collection
            If guide_columns <> "" Then
                split_coll = splitup_line_coll(guide_columns, ",", True, False, False, "", False, False, False, False)
                For Each coll_object In split_coll
                    col_var = coll_object
                    If IsNumeric(col_var) Then
                        actualcol = CInt(col_var)
                        ' Only numeric entries above 1 are kept. Text, blanks and values of 1 or
                        ' less are dropped silently.
                        If actualcol > 1 Then
                            coll_var.Add(actualcol)
                        End If
                    End If
                Next coll_object
                ' If no entry survives, the routine returns without changing the existing guides.
                If coll_var.Count = 0 Then
                    Exit Sub
                End If
                ReDim colitem(coll_var.Count - 1)
                For i = 0 To coll_var.Count - 1
                    ' A VB Collection is one-based, hence i + 1 when filling the zero-based array.
                    col = coll_var.Item(i + 1)
                    ' The guide is placed at col - 1 because the control counts columns from zero,
                    ' so "80,120" gives blue guides at 79 and 119.
                    colitem(i) = New Utils.ColumnGuideItem(col - 1, System.Drawing.Color.Blue)
                Next
                ec.ColumnGuideItems = colitem
                ec.ShowColumnGuides = True
            End If
        Catch ex As Exception
            err_msg_simple("ec_apply_column_guides: ", ex.Message, "")
        End Try
    End Sub
    Public Sub ec_load_collapse(ByRef ec As EditControl)
        Dim split_bits As Collection
        ' Each of these command words becomes the start of a foldable block that runs up to the
        ' next semicolon.
        Dim commands_str As String = "select,update,insert,delete,create,drop,grant,alter"
        Dim ecl0 As ConfigLexem
        Dim obj As Object
        Dim command As String
        Dim ecl1 As ConfigLexem
        Dim ecl2 As ConfigLexem
        Dim is_new As Boolean

        split_bits = splitup_line_coll(commands_str, ",", True, False, False, "", False, False, False, False)
        For Each obj In split_bits
            command = CStr(obj)
            ecl1 = Nothing
            ' An existing lexem with the same BeginBlock is updated in place, so calling this
            ' twice does not add duplicate lexems.
            For Each ecl2 In ec.Language.Lexems
                If ecl2.BeginBlock = command Then
                    ecl1 = ecl2
                    Exit For
                End If
            Next
            ' is_new is recorded before ecl1 is replaced, because the sublexems and the Add below
            ' must happen only for lexems created here.
            is_new = ecl1 Is Nothing
            If is_new Then
                ecl1 = New ConfigLexem
            End If
            ecl1.BeginBlock = command
            ecl1.EndBlock = ";"
            ecl1.Type = FormatType.Chars
            ecl1.IsComplex = True
            ' The folded block is shown as the command word followed by "..", for example
            ' "select..".
            ecl1.CollapseName = command & ".."
            ecl1.OnlyLocalSublexems = True
            ecl1.IsCollapsable = True
            ecl1.AllowTriggers = False
            ' A new block gets two sublexems: the command word itself, and a regex that matches a
            ' line break so the block can span lines.
            If is_new Then
                ecl0 = New ConfigLexem
                ecl0.BeginBlock = command
                ecl0.Type = FormatType.Chars
                ecl1.SubLexems.Add(ecl0)
                ecl0 = New ConfigLexem
                ecl0.BeginBlock = "\n"
                ecl0.IsBeginRegex = True
                ecl1.SubLexems.Add(ecl0)
                ec.Language.Lexems.Add(ecl1)
            End If
        Next
        DoEvents()
        ' Called once after all lexems are changed, so the language drops cached lexing results
        ' built before these changes.
        ec.Language.ResetCaches()
    End Sub
    Public Sub init_ec_FontColours(ByRef ec As EditControl, fontType As String, fontSize As Short, Bold As Boolean, db As AQTDatabase)
        Dim fontstyle, fontstyle1, fontstyle2 As Drawing.FontStyle
        Dim snippet_keyword, snippet_number, snippet_comment, snippet_string, snippet_operator, snippet_text, snippet_column, snippet_table As ISnippetFormat
        Dim ecl_keyword As ConfigLexem
        Dim ecl_number As ConfigLexem
        Dim ecl_comment As ConfigLexem
        Dim ecl_string As ConfigLexem
        Dim ecl_operator As ConfigLexem
        Dim ecl_text As ConfigLexem

        Try
            If Bold = True Then
                fontstyle2 = Drawing.FontStyle.Bold
            Else
                fontstyle2 = Drawing.FontStyle.Regular
            End If
            ' The base font takes only the Bold flag, while each snippet format below builds its
            ' own font from that format's bold and italic options.
            ec.Font = New Drawing.Font(fontType, fontSize, fontstyle2)
            Edit_Align_Text(ec)
            ' The column guides are measured against a copy of the editor font, so a guide at
            ' column 80 lines up with the 80th character.
            ec.ColumnGuidesMeasuringFont = New Drawing.Font(ec.Font.Name, ec.Font.Size, ec.Font.Style)
            ec.BackColor = Drawing.Color.White
            ec_set_backcolor(ec, db)
            ' UseTabs is set to the negation of the SQL_UseTabs option.
            ec.UseTabs = Not opt.SQL_UseTabs.item(db)
            ec.AutoIndentMode = CType(opt.SQL_AutoIndent.item(db), AutoIndentMode)
            ' A tab size of 0 is stored as 1, so the control never receives a zero tab width.
            If opt.SQL_TabSize.item(db) = 0 Then
                ec.TabSize = 1
            Else
                ec.TabSize = opt.SQL_TabSize.item(db)
            End If

            ' The eight format blocks below all follow one pattern: look up the named format, set
            ' the fore and back colours from opt, then combine the bold and italic FontStyle flags
            ' with Or.
            snippet_keyword = CType(ec.Language, IFormatManager).Item("KeyWord")
            snippet_keyword.FontColor = opt.SQL_Keyword_ForeColor.item(db)
            CType(snippet_keyword, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Keyword_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Keyword_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Keyword_Italic.item(db))
            snippet_keyword.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_number = CType(ec.Language, IFormatManager).Item("Number")
            snippet_number.FontColor = opt.SQL_Number_ForeColor.item(db)
            CType(snippet_number, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Number_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Number_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Number_Italic.item(db))
            snippet_number.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_comment = CType(ec.Language, IFormatManager).Item("Comment")
            snippet_comment.FontColor = opt.SQL_Comment_ForeColor.item(db)
            CType(snippet_comment, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Comment_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Comment_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Comment_Italic.item(db))
            snippet_comment.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_string = CType(ec.Language, IFormatManager).Item("String")
            snippet_string.FontColor = opt.SQL_String_ForeColor.item(db)
            CType(snippet_string, Interfaces.IBackgroundFormat).BackColor = opt.SQL_String_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_String_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_String_Italic.item(db))
            snippet_string.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_operator = CType(ec.Language, IFormatManager).Item("Operator")
            snippet_operator.FontColor = opt.SQL_Operator_ForeColor.item(db)
            CType(snippet_operator, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Operator_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Operator_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Operator_Italic.item(db))
            snippet_operator.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_text = CType(ec.Language, IFormatManager).Item("Text")
            snippet_text.FontColor = opt.SQL_Text_ForeColor.item(db)
            CType(snippet_text, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Text_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Text_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Text_Italic.item(db))
            snippet_text.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_column = CType(ec.Language, IFormatManager).Item("Column")
            snippet_column.FontColor = opt.SQL_Col_ForeColor.item(db)
            CType(snippet_column, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Col_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Col_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Col_Italic.item(db))
            snippet_column.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            snippet_table = CType(ec.Language, IFormatManager).Item("Table")
            snippet_table.FontColor = opt.SQL_Tab_ForeColor.item(db)
            CType(snippet_table, Interfaces.IBackgroundFormat).BackColor = opt.SQL_Tab_BackColor.item(db)
            fontstyle = font_bold(opt.SQL_Tab_Bold.item(db))
            fontstyle1 = font_italic(opt.SQL_Tab_Italic.item(db))
            snippet_table.Font = New Drawing.Font(fontType, fontSize, fontstyle Or fontstyle1)

            ' The six lexems below have empty begin and end text and serve only to bind the format
            ' names; Column and Table get no lexem in this routine.
            ecl_keyword = New ConfigLexem("", "", FormatType.ControlWord, False)
            ecl_keyword.IsBeginRegex = True
            ecl_keyword.FormatName = "KeyWord"
            ecl_number = New ConfigLexem("", "", FormatType.ControlWord, False)
            ecl_number.IsBeginRegex = True
            ecl_number.FormatName = "Number"
            ecl_comment = New ConfigLexem("", "", FormatType.ControlWord, False)
            ecl_comment.IsBeginRegex = True
            ecl_comment.FormatName = "Comment"
            ecl_string = New ConfigLexem("", "", FormatType.ControlWord, False)
            ecl_string.IsBeginRegex = True
            ecl_string.FormatName = "String"
            ecl_operator = New ConfigLexem("", "", FormatType.ControlWord, False)
            ecl_operator.IsBeginRegex = True
            ecl_operator.FormatName = "Operator"
            ecl_text = New ConfigLexem("", "", FormatType.ControlWord, False)
            ecl_text.IsBeginRegex = True
            ecl_text.FormatName = "Text"
            ec.Language.Lexems.Add(ecl_keyword)
            ec.Language.Lexems.Add(ecl_number)
            ec.Language.Lexems.Add(ecl_comment)
            ec.Language.Lexems.Add(ecl_string)
            ec.Language.Lexems.Add(ecl_operator)
            ec.Language.Lexems.Add(ecl_text)
            ec.Language.ResetCaches()
        Catch ex As Exception
            err_msg_simple("ModUnicode > init_ec_colours: ", ex.Message, "")
        End Try
    End Sub
    Public Function get_query_parms(ByRef instring As String, ByRef np As Short, ByRef pd() As String, ByRef pv_Renamed() As String) As String
        Dim notfinished As Boolean
        Dim p As Integer
        Dim tempstr As String

        tempstr = instring
        np = 0
        ' The loop repeats while any prefix matched in the last pass, and stops at the first line
        ' that begins with none of the four prefixes.
        Do While notfinished = False
            notfinished = True
            If Left(tempstr, 1) = "#" Then
                p = InStr(tempstr, vbLf)
                ' Once np reaches odbc_parms_count, further names are read past but not stored, so
                ' later value lines overwrite the value of the last stored parameter.
                If np < odbc_parms_count Then
                    np = np + 1
                    pd(np) = remove_last_char(Mid(tempstr, 2, p - 2), vbCr)
                End If
                tempstr = Mid(tempstr, p + 1)
                notfinished = False
            End If
            If Left(tempstr, 3) = "--#" Then
                p = InStr(tempstr, vbLf)
                If np < odbc_parms_count Then
                    np = np + 1
                    pd(np) = remove_last_char(Mid(tempstr, 4, p - 4), vbCr)
                End If
                tempstr = Mid(tempstr, p + 1)
                notfinished = False
            End If
            If Left(tempstr, 1) = "@" Then
                p = InStr(tempstr, vbLf)
                ' A value line may be the last line of the text, so a missing line feed is treated
                ' as ending just past the text.
                If p = 0 Then
                    p = Len(tempstr) + 1
                End If
                ' A value line that comes before any name line is consumed but not stored.
                If np > 0 Then
                    pv_Renamed(np) = remove_last_char(Mid(tempstr, 2, p - 2), vbCr)
                End If
                tempstr = Mid(tempstr, p + 1)
                notfinished = False
            End If
            If Left(tempstr, 3) = "--@" Then
                p = InStr(tempstr, vbLf)
                If p = 0 Then
                    p = Len(tempstr) + 1
                End If
                If np > 0 Then
                    pv_Renamed(np) = remove_last_char(Mid(tempstr, 4, p - 4), vbCr)
                End If
                tempstr = Mid(tempstr, p + 1)
                notfinished = False
            End If
        Loop
        get_query_parms = tempstr
    End Function
    Public Sub ec_get_selected_rowcol(ByRef ec As EditControl, ByRef startrow As Integer, ByRef endrow As Integer, ByRef startcol As Integer, ByRef endcol As Integer)
        Dim selection As Utils.ITextRange
        ' With nothing selected, the four output arguments keep whatever values the caller passed
        ' in.
        If ec.SelectedText <> "" Then
            selection = ec.Selection
            If selection Is Nothing Then
                startrow = 0
                startcol = 0
                endrow = 0
                endcol = 0
            Else
                startrow = selection.Top.VirtualLine
                startcol = selection.Top.VirtualColumn
                endrow = selection.Bottom.VirtualLine
                endcol = selection.Bottom.VirtualColumn
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the statement around the caret by scanning for delim forward and backward, and returns
    ''' its bounds in sline, scol, eline and ecol. A line that isaqtcomm accepts counts as a
    ''' statement of its own and as a boundary for the scans. Quote and block-comment state is
    ''' tracked, so delimiters inside literals or comments are ignored.
    ''' </summary>
    Public Sub ec_select_current_stmt(ByRef ec As EditControl, ByRef db As AQTDatabase, delim As String, ByRef stat As ToolStripStatusLabel,
         ByRef sline As Integer, ByRef eline As Integer, ByRef scol As Integer, ByRef ecol As Integer)
        Dim nChar As Integer
        Dim sChar As String
        Dim commstr As String = ""
        Dim lineno As Integer
        Dim strpos As Integer = 0

        Dim in_quoteflag, in_dquoteflag, scan_in_dquote, scan_in_squote, scan_in_comment, in_blockcomment As Boolean

        Dim linepos As Integer
        Dim colstart As Integer
        Dim rowstart As Integer
        Dim retpos As Integer
        Dim linklen As Short
        Dim commline As String

        On Error GoTo err_handler

        in_quoteflag = False
        in_dquoteflag = False
        scan_in_dquote = False
        scan_in_squote = False
        scan_in_comment = False
        in_blockcomment = False

        linepos = 0
        colstart = 0
        rowstart = 0
        retpos = 0
        linklen = 0
        commline = ""

        rowstart = ec.CurrentLine
        colstart = ec.CurrentColumn
        ' The defaults cover the whole document, which is the result when delim is empty.
        sline = 1
        scol = 1
        eline = ec.Lines.Length
        commstr = ec.CurrentLineText
        ecol = Len(commstr) + 1
        ' Lines is indexed from zero, so the last line is Item(Length - 1), while GetLineText
        ' below is called with one-based line numbers.
        commline = ec.Lines.Item(eline - 1)
        ecol = Len(commline) + 1

        ' When the caret sits on such a line, only that line is selected and no delimiter search
        ' is done.
        If isaqtcomm(commstr) Then
            sline = rowstart
            scol = 1
            eline = rowstart
            ecol = Len(commstr) + 1
            Exit Sub
        End If
        If delim = "" Then
            Exit Sub
        End If

        ' Pre-scans the caret line up to the caret to learn whether the caret is inside a quote or
        ' block comment. For example, with the caret after "x = 'ab", in_quoteflag is True, so
        ' both searches start inside a string.
        For nChar = 1 To colstart - 1
            sChar = Mid(commstr, nChar, 1)
            If sChar = "'" Then
                ' A single quote toggles only when outside double quotes and block comments, and a
                ' double quote the same way, so one kind of quote never ends the other.
                If Not in_dquoteflag And Not in_blockcomment Then
                    in_quoteflag = Not in_quoteflag 'only End Quote if in quotes
                End If
            ElseIf sChar = """" Then
                If Not in_quoteflag And Not in_blockcomment Then
                    in_dquoteflag = Not in_dquoteflag 'only End doubleQuote if in quotes
                End If
            ElseIf sChar = "/" Then
                If Mid(commstr, nChar + 1, 1) = "*" And Not in_dquoteflag And Not in_quoteflag Then
                    in_blockcomment = True
                End If
            ElseIf sChar = "*" Then
                If Mid(commstr, nChar + 1, 1) = "/" And Not in_dquoteflag And Not in_quoteflag Then
                    in_blockcomment = False
                End If
            End If

        Next
        ' Both scans start from this same caret state, and scan_for_delim receives these flags
        ' ByRef so it can update them line by line.
        scan_in_dquote = in_dquoteflag
        scan_in_squote = in_quoteflag
        scan_in_comment = in_blockcomment

        ' The forward scan begins at the caret column on the caret line and at column 1 on later
        ' lines.
        For lineno = rowstart To ec.Lines.Length()
            commstr = ec.GetLineText(lineno)
            ' A command line ends the statement, and the end column is set to cover that whole
            ' line.
            If isaqtcomm(commstr) Then
                eline = lineno
                commstr = ec.GetLineText(eline)
                ecol = Len(commstr) + 1
                Exit For
            End If

            If lineno = rowstart Then
                strpos = colstart
            Else
                strpos = 1
            End If

            retpos = scan_for_delim(db, commstr, delim, strpos, True, scan_in_dquote, scan_in_squote,
                            scan_in_comment, linklen)
            If retpos > 0 Then
                eline = lineno
                ' linklen is added to retpos, so the end column moves past the matched delimiter
                ' text.
                ecol = retpos + linklen
                Exit For
            End If
        Next

        If ecol = 0 Then
            eline = ec.Lines.Length
            commstr = ec.GetLineText(eline)
            ecol = Len(commstr)
        End If

        'find start position
        scan_in_dquote = in_dquoteflag
        ' The flags are reset because the forward scan changed them, and the backward scan must
        ' start from the state at the caret.
        scan_in_squote = in_quoteflag
        scan_in_comment = in_blockcomment

        For lineno = rowstart To 1 Step -1
            commstr = ec.GetLineText(lineno)
            If isaqtcomm(commstr) Then
                sline = lineno + 1
                scol = 1
                Exit For
            End If

            If lineno = rowstart Then
                ' On the caret line the backward search starts one column left of the caret; on
                ' earlier lines it starts at the last character.
                strpos = colstart - 1
            Else
                strpos = Len(commstr)
            End If
            retpos = scan_for_delim(db, commstr, delim, strpos, False, scan_in_dquote, scan_in_squote, scan_in_comment, linklen)
            If retpos > 0 Then
                ' A delimiter at the very end of an earlier line starts the statement on the next
                ' line at column 1; otherwise the statement starts one column after the delimiter.
                If retpos = Len(commstr) And lineno <> rowstart Then
                    sline = lineno + 1
                    scol = 1
                Else
                    sline = lineno
                    scol = retpos + 1
                End If
                Exit For
            End If
        Next
        Exit Sub
err_handler:
        ' Any runtime error is shown in the status label, and the output bounds keep whatever they
        ' held when the error occurred.
        stat.Text = "Error getting text " & [Err].Description
    End Sub
    Public Sub sv_set_colors(ByRef sv As String, ByRef svTokenInfo As String, ByRef svToken As Integer, ByRef regkey As String)
    End Sub
    Public Function unused_Get_Setting_Long(ByRef mainkey As String, ByRef key As String, ByRef defaultval As Integer) As Integer
    End Function
    Public Function unused_Save_Setting_Long(ByRef mainkey As String, ByRef key As String, ByRef vnum As Integer) As Short
    End Function
    ''' <summary>
    ''' Returns the bounds of the selection when one exists, or else the caret position as both
    ''' start and end.
    ''' </summary>
    Public Sub ec_get_line_col_pos(ByRef ec As EditControl, ByRef start_lineno As Integer, ByRef end_lineno As Integer, ByRef start_pos As Integer, ByRef end_pos As Integer)
        Dim selection As Utils.ITextRange
        Dim rowstart As Integer = 0
        Dim colstart As Integer
        Dim rowend As Integer = 0
        Dim colend As Integer

        rowstart = 0
        colstart = 0
        rowend = 0
        colend = 0

        selection = ec.Selection
        If selection IsNot Nothing Then
            start_lineno = selection.Top.VirtualLine
            end_lineno = selection.Bottom.VirtualLine
            start_pos = selection.Top.VirtualColumn
            end_pos = selection.Bottom.VirtualColumn
        Else
            start_lineno = ec.CurrentLine
            end_lineno = ec.CurrentLine
            start_pos = ec.CurrentColumn
            end_pos = ec.CurrentColumn
        End If

    End Sub
    Public Sub ec_copy_file(ByRef ec As EditControl, ByRef dlg As FileDialog)
        On Error GoTo err_handler

        ' Saving is only allowed when regtype is "R" or "X"; otherwise the unreg message is shown.
        If regtype <> "R" And regtype <> "X" Then
            MsgBox(unreg)
            Exit Sub
        End If

        ' msgfilename persists between calls, so the dialog reopens with the last name used, or
        ' with output.txt in the query folder the first time.
        If Len(msgfilename) = 0 Then
            msgfilename = opt.querydir.value & "\" & "output.txt"
        End If

        dlg.Filter = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|SQL Files (*.sql)|*.sql"
        dlg.FileName = msgfilename
        ' FilterIndex counts from 1, so 2 preselects the Text Files filter.
        dlg.FilterIndex = 2
        If dlg.ShowDialog = DialogResult.OK Then
        Else
            Exit Sub
        End If
        msgfilename = dlg.FileName

        ' The confirmation appears only when query_save returns True.
        If query_save(msgfilename, "", ec.Text, False, True, False, False) = True Then
            MsgBox("Text saved to file " & msgfilename)
        End If

        Exit Sub
err_handler:
        ' Error number 32755 ends the routine without a message; every other error is shown.
        If [Err].Number <> 32755 Then
            MsgBox("Saved failed." & vbCrLf & [Err].Description)
        End If
    End Sub


    ''' <summary>
    ''' Builds an Oracle unistr literal from s. Characters with codes 1 to 254 are copied as they
    ''' are, and all others become a backslash plus at least four hex digits. For example "a€" gives
    ''' unistr('a\20AC').
    ''' </summary>
    Public Function unicode_oracle_unistr(ByRef s As String) As String
        Dim res As String
        Dim cnt As Integer
        Dim hexval As String

        res = "unistr('"
        For cnt = 1 To Len(s)
            Temp = AscW(Mid(s, cnt, 1))
            If Temp > 0 And Temp < 255 Then
                'ascii character
                res = res & Mid(s, cnt, 1)
            Else
                ' Hex gives no leading zeros, so shorter values are padded to four digits, for
                ' example 255 becomes \00FF.
                hexval = Hex(CInt(Temp))
                If Len(hexval) < 4 Then
                    hexval = New String("0"c, 4 - Len(hexval)) & hexval
                End If
                res = res & "\" & hexval
            End If
        Next
        unicode_oracle_unistr = res & "')"
    End Function
    ''' <summary>
    ''' Turns every character, ASCII included, into a to_unichar call with its code, so "a" gives
    ''' to_unichar(97). The pieces are joined through concat with " || ".
    ''' </summary>
    Public Function unicode_sybase_to_unichar(ByRef s As String) As String
        Dim cnt As Integer
        Dim resstring As String
        Dim unichar As Integer

        resstring = ""
        For cnt = 1 To Len(s)
            unichar = AscW(Mid(s, cnt, 1))
            resstring = concat(resstring, "to_unichar(" & unichar & ")", " || ")
        Next
        Return resstring
    End Function

    '-------------------------------------------------
    'Replace unicode strings embedded as '...' literals
    'by parameter markers. Leave others alone.
    '-------------------------------------------------
    Public Function unicode_sql_reformat(ByVal s As String) As String
        ' Replaces each quoted literal that holds a character above 255 with a "?" marker and
        ' stores its text, in order, in words and then sql_parms_value. For example "values
        ' ('Ab€', 'x')" becomes "values (?, 'x')", with words(1) = "Ab€". The stored text is the
        ' raw text between the quotes, so doubled quotes stay doubled.
        Dim spos As Integer
        Dim pos_2nd_quote As Integer
        Dim sval As String
        Dim cnt As Integer

        spos = 1
        ' words_count is global and reset here, so each call replaces the parameters found by any
        ' earlier call.
        words_count = 0
        Do While spos <> 0
            '-------------------------------------------------
            'can't call function call inside a literal
            'so eliminate all the literal strings first
            '-------------------------------------------------
            spos = FindStringOutsideComments(s, spos, "'")

            If spos = 0 Then
                Exit Do
            End If
            ' A quote followed by another quote is an escaped quote, so the inner loop skips such
            ' pairs when looking for the closing quote.
            pos_2nd_quote = InStr(spos + 1, s, "'") 'find ending quote
            Do While True
                If pos_2nd_quote = 0 Then
                    Exit Do
                End If
                If Mid(s, pos_2nd_quote + 1, 1) <> "'" Then
                    Exit Do
                End If
                pos_2nd_quote = InStr(pos_2nd_quote + 2, s, "'") 'find ending quote
            Loop
            ' An unterminated literal stops the scan, and any text after it is left as it is.
            If pos_2nd_quote = 0 Then
                Exit Do
            End If
            sval = Mid(s, spos + 1, pos_2nd_quote - spos - 1)
            If is_unicode(sval, 100) Then
                ' After the replacement spos stays on the "?", and the next search moves forward
                ' from there to the next quote.
                s = Left(s, spos - 1) + "?" + Mid(s, pos_2nd_quote + 1)
                words_count = words_count + 1
                words(words_count) = sval
            Else
                spos = spos + 1
            End If
        Loop
        ' The parameter arrays are grown only when more values were found than odbc_parms_count
        ' currently allows.
        If words_count > odbc_parms_count Then
            resize_parms(words_count)
        End If
        For cnt = 1 To words_count
            sql_parms_value(cnt) = words(cnt)
        Next cnt
        Return s
    End Function
    ''' <summary>
    ''' Uses the same literal scan as unicode_sql_reformat but replaces each literal with an
    ''' expression. With dbtype "O" the expression is a unistr(...) call, and with "E" it is a chain
    ''' of to_unichar calls.
    ''' </summary>
    Public Function unicode_oracle_reformat(ByVal s As String, ByRef dbtype As String) As String
        Dim spos, pos_2nd_quote As Integer
        Dim sval As String
        Dim res As String

        res = ""
        spos = 1
        Do While spos <> 0
            'can't call function call inside a literal
            'so eliminate all the literal strings first
            spos = FindStringOutsideComments(s, spos, "'")

            If spos = 0 Then
                Exit Do
            End If
            pos_2nd_quote = InStr(spos + 1, s, "'") 'find ending quote
            Do While True
                If pos_2nd_quote = 0 Then
                    Exit Do
                End If
                If Mid(s, pos_2nd_quote + 1, 1) <> "'" Then
                    Exit Do
                End If
                pos_2nd_quote = InStr(pos_2nd_quote + 2, s, "'") 'find ending quote
            Loop
            If pos_2nd_quote = 0 Then
                Exit Do
            End If
            sval = Mid(s, spos + 1, pos_2nd_quote - spos - 1)
            If is_unicode(sval) Then
                Select Case dbtype
                    Case "O"
                        res = unicode_oracle_unistr(sval)
                    Case "E"
                        res = unicode_sybase_to_unichar(sval)
                End Select
                s = Left(s, spos - 1) + res + Mid(s, pos_2nd_quote + 1)
                ' spos moves past the inserted expression, so the quotes inside unistr('...') are
                ' not scanned again.
                spos = spos + Len(res)
            Else
                spos = spos + 1
            End If
        Loop
        unicode_oracle_reformat = s
    End Function
    Public Function unicode_sybaseASA_reformat(ByVal s As String, ByRef gotparms As Boolean) As String
        ' Conversion happens only when the statement has no "?" anywhere. gotparms is then set to
        ' True even when no literal was replaced, and it is left untouched otherwise.
        If InStr(s, "?") = 0 Then
            s = unicode_sql_reformat(s)
            gotparms = True
        End If
        unicode_sybaseASA_reformat = s
    End Function

    ''' <summary>
    ''' Adds an N prefix to each literal that holds a character above 255 and has no N before it.
    ''' For example "select 'a€'" becomes "select N'a€'".
    ''' </summary>
    Public Function unicode_sqlserver_reformat(ByVal s As String) As String
        Dim spos As Integer
        Dim pos_2nd_quote As Integer
        Dim sval As String

        spos = 1
        Do While spos <> 0
            'can't call function call inside a literal
            'so eliminate all the literal strings first
            spos = FindStringOutsideComments(s, spos, "'")

            If spos = 0 Then
                Exit Do
            End If
            pos_2nd_quote = InStr(spos + 1, s, "'") 'find ending quote
            Do While True
                If pos_2nd_quote = 0 Then
                    Exit Do
                End If
                If Mid(s, pos_2nd_quote + 1, 1) <> "'" Then
                    Exit Do
                End If
                pos_2nd_quote = InStr(pos_2nd_quote + 2, s, "'") 'find ending quote
            Loop
            If pos_2nd_quote = 0 Then
                Exit Do
            End If
            sval = Mid(s, spos + 1, pos_2nd_quote - spos - 1)
            If is_unicode(sval, 100) AndAlso (spos = 1 OrElse Mid(s, spos - 1, 1) <> "N") Then
                s = Left(s, spos - 1) + "N" + Mid(s, spos)
                ' Inserting "N" shifts the text right by one, so pos_2nd_quote + 2 lands just
                ' after the closing quote. In the example the closing quote moves from 11 to 12
                ' and the scan resumes at 13.
                spos = pos_2nd_quote + 2
            Else
                spos = pos_2nd_quote + 1
            End If
        Loop
        unicode_sqlserver_reformat = s
    End Function

    Public Function FindStringOutsideComments(ByVal s As String, ByVal startpos As String, ByVal searchstring As String) As Integer
        Dim res As Integer
        Dim commentstart As Integer
        Dim commentend As Integer

        Do While True
            ' CompareMethod.Text makes the search case-insensitive.
            res = InStr(startpos, s, searchstring, CompareMethod.Text)
            If res = 0 Then
                FindStringOutsideComments = 0
                Exit Function
            End If
            commentstart = InStr(startpos, s, "/*", CompareMethod.Text)
            If commentstart > 0 And commentstart < res Then
                commentend = InStr(commentstart, s, "*/")
                If commentend = 0 Then
                    FindStringOutsideComments = 0
                    Exit Function
                End If
                startpos = commentend + 1
            Else
                ' A "--" before the match skips to the next line feed, so a line comment on the
                ' last line without a line feed also gives 0.
                commentstart = InStr(startpos, s, "--", CompareMethod.Text)
                If commentstart > 0 And commentstart < res Then
                    commentend = InStr(commentstart, s, vbLf)
                    If commentend = 0 Then
                        FindStringOutsideComments = 0
                        Exit Function
                    End If
                    startpos = commentend + 1
                Else
                    Exit Do
                End If
            End If
        Loop
        FindStringOutsideComments = res
    End Function

    Public Function format_html_unicode(ByRef s As String) As String
        Dim res As String
        Dim chunicode As Integer
        Dim cnt As Integer

        res = ""

        ' When any character is above 255, every character, ASCII included, becomes a decimal &#N;
        ' entity, so "a€" gives "&#97;&#8364;". Otherwise s is returned as is.
        If is_unicode(s) Then
            For cnt = 1 To Len(s)
                chunicode = AscW(Mid(s, cnt, 1))
                ' A surrogate pair is combined into one code point and its low half is skipped, so
                ' U+1F600 gives one entity, &#128512;.
                If Char.IsSurrogatePair(s, cnt - 1) Then chunicode = Char.ConvertToUtf32(s, cnt - 1) : cnt = cnt + 1
                ' A negative code is shifted by 65536 into the unsigned range before it is
                ' formatted.
                If chunicode < 0 Then
                    chunicode = chunicode + 65536
                End If
                res = res & "&#" & VB6.Format(chunicode) & ";"
            Next cnt
        Else
            res = s
        End If
        Return res
    End Function

    '--------------------------------------------------------------
    'String data to bytes (byte buffer)
    '--------------------------------------------------------------
    Public Sub StringByteW(ByRef Data As String, ByRef ByteLen As Integer, ByRef return_buffer() As Byte)
        Dim ZeroDivisionFlipBytes As Short
        Dim ZeroDivisionNonFlip As Short
        Dim ZeroCharCodeNum As Double
        Dim Rspl As Integer
        Dim dataLen As Integer

        dataLen = Len(Data)
        ' At most ByteLen / 2 characters are written, because each character takes two bytes.
        If dataLen > ByteLen / 2.0# Then
            dataLen = ByteLen / 2.0#
        End If

        For Rspl = 0 To dataLen - 1
            ZeroCharCodeNum = AscW(Mid(Data, Rspl + 1, 1))
            Temp = Hex(AscW(Mid(Data, Rspl + 1, 1)))
            ZeroDivisionFlipBytes = Int(ZeroCharCodeNum / 256)
            ZeroDivisionNonFlip = ZeroCharCodeNum Mod 256
            'If character > 32767 then it becomes negative
            If ZeroCharCodeNum < 0 Then
                If ZeroDivisionFlipBytes <> 0 Then ZeroDivisionFlipBytes = ZeroDivisionFlipBytes + 256
                If ZeroDivisionNonFlip <> 0 Then ZeroDivisionNonFlip = ZeroDivisionNonFlip + 256
            End If
            ' Each character is stored low byte first at even indexes, so "A€" gives bytes 41 00
            ' AC 20.
            return_buffer(Rspl * 2 + 1) = ZeroDivisionFlipBytes
            return_buffer(Rspl * 2) = ZeroDivisionNonFlip
        Next
        ' Bytes from dataLen * 2 up to and including index ByteLen are zeroed, so return_buffer
        ' must have at least ByteLen + 1 elements.
        For Rspl = dataLen * 2 To ByteLen
            return_buffer(Rspl) = 0
        Next Rspl
    End Sub
    ''' <summary>
    ''' Rebuilds Data from ByteLen bytes read as pairs at indexes 1 and 2, 3 and 4, and so on, with
    ''' the low byte first. For example bytes(1..4) = 41 00 AC 20 give "A€".
    ''' </summary>
    Public Sub ByteStringW(ByRef input_buffer() As Byte, ByRef ByteLen As Integer, ByRef Data As String)
        Dim Rspl As Integer

        Data = Space(ByteLen / 2.0#)
        For Rspl = 1 To ByteLen Step 2
            Mid(Data, (Rspl + 1) / 2.0#, 1) = ChrW(input_buffer(Rspl + 1) * 256 + input_buffer(Rspl))
        Next Rspl
    End Sub

    ''' <summary>
    ''' Treats each two characters of s as the low and high byte of one UTF-16 code, using Asc of
    ''' each character, so "A" followed by Chr(0) gives "A".
    ''' </summary>
    Public Function unicode_to_string(ByRef s As String) As String
        Dim Rspl As Integer
        Dim BytesData As Short
        Dim OtherBytes As Short
        Dim ZeroCharCodeNum As Double
        Dim l As Integer
        Dim res As String

        l = Len(s)
        res = New String(" "c, l / 2.0#)
        ' Integer division limits the loop to whole pairs, so the last character of an odd-length
        ' input is not read.
        For Rspl = 0 To (l \ 2) - 1
            BytesData = Asc(Mid(s, (Rspl * 2) + 2, 1))
            OtherBytes = Asc(Mid(s, (Rspl * 2) + 1, 1))
            ZeroCharCodeNum = BytesData * 256 + OtherBytes
            Mid(res, Rspl + 1) = ChrW(ZeroCharCodeNum)
        Next Rspl
        unicode_to_string = res
    End Function
    ''' <summary>
    ''' Returns True as soon as one of the first maxlen characters has a code above 255 or below
    ''' zero. For example "café" is False, because é is 233, and "a€" is True. A wide character
    ''' after position maxlen is not detected.
    ''' </summary>
    Public Function is_unicode(ByRef s As String, Optional ByRef maxlen As Integer = 100) As Boolean
        Dim l As Integer
        Dim cnt As Integer
        Dim chnum As Integer

        l = Len(s)
        If l > maxlen Then
            l = maxlen
        End If
        For cnt = 1 To l
            chnum = AscW(Mid(s, cnt, 1))
            If chnum > 255 Or chnum < 0 Then
                Return True
            End If

        Next cnt
        Return False
    End Function
    ''' <summary>
    ''' Unlike the reformat routines, this pairs quotes in plain order and ignores comments and
    ''' doubled quotes. It returns False when no such literal is found.
    ''' </summary>
    Public Function has_unicode_strings(ByRef s As String) As Boolean
        Dim pos1, pos2 As Integer
        Dim checkstring As String

        has_unicode_strings = False
        pos1 = 1
        Do While pos1 <> 0
            pos1 = InStr(pos1, s, "'")
            If pos1 = 0 Then
                Exit Do
            End If
            pos2 = InStr(pos1 + 1, s, "'")
            If pos2 = 0 Then
                Exit Do
            End If
            'could be non unicode string i.e. 'hello'. Won't care
            'about that case, but will handle a case like 'nice' || 'chars'
            ' || ' ' || ' '...etc
            checkstring = Mid(s, pos1 + 1, pos2 - pos1 - 1)
            If is_unicode(checkstring, 100) Then
                Return True
            End If
            pos1 = pos2 + 1
        Loop
    End Function
    ''' <summary>
    ''' Gives two lines: the hex code of each character followed by a space, then each character
    ''' followed by a space.
    ''' </summary>
    Public Function hexdump(ByRef s As String) As String
        Dim cnt As Short
        Dim hexs As String

        Try
            hexs = ""
            For cnt = 1 To Len(s)
                hexs = hexs & Hex(AscW(Mid(s, cnt, 1))) & " "
            Next
            hexs = hexs & vbCrLf
            For cnt = 1 To Len(s)
                hexs = hexs & Mid(s, cnt, 1) & " "
            Next
        Catch ex As Exception
            ' Any exception, including overflow of the Short counter for input longer than 32767
            ' characters, gives an empty string.
            hexs = ""
        End Try
        hexdump = hexs
    End Function

    ''' <summary>
    ''' The colour option is looked up for db, which may be Nothing, and wrapped in a BrushInfo for
    ''' the control's background.
    ''' </summary>
    Public Sub ec_set_backcolor(ec As EditControl, Optional db As AQTDatabase = Nothing)
        ec.BackgroundColor = New BrushInfo(opt.SQL_BackColor(db))
    End Sub
    ''' <summary>
    ''' Both the highlight switch and its colour come from global option values.
    ''' </summary>
    Public Sub ec_set_currentlinecolor(ec As EditControl, Optional db As AQTDatabase = Nothing)
        ec.HighlightCurrentLine = opt.SQL_Highlight_CurrentLine.value
        ec.CurrentLineHighlightColor = opt.SQL_Highlight_CurrentLine_Colour.value
    End Sub

End Module
