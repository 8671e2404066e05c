' Fills catalog grids for a database connection (table privileges, primary keys, foreign keys,
' indexes, index columns and procedure parameters), saves window positions, loads start-up options
' and builds qualified table names. Each grid routine shows a wait cursor and runs a catalog
' query. The query either returns a collection or fills shared module-level storage
' (indnum/indname, f_keys, ix_list, query_results with procparmnum). The routine then clears the
' grid, adds one row per result and sizes the grid. Because results pass through that shared
' storage, the fill call must come right before the loop that reads it. Errors in these routines
' are reported through err_msg_simple or err_msg rather than raised to the caller.
Imports AQT.AQTUtil
Imports Xceed.Grid
Imports WindowsApplication1.DBGrid
Imports aqtdbinterface
Imports AQT.DbUtil
Imports AQT.ModGrid
Imports AQT.Database

Partial Module Module1


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Copies a form's size, position and maximised state into its window_info slot and persists it
    ''' under SCREENPOS. Nonzero Dividor1 and Dividor2 overwrite the stored splitter values; zero
    ''' keeps what the slot already holds.
    ''' </summary>
    Public Sub window_savepos_simple(ByRef f As Form, ByRef fType As Short, ByRef num As Short, Optional ByRef onlysavepos As Boolean = False, Optional ByVal Dividor1 As Integer = 0, Optional ByVal Dividor2 As Integer = 0)

        On Error GoTo err_handler

        Dim w As AQTWindowInfo


        ' A missing slot for num means there is nothing to update, so the routine returns without
        ' saving.
        w = window_info(num)
        If w Is Nothing Then
            Exit Sub
        End If
        ' Marks the slot as changed so later code can tell it holds fresh values.
        w.changed = True


        w.Width = f.Width
        w.LeftPos = f.Left
        w.Top = f.Top
        w.Height = f.Height
        ' Except for fType 2 and slot 12, the position is stored relative to dbamdi. For example,
        ' f.Left 300 with dbamdi.Left 100 stores LeftPos 200.
        If fType <> 2 And num <> 12 Then
            w.LeftPos = f.Left - dbamdi.Left
            w.Top = f.Top - dbamdi.Top
        End If

        w.Maximised = (f.WindowState = FormWindowState.Maximized)

        ' For fType 2, only the active child of dbamdi updates the shared mdimax flag, so saving
        ' an inactive child leaves it alone.
        If fType = 2 Then
            If dbamdi.ActiveMdiChild IsNot Nothing Then
                If Object.Equals(dbamdi.ActiveMdiChild, f) Then
                    mdimax = w.Maximised
                End If
            End If
        End If

        If Dividor1 <> 0 Then
            w.Dividor1 = Dividor1
        End If
        If Dividor2 <> 0 Then
            w.Dividor2 = Dividor2
        End If
        ' A slot with an empty tabkey is updated in memory but never written to settings.
        If w.tabkey <> "" Then
            Save_Setting(SCREENPOS, w.tabkey, w.ToString, False, False, False)
        End If

        If dbug Then
            mod_trace("window_savepos", f.Name, w.ToString, "", "", "", "", "", "")
        End If

        Exit Sub

err_handler:
        ' Any failure is reported under "win_savepos" and the routine ends without saving the
        ' rest.
        err_msg_simple("win_savepos", Err.Description, "")
        Exit Sub
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Lists the privileges on one table as Grantor, Grantee, Privilege and Grantable in grid
    ''' columns 0 to 3.
    ''' </summary>
    Public Sub get_odbc_tabacc_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef parm_creator As String, ByRef parm_tname As String, ByRef showpref As Boolean)
        Dim row_cnt As Short
        Dim tab As aqtdb_TablePrivilege
        Dim nullrow As Boolean
        Dim all_privs As Collection
        Dim row As DataRow
        Dim proc_name As String

        On Error GoTo ODBCerrorhandler

        proc_name = "get_odbc_tabacc"

        Cursor.Current = Cursors.WaitCursor

        If dbug Then
            mod_trace(proc_name, parm_creator, parm_tname, showpref, "", "", "", "", "")
        End If
        ' With showpref False, the schema argument is passed as an empty string instead of
        ' parm_creator.
        If showpref Then
            all_privs = db.dbobj.GetTablePrivileges(parm_creator, parm_tname, errmsg)
        Else
            all_privs = db.dbobj.GetTablePrivileges("", parm_tname, errmsg)
        End If
        ' Clearing first makes each call replace the grid's contents rather than append to them.
        xg.DataRows.Clear()
        For Each tab In all_privs

            row = xg.DataRows.AddNew

            row.Cells.Item(0).Value = tab.Grantor
            row.Cells.Item(1).Value = tab.Grantee
            row.Cells.Item(2).Value = tab.Privilege
            row.Cells.Item(3).Value = tab.Grantable
            row.EndEdit()
            row = Nothing


        Next tab
' The error handler jumps back here, so rows added before a failure stay in the grid and still get
' sized.
EndLoop:

        resize_grid_xg(xg, 1.4)
        Call grid_resize_rows_xg(xg, db)
        Cursor.Current = Cursors.Default

        Exit Sub

        'ODBC error

ODBCerrorhandler:
        err_msg_simple(proc_name, Err, "")
        GoTo EndLoop
    End Sub
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Loads the start-up options from stored settings into module-level option variables. Resume
    ''' Next in the handler lets one failed read be reported while the rest still load.
    ''' </summary>
    Public Sub get_options()
        Dim s, aqttype As String
        Dim linetype As Short
        Dim t As AQTOptionString

        On Error GoTo err_handler

        regkey1 = "MhTrDZsaWplOy"
        regkey2 = "0123456789-"
        ' Each directory option falls back to get_default_directory when its stored value is
        ' empty, then passes through remove_last_char with a backslash.
        opt.inidir.value = Get_Setting(OPTIONS, "CfgDir", "", False, False)
        If opt.inidir.value = "" Then
            opt.inidir.value = get_default_directory("c")
        End If
        opt.inidir.value = remove_last_char(opt.inidir.value, "\")
        opt.defdir.value = Get_Setting(OPTIONS, "DefDir", "", False, False)
        If opt.defdir.value = "" Then
            opt.defdir.value = get_default_directory("d")
        End If
        opt.defdir.value = remove_last_char(opt.defdir.value, "\")

        opt.querydir.value = Get_Setting(OPTIONS, "QueryDir", "", False, False)
        If opt.querydir.value = "" Then
            opt.querydir.value = get_default_directory("q")
        End If
        opt.querydir.value = remove_last_char(opt.querydir.value, "\")

        ' Main is a fixed-position string. The default "11YNY0151" gives oldoptmdialign 1,
        ' optmdisize 1, wrap on, window-list icon off, shrink on (any character but "N"),
        ' optmdicap 0, taskbar width 15 and optmdialign 1.
        s = Get_Setting(OPTIONS, "Main", "11YNY0151", False, False)
        oldoptmdialign = Val(Left(s, 1))
        optmdisize = Val(Mid(s, 2, 1))
        optmwrap = (Mid(s, 3, 1) = "Y")
        opt_display_windowlist_icon = (Mid(s, 4, 1) = "Y")
        optmdishrink = Mid(s, 5, 1) <> "N"
        optmdicap = Val(Mid(s, 6, 1))

        ' Characters 7 and 8 hold the taskbar caption width. A shorter stored string gives Val("")
        ' = 0, which is below 8, so the width falls back to 15, as it does for anything above 30.
        opt.taskbar_cap_width.value = Val(Mid(s, 7, 2))
        If opt.taskbar_cap_width.value < 8 Or opt.taskbar_cap_width.value > 30 Then
            opt.taskbar_cap_width.value = 15
        End If

        ' Older, shorter Main strings have no ninth character, so an empty value is treated as
        ' "1".
        Dim optmdialign_str As String = Mid(s, 9, 1)
        If optmdialign_str = "" Then
            optmdialign_str = "1"
        End If
        optmdialign = Val(optmdialign_str)

        Dim windir As String = GetWinDir()
        wintempdir = Space(255)
        Dim retval As Integer
        ' The temporary folder, with its trailing separator (kernel32's GetTempPath is not here).
        wintempdir = System.IO.Path.GetTempPath()

        regkey = Get_Registration_Key("Key4")
        regkeyU = Get_Registration_Key("KeyU")
        regkeyV = Get_Registration_Key("KeyV")
        regdate = 0


        optauthname = Get_Setting(OPTIONS, "AuthName", "", False, False)

        ' The three keys are read scrambled and only compared after descramble.
        regkey = descramble(regkey)
        regkeyU = descramble(regkeyU)
        regkeyV = descramble(regkeyV)

        ' When reghash is empty and the key matches one of a fixed set of values, the stored key,
        ' name and activation codes are all cleared.
        If reghash = "" And (regkey = "66100156540121485980" Or regkey = "69342397355350758606" Or regkey = "68212591143368328492" Or regkey = "64005488892454056499" Or regkey = "69855859366679023735") Then
            Save_Registration_Key("Key4", "")
            Save_Registration_Key("Name4", "")
            reg_del_activation_code_all("k")
        End If


        If reghash = "lrmxtrdwnt" Or reghash = "ucvsbrcsnt" Then
            Save_Registration_Key("Key4", "")
            Save_Registration_Key("Name4", "")
            reg_del_activation_code_all("k")
        End If

        ' surrlic decides from each hash whether the matching in-memory key is blanked; the stored
        ' settings are not touched here.
        If surrlic(reghash) Then regkey = ""
        If surrlic(reghashU) Then regkeyU = ""
        If surrlic(reghashV) Then regkeyV = ""

        opt_backimage = ""

        ' config_get_options runs before the locked settings below, so Mode2, Admin2 and Sysmon
        ' can override whatever it loaded.
        config_get_options(False)

        opt_fixed_options = Get_Setting("Settings", "FixedOptions", "", True, True)
        set_options((Temp))

        s = Get_Setting("Settings", "Mode2", "", True, True)
        ' A "Y" both turns the option on and locks it, so the setting cannot be changed from the
        ' options screen.
        If s = "Y" Then
            opt.disable_save_pwd.value = True
            opt.disable_save_pwd.locked = True

        End If

        ' sqlpos packs two values: a leading "1" means a one-row SQL toolbar, and the rest is its
        ' width. For example, "1250" gives one row and width 250.
        optmdialign_str = Get_Setting("Toolbars", "sqlpos", "00", False, False)
        sql_toolbar_onerow = Microsoft.VisualBasic.Left(optmdialign_str, 1) = "1"
        sql_toolbar_width = Val(Mid(optmdialign_str, 2))

        s = Get_Setting(SETTINGS, "Admin2", "", True, True)
        If s = "Y" Then
            opt.disable_odbc_admin.value = True
            opt.disable_odbc_admin.locked = True
        End If


        s = Get_Setting(SETTINGS, "Sysmon", "", True, True)
        If s = "Y" Then
            opt.disable_sysmon.value = True
            opt.disable_sysmon.locked = True
        End If

        Exit Sub

err_handler:
        err_msg("Error in get_options: " & Err.Description)
        Resume Next


    End Sub
    ''' <summary>
    ''' Get primary key information
    ''' </summary>
    Public Sub get_odbc_pk_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef parm1 As String, ByRef parm2 As String, ByRef D As String)
        Dim i, j As Short
        Dim row As DataRow

        On Error GoTo err_handler

        Cursor.Current = Cursors.WaitCursor

        If dbug Then
            mod_trace("get_odbc_pk", parm1, parm2, D, "", "", "", "", "")
        End If

        ' The pk_query value is read but does not change which call follows.
        j = db.db_group.pk_query
        If j > 0 Then
        End If

        ' The result lands in slot 3 of the shared indnum/indname arrays, which the loop below
        ' reads from index 1 up to indnum(3); a count of 0 leaves the grid empty.
        Call getODBCprimaryindex(db, 3, parm1, parm2, D, False)
        xg.DataRows.Clear()
        For i = 1 To indnum(3)
            row = xg.DataRows.AddNew
            row.Cells.Item(0).Value = indname(3, i)
            row.EndEdit()
            row = Nothing
        Next i
        resize_grid_xg(xg, 1.4)
        Cursor.Current = Cursors.Default
        Exit Sub

err_handler:
        err_msg_simple("get_tab_pk", Err.Description, "")
        Exit Sub

End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Shows the foreign keys for a table. Columns 4 to 6 (key name, delete rule, update rule) are
    ''' filled only when the grid has that many columns, so one routine serves grids of four to
    ''' seven columns.
    ''' </summary>
    Public Sub get_odbc_fk_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef parm1 As String, ByRef parm2 As String, ByRef keytype As String, Optional ByRef icon_no As Short = 0)
        Dim i As Short
        Dim fk As fkobj
        Dim row As DataRow


        On Error GoTo err_handler

        Cursor.Current = Cursors.WaitCursor
        If dbug Then
            mod_trace("get_odbc_fk", parm1, parm2, "", "", "", "", "", "")
        End If

        ' Fills the shared f_keys collection that the loop below walks.
        Call getODBCForeignKeys(db, 3, parm1, parm2, keytype, False)
        With xg
        End With
        xg.DataRows.Clear()
        For Each fk In f_keys
            row = xg.DataRows.AddNew
            ' With keytype "D", a row shows the referencing table, then the primary-key list
            ' before the foreign-key list. Otherwise it shows the referenced table with the lists
            ' swapped, so column 2 always holds this table's own columns.
            If keytype = "D" Then
                ' for a derived table we list foreign keys where the table is the primary key  table
                row.Cells.Item(0).Value = "     " & fk.fk_schema
                row.Cells.Item(1).Value = fk.fk_tabname
                row.Cells.Item(2).Value = fk.pklist
                row.Cells.Item(3).Value = fk.fklist
            Else
                row.Cells.Item(0).Value = "     " & fk.pk_schema
                row.Cells.Item(1).Value = fk.pk_tabname
                row.Cells.Item(2).Value = fk.fklist
                row.Cells.Item(3).Value = fk.pklist
            End If

            If xg.Columns.Count > 4 Then
                row.Cells.Item(4).Value = fk.f_kname
            End If
            If xg.Columns.Count > 5 Then
                row.Cells.Item(5).Value = fk.del_rule
            End If
            If xg.Columns.Count > 6 Then
                row.Cells.Item(6).Value = fk.upd_rule
            End If
            row.EndEdit()
            row = Nothing


        Next fk
        ' Widths here are capped per database by opt.maxwidthSys instead of going through
        ' resize_grid_xg as the other grids do.
        GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)
        Cursor.Current = Cursors.Default

        Exit Sub

err_handler:
        err_msg_simple("get_tab_fk", Err.Description, "")
        Exit Sub

    End Sub
    Public Sub get_odbc_index_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef parm1 As String, ByRef parm2 As String, Optional ByRef icon_no As Short = 0)
        Dim proc_name As String = "get_odbc_index"
        Dim ix As IndexType
        Dim row As DataRow

        On Error GoTo err_handler

        Cursor.Current = Cursors.WaitCursor

        If dbug Then
            mod_trace(proc_name, parm1, parm2, "", "", "", "", "", "")
        End If

        ' Fills the shared ix_list; each index becomes one row with Unique shown as "Y" or "N".
        Call getODBCIndexes(db, parm1, parm2, False)
        xg.DataRows.Clear()
        For Each ix In ix_list
            row = xg.DataRows.AddNew
            row.Cells.Item(0).Value = ix.Schema
            row.Cells.Item(1).Value = ix.Name
            row.Cells.Item(2).Value = IIf(ix.Unique, "Y", "N")
            row.Cells.Item(3).Value = ix.Collist
            row.EndEdit()
            row = Nothing
        Next ix
        resize_grid_xg(xg, 1.4)
        Call grid_resize_rows_xg(xg, db)
        Cursor.Current = Cursors.Default
        Exit Sub

err_handler:
        err_msg_simple(proc_name, Err.Description, "")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Lists the columns of one index with their sort direction.
    ''' </summary>
    Public Sub get_odbc_indexcols_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef IXName As String, ByRef TabName As String, Optional ByRef icon_no As Short = 0)
        Dim proc_name As String = "get_odbc_index"
        Dim ix As IndexType
        Dim ixcol As IndexCol
        Dim row As DataRow

        On Error GoTo err_handler

        Cursor.Current = Cursors.WaitCursor

        If dbug Then
            mod_trace(proc_name, TabName, IXName, "", "", "", "", "", "")
        End If

        ' All indexes of TabName are loaded with an empty schema and then filtered by name. If no
        ' name matches, the grid stays empty; if several indexes share the name, all their columns
        ' are listed.
        Call getODBCIndexes(db, "", TabName, False)
        xg.DataRows.Clear()
        For Each ix In ix_list
            If ix.Name = IXName Then
                For Each ixcol In ix.Columns
                    row = xg.DataRows.AddNew
                    row.Cells.Item(0).Value = ixcol.ColName
                    row.Cells.Item(1).Value = IIf(ixcol.Asc, "Asc", "Desc")
                    row.EndEdit()
                    row = Nothing
                Next ixcol
            End If
        Next ix
        resize_grid_xg(xg, 1.4)
        Call grid_resize_rows_xg(xg, db)
        Cursor.Current = Cursors.Default
        Exit Sub

err_handler:
        err_msg_simple(proc_name, Err.Description, "")
        Exit Sub

    End Sub
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Public Sub get_odbc_procparm_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef parm1 As String, ByRef parm2 As String, Optional ByRef dbname As String = "")
        Dim i As Short
        Dim row As DataRow

        On Error GoTo err_handler

        Cursor.Current = Cursors.WaitCursor

        If dbug Then
            mod_trace("get_odbc_procparm", parm1, parm2, "", "", "", "", "", "")
        End If


        ' Fills the shared query_results table and procparmnum; rows are read from 1 to
        ' procparmnum.
        Call Database.getODBCProcCols(db, parm1, parm2, dbname)

        xg.DataRows.Clear()
        For i = 1 To procparmnum
            row = xg.DataRows.AddNew()
            row.Cells.Item(0).Value = query_results(i, 1)
            ' The type code in result column 2 goes through Val, so a non-numeric value becomes 0
            ' before format_parm_type names it.
            row.Cells.Item(1).Value = format_parm_type(CShort(Val(query_results(i, 2))))
            row.Cells.Item(2).Value = query_results(i, 5)
            row.Cells.Item(3).Value = query_results(i, 7)
            row.EndEdit()
            row = Nothing
        Next i
        resize_grid_xg(xg, 1.4)
        Call grid_resize_rows_xg(xg, db)
        Cursor.Current = Cursors.Default
        Exit Sub

err_handler:
        err_msg_simple("get_tab_procparm", Err.Description, "")
        Exit Sub

    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Builds a possibly qualified table name from server, database, schema and table, with quoting
    ''' applied through format_col_name when quoted_name is True. An empty Tname returns "".
    ''' </summary>
    Public Function get_tabname(ByRef db As AQTDatabase, ByVal creator As String, ByVal Tname As String, Optional ByRef quoted_name As Boolean = False, Optional ByRef dbname As String = "", Optional ByRef showfulloraclename As Boolean = False, Optional ByRef dontworryaboutcase As Boolean = False, Optional ByVal servername As String = "") As String
        Dim my_creator_q, my_tname, my_dbname_q, my_servername_q As String
        Dim my_tabname As String
        Dim adjust_name As String

        my_tabname = ""

        If Len(Tname) = 0 Then
            Return my_tabname
        End If
        ' The length check runs before Trim, so an all-blank Tname gets past it and yields an
        ' empty table part.
        Tname = Microsoft.VisualBasic.Trim(Tname)
        If quoted_name = True Then
            my_tname = format_col_name(db, Tname, dontworryaboutcase, False)
        Else
            my_tname = Tname
        End If
        If quoted_name = True Then
            my_creator_q = format_col_name(db, creator, dontworryaboutcase, False)
        Else

            my_creator_q = creator
        End If

        If Len(my_creator_q) > 0 Then
            ' AS/400 system naming joins schema and table with "/" instead of ".". The separator
            ' is dropped when the table part is empty, leaving the schema alone.
            If db.aqt_type = "4" And opt.as400_sys_naming_convention(db) Then
                my_tabname = Microsoft.VisualBasic.Trim(my_creator_q) & IIf(Len(my_tname) > 0, "/", "") & my_tname
            Else
                my_tabname = Microsoft.VisualBasic.Trim(my_creator_q) & IIf(Len(my_tname) > 0, ".", "") & my_tname
            End If

            If Not db Is Nothing And Not showfulloraclename Then
                'don't write schema/creator portion of the name if oracle and public
                If db.aqt_type = "O" And my_creator_q = AQT_PUBLIC Then
                    my_tabname = my_tname
                End If
            End If
        Else
            my_tabname = my_tname
        End If

        If Len(dbname) > 0 Then

            my_dbname_q = format_col_name(db, dbname, False, False)

            ' For type "I", the unquoted dbname is prefixed with ":", for example D:C.T.
            If db.aqt_type = "I" Then ' db2/400, In this DB2 dbname = library name
                my_tabname = dbname & ":" & my_tabname
            ElseIf Len(creator) = 0 And Len(db.dbms_owner) > 0 Then
                my_tabname = my_dbname_q & ".." & my_tabname
            Else
                my_tabname = my_dbname_q & "." & my_tabname
            End If
        End If

        If Len(servername) > 0 Then

            my_servername_q = format_col_name(db, servername, False, False)
            ' Servername is added outermost, for example S.D.C.T. With no dbname and a nonempty
            ' dbms_owner, it gives S..C.T instead.
            If Len(dbname) = 0 And Len(db.dbms_owner) > 0 Then
                my_tabname = my_servername_q & ".." & my_tabname
            Else
                my_tabname = my_servername_q & "." & my_tabname
            End If
        End If


        Return my_tabname

    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths


End Module
