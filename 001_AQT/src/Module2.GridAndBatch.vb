' Holds shared helpers for the query tool: setting up columns, row heights, colours and grid lines
' on an Xceed grid, building status and transaction messages, small lookups for join and table
' types, a most-recent-first word list, reading query and linked files and checking them for
' changes, and parsing the command line, which can put the program into batch mode.
' grid_set_coltype_all_xg turns a collection of column info into typed grid columns, using
' col_type2 and the per-database options, and it clears the existing rows and columns unless it is
' appending. check_batch_run fills shared startup and batch variables (startupfile, startup_dbs,
' batchfile, batchlog, batchmode), and batch_message later writes to batchlog. Errors are handled
' both by Try blocks and by On Error labels, and most are shown in a message box rather than
' passed up.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Web
Imports AQTAdv
Imports aqtdbinterface
Imports Xceed.Grid
Imports System.ComponentModel
Imports System.Reflection

Partial Module Module2

    ''' <summary>
    ''' Chooses the delimiter to strip: type codes 9 to 11 on a database whose aqt_type is "A" lose
    ''' "#", and every other case loses single quotes. For example, ctype 10 on an "A" database
    ''' strips "#", while ctype 10 on any other database strips "'". have_remove_char is passed by
    ''' reference to removechar.
    ''' </summary>
    Function unformat_literal(ByRef db As AQTDatabase, ByRef ctype_Renamed As Short, ByRef s As String, Optional ByRef have_remove_char As Boolean = False) As String
        If ctype_Renamed >= 9% And ctype_Renamed <= 11% And db.aqt_type = "A" Then
            Return removechar(s, "#", have_remove_char)
        Else
            Return removechar(s, "'", have_remove_char)
        End If
    End Function
    Sub unused_set_history_old(ByRef db As AQTDatabase, ByRef sqlline As String, Optional ByRef queryname As String = "", Optional ByRef querytime As String = "", Optional ByRef alwayswrite As Boolean = False)
    End Sub

    Sub set_history_unused(ByRef db As AQTDatabase, ByRef sqlline As String, Optional ByRef queryname As String = "", Optional ByRef querytime As String = "")
        If db Is Nothing Then Exit Sub
        SQLHistory.sqltext = Trim(sqlline)
        SQLHistory.time = Now
        SQLHistory.result = "" 'not needed(write_history has pane.text)
        SQLHistory.elapsed = "" 'not needed(write_history has pane.time)
        SQLHistory.savedas = "" 'not needed(write_history has pane.querysource!)
        SQLHistory.expl = ""
        SQLHistory.dbs = db.Name
        SQLHistory.query = queryname
        SQLHistory.querytime = querytime
        SQLHistory.key = Now.Ticks

    End Sub

    Sub unused_check_ocx_reg(ByRef classname As String, ByRef ocxname As String, ByRef dlg As Object, Optional ByRef pathname As String = "", Optional ByRef domsg As Boolean = False)

    End Sub

    Sub unused_get_ocx_info(ByRef classname As String, ByRef pathname As String, ByRef classid As String, ByRef classdesc As String, ByRef regtype As Integer, ByRef typelib As String, ByRef version As String)

    End Sub
    Sub unused_RegisterComponent(ByVal filename As String, Optional ByRef RegFunction As Integer = 0, Optional ByRef showmsg As Boolean = False)
    End Sub


    Sub unused_register_xpmenu()
    End Sub

    Function unused_do_filter_one(ByRef sstring As String, ByRef fstring As String, ByRef firstonly As Boolean) As Boolean

    End Function

    ''' ***MSG***
    Function do_msg(ByRef msgnum As Short, Optional ByRef db As AQTDatabase = Nothing) As String
        'save a message statement so that the tab or button that 
        'initiated the functions can display it in a lower tip window

        Dim retstat As String = ""
        ' stat is built only when a database is given, from the update and row counts on db.dbobj
        ' formatted by format_word.
        Dim stat As String = ""
        If Not db Is Nothing Then
            stat = format_word("database update", db.dbobj.NumUpdates, False) & _
                  " (involving " & format_word("row", db.dbobj.NumRowsUpdated, True) & ")"
        End If
        ' Code 1 needs no database. Codes 2 to 6 return an empty string when db is Nothing. Code 7
        ' shows its own message box and returns an empty string, as does any unknown code.
        Select Case msgnum
            Case 1%
                retstat = "You are in Transaction mode." & vbCrLf & _
                    "You cannot exit until you select Commit or Rollback"

            Case 2%
                If Not db Is Nothing Then retstat = stat + " Committed"
            Case 3%
                If Not db Is Nothing Then retstat = stat + " Rolled Back"
            Case 4%
                If Not db Is Nothing Then retstat = "You have " & stat & "." & vbCrLf & "Select Transaction->Commit or Rollback."
            Case 5%
                If Not db Is Nothing Then retstat = "You are in Transaction mode." & vbCrLf & _
                "You cannot disconnnect from database " & db.Name & " until you select Commit or Rollback (do this from the Run SQL window)"
            Case 6%
                If Not db Is Nothing Then retstat = "You have " & stat & vbCrLf & "Do you want to Commit before disconnecting from the database?"
            Case 7%
                MsgBox("Cannot have a two color display when you are using " & _
                "Alternate Selection Color (set in Options > General Options)", vbInformation)
        End Select

        Return retstat

    End Function

    Sub ed_save_font() 'btn_sqlfont()
        ' Each Save_Setting runs even if an earlier one fails. Bold is stored as "1" or "0".
        On Error Resume Next
        Save_Setting("Fonts", "sqlname", sql_fontname)
        Save_Setting("Fonts", "sqlsize", sql_fontsize)
        Save_Setting("Fonts", "sqlbold", IIf(sql_fontbold, "1", "0"))
    End Sub

    Sub flash_caption(ByRef c As System.Windows.Forms.Button)
        Dim s As String
        s = c.Text
        c.Text = "Done!"
        ' DoEvents lets "Done!" paint before Sleep blocks the UI thread for 500 ms, and the second
        ' call repaints the restored caption.
        System.Windows.Forms.Application.DoEvents()
        Sleep(500)
        c.Text = s
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Function get_directory(ByRef tit As String, ByRef start_directory As String, Optional ByVal ShowDLDirectory As Boolean = True) As String
        ' When the DL interface option is on and ShowDLDirectory is True, the folder choice goes
        ' to DLSelectFolder and the shared dialog is never shown.
        If opt.DLEnableInterface.value And ShowDLDirectory Then Return DLSelectFolder()
        dbamdi.FolderBrowserDialog1.Description = tit
        dbamdi.FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        dbamdi.FolderBrowserDialog1.SelectedPath = start_directory
        ' Cancel returns an empty string, so callers can test for "" to detect no choice.
        If dbamdi.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return ""
        End If
        Return dbamdi.FolderBrowserDialog1.SelectedPath
    End Function

    Public Function GetAppDir() As String
        ' The path has no trailing separator, so callers must add one before appending a file
        ' name.
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Advanced Query Tool"
    End Function

    Sub grid_set_coltype_all_xg(ByVal db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByVal querycols As Collection, Optional ByRef do_custom As Boolean = False, Optional ByVal numcols As Short = 0%, Optional ByRef ColTypes(,) As String = Nothing, Optional ByVal appendmode As Boolean = False) 'sets col(grid type & titles)
        Dim colobj As Xceed.Grid.Column, coln As String, substat As Boolean
        Dim i As Short, numgcols As Short
        Try
            ' Grouping is removed first, before the columns it depends on are cleared or changed.
            ModGrid.RemoveGrouping(xg, querycols)
            ' In append mode the existing rows and columns stay, and numgcols counts the columns
            ' already present.
            If Not appendmode Then
                xg.DataRows.Clear()
                xg.Columns.Clear()
            End If

            numgcols = xg.Columns.Count() 'if append, adding to this
            ' querycols is a 1-based Collection of aqtcolinfo, and i also indexes the first
            ' dimension of ColTypes.
            For i = 1% To querycols.Count
                Dim ci As aqtcolinfo = querycols.Item(i) 'collection of aqtcolinfo from rs.fields
                coln = ci.colname
                Dim coltype As Short = ci.coltype
                Dim gtype As String

                ' With the grid format option off, every column is text. With it on, the col_type2
                ' code is used, except that a date column becomes text when the grid_format_date
                ' option is true.
                substat = opt.grid_format(db)
                If substat Then
                    gtype = col_type2(coltype)
                    If gtype = "D" Then
                        substat = opt.grid_format_date(db)
                        If substat Then gtype = "C"
                    End If
                Else
                    gtype = "C"
                End If
                ' In append mode the first numgcols query columns are taken to match existing grid
                ' columns and are skipped, and any extra ones are added as text. For example, with
                ' 5 existing and 7 query columns, columns 6 and 7 are added as "C".
                substat = appendmode
                If substat Then
                    substat = i <= numgcols
                    If substat Then
                        'existing grid column: leave it as it is
                        Continue For
                    Else 'new col to append
                        gtype = "C"
                    End If
                End If
                Dim origcoln As String = coln
                ' A name already in the grid gets a numeric suffix from 1 to 100, the first free
                ' one: if "ID" exists, the next becomes "ID1", then "ID2". Title keeps the
                ' unsuffixed name.
                substat = Not (xg.Columns(coln) Is Nothing)

                If substat Then 'append a number and try again
                    For j As Short = 1% To 100%
                        coln = origcoln + j.ToString
                        substat = xg.Columns(coln) Is Nothing
                        If substat Then
                            Exit For
                        End If
                    Next
                End If

                Select Case gtype
                    Case "C" 'text 
                        colobj = New Xceed.Grid.Column(coln, GetType(String))
                    Case "N" 'numeric
                        ' Numeric columns hold Double or Decimal according to the database option,
                        ' and numjust decides right or left alignment.
                        If opt.DisplayNumericAsDouble(db) = True Then
                            colobj = New Xceed.Grid.Column(coln, GetType(Double))
                        Else
                            colobj = New Xceed.Grid.Column(coln, GetType(Decimal))
                        End If

                        If opt.numjust(db) Then
                            colobj.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
                        Else
                            colobj.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
                        End If
                    Case "D" 'datetime
                        colobj = New Xceed.Grid.Column(coln, GetType(DateTime))
                        colobj.FormatSpecifier = opt.date_format(db)
                    Case "T" 'time as string
                        colobj = New Xceed.Grid.Column(coln, GetType(String))
                    Case "Y" 'yes/no
                        colobj = New Xceed.Grid.Column(coln, GetType(Boolean))
                    Case Else
                        colobj = New Xceed.Grid.Column(coln, GetType(String))
                End Select

                With colobj
                    ' When ColTypes is supplied, row i column 3 receives the .NET type name.
                    ' Columns skipped in append mode write nothing.
                    If Not ColTypes Is Nothing Then ColTypes(i, 3) = .DataType.ToString

                    ' Tag keeps the source aqtcolinfo, so later code can reach the original column
                    ' details from a grid column.
                    .Tag = ci
                    .NullText = opt.null_display(db)
                    .WordWrap = True
                    .Title = origcoln

                End With

                xg.Columns.Add(colobj)
            Next i

        Catch ex As Exception
            ' The error is reported and the sub exits, leaving any columns already added in the
            ' grid.
            err_msg_simple("grid_set_coltype", ex.ToString, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Maps a numeric type code held in a string to a .NET type through col_type2. Unlike the grid
    ''' column builder, "N" is always Decimal and "T" gives DateTime. CShort throws when the string
    ''' is not a number.
    ''' </summary>
    Public Function GetSystemTypeFromColtype(ByVal coltype As String) As Type
        Dim gtype As String
        Dim ci As Short = CShort(coltype)

        gtype = col_type2(ci)
        coltype = CStr(ci)
        Select Case gtype
            Case "C" 'text
                Return GetType(String)
            Case "N" 'numeric
                Return GetType(Decimal)
            Case "D" 'datetime
                Return GetType(DateTime)
            Case "T" 'time
                Return GetType(DateTime)
            Case "Y" 'yes/no
                Return GetType(Boolean)
            Case Else
                Return GetType(String)
        End Select

    End Function

    Sub grid_set_rowheights_xg(ByRef xg As Xceed.Grid.GridControl, ByRef varh As Boolean, ByRef minh As Integer, ByRef maxh As Integer)

        Dim nr As Xceed.Grid.DataRow, r As Xceed.Grid.DataRow
        With xg
            ' Variable height turns on word wrap and gives the template and each existing row the
            ' min and max limits with auto height over all cells. ResetHeight applies the new
            ' limits to rows already loaded.
            If varh Then
                .WordWrap = True
                xg.DataRowTemplate.MinHeight = minh
                xg.DataRowTemplate.MaxHeight = maxh
                For Each nr In xg.DataRows
                    nr.MinHeight = minh
                    nr.MaxHeight = maxh
                    nr.AutoHeightMode = AutoHeightMode.AllCells
                    nr.ResetHeight()
                Next
            Else
                ' Fixed height turns auto height off on each row so that only minh and maxh apply,
                ' and sets the template MaxHeight to -1.
                For Each r In xg.DataRows
                    r.AutoHeightMode = AutoHeightMode.None
                    r.MinHeight = minh
                    r.MaxHeight = maxh
                    r.ResetHeight()
                Next
                .WordWrap = False
                .DataRowTemplate.MaxHeight = -1
            End If

        End With
    End Sub
    Sub grid_two_color_net(ByRef xg As Xceed.Grid.GridControl, ByRef twoColourGrid As Boolean)
        'switches the data rows between one colour and two alternating colours

        Dim s As New StyleSheet
        ' twoColourGrid is passed by reference and flipped to the new state. True in gives
        ' all-white rows; False in gives white and light yellow rows.
        If twoColourGrid Then
            s.DataRows.Add(New VisualGridElementStyle())
            s.DataRows(0).BackColor = Color.White
            xg.ApplyStyleSheet(s)
            twoColourGrid = False
        Else
            s.DataRows.Add(New VisualGridElementStyle())
            s.DataRows.Add(New VisualGridElementStyle())
            s.DataRows(0).BackColor = Color.White
            s.DataRows(1).BackColor = Color.LightYellow
            xg.ApplyStyleSheet(s)
            twoColourGrid = True
        End If
    End Sub
    Function is_tabletype(ByRef t As String) As Boolean
        ' Only these exact codes count as table-like. Any other string, including an empty one,
        ' returns False.
        If t = "T" Or t = "Z" Or t = "V" Or t = "S" Or t = "J" Or t = "K" Or t = "C" Or t = "SN" Or t = "ST" Or t = "NN" Or t = "XT" Or t = "FILE" Then Return True
        Return False
    End Function
    Function is_xml_value(s As String) As Boolean
        ' True when "<?xml" appears within the first 10 characters of the trimmed value, or when
        ' the value starts with "<" and ends with ">". Otherwise the function ends without a
        ' Return and gives the default False.
        s = s.Trim()
        If Mid$(s, 1, 10).Contains("<?xml") Then Return True
        If Left$(s, 1) = "<" And Right$(s, 1) = ">" Then Return True
    End Function
    Function query_check_changed(ByRef qname As String, ByRef qtime As String) As Boolean
        'warn if the query file has been changed since it was loaded
        Dim f As String
        On Error GoTo lost_file
        query_check_changed = False
        ' With an empty name or time nothing is checked and the result stays False.
        If Len(qname) > 0 And Len(qtime) > 0 Then
            f = FileDateTimeS(qname)
            ' The stored load time goes through CDate and ToString before it is compared with the
            ' string from FileDateTimeS, so the two must format alike or every check reports a
            ' change.
            If f <> CDate(qtime).ToString Then
                If MsgBox("Query '" & qname & "' has changed." & vbCrLf & _
                    "Do you wish to load the latest version?", _
                    vbQuestion + vbYesNo) = vbYes Then
                    query_check_changed = True
                End If
            End If
        End If
        Exit Function
lost_file:
        ' Error 53 (file not found) gives a deletion note, and other errors show their number and
        ' text. Both paths return False.
        If Err.Number = 53 Then
            MsgBox("Note: query '" & qname & "' has been deleted.", vbExclamation)
        Else
            MsgBox(Err.Number & " " & Err.Description)
        End If
    End Function
    Sub save_wordlist(ByRef l() As String, ByRef t As String)
        'put the most recent entry at l(1)
        'overwrite any entry that is the same as the new entry
        'bubble the rest down the list one place
        'The list keeps the most recent entries at the top, with no duplicates 
        Dim i, n As Short
        ' Nothing happens for an empty entry or one that is already at the top. l is used from
        ' index 1, and l(0) is ignored.
        If t = l(1) Then Exit Sub
        If Len(t) = 0 Then Exit Sub
        ' n starts at the last slot, so a new entry pushes the oldest one off the end. A duplicate
        ' at i limits the shift to slots 1 to i-1 and overwrites it. For example, with a,b,c,d and
        ' t="c", n=3 gives c,a,b,d; with t="x" the result is x,a,b,c.
        n = UBound(l)
        For i = 1% To UBound(l) 'look for duplicate
            If l(i) = t Then n = i
        Next
        For i = n To 2% Step -1 'bubble down the list
            l(i) = l(i - 1%)
        Next
        l(1) = t
    End Sub

    Function get_file_text(ByRef f As String, ByRef errmsg As String) As String
        Dim s As String
        Try
            ' read_file can also set errmsg, so callers should check errmsg even when text comes
            ' back. For .qry files, read_qry_file turns the file contents into the SQL text.
            s = ModFile.read_file(f, 0, False, True, False, True, True, errmsg)
            If IsQryFile(f) Then s = read_qry_file(s)
            Return s
        Catch ex As Exception
            errmsg = "Error reading file " & f & vbCrLf & ex.Message
            Return ""
        End Try
    End Function

    Function get_linked_sql() As Boolean
        On Error GoTo dunloaded
        ' With no linked file the function returns False at once.
        If batchfilein = "" Then Exit Function

        'get the text of a linked file when it has been updated
        'and open it in an sql window
        Dim fdt As String = FileDateTimeS(batchfilein)
        ' The file is reread only when its timestamp differs from batchfileintime. The new time is
        ' stored before reading, so a failed read is not retried until the file changes again.
        If fdt = batchfileintime Then Exit Function
        batchfileintime = fdt
        Dim err_out As String = ""
        Dim s As String = get_file_text(batchfilein, err_out)
        ' An empty result, from an error or an empty file, puts the error text in the SQL window
        ' instead.
        If s = "" Then s = err_out
        Dim theQryForm As dbasql = dbamdi.getsqlform(False, True)
        Dim thedb As AQTDatabase
        ' The window is bound to the first database in the collection, or to none when no database
        ' is connected.
        If Databases.Databases.Count > 0 Then
            thedb = CType(Databases.Databases.Item(1), AQTDatabase)
        Else
            thedb = Nothing
        End If
        theQryForm.setvars(s, thedb, "", "", "", "", "", False, True, True, 0, False, True)
        theQryForm.Show()
        theQryForm.Activate()
        Return True
' Any error ends here with the default False and no message.
dunloaded:
    End Function
    Sub grid_lines_xg(ByRef xg As Xceed.Grid.GridControl, ByVal show_gridlines As Boolean)

        If show_gridlines Then
            xg.GridLineColor = Color.LightGray
        Else
            ' Grid lines are hidden by making them transparent, not by turning them off.
            xg.GridLineColor = Color.Transparent
        End If
    End Sub
    Function get_db(ByRef t As String) As AQTDatabase
        Return Databases.GetDBWithName(t)
    End Function
    ''' <summary>
    ''' Unknown names map to 0, the same as "Inner". jtype_tochar reverses the mapping: "Left" gives
    ''' 1, and 1 gives "Left".
    ''' </summary>
    Function jtype_toint(ByRef j As String) As Short
        Dim i As Short = 0%
        Select Case j
            Case "Inner" : i = 0
            Case "Left" : i = 1
            Case "Right" : i = 2
            Case "Full" : i = 3
        End Select
        Return i
    End Function

    Function jtype_tochar(ByRef i As Short) As String
        Dim j As String = ""
        ' Numbers outside 0 to 3 return an empty string.
        Select Case i
            Case 0% : j = "Inner"
            Case 1% : j = "Left"
            Case 2% : j = "Right"
            Case 3% : j = "Full"
        End Select
        Return j
    End Function

    Sub load_cmbdbs(ByRef cmbdbs As System.Windows.Forms.ComboBox, ByRef db As AQTDatabase)
        Databases.LoadComboBox(cmbdbs, db, False)
    End Sub

    Sub batch_message(ByVal s As String, Optional ByRef fn As String = "")
        On Error GoTo err_batch_message
        Dim logfile As String
        Dim m As String
        Dim f As Short
        'need to replace password string
        s = replace_pwd_string(s, ",")

        ' fn overrides the batch log. When both are empty nothing is written and no error is
        ' raised.
        If fn = "" Then logfile = batchlog Else logfile = fn
        If logfile = "" Then Exit Sub
        f = FreeFile()
        FileOpen(f, logfile, OpenMode.Append)
        ' Each line is appended with the current date and time first. The password text is masked
        ' before anything is written.
        m = Now & " " & s
        PrintLine(f, m)
        FileClose(f)
        Exit Sub
' Shows the error, then closes the file and ignores any error from closing it.
err_batch_message:
        MsgBox("Error writing to batch log " & logfile & vbCrLf & _
        Err.Description)
        On Error Resume Next
        FileClose(f)
    End Sub
    ' ***BATCH*** ************************************************************************************************
    Sub check_batch_run(ByRef c As String)
        'Scan command line for filename of xcf or database files
        'If more than just a filename, switch to batchmode
        Dim uctype As String
        Try
            ' splitup_line fills the shared words array, which the following lines read by index.
            splitup_line(c, " ", True, True)
            ' Surrounding double quotes are stripped from the first two words: a quoted "C:\a.sql"
            ' becomes C:\a.sql.
            If Left$(words(1), 1) = """" Then words(1) = Mid$(words(1), 2, Len(words(1)) - 2)
            If Left$(words(2), 1) = """" Then words(2) = Mid$(words(2), 2, Len(words(2)) - 2)
            ' "-e" followed by a file name only sets startupfile and skips batch setup.
            If StrComp(words(1), "-e", CompareMethod.Text) = 0 Then
                startupfile = words(2)
                Exit Sub
            End If
            uctype = file_ext(words(1))
            ' xcf and ddl files open at startup, and the listed database and spreadsheet
            ' extensions go to startup_dbs. Anything else is taken as a batch script, with
            ' optional log and option words.
            If uctype = "xcf" Or uctype = "ddl" Then
                startupfile = words(1)
            ElseIf uctype = "mdb" Or uctype = "xls" Or uctype = "dbf" Or _
                uctype = "csv" Or uctype = "accdb" Or uctype = "xlsx" Then
                startup_dbs = words(1)
            Else
                batchfile = words(1)
                batchlog = words(2)
                batchoption = words(3)
                ' "noappend" in the log position is treated as the option and the log name is
                ' cleared, so the default log is used.
                If batchlog.ToLower = "noappend" Then
                    batchoption = batchlog
                    batchlog = "" 'don't modify user file
                End If
                batchmode = True : batch_stoponerror = False
                batch_fdir = file_dir(batchfile)
                batch_script_file = batchfile
                ' The default log aqt_output.log in the script's folder is used only when no log
                ' was given.
                If file_dir(batchlog) = "" Then
                    If batchlog = "" Then batchlog = batch_fdir + "aqt_output.log"
                End If
                ' noappend deletes the log before the run, so the run starts a fresh file instead
                ' of appending.
                If batchoption.ToLower = "noappend" Then
                    DeleteFile(batchlog)
                End If
                If fileexists(batchfile, True) Then
                Else
                End If
            End If
        Catch ex As Exception
            err_msg_simple("Utils > check_startup_command: ", ex.Message, "")

        End Try
    End Sub


End Module
