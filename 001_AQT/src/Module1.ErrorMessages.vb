' Shared helpers for error reporting, window and control images, query captions and system-table
' grids, all driven by module-level flags such as dbug, batchmode, philc and opt_plain_menus.
' Every error path ends in one of the err_msg_simple overloads. The integer-code overload shows a
' message box. The ErrObject and Exception overloads funnel into the string overload, which
' traces, shows the dbaerr dialog or writes a batch message, then logs to global_errors through
' err_global. The query helpers fill ByRef outputs and module globals such as rc, diagrec and
' sqlexec_numrows, which callers read after the call.
Imports Syncfusion.Collections
Imports aqtdbinterface
Imports Xceed.Grid
Imports Xceed.Chart
Imports Microsoft.SqlServer
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.GC
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.Compatibility
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Tools
Imports System.ComponentModel

Partial Module Module1

    'Constants to make manipulation of various system tables easier.

#Region " Global variables etc"
   ''' <summary>
   ''' Replaces the VB DoEvents inside this module, so callers in it first pause through Sleep(10)
   ''' before the message queue is pumped.
   ''' </summary>
   Sub DoEvents()
      Sleep(10)
      Application.DoEvents()
   End Sub

   Public Sub get_controls(ByVal controls As Microsoft.VisualBasic.Collection, ByVal ctl As Control, ByVal ctltype As System.Type)

   End Sub

   ''' <summary>
   ''' Looks the key up in the MDI form's image list. A missing key leaves the current image but
   ''' still sets the display style. Errors are ignored, so a missing image list never interrupts
   ''' menu setup.
   ''' </summary>
   Public Sub set_menu_image(ByRef men As ToolStripMenuItem, ByRef image As String)
      On Error Resume Next
      If opt_plain_menus Then Exit Sub
      Dim ix As Integer
      Dim imgl As ImageList
      imgl = dbamdi.imglAQT
      ix = imgl.Images.IndexOfKey(image)
      If men Is Nothing Then Exit Sub
      If ix >= 0 Then
         men.Image = imgl.Images(ix)
      End If
      men.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText

   End Sub
   ''' <summary>
   ''' Same lookup as set_menu_image for buttons, with no Nothing check on the button; errors are
   ''' skipped by On Error Resume Next.
   ''' </summary>
   Public Sub set_button_image(ByRef butt As Button, ByRef image As String)
      On Error Resume Next
      If opt_plain_menus Then Exit Sub
      Dim ix As Integer
      Dim imgl As ImageList
      imgl = dbamdi.imglAQT
      ix = imgl.Images.IndexOfKey(image)
      If ix >= 0 Then
         butt.Image = imgl.Images(ix)
      End If
      butt.ImageAlign = ContentAlignment.MiddleLeft

   End Sub

    ''' <summary>
    ''' Sends the row limit to the server and records it in db.last_rowcount, so other code can tell
    ''' which limit is in force without asking the server.
    ''' </summary>
    Public Sub set_rowcount(ByRef db As AQTDatabase, ByRef rowcount As Integer)
        If Not db Is Nothing And dbug Then mod_trace("SetRowCount", db.Name, rowcount.ToString)
        db.SQLExecD("set rowcount " & rowcount, False, "", True, True, Nothing, 0)
        db.last_rowcount = rowcount
    End Sub

    ''' <summary>
    ''' Given a column with precision or type defines the property of the column
    ''' this comms handles fields such as decimal(x,y) and char(34)
    ''' Should now supercede col_type2 type of routines as they don't handle full column definitions
    ''' </summary>
    Public Sub col_type_full_rev(ByRef dbg As AQTDBGroup, ByVal s As String, ByRef coltype As Short, ByRef collen As Integer, ByRef colscale As Short)
        ' Splits a full type such as "decimal(10,2)" into "decimal", precision 10 and scale 2; Val
        ' stops at a stray ")" so the numbers survive either way. "char(34)" gives collen 34 and
        ' colscale 0, and a name with no bracket gives 0 for both.
        Dim bracket As Short
        Dim coltypestr, colprec, colscalestr, colscale2 As String
        Dim tmp, ss As String
        coltypestr = ""
        colscale2 = ""
        colprec = ""
        colscalestr = ""
        bracket = InStr(s, "(")

        If bracket > 0 Then
            coltypestr = Left(s, bracket - 1)
            tmp = Mid(s, bracket + 1)
            ss = ")"
            colprec = remove_last_char(tmp, ss)
            ss = ","
            split_two(colprec, ss, colscalestr, colscale2, True)
        Else
            coltypestr = s
        End If
        coltype = col_type_rev(dbg, coltypestr, False)
        collen = Val(colscalestr)
        colscale = Val(colscale2)
    End Sub

#Region " Execute query again with new parameters"
    ''' <summary>
    ''' Reruns an already prepared query with new parameter values. A nonzero rc from SetParms skips
    ''' execution; otherwise both SQL_SUCCESS and SQL_SUCCESS_WITH_INFO count as success. Row count,
    ''' diagnostics and SQL state are left in module globals and ByRef outputs for the caller.
    ''' </summary>
    Public Sub do_sql_reexecute(ByRef q As aqtdbinterface.aqtquery, ByRef procok As Boolean, ByRef result As String, ByRef severe_error As Boolean, ByVal parms_vals() As String, ByRef sqlstate As String)
        On Error GoTo err_handler
        Dim rows As Integer = 0
        procok = True
        result = ""
        diagrec = ""
        severe_error = False
        sqlstate = ""
        q.ResetDiagInfo()
        rc = q.SetParms(parms_vals)
        If rc Then
            result = q.GetError()
            procok = False
        Else
            rc = q.Execute(severe_error)
            rows = q.GetNumRows
            sqlexec_numrows = rows
            diagrec = q.GetDiagInfo()
            sqlstate = q.GetSQLState()
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                result = q.GetError()
                procok = False
            End If
            If Not procok Or (severe_error And dbug) Then mod_trace("ReExecute rc=" & rc & " Severe error=" & severe_error & " result=" & result)
        End If
exit_point:
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
' Err here is an ErrObject, so the ErrObject overload runs; it stores Err.Description in errmsg,
' which becomes the result returned to the caller.
err_handler:
        procok = False
        err_msg_simple("do_sql_reex", Err, "")
        result = errmsg
        GoTo exit_point

    End Sub
#End Region

    ''' <summary>
    ''' Returns the window caption and sets button_caption. With optmdicap 0 the full name is used;
    ''' otherwise split_tabname strips the prefix. button_caption is only defaulted to the window
    ''' caption when it is still empty, so a value passed in by the caller survives in the
    ''' plain-table paths.
    ''' </summary>
    Public Function get_query_caption(ByRef db As AQTDatabase, ByRef q As query_info, ByRef procname As String, ByRef procnum As Short, ByRef button_caption As String) As String
        Dim t1, obj_caption As String
        Dim procprefix As String = ""
        obj_caption = ""
        t1 = ""
        If q.procquery Then
            t1 = procname
        Else
            t1 = q.tab1_quoted
        End If
        If optmdicap = 0 Then
            obj_caption = t1
        Else
            split_tabname(db, t1, procprefix, obj_caption, False, "", "")
        End If
        If q.procquery Then
            ' A procedure with several result sets gets, for example, "Run Procedure p (result set
            ' 2)"; the first set has no suffix.
            get_query_caption = "Run Procedure " & obj_caption & IIf(procnum > 1, " (result set " & procnum & ")", "")
            button_caption = obj_caption

            Exit Function
        End If
        If obj_caption.StartsWith("(") Then obj_caption = "subselect"
        If q.groupquery Then
            If q.numtabs > 1 Then
                get_query_caption = "Summary of table join"
            Else
                get_query_caption = "Summary of " & obj_caption
            End If
            button_caption = "Summary"
        Else
            ' The count(*) caption only applies to single-table queries whose column list begins
            ' with that text, compared case-insensitively.
            If q.numtabs = 1 And Len(q.collist) >= 8 Then
                If StrComp(Left(q.collist, 8), "count(*)", CompareMethod.Text) = 0 Then
                    get_query_caption = "Number of rows in " & obj_caption
                    button_caption = "#rows in " & obj_caption
                    Exit Function
                End If
            End If
            If Left(q.tab1, 1) = "(" Then
                get_query_caption = "Subselect"
            Else
                If q.numtabs > 1 Then
                    get_query_caption = "Table join"
                    button_caption = "Join"
                Else
                    get_query_caption = obj_caption
                End If
            End If
            If button_caption = "" Then button_caption = get_query_caption
        End If

    End Function
#Region "Encrypt and decrypt key"

    Public Function encrypt_key(ByRef kname As String) As String
        ' Keeps characters 1–14, then puts the block at 20–24 before the block at 15–19; for a
        ' 24-character name the two five-character blocks swap places, and anything past position
        ' 24 is dropped.
        encrypt_key = Left(kname, 14) + Mid(kname, 20, 5) + Mid(kname, 15, 5)
        Return encrypt_key
    End Function

#End Region

    Public Sub err_msg(ByRef m As String)

        If batchmode Then
            batch_message(m)
        Else
            MsgBox(m)
        End If
        If dbug Then mod_trace("Processing error", m)

    End Sub

    ''' <summary>
    ''' The integer-code overload sets errmsg and shows a plain message box, adding a
    ''' component-registration hint when the text names a .ocx or .dll; unlike the string overload
    ''' it does not trace or write to global_errors.
    ''' </summary>
    Public Sub err_msg_simple(ByRef place As String, ByRef er As Integer, Optional ByRef errdata As String = "")
        errmsg = ErrorToString(er)
        Dim s As String = "Processing error at " & place & vbCrLf & errmsg & IIf(Len(errdata) > 0, vbCrLf & errdata, "")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If batchmode Then
            batch_message(Replace(s, vbCrLf, " "))
        Else
            If InStr(s, ".ocx") > 0 Or InStr(s, ".dll") > 0 Then
                s += vbCrLf & vbCrLf & "This error is due to one of the components used by AQT being missing or not registered correctly." &
                    "After you click OK you will be shown a window where you can manually register the components."
                MsgBox(s, MsgBoxStyle.Critical)
            Else
                MsgBox(s)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends the inner exception's message; when philc is set and the stack trace carries line
    ''' numbers, the stack trace passed through removeinbrak is used instead.
    ''' </summary>
    Public Sub err_msg_simple(ByRef place As String, ByRef ex As Exception, Optional ByRef errdata As String = "")
        Dim innerException As String
        If ex.InnerException Is Nothing Then
            innerException = ""
        Else
            innerException = vbCrLf & ex.InnerException.Message
        End If
        If philc Then
            If InStr(ex.StackTrace, ":line") > 0 Then
                innerException = vbCrLf & removeinbrak(ex.StackTrace)
            End If

        End If
        err_msg_simple(place, ex.Message & innerException, errdata)

    End Sub
    ''' <summary>
    ''' Central reporting path: errmsg is set for callers to read, the cursor is reset, batch runs
    ''' get a single-line message, interactive runs get the modal dbaerr dialog, and the text is
    ''' always added to global_errors.
    ''' </summary>
    Public Sub err_msg_simple(ByRef place As String, ByRef erdesc As String, Optional ByRef errdata As String = "")
        errmsg = erdesc
        Dim s As String = "Processing error at " & place & vbCrLf & errmsg & IIf(Len(errdata) > 0, vbCrLf & errdata, "")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If dbug Then mod_trace(s)
        If batchmode Then
            batch_message(Replace(s, vbCrLf, " "))
        Else
            dbaerr.lbltext.Text = s
            dbaerr.ShowDialog()
        End If
        err_global(s)

    End Sub

    ''' <summary>
    ''' Reads the current Err.Description rather than members of the passed object.
    ''' </summary>
    Public Sub err_msg_simple(ByRef place As String, ByRef e As ErrObject, Optional ByVal errdata As String = "")
        err_msg_simple(place, Err.Description, errdata)
    End Sub

    Public Sub err_msg_debug(ByRef place As String, ByRef er As Integer, Optional ByRef errdata As String = "")

        err_msg_debug(place, ErrorToString(er), errdata)
    End Sub

    ''' <summary>
    ''' Silent variant: traces only in debug mode, never shows UI, but always records the error in
    ''' global_errors.
    ''' </summary>
    Public Sub err_msg_debug(ByRef place As String, ByRef emsg As String, Optional ByRef errdata As String = "")
        If dbug Then
            mod_trace("Processing error at " & place, emsg, errdata)
        End If
        err_global(emsg & " " & errdata)
    End Sub
    ''' <summary>
    ''' Shows a message box only when philc is set, so for other users the error is at most traced.
    ''' </summary>
    Public Sub emsg(ByVal errmsg As String)
        If dbug Then mod_trace(errmsg)
        If philc Then MsgBox(errmsg)
    End Sub
    Public Sub err_msg_ixsafen(ByRef place As String, ByRef errmsg As String, Optional ByVal errdata As String = "")
        emsg("Processing error at " & place & vbCrLf & errmsg & " " & errdata)
    End Sub

    ''' <summary>
    ''' Once the log passes 10000 characters it is cut back to its first 10000, keeping the earliest
    ''' entries, and each new entry is then appended as a timestamped line separated by a semicolon.
    ''' </summary>
    Public Sub err_global(ByVal m As String)
        If Len(global_errors) > 10000 Then
            global_errors = Left(global_errors, 10000)
        End If
        If Len(global_errors) > 0 Then global_errors += vbCrLf
        global_errors = global_errors + Now() + ";" + m

    End Sub
    Public Function query_caption(ByRef Tname As String) As String
        query_caption = Tname
    End Function
    Public Sub resize_grid_xg(ByRef xg As GridControl, Optional ByRef multfactor As Double = 1.4)
        'Ideally this would use fontsizes to estimate the width
        GridSetColWidth(xg, 0, False)
    End Sub
    ''' <summary>
    ''' An empty schema resets to the user's default; otherwise the name is uppercased and quoted,
    ''' so "sales" sends set schema 'SALES'.
    ''' </summary>
    Public Sub set_schema(ByRef db As AQTDatabase, ByRef Schema As String)
        Dim sql As String = "set schema "
        If Schema = "" Then
            sql += "user"   'Back to default for this user
        Else
            sql = sql & "'" & UCase(Schema) & "'"
        End If
        db.SQLExecD(sql, True, "", True, True, Nothing, 0)
    End Sub
    ''' <summary>
    ''' Reorders the columns of table slot slotno by name; slot 0 and tables with no columns are
    ''' left alone. Arrays are used from index 1, and a starts as 1..n.
    ''' </summary>
    Public Sub sort_colinfo(ByRef slotno As Short)
        'This would be tidier if there was a sort routine with passed colinfo which could apply
        ' to both system tables and user tables, otherwise a duplicate routine
        Dim a(), i, numcols, numrows As Short
        Dim j() As column_type
        Dim sort_array() As String
        Dim colptr As column_type
        If slotno = 0 Then Exit Sub
        numrows = tabinfo(slotno).cols.Count
        If numrows = 0 Then Exit Sub
        ReDim a(numrows), sort_array(numrows), j(numrows)
        i = 0
        For Each colptr In tabinfo(slotno).cols

            i = i + 1
            a(i) = i
            sort_array(i) = colptr.Name

        Next
        ' After the sort, each a(n) is read as an original column position, so j collects the
        ' columns in name order.
        do_sort(numrows, sort_array, a)
        For numcols = 1 To numrows
            j(numcols) = tabinfo(slotno).cols.Item(a(numcols))
        Next
        ' The collection is cleared and refilled from j because columns cannot be moved in place.
        tabinfo(slotno).cols.Clear()
        For numcols = 1 To numrows
            tabinfo(slotno).cols.Add(j(numcols))
        Next

    End Sub

    ''' <summary>
    ''' Splits a where clause at " and " and " or ", choosing whichever comes first. Matching runs
    ''' on a lowercased copy, but pieces are cut from the original text so their case is kept. The
    ''' loop is capped at 10000 pieces.
    ''' </summary>
    Public Function splitup_andor(ByRef s As String) As Microsoft.VisualBasic.Collection
        On Error GoTo exit_point
        'This function splits up a where clause pushed into a join into the separate constraints
        'so that they can be dealt with separately in the union and in the vcontent function
        'the best way to do this would be a more intelligent parse
        Dim s0, y As String
        Dim i, s1, s2, s3 As Integer
        s0 = LCase(s)
        s1 = 1
        Dim sics As New Microsoft.VisualBasic.Collection
        For i = 1 To 10000
            s2 = findstring(s0, s1, outlen, " and ")
            s3 = findstring(s0, s1, outlen, " or ")
            If s2 > 0 Then
                Dim s4 As Integer
                s4 = findstring(s0, s1, outlen, " between ")
                ' Only when " between " appears before the first " and " is that " and " skipped,
                ' so "x between 1 and 2" stays one piece.
                If s4 > 0 And s4 < s2 Then  'This handles the ugly between x and y test
                    s2 = findstring(s0, s2 + 1, outlen, " and ")
                End If
            End If
            ' With no connective left, the remaining text is added unless blank, which ends the
            ' split.
            If s2 = 0 And s3 = 0 Then
                y = Trim(Mid(s, s1))    'Rest of phrase
                If y <> "" Then sics.Add(y)
                Return sics
            End If

            If s2 = 0 Then
                s2 = s3
            ElseIf s3 <> 0 Then
                s2 = minL(s2, s3)
            End If
            y = Trim(Mid(s, s1, s2 - s1))
            sics.Add(y)
            s1 = s2 + 1
        Next
        Return sics
exit_point:
        err_msg_simple("splitup_andor", Err)
        Return sics
    End Function
    ''' <summary>
    ''' Returns True when either input is empty or the hash ends in "nnn". Otherwise the name is
    ''' lowercased, stripped of spaces and cut to 20 characters, and each character code is weighted
    ''' by its position. For "ab", 97*1 + 98*2 = 293 and 293 mod 26 = 7, so character 8 of REG_ALPHA
    ''' must equal character 8 of hashval, ignoring case.
    ''' </summary>
    Public Function check_user_hash(ByRef regname As String, ByRef hashval As String) As Boolean
        check_user_hash = True
        If regname = "" Or hashval = "" Then
            'Module not retrieved for user (maybe not used public components)
            Exit Function
        End If
        If Right(hashval, 3) = "nnn" Then Exit Function
        Dim s, reg As String
        Dim l As Short
        Dim k As Integer
        reg = Left(LCase(Replace(regname, " ", "")), 20)
        k = 0
        For l = 1 To Len(reg)
            k = k + Asc(Mid(reg, l, 1)) * l
        Next l
        k = k Mod 26
        s = Mid(REG_ALPHA, k + 1, 1)
        check_user_hash = LCase(s) = LCase(Mid(hashval, 8, 1))
    End Function

    ''' <summary>
    ''' Saves only window slots 1 to 38 that have a width or are maximised, have a key and have
    ''' changed. The flag is cleared through the array element, so the stored entry is reset whether
    ''' wi holds a copy or a reference.
    ''' </summary>
    Public Sub window_save_positions()
        Dim j As Short
        Dim wi As AQTWindowInfo
        For j = 1 To 38
            wi = window_info(j)
            If (wi.Width > 0 Or wi.Maximised) And wi.tabkey <> "" And wi.changed Then
                Save_Setting(SCREENPOS, wi.tabkey, wi.ToString)
                window_info(j).changed = False
                If dbug And j = 5 Then mod_trace("window_save_positions", wi.ToString)
            End If
        Next
        Save_Setting(SCREENPOS, "ChildFormsMaximised", IIf(mdimax, "Y", "N"))
    End Sub


    ''' <summary>
    ''' Builds read-only grid columns from the system query's column list. Types come from querycols
    ''' by position: N becomes Decimal, D becomes Date, anything else String. The early exit fires
    ''' only when Tag holds a string equal to stmtno.
    ''' </summary>
    Public Sub setup_system_grid_xg(ByRef xg As GridControl, ByRef stmtno As Short, ByRef db As AQTDatabase, Optional ByVal querycols As Microsoft.VisualBasic.Collection = Nothing, Optional ByVal AlwaysCreateStringCols As Boolean = False)    'First the non-numbered system tables
        On Error GoTo exit_point
        If db Is Nothing Then Exit Sub
        If TypeOf xg.Tag Is String Then
            If Val(xg.Tag) = stmtno Then Exit Sub
        End If
        With xg
            .Tag = stmtno
            .Columns.Clear()
            .WordWrap = False
            .Trimming = System.Drawing.StringTrimming.Character
            If querycols Is Nothing Then
                xg.Tag = ""
            End If
        End With
        Dim inf As aqtdbinterface.aqtcolinfo
        Dim colname, coltypestr As String
        Dim colnum As Short
        Dim xcolptr As ExSysQueryCol
        Dim sqpage As ExSysQuery
        Dim islogical As Boolean = db.db_group.col_query(1) = stmtno
        Dim numqueryinfcols As Integer = 0
        If querycols IsNot Nothing Then numqueryinfcols = querycols.Count
        set_font_xg(xg, opt.db_fontname(db), CShort(opt.db_fontsize(db)), False, True, opt.db_fontscript(db))
        sqpage = Get_System_Query(db, stmtno)
        Dim numcols As Short = sqpage.num_cols
        colnum = 0

        For Each xcolptr In sqpage.cols
            colnum += 1
            ' Columns titled "*" are skipped but still counted, so colnum stays aligned with
            ' querycols positions.
            If xcolptr.title <> "*" Then
                colname = xcolptr.title
                coltypestr = "s"
                If colnum <= numqueryinfcols Then
                    inf = CType(querycols(colnum), aqtdbinterface.aqtcolinfo)
                Else
                    inf = Nothing
                End If
                If colnum <= numqueryinfcols Then
                    Select Case col_type2(inf.coltype)
                        Case "N"
                            coltypestr = "n"
                        Case "D"
                            coltypestr = "d"
                        Case Else
                            coltypestr = "s"
                    End Select


                End If
                If AlwaysCreateStringCols Then coltypestr = "s"
                If colname = "" Then colname = "." ' Zero length column names not allowed.
                ' A repeated title gets its position appended, so a second "Name" at position 5
                ' becomes "Name5".
                If xg.Columns(colname) IsNot Nothing Then colname = colname + colnum.ToString
                ' The logical-column query is the group's first col_query. These overrides come
                ' after AlwaysCreateStringCols, so columns 3, 4 and 8 keep their numeric and
                ' boolean types even then.
                If islogical Then
                    If colnum = 3 Or colnum = 4 Then coltypestr = "n"    'Table and column numbers are integers
                    If colnum = 8 Then coltypestr = "b"     'Flag columns are boolean
                End If
                Dim cola As Xceed.Grid.Column
                Dim coltype As Type
                Select Case coltypestr
                    Case "s" : coltype = GetType(String)
                    Case "b" : coltype = GetType(Boolean)
                    Case "d" : coltype = GetType(Date)
                    Case "n" : coltype = GetType(Decimal)
                    Case Else : coltype = GetType(String)
                End Select
                cola = New Xceed.Grid.Column(colname, coltype)
                xg.Columns.Add(cola)
                With cola
                    .Visible = xcolptr.visible
                    .ReadOnly = True
                End With
                cola.Tag = inf  'May be error out of range here, so empty it as appropriate

            End If
        Next
        Exit Sub
' Resume Next continues with the next statement after reporting, so one failing column does not
' stop the remaining ones from being added.
exit_point:
        xg.Visible = True
        err_msg_simple("setup_system_grid", Err)
        Resume Next
    End Sub
    ''' <summary>
    ''' An empty name returns False without tracing, and any exception from the check also yields
    ''' False.
    ''' </summary>
    Public Function fileexists(ByRef fname As String, Optional do_debug As Boolean = True) As Boolean
        If fname = "" Then fileexists = False : Exit Function
        Try
            fileexists = System.IO.File.Exists(fname)
            If dbug And do_debug Then mod_trace("fileexists", fname, CStr(fileexists))
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Module
