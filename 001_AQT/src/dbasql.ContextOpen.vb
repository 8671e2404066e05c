Imports System.ComponentModel
Imports System.Text.RegularExpressions

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

    Private Sub EditControl_ContextChoiceBeforeOpen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim PosInError As Int32 = 0
        Dim lastchar As String
        Dim last_lexem As Syncfusion.Windows.Forms.Edit.Interfaces.ILexem

        'this is called when characters are typed in
        Try
            ' if a note is being displayed, the cursor is either in the middle of the line
            ' or the note would not be displayed, so safe to clear here
            If statsql.Text.StartsWith("Note") Then statsql.Text = ""
            ' A manual open goes on only for Schema; other types keep what the caller set.
            If doing_manual_context_open Then
                If ContextType <> ShowContextType.Schema Then
                    Exit Sub
                End If
            Else
                ' if option for user does not want to display a dropdown when typing
                If Not opt.Intellisense_ShowColumns.value And Not opt.Intellisense_ShowTables.value And Not opt.Intellisense_ShowVals(db) Then
                    ' With all three dropdown options off, the list is cancelled outright.
                    e.Cancel = True
                    Exit Sub
                End If
                PosInError = 1
                'if we are here due to common code calling the manual context open
                If ContextUserList.Length > 0 Then Exit Sub

            End If

            ' PosInError records the stage reached and is reported by the handler below.
            PosInError = 4
            Dim surroundingtext As String = ""
            Dim pos1 As Integer = 0
            If ec.GetRealCursorPosition.Line < 2 Then
                pos1 = ec.GetRealCursorPosition.Offset
                PosInError = 5
            Else
                pos1 = ec.GetRealCursorPosition.Offset - (ec.GetRealCursorPosition.Line - 1)
                PosInError = 6
            End If

            If ec.CurrentPosition.X < 2 Then
                lastchar = ""
            Else
                ' X is used as 1-based, so column 5 reads index 3, the character just left of the
                ' cursor; below column 2 there is no such character.
                lastchar = ec.CurrentLineText.Substring(ec.CurrentPosition.X - 2, 1)
            End If

            PosInError = 7

            Dim fulltext As String
            ' seemed with version 3.X, can do: Dim lex as lexem = ec.envir.parser.postcursorLexer.currentlexem
            ' but then getting all the lexems has a problem when there is unfinished token eg string
            ' so instead we get the text up to the cursor and work with that
            fulltext = ec.Text


            ' With keywords-on-tab off, a tab never opens a list.
            If lastchar = vbTab Then
                'the preceding char isn't a char from under(user select) tab completion
                'if it's the only context char 
                ' and short choice list isn't valid would have popped up automatically
                ' ie. if there was suitable objects
                If opt.Intellisense_ShowKeywordsOnTab.value = False Then
                    ContextType = ShowContextType.None
                    Exit Sub
                End If

            End If

            Dim startPos As Integer = 0
            ' The previous word is taken from the whole text at pos1, before fulltext is cut at
            ' the cursor below.
            surroundingtext = AQTUcase(prevword(fulltext, pos1, startPos, True).Trim, True)

            PosInError = 8
            ' An out-of-range pos1 leaves fulltext empty, which exits at the next check.
            If pos1 >= 0 And pos1 <= ec.Text.Length Then
                fulltext = ec.Text.Substring(0, pos1)
            Else
                fulltext = ""
            End If

            PosInError = 9
            If fulltext.Length < 1 Then
                Exit Sub
            End If

            EnquoteName = False

            ' A space after a trailing comma counts as the comma, so "a, " still offers columns.
            If lastchar = " " And strRight(surroundingtext, 1) = "," Then
                lastchar = ","
            End If

            PosInError = 10
            ' Anything that is not an ILexem becomes Nothing and is treated as no lexem.
            last_lexem = IIf(TypeOf ec.ContextChoiceController.LexemBeforeDropper Is Syncfusion.Windows.Forms.Edit.Interfaces.ILexem, ec.ContextChoiceController.LexemBeforeDropper, Nothing)
            If last_lexem Is Nothing Then
                ContextType = ShowContextType.None 'no lexem, so don't give selection options
                If lastchar = vbTab Then
                    'if this char is a tab, then, even if there is nothing
                    ' before the tab, give the KW list, if selected as such
                    If opt.Intellisense_ShowKeywordsOnTab.value = True Then
                        ContextType = ShowContextType.Keyword
                    End If
                    Exit Sub
                End If

                'no lexem, so don't give selection options
                ' unless this is the very 1st char, or you hit tab
                'display list of keywords
                If ec.Text.Trim = "" Then
                    ContextType = ShowContextType.BlankSQL
                End If
                Exit Sub

            End If

            If lastchar = "," Then
                Dim currentkeyword As String = AQTUcase(GetKeyWord(fulltext, pos1), True)
                If currentkeyword = "SELECT" Then
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "BY" Then
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "SET" Then
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "FROM" Then
                    ContextType = ShowContextType.Schema

                ElseIf currentkeyword = "INTO" Then
                    ' A comma under INTO gives columns (the insert column list), while a space
                    ' after INTO gives schemas.
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "ORDER BY" Then
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "GROUP BY" Then
                    ContextType = ShowContextType.Column
                Else
                    ContextType = ShowContextType.None
                End If
                Exit Sub
            End If

            PosInError = 11
            If lastchar = "(" Then
                'need to display the function dialog
                Dim currentkeyword As String = AQTUcase(GetKeyWord(fulltext, pos1), True)
                If currentkeyword = "SELECT" Then
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "WHERE" Then
                    ContextType = ShowContextType.WhereDialog
                ElseIf currentkeyword = "AND" Then
                    ContextType = ShowContextType.WhereDialog
                ElseIf currentkeyword = "INTO" Then
                    ContextType = ShowContextType.Column
                ElseIf currentkeyword = "OR" Then
                    ContextType = ShowContextType.WhereDialog
                Else
                    ContextType = ShowContextType.None
                End If
                Exit Sub
            End If

            PosInError = 12
            ' Here the word right before the cursor decides, not the nearest keyword, so only a
            ' space directly after one of these words opens a list.
            If lastchar = " " Then
                'the preceding char is a character from under(user select) tab completion
                'so need to provide logical completion
                Select Case surroundingtext
                    Case "SELECT" : ContextType = ShowContextType.Column
                    Case "BY" : ContextType = ShowContextType.Column
                    Case "SET" : ContextType = ShowContextType.Column
                    Case "WHERE" : ContextType = ShowContextType.WhereDialog
                    Case "ON" : ContextType = ShowContextType.WhereDialog
                    Case "FROM" : ContextType = ShowContextType.Schema
                    Case "AND" : ContextType = ShowContextType.WhereDialog
                    Case "OR" : ContextType = ShowContextType.WhereDialog
                    Case "UPDATE" : ContextType = ShowContextType.Schema
                    Case "INTO" : ContextType = ShowContextType.Schema
                    Case "JOIN" : ContextType = ShowContextType.Schema
                    Case Else
                        ContextType = ShowContextType.None
                End Select
                Exit Sub
            End If

            PosInError = 13
            ' After FROM, UPDATE, INTO or JOIN a dot qualifies a table name; anywhere else it is
            ' read as alias.column.
            If lastchar = "." Then
                'the only char which must give table alias completion
                Dim currentkeyword As String = AQTUcase(GetKeyWord(fulltext, pos1), True)
                If currentkeyword = "FROM" Then
                    ContextType = ShowContextType.Table
                ElseIf currentkeyword = "UPDATE" Then
                    ContextType = ShowContextType.Table
                ElseIf currentkeyword = "INTO" Then
                    ContextType = ShowContextType.Table
                ElseIf currentkeyword = "JOIN" Then
                    ContextType = ShowContextType.Table
                Else
                    ContextType = ShowContextType.AliasCol
                End If
                Exit Sub
            End If

            PosInError = 14
            If Not db Is Nothing Then
                ' With system naming on DB2/400, "/" is handled the same way as "." above.
                If lastchar = "/" And opt.as400_sys_naming_convention.value And db.dbms_name = "DB2/400" Then
                    Dim currentkeyword As String = AQTUcase(GetKeyWord(fulltext, pos1), True)
                    If currentkeyword = "FROM" Then
                        ContextType = ShowContextType.Table
                    ElseIf currentkeyword = "UPDATE" Then
                        ContextType = ShowContextType.Table
                    ElseIf currentkeyword = "INTO" Then
                        ContextType = ShowContextType.Table
                    ElseIf currentkeyword = "JOIN" Then
                        ContextType = ShowContextType.Table
                    Else
                        ContextType = ShowContextType.AliasCol
                    End If
                    Exit Sub
                End If
            End If

            PosInError = 15
            ' Only WHERE sets a value list; under any other keyword ContextType is left as it was.
            If lastchar = "=" Then
                Dim id As String
                Select Case AQTUcase(GetKeyWord(fulltext, pos1), True)
                    Case "WHERE"
                        ContextType = ShowContextType.Vals
                        id = ShortCutName(menintvals)
                        ' The "Note" prefix is what the check at the top of this handler clears on
                        ' the next keystroke.
                        If id <> "" Then statsql.Text = "Note: hit " & id & " to get a dropdown list of values"
                End Select
                Exit Sub
            End If

            ' With the keyword option off, ContextType keeps its previous value.
            If opt.Intellisense_ShowKeywordsOnTab.value = True Then
                ContextType = ShowContextType.Keyword
            End If
            PosInError = 16

        Catch ex As Exception

            ' Errors are shown only when ralmevel is set; otherwise they are swallowed and the
            ' list shows what it can.
            If ralmevel Then
                err_msg_simple("EditControl_ContextChoiceBeforeOpen error line: " & PosInError.ToString, ex.Message, "")
            End If
            Exit Sub
            '            else context menu will display with what it can, so ignore the error
        End Try

        Exit Sub

    End Sub

    Private Sub EditControl_ContextChoiceOpen(ByVal controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController)

        On Error GoTo Inline_Error

        ' prevContextType records which list was last opened.
        prevContextType = ContextType
        Select Case ContextType
            Case ShowContextType.Column
                ShowContextColumn(controller)
            Case ShowContextType.AliasCol 'alias completion
                ShowAliascolumnFunctionlist(controller)

            Case ShowContextType.Keyword
                ShowContextKeyword(controller)
            Case ShowContextType.Schema
                ShowContextSchema(controller)

            Case ShowContextType.WhereDialog
                ShowWhereDialog(controller)

            Case ShowContextType.Table
                ShowContextTable(controller)
            Case ShowContextType.Vals
                ShowContextVals(controller)
            Case ShowContextType.BlankSQL
                ShowContextBlankSQL(controller)

            Case ShowContextType.From
                ShowContextFrom(controller)
        End Select

        Dim backItem As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceItem

        Dim enumerator As IEnumerator
        ' Every item is coloured after the list has been filled above.
        enumerator = ec.ContextChoiceController.Items.GetEnumerator
        While enumerator.MoveNext
            backItem = enumerator.Current
            backItem.BackColor = System.Drawing.Color.LightSkyBlue
        End While

        ' The enumerator is disposed when it supports it, as For Each would do.
        If TypeOf enumerator Is IDisposable Then
            DirectCast(enumerator, IDisposable).Dispose()
        End If

        Exit Sub

Inline_Error:
        err_msg_simple("EditControl_ContextChoiceOpen", Err.Description, "")
        Exit Sub
    End Sub

    Private Function GetKeyWord(ByVal txt As String, ByVal pos As Integer) As String

        Dim tmp_kw As String = ""
        Dim isubpos As Integer = 0

        Dim kwpos As Integer
        Dim myarr(10) As String
        Dim i, matchpos As Integer

        On Error GoTo inline_error

        tmp_kw = txt.ToUpper
        tmp_kw = tmp_kw.Replace(vbLf, " ")
        tmp_kw = tmp_kw.Replace(vbTab, " ")
        ' Padding with spaces lets a keyword at the very start or end still match as a whole word;
        ' newlines and tabs were turned into spaces first.
        tmp_kw = " " & tmp_kw & " "
        myarr(1) = " SELECT "
        myarr(2) = " ORDER BY "
        myarr(3) = " GROUP BY "
        myarr(4) = " SET "
        myarr(5) = " WHERE "
        myarr(6) = " FROM "
        myarr(7) = " UPDATE "
        myarr(8) = " INTO "
        myarr(9) = " ON "
        myarr(10) = " JOIN "

        i = 1

        Do
            ' InStrRev finds only the last occurrence of each keyword; callers pass text already
            ' cut at the cursor, so that occurrence is the one that counts.
            matchpos = InStrRev(tmp_kw, myarr(i))
            'match must be: before the pos we are checking for, must be greater than any previous match
            If matchpos <= pos And matchpos <> 0 And matchpos >= isubpos Then
                isubpos = matchpos + myarr(i).Length
                kwpos = i
            End If
            i += 1
        Loop While i <= 10

        ' kwpos stays 0 when no keyword precedes pos.
        If kwpos = 0 Then
            Return ""
        Else
            Return myarr(kwpos).ToString.Trim
        End If

' Reached only on error, since the normal path returns above; the function then returns Nothing.
inline_error:
        err_msg_simple("GetKeyWord", Err.Description, "")
        Exit Function

    End Function

    Private Function GetPreviousWord(ByVal txt As String, ByVal pos As Integer) As String
        Dim tmp, tmp_kw As String
        Dim nextpos As Integer
        Dim lenwordtorefresh As Integer

        Try
            ' The leading space shifts every index by one relative to txt.
            tmp_kw = " " & txt.ToUpper()

            nextpos = findb(tmp_kw, pos - 1, -1, True, True, False)
            lenwordtorefresh = pos - nextpos
            ' A -1 from findb gives an empty word.
            If nextpos <> -1 Then
                tmp = tmp_kw.Substring(nextpos, lenwordtorefresh + 1)
            Else
                tmp = ""
            End If
            GetPreviousWord = tmp.Trim

        Catch ex As Exception
            err_msg_simple("GetPreviousWord", Err.Description, "")
            Return ""
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the configLexem matching parameter. Handle default value if a config
    ''' for a string is not defined in config
    ''' </summary>
    ''' <param name="lexemStart">Start of a lexem </param>
    ''' <returns>
    ''' Config for the lexem, default to string lexem is a string lexem config
    ''' is not found
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    '     gets default colour for preprocessor lexems if not defined in config
    Private Function GetConfigLexem(ByVal container As Syncfusion.Windows.Forms.Edit.Interfaces.IConfigLexem, _
                                    ByVal lexemStart As String) As Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem
        Dim tmpConfigLexem As Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem
        Dim configLexem As Syncfusion.Windows.Forms.Edit.Interfaces.IConfigLexem
        Dim format As Syncfusion.Windows.Forms.Edit.Interfaces.ISnippetFormat

        Try
            tmpConfigLexem = Nothing
            ' Regex sub-lexems match through IsEqualToBegin; the rest compare BeginBlock to
            ' lexemStart without regard to case.
            For Each configLexem In container.SubLexems
                If configLexem.IsBeginRegex Then
                    If configLexem.IsEqualToBegin(lexemStart) Then
                        tmpConfigLexem = DirectCast(configLexem, Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem)
                        Exit For
                    End If
                Else
                    If StrComp(configLexem.BeginBlock, lexemStart, CompareMethod.Text) = 0 Then
                        tmpConfigLexem = DirectCast(configLexem, Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem)
                        Exit For
                    End If
                End If
            Next
            ' When no sub-lexem matches, a highlighting format and lexem are created for
            ' lexemStart.
            If tmpConfigLexem Is Nothing Then
                format = ec.Language.Add("PreprocessorKeyword")
                format.FontColor = Color.DarkSlateGray
                ' The font follows the SQL font settings, bold or regular.
                If sql_fontbold = True Then
                    format.Font = New System.Drawing.Font(sql_fontname, sql_fontsize, System.Drawing.FontStyle.Bold)
                Else
                    format.Font = New System.Drawing.Font(sql_fontname, sql_fontsize, System.Drawing.FontStyle.Regular)
                End If

                ' The lexem runs from lexemStart to the end of the line, with no end marker.
                tmpConfigLexem = New Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem(lexemStart, "", Syncfusion.Windows.Forms.Edit.Enums.FormatType.CommentLineToEndOfLine, False)
                tmpConfigLexem.FormatName = "PreprocessorKeyword"
                ' Adding the lexem to the container lets later calls find it instead of creating
                ' another.
                container.SubLexems.Add(tmpConfigLexem)
                tmpConfigLexem.ParentConfig = container
            End If
            GetConfigLexem = tmpConfigLexem
        Catch ex As Exception
            err_msg_simple("dbasql>GeetConfigLexem", ex.Message, "")
            ' On error the caller gets Nothing.
            GetConfigLexem = Nothing
        End Try


    End Function
End Class
