' Loads column metadata for a table into a small shared cache of `tabinfo` slots, using one of
' three routes: a catalog query, ODBC, or a fallback that runs `select * from` on the table as a
' subquery. `get_colinfo` first looks for a slot that already holds the same table, database and
' server. Otherwise it picks the next slot in rotation, fills it, and records the table's identity
' and generated SQL at `done`. Callers read the slot number it returns, and `colinfo_err` when
' something fails. The other routines delete a table's rows, flag MySQL auto-increment columns in
' a filled slot, and list ODBC tables into a grid.
Imports aqtdbinterface


Partial Module Module1

#Region "get_ table info - get_colinfo(),delete_table_contents,get_colinfo_mysql,get_tab_odbc_xg  "



   ''' <summary>
   ''' gets column info for a given table - checks tabinfo array 1st and if already there uses that
   ''' </summary>
   ''' <returns>Function: slot number in tabinfo (>0 = success)
   ''' </returns>
   Public Function get_colinfo(ByRef db As AQTDatabase, ByVal tabname As String _
   , Optional ByVal creator As String = "", Optional ByVal Tname As String = "" _
   , Optional ByRef dbname As String = "", Optional ByRef creator_id As String = "" _
   , Optional ByRef tname_id As String = "" _
   , Optional ByRef stat As ToolStripStatusLabel = Nothing, Optional ByRef ca As Button = Nothing _
   , Optional ByRef alwaysget As Boolean = False _
   , Optional ByRef keep_abort_button_active As Boolean = False _
   , Optional ByRef sort_columns As Boolean = False _
   , Optional ByRef called_from As String = "" _
   , Optional ByVal abortbutton As ToolStripButton = Nothing _
   , Optional ByVal DoNotAddRowID As Boolean = False _
   , Optional tabtype As String = "T" _
   , Optional ByVal TryDescribe As Boolean = True _
   , Optional ByVal servername As String = "") As Short

      Dim objgroup As AQTDBGroup
      Dim gci As Short
      Dim found As Boolean, has_func_col As Boolean
      Dim col_start As Integer, col_end As Integer, ct As Integer
      Dim pm As Short
      Dim sql As String = ""
      Dim print_lob_warning As Boolean = False
      Dim rec As Short
      Dim coltemp As column_type
      Dim col As column_type
      Dim newcol As aqtcolinfo
      Dim qno As Short
      Dim results As Collection
      Dim colvals() As String
      Dim colinfo_used As String
      Dim stat_txt_save As String
      Dim istat As Boolean
      Dim newslot As Short
      Dim systable As String = ""
      Dim sysq As ExSysQuery
      Dim sysq_col As ExSysQueryCol
      Dim is_sys_table As Boolean
      Dim lastname As String = ""
      Dim sql_result As String = ""
      Dim routine As String = "get_colinfo"

      Dim rsColumns As aqtquery = Nothing


      ' Zero means no slot; it is returned when `db` is Nothing, before any slot is touched.
      get_colinfo = 0
      On Error GoTo error_handler
      If dbug Then mod_trace(routine, AQT_MSG_HIGHLIGHT, get_dbname(db), tabname _
         , servername & ":" & dbname _
         , creator, Tname, alwaysget, called_from)
      If db Is Nothing Then Exit Function
      objgroup = db.db_group
      colinfo_err = ""
      colinfo_used = ""

      ' When the database has no owner qualification, a creator passed in is really the table
      ' name, so it is moved into `Tname`.
      If Len(db.dbms_owner) = 0 And Len(creator) > 0 Then
         Tname = creator
         creator = ""
      End If

      is_sys_table = False
      If Left(tabname, 1) = "(" Then
         is_sys_table = True
         systable = tabname
      End If

      If Len(tabname) = 0 Then tabname = get_tabname(db, creator, Tname, False, dbname, True, False, servername)
      ' With no usable name, slot 1 is overwritten with a blank entry and returned, with
      ' `colinfo_err` set, so callers always get a valid slot.
      If Len(tabname) = 0 Then
         gci = 1
         get_colinfo = gci
         tabinfo(gci).tname = ""
         tabinfo(gci).dbname = db.Name
         tabinfo(gci).c = creator
         tabinfo(gci).t = ""
         tabinfo(gci).database = dbname
         tabinfo(gci).tname_quoted = ""
         tabinfo(gci).sql = ""
         tabinfo(gci).cols.Clear()
         colinfo_err = "no table name"
         tabinfo(gci).cols.Clear()
         Exit Function
      End If
      ' The creator and table parts are split out of the full name only when the caller gave
      ' neither part, and never for a subquery.
      If Len(creator) = 0 And Len(Tname) = 0 And is_sys_table = False Then
         split_tabname(db, tabname, creator, Tname, False, dbname, "")
      End If


      'get currently open tables
      For gci = 1 To 4
         ' A cache hit needs the same connection, table name, database and server, and at least
         ' one column; an empty slot is never reused as a hit.
         If tabinfo(gci).dbname <> "" And tabinfo(gci).dbname = db.Name _
         And tabinfo(gci).tname = tabname And tabinfo(gci).database = dbname _
         And tabinfo(gci).servername = servername _
         And tabinfo(gci).cols.Count > 0 Then
            ' `alwaysget` keeps the matched slot but reloads its columns, so the same table is not
            ' cached twice.
            If alwaysget Then
               newslot = gci
               get_colinfo = newslot
               colinfo_lastslot = gci
               GoTo get_cols
            Else
               get_colinfo = gci
               colinfo_lastslot = gci
               If dbug Then mod_trace(routine & "_exit1", get_dbname(db), tabname, creator, Tname, "slot=" & gci, "numcols=" & tabinfo(gci).cols.Count, "", "")
               ' On a hit with `sort_columns`, control jumps to `done`, which re-sorts the slot
               ' and rewrites its identity fields.
               If sort_columns Then newslot = gci : GoTo done Else Exit Function
            End If
         End If
      Next gci

      ' Rotation: a last slot of 1 gives 2, and 2 gives 3; 3 becomes 4, which is reset to 1.
      colinfo_lastslot = colinfo_lastslot + 1
      If colinfo_lastslot = 4 Then colinfo_lastslot = 1
get_cols:
      newslot = colinfo_lastslot
      get_colinfo = newslot
      'first delete the columns that might already be part of this tabinfo slot
      tabinfo(newslot).cols.Clear()

      ' With automatic qualification allowed and no creator given, no catalog lookup is made; the
      ' empty slot then reaches `check_cols` and falls back to the `select *` probe.
      If Not opt.qualify_unqual_tabname(db) And Len(creator) = 0 And Len(db.dbms_owner) > 0 And is_sys_table = False Then
         'user didn't specify creator and we're allowing automatic qualification (e.g. user name), 
         'but tname wasn't qualfied (and obviously db has owner qualification)
         tabinfo(newslot).cols.Clear()
      Else
tryagain:
         istat = False
         stat_txt_save = ""
         If is_sys_table = True Then
            systable = Mid(systable, 2, Len(systable) - 2)
            ' The status label is saved and restored only when one was passed; `do_sql_new` may
            ' overwrite its text.
            istat = Not stat Is Nothing
            If istat Then stat_txt_save = stat.Text
            results = Nothing
            tabinfo(newslot).cols.Clear()
            do_sql_new(db, systable, DLIM, opt.maxcol(db), Nothing _
            , "C", found, last_result, rec _
            , False, stat, ca, rsColumns, False, False, istat, False, True _
            , Nothing, Nothing, False, False, 1, False, 1, False, False, False, False _
            , True, False, False, False, Nothing, False, False, Nothing, "" _
            , results, Nothing, abortbutton, Nothing, Nothing, "")
            ' Columns here come from the `results` collection of `aqtcolinfo` items, not from
            ' fetched rows, so no system query layout applies.
            If Not results Is Nothing Then
               rec = results.Count
               For colno = 1 To rec
                  newcol = results(colno)
                  coltemp = New column_type(db)
                  tabinfo(newslot).cols.Add(coltemp)
                  coltemp.Name = newcol.colname
                  coltemp.type = col_type(objgroup, newcol.coltype, False)
                  If InStr(1, coltemp.type, "lob", CompareMethod.Text) > 0 Then
                     print_lob_warning = True
                  End If
                  coltemp.len_Renamed = newcol.colprec
                  coltemp.dscale = newcol.colscale
                  coltemp.nulls = set_yn(newcol.colnulls, False)
                  coltemp.Desc = ""
                  coltemp.default_Renamed = ""
                  coltemp.quote = "'"
                  coltemp.autoval = False
                  coltemp.colno = colno
               Next colno
            End If
            If istat Then
               If found Then
                  stat.Text = stat_txt_save
               Else
                  errmsg = "Note: unable to find columns for " & tabname & " in database " & db.Name
                  If dbug Then mod_trace(routine, errmsg _
                  , Replace(last_result, vbCrLf, ": ") _
                  , "", "", "", "", "", "")
                  stat.Text = errmsg
                  colinfo_err = errmsg
               End If
            End If
            GoTo done
         End If
         qno = 2
         If creator_id <> "" Or tname_id <> "" Then qno = 1
         If db.aqt_type = "O" And creator = AQT_PUBLIC Then qno = 3

         Cursor.Current = Cursors.WaitCursor

next_sys_query:
         pm = objgroup.col_query(qno)
         sql = Get_System_Query_Text(db, pm)
         ' An empty or "describe" query means the group has no catalog query; with `TryDescribe`
         ' the `select *` probe is used, otherwise the slot is left empty.
         If Len(sql) = 0 Or LCase(sql) = "describe" Then
            'there is no system query for PDM, so have to do describe {tab}
            tabinfo(newslot).cols.Clear()
            If TryDescribe = True Then GoTo check_cols
            GoTo exit_get_colinfo
         End If
         If ralmevel And db.Name = "TEST390" Then
            'for testing on datadirect server, which has table owner DB2390V6
            'but systables says SYSIBM
            'therefore change it
            sql = Replace(sql, "SYSIBM", "DB2390V6", , , CompareMethod.Text)
         End If

         ' Each dialect gets its catalog SQL rewritten before parameters are filled in.
         If db.aqt_type = "H" Then sql = amend_sqlmx_system_query(db, sql)

         If db.aqt_type = "4" And opt.as400_sys_naming_convention(db) Then
            sql = amend_db2400_system_query(sql)
         End If
         If ralmevel AndAlso db.aqt_type = "RB" Then
            sql = Replace(sql, "RBW_", "RB.RBW_")
         End If

         If db.aqt_type = "O" Then sql = amend_oracle_system_query(db, sql)

         ' A query text starting with "O" selects the ODBC catalog route, as does an ODBC
         ' connection; `getODBCColumns` fills the slot directly.
         If db.useodbc Or Left(sql, 1) = "O" Then
            getODBCColumns(db, newslot, creator, Tname, dbname, print_lob_warning, stat)
            GoTo check_cols
         End If
         If Len(dbname) > 0 Then
            sql = change_sql_database(db, sql, dbname, servername)
         End If
         ' `col_parms` decides what feeds the two parameters: "1" means one id (table id
         ' preferred), "2" means both ids, anything else means creator and table name with double
         ' quotes removed.
         colinfo_used = Trim(objgroup.col_parms(qno))

         Select Case colinfo_used
            Case "1"
               sql_parms_value(2) = ""
               If tname_id <> "" Then sql_parms_value(1) = tname_id Else sql_parms_value(1) = creator_id
            Case "2"
               sql_parms_value(1) = creator_id
               sql_parms_value(2) = tname_id
            Case Else
               'all other cases are parameters
               sql_parms_value(1) = creator
               sql_parms_value(2) = Trim(Replace(Tname, Chr(34), ""))
         End Select
         ' Without owner qualification the table name moves to the first parameter and the second
         ' is blanked.
         If Len(db.dbms_owner) = 0 And Len(creator) = 0 Then
            sql_parms_value(1) = sql_parms_value(2)
            sql_parms_value(2) = ""
         End If

         ' If parameters are disabled either for this database or for its group, the values are
         ' written into the SQL text instead of bound.
         If Not opt.useparms(db) Or Not objgroup.useparms Then
            'replace the ? parms with their hard coded values
            Parms(1) = sql_parms_value(1)
            Parms(2) = sql_parms_value(2)
            sql = replace_parms(sql, Parms, numparms, False)
         End If
         tabinfo(newslot).cols.Clear()
         do_sql_new(db, sql, DLIM, 10000, Nothing _
            , "P", found, sql_result, rec _
            , False, stat, ca, rsColumns, True, False, False, False, False _
            , Nothing, Nothing, True, False, 1, False, 1, False, False, keep_abort_button_active, False _
            , True, False, False, False, Nothing, False, False, Nothing, "" _
            , Nothing, Nothing, abortbutton, Nothing, Nothing, "")
         ' A failed query or an empty result goes through `error_trap` to `done`, so the slot
         ' still records the table name, with no columns.
         If Not found Or rec = 0 Then
            errmsg = "Get Columns failed with: " & sql_result
            If dbug Then mod_trace(routine, errmsg, "", "", "", "", "", "", "")
            tabinfo(newslot).cols.Clear()
            colinfo_err = sql_result
            GoTo error_trap
         End If
         ' `rec` is used below as the number of result columns; positions 6, 8 and 9 are read only
         ' when the query returns that many.
         ReDim colvals(rec)
         has_func_col = False
         sysq = Get_System_Query(db, pm)
         ' Per-column functions apply only if at least one column of the system query defines one.
         For Each sysq_col In sysq.cols
            If sysq_col.func <> "" Then
               has_func_col = True
               Exit For
            End If
         Next
         col_start = 0
         col_end = rec
         lastname = ""
         rc = rsColumns.FetchOne(colvals, opt.maxcol(db), "", False, False, True, False, False, True, "", "", "", False, False)
         Do While rc = 0
            Temp = colvals(1)
            ' Only consecutive rows with the same column name are collapsed; the first one wins,
            ' and `col_start` counts distinct columns.
            If Temp = lastname Then
               'skip secondary rows
            Else
               lastname = Temp
               col_start = col_start + 1
               If has_func_col Then
                  'a column of the system query can name a function that is executed on the column data
                  '(e.g. for AS400, substract a numeric constant value)
                  For xco = 1 To rec
                     If xco <= sysq.cols.Count Then
                        If sysq.cols(xco).func <> "" Then
                           colvals(xco) = do_func(db, colvals(xco), sysq.cols(xco).func)
                        End If
                     End If
                  Next xco
               End If
               coltemp = New column_type(db)
               tabinfo(newslot).cols.Add(coltemp)
               coltemp.Name = Temp
               coltemp.type = Trim(colvals(2))
               If InStr(1, colvals(2), "lob", CompareMethod.Text) > 0 Then
                  print_lob_warning = True
               End If
               If db.aqt_type = "H" Then
                  'sqlmx
                  coltemp.type = sqlmx_change_type(coltemp.type)
               End If
               'special code required for one weird exasol column
               If Val(colvals(3)) > 2147483647 Then colvals(3) = "2147483647"
               If db.aqt_type = "EX" Then 'exasol
                  coltemp.type = exasol_change_type(coltemp.type)
               End If
               coltemp.len_Renamed = Val(colvals(3))
               coltemp.dscale = Val(colvals(4))
               coltemp.nulls = colvals(5)
               If col_end > 5 Then coltemp.Desc = colvals(6)
               If col_end > 7 Then coltemp.default_Renamed = colvals(8)
               ' The auto-value flag accepts "Y", "1" or "128" in result column 9; column 7 is
               ' never read.
               If col_end > 8 Then coltemp.autoval = (colvals(9) = "Y" Or colvals(9) = "1" Or colvals(9) = "128")
               If col_end > 9 Then
                  If Not isnullstring(colvals(SQL_ODBC_VER)) Then coltemp.type_schema = colvals(SQL_ODBC_VER)
               End If

               If col_end > SQL_ODBC_VER Then
                  coltemp.HiddenCol = is_yes(colvals(SQL_ROW_UPDATES))
               End If
               coltemp.quote = "'"
               coltemp.colno = col_start
            End If
            rc = rsColumns.FetchOne(colvals, opt.maxcol(db), "", False, False, True, False, False, True, "", "", "", False, False)
         Loop
         ' Return codes 0, 1, 100 and 123 end the fetch normally; any other code clears the slot
         ' and reports the query's error text.
         If rc <> 0 And rc <> 1 And rc <> 100 And rc <> 123 Then
            sql_result = rsColumns.GetError()
            errmsg = "Get Columns failed with: " & sql_result
            If dbug Then mod_trace(routine, errmsg, "", "", "", "", "", "", "")
            tabinfo(newslot).cols.Clear()
            colinfo_err = sql_result
            GoTo error_trap
         End If
         If Not rsColumns Is Nothing Then
            rsColumns.CloseQuery(routine, True) : rsColumns = Nothing
            If dbug Then mod_trace_spacer()
         End If
         ' For Red Brick, a first column with no type and zero length means the catalog rows are
         ' unusable, so the slot is cleared and the probe is tried.
         If db.aqt_type = "R" Then
            'rdb (red brick)
            'code to handle weird case that rdb only puts column into syscolumns when it's commented on,
            'creator/tables are the same.
            If tabinfo(newslot).cols.Count > 0 Then
               col = tabinfo(newslot).cols(1)
               If col.type = "" And col.len_Renamed = 0 Then
                  tabinfo(newslot).cols.Clear()
                  GoTo check_cols
               End If
            End If
         End If
         ' If no rows were read, queries 1 and 2 retry with 3, and 3 retries with 4; after 4, the
         ' empty slot goes to `check_cols`.
         If col_start = 0 And qno < 4 Then
            If qno < 3 Then qno = 3 Else qno = 4
            GoTo next_sys_query
         End If

      End If
check_cols:
      ' An empty result triggers one probe: the name is wrapped as "(select * from name)" and sent
      ' back through the subquery path. Setting `is_sys_table` first stops a second empty result
      ' from looping.
      If tabinfo(newslot).cols.Count = 0 And is_sys_table = False Then
         'did a describe but did not get any columns - assume this means
         '  the table name only came from a synonym
         is_sys_table = True
         ' For an Oracle public synonym, the bare table name is probed rather than the qualified
         ' name.
         If db.aqt_type = "O" And creator = AQT_PUBLIC Then
            systable = Tname
         Else
            systable = tabname
         End If
         systable = "(select * from " & systable & ")"
         GoTo tryagain
      End If
' Every path except an early exit ends here, so the slot's identity matches this call even when no
' columns were found.
done:

      If newslot <> 0 Then
         If sort_columns Then
            sort_colinfo(newslot)
         End If
         tabinfo(newslot).tname = tabname
         tabinfo(newslot).dbname = db.Name
         tabinfo(newslot).c = creator
         tabinfo(newslot).t = Tname
         tabinfo(newslot).database = dbname
         If is_sys_table Then
            tabinfo(newslot).tname_quoted = tabname
            tabinfo(newslot).sql = systable
         Else
            tabinfo(newslot).tname_quoted = get_tabname(db, creator, Tname, True, dbname, False, False, "")
            tabinfo(newslot).sql = gen_tabsql(db, newslot, tabinfo(newslot).tname_quoted _
                                 , print_lob_warning, tabtype, DoNotAddRowID)
         End If
         If dbug Then
            If Not tabinfo(newslot).cols Is Nothing Then
               ct = tabinfo(newslot).cols.Count
            Else
               ct = -1
            End If
            mod_trace(routine & "_end", get_dbname(db), tabname, creator, Tname, _
                      "slot=" & newslot.ToString(), "numcols=" & ct, "", "")
         End If
      End If
exit_get_colinfo:

      'display the cursor
      Cursor.Current = Cursors.Default
      Exit Function

' The error text set earlier is replaced by `errmsg`, which carries the "Get Columns failed with:"
' prefix.
error_trap:
      If Not rsColumns Is Nothing Then
         rsColumns.CloseQuery(routine & "_error", True) : rsColumns = Nothing
         If dbug Then mod_trace_spacer()
      End If
      colinfo_err = errmsg
      GoTo done

' Runtime errors are reported, the open query is closed, and control still passes through `done`,
' so the return value stays the chosen slot.
error_handler:
      err_msg_simple(routine & "_error", Err.Description, "")
      colinfo_err = Err.Description
      If Not rsColumns Is Nothing Then
         rsColumns.CloseQuery(routine, True) : rsColumns = Nothing
         If dbug Then mod_trace_spacer()
      End If
      GoTo done
   End Function


   ''' <summary>
   ''' Returns an empty string on success; otherwise it returns the text from `SQLExecD`.
   ''' </summary>
   Public Function delete_table_contents(ByRef db As AQTDatabase _
   , ByRef tabname As String _
   , ByRef sb As ToolStripStatusLabel _
   , ByVal ca As Button) As String
      Dim rc As String = ""
      Dim sql_set As String
      Dim msgno As String = ""
      Dim stype As String
      stype = db.aqt_type
      Select Case stype
         ' Oracle and the "E" and "M" types use `truncate`, and every other type uses an
         ' unqualified `delete`.
         Case "O", "E", "M"
            sql_set = "truncate table " & tabname
         Case Else
            sql_set = "delete from " & tabname
      End Select
      If Not sb Is Nothing Then sb.Text = "Deleting contents of " & tabname

      rc = SQLExecD(db, sql_set, True, msgno, True, True, ca, 0)

      ' SQLSTATE 02000 (no data) and 01504 count as success, so deleting from an already empty
      ' table returns blank.
      If msgno = "02000" Or msgno = "01504" Then
         'these are not considered errors
         rc = ""
      End If
      Return rc
   End Function


   ''' <summary>
   ''' Expects `slotno` to be filled already, in the same column order as `show columns`, whose
   ''' sixth field (Extra) marks auto-increment columns.
   ''' </summary>
   Public Sub get_colinfo_mysql(ByRef db As AQTDatabase, ByRef tabname As String _
                  , ByRef slotno As Short, ByRef stat As ToolStripStatusLabel, Optional ByRef ca As Button = Nothing _
                  , Optional ByVal abortbutton As ToolStripButton = Nothing)
      Dim row As Integer
      Dim sql = "show columns from " & tabname
      disp_colinfo_array_new(db, sql, stat, ca, True, "", "", "", Nothing, abortbutton, -1, "")
      ' Result rows beyond the slot's column count are ignored, and no flag is ever cleared.
      For row = 1 To query_results_rows
         If row <= tabinfo(slotno).cols.Count Then
            With tabinfo(slotno).cols(row)
               If InStr(query_results(row, 6), "auto_") > 0 Then .autoval = True
            End With
         End If
      Next row
   End Sub

   ''' <summary>
   ''' Fills the grid with ODBC tables of the given type for one creator; errors are reported and
   ''' not passed on.
   ''' </summary>
   Public Sub get_tab_odbc_xg(ByRef db As AQTDatabase _
      , ByRef creator As String _
      , ByRef tabtype As String _
      , ByRef xg As Xceed.Grid.GridControl _
      , ByRef basenode As TreeNode _
      , ByRef objtype As String _
      , ByRef filter_Renamed As String _
      , ByRef showpref As Boolean)

      On Error GoTo error_trap
      If dbug Then mod_trace("get_tab_odbc", tabtype, get_dbname(db), creator, "", "", "", "", "")
      Cursor.Current = Cursors.WaitCursor
      GetODBCTables_xg(db, xg, creator, tabtype, objtype, filter_Renamed)
      Cursor.Current = Cursors.Default
      Return

error_trap:
      err_msg_simple("get_tab_odbc", Err.Description, "")
      Return
   End Sub

#End Region


End Module 'module 1
