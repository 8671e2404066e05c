Imports System.IO
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports System.Runtime.InteropServices
Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form
    Public WithEvents menopts As System.Windows.Forms.ToolStripMenuItem
#Region " Action File "

    
    ''' <summary>
    ''' Each entry may end with &lt;startline&gt;N. For example, "a.sql&lt;startline&gt;5" gives
    ''' fd_start 5, an N that is zero or not numeric gives 1, and an entry with no marker gives 0.
    ''' Only the text before the entry's first CRLF is used.
    ''' </summary>
    Private Sub do_sql_runfromfile(ByRef sql As String, ByVal smode As String)

        Dim delim As String = opt.semidelim(db)

        Dim firsttime_msgbox As Boolean = True
        Dim i As Short
        Dim found As Integer
        Dim msg As String
        If smode = "X" Then
            MsgBox("Cannot do EXPLAIN with run-from-file " & smode)
        Else
            words_count = splitup_line_simple(sql, "<file>", 1000, words, True, False, False, False, "", False, False, False)
            For i = 1 To words_count
                words(i) = words(i).Trim
                If words(i) <> "" Then
                    found = InStr(words(i), vbCrLf)
                    If found > 0 Then words(i) = Microsoft.VisualBasic.Left(words(i), found - 1)
                    found = InStr(words(i), "<startline>")
                    If found = 0 Then
                        fd_start = 0
                        dbalog_fname = words(i)
                    Else
                        dbalog_fname = Mid(words(i), 1, found - 1)
                        ' Skips the 11 characters of "<startline>" to reach the number.
                        Temp = Mid(words(i).Trim, found + 11)
                        fd_start = Val(Temp)
                        If fd_start = 0 Then fd_start = 1
                    End If
                    If fileexists(dbalog_fname, True) Then
                        set_abort_enabled(True)

                        ' Only the first existing file sets dbalog's mode, query name, syntax flag
                        ' and database, and it loads with the second flag False. Later files call
                        ' loadgrid_xg with that flag True on the form that is already set up.
                        If firsttime_msgbox = True Then
                            firsttime_msgbox = False
                            dbalog_run = False
                            dbalog_file = True
                            dbalog.smode = smode
                            dbalog.queryname_full = dbalog_fname
                            dbalog.dbasql_called = Me    '--- don't need ---
                            dbalog.syntaxonly = Me.sql_syntax
                            dbalog.db = db
                            dbalog.loadgrid_xg(delim, False, False)
                        Else
                            dbalog.loadgrid_xg(delim, True, False)
                        End If
                        set_abort_enabled(False)
                    Else
                        msg = "Error: file " & dbalog_fname & " does not exist"
                        MsgBox(msg)
                    End If
                End If
                ' Checked after each entry, so an abort raised while a file loads skips the
                ' remaining files.
                If abort Then Exit For
            Next
            ' Runs even when none of the listed files existed.
            dbalog.Show()
            dbalog.Activate()
            msg = "Ran statements from file " & dbalog_fname
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Returns True when at most one counted statement is found. The statements are left in
    ''' words(1..words_count), and delim is passed back ByRef.
    ''' </summary>
    Private Function get_sql_text(ByRef get_all As Boolean, ByVal db As AQTDatabase, Optional ByRef always_remove_comments As Boolean = False, Optional ByRef delim As String = "") As Boolean

    On Error GoTo ErrTrap
    Dim Temp As String = ""
    Dim sql_full As String
    Dim sql_type As String
    Dim pend As Boolean = False
    Dim line As Integer = 0
    Dim start_line As Integer = 0
    Dim end_line As Integer = 0, start_col As Integer = 0, end_col As Integer = 0
    Dim sql_stmt As String = ""
    Dim col As Integer = 0
    Dim rowcol_type As Boolean = False
    Dim tot_aqt As Short = 0
    words_count = 0
    Dim multiple As Short = 0
    'Used to keep track of sql statements, keep go within loop.
    Dim stmt_count As Integer = 1
    Dim more As Boolean = False
    Dim loop_count As Integer = 0

    If ec.SelectedText <> "" Then
        modunicode.ec_get_selected_rowcol(ec, start_line, end_line, start_col, end_col)
        ' A selection on a single line that is narrower than 6 columns counts as no selection, so
        ' the whole text is used.
        If start_line = end_line And end_col - start_col < 6 Then rowcol_type = True
    Else
        rowcol_type = True    ' Get all
    End If
    loop_count = ec.Lines.Length
    If rowcol_type Then start_line = 1 : end_line = loop_count : start_col = 1 : end_col = 0
    line = start_line - 1

    Dim c As Collection

    c = New Collection
    Dim ec_strEntire As String
    ec_strEntire = ec.Text
    c = splitup_line_coll(ec_strEntire, vbLf, False, False, False, "", False, False, False, False)
    If rowcol_type Then
        If c.Count > 0 Then
            sql_full = c.Item(1)
        Else
            sql_full = ""
        End If
    Else
        ' The delimiter is chosen from the first line of the full text, or from the first 30
        ' characters of the selection.
        sql_full = Microsoft.VisualBasic.Left(ec.SelectedText, 30)
    End If
    delim = sql_get_delim(sql_full, db, get_sql_text)
    ' get_next_sql_stmt_Net updates more, Temp, line, col and pend by reference. The loop ends
    ' once more is True and Temp is empty.
    While Not (more And Microsoft.VisualBasic.Len(Temp) = 0)
        sql_type = ""

        sql_stmt = get_next_sql_stmt_Net(db, sql_type, delim, stmt_count, opt.remove_comments(db) Or always_remove_comments, more, _
            ec, loop_count, Temp, line, col, start_line, start_col, end_line, end_col, pend, c)
        sql_stmt = Trim(sql_stmt)
        If Microsoft.VisualBasic.Len(sql_stmt) > 0 Then
            words_count = words_count + 1
            words(words_count) = sql_stmt
            ' A statement flagged pend is taken off the count unless isaqtcomm_runable accepts it.
            ' For example, a single pend statement that is not runnable gives 1 + 0 - 1 = 0.
            If pend Then
                multiple = multiple + 1
                If isaqtcomm_runable(sql_stmt) Then
                    tot_aqt = tot_aqt + 1
                End If
            End If
            ' Without get_all, scanning stops at the second counted statement, because the result
            ' is then already False.
            If (words_count + tot_aqt - multiple > 1 And Not get_all) Then
                Exit While
            End If
        End If
    End While
    get_sql_text = (words_count + tot_aqt - multiple <= 1)
    Exit Function
' Any runtime error is reported through err_msg_simple and gives False, and words keeps whatever
' was filled before the error.
ErrTrap:
    err_msg_simple("get_sql_text", Err.Description, "")
    get_sql_text = False
End Function
End Class
