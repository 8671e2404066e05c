Partial Module Module1

    ''' <summary>
    ''' The key columns of slot j as a comma-separated list.
    ''' </summary>
    Public Function pk_setcols(ByVal j As Short) As String
        Dim s As String = ""
        For i As Short = 1 To indnum(j)
            s = s & IIf(s = "", "", ",") & indname(j, i)
        Next
        Return s
    End Function

    ''' <summary>
    ''' The table column behind a result column: that of the query builder column when there is
    ''' one, else the result column's own name.
    ''' </summary>
    Public Function get_actual_colname(ByVal db As AQTDatabase, ByVal xg As Xceed.Grid.GridControl, ByVal colinfo As aqtdbinterface.aqtcolinfo) As String
        Dim qc As QCol = Nothing
        If colinfo Is Nothing Then Return ""
        If TypeOf colinfo.QBCol Is QCol Then
            qc = CType(colinfo.QBCol, QCol)
        ElseIf TypeOf colinfo.Tag Is QCol Then
            qc = CType(colinfo.Tag, QCol)
        End If
        If Not qc Is Nothing Then
            If Not qc.TabCol Is Nothing AndAlso qc.TabCol.Colname <> "" Then Return qc.TabCol.Colname
            If qc.Expression <> "" Then Return qc.Expression
        End If
        Return colinfo.colname
    End Function

    Public Function is_rowid_column(ByVal db As AQTDatabase, ByVal colname As String) As Boolean
        If db Is Nothing OrElse db.rowid_name = "" Then Return False
        Return StrComp(colname, db.rowid_name, CompareMethod.Text) = 0 Or StrComp(colname, "RowID", CompareMethod.Text) = 0
    End Function

    ''' <summary>
    ''' Fills db.schemalist with the database's schemas.
    ''' </summary>
    Public Sub get_schemalist(ByVal db As AQTDatabase)
        Dim err As String = ""
        If db Is Nothing OrElse db.dbobj Is Nothing Then Exit Sub
        db.schemalist.Clear()
        Dim names As New Collection
        For Each s As aqtdbinterface.aqtdb_Schema In db.dbobj.GetSchemas("", err)
            names.Add(s.SchemaName)
        Next
        If err <> "" Then
            err_msg_simple("get_schemalist", err, "")
            Exit Sub
        End If
        For Each n As String In collection_sort(names, True)
            Dim so As New schemaobj
            so.schemaname = IIf(n = "", "(noschema)", n)
            so.db = db
            db.schemalist.Add(so)
        Next
    End Sub

    ''' <summary>
    ''' The schema of that name in db.schemalist (read first when empty), or Nothing.
    ''' </summary>
    Public Function get_schemaobj(ByVal db As AQTDatabase, ByVal schema As String) As schemaobj
        If db Is Nothing Then Return Nothing
        If db.schemalist.Count = 0 Then get_schemalist(db)
        For Each so As schemaobj In db.schemalist
            If StrComp(so.schemaname, schema, CompareMethod.Text) = 0 Then Return so
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The name of the option profile the database uses, or "".
    ''' </summary>
    Public Function GetProfileName(ByVal db As AQTDatabase) As String
        If db Is Nothing OrElse db.OptProfile Is Nothing Then Return ""
        Return db.OptProfile.ProfileName
    End Function

    ''' <summary>
    ''' The option profile for a connection: the first whose data source, DBMS type, database and
    ''' user (those it names) all match, or Nothing.
    ''' </summary>
    Public Function GetProfileForDbs(ByVal db As AQTDatabase) As AQTOptionProfile
        If db Is Nothing Or OptionProfiles Is Nothing Then Return Nothing
        For Each p As AQTOptionProfile In OptionProfiles
            If p.DSN <> "" AndAlso StrComp(p.DSN, db.dsn_name, CompareMethod.Text) <> 0 Then Continue For
            If p.DBType <> "" AndAlso StrComp(p.DBType, db.aqt_type, CompareMethod.Text) <> 0 Then Continue For
            If p.Database <> "" AndAlso StrComp(p.Database, db.logon_database, CompareMethod.Text) <> 0 Then Continue For
            If p.UserId <> "" AndAlso StrComp(p.UserId, db.dbms_user, CompareMethod.Text) <> 0 Then Continue For
            Return p
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the name shown for a connection from the option DBTitle: &lt;dbs&gt; the data source,
    ''' &lt;dbname&gt; the current database, &lt;user&gt; the user.
    ''' </summary>
    Public Sub set_dbname(ByVal db As AQTDatabase)
        If db Is Nothing Then Exit Sub
        ' The base name is the data source's, numbered when that one is already open.
        If db.basename = "" Then
            Dim n As Integer = 1
            db.basename = db.dsn_name
            Do While Databases.Databases.Cast(Of AQTDatabase)().Any(Function(d) d IsNot db AndAlso StrComp(d.basename, db.basename, CompareMethod.Text) = 0)
                n += 1
                db.basename = db.dsn_name & n
            Loop
        End If
        Dim s As String = opt.DBTitle(db)
        If s = "" Then s = "<dbs>"
        s = Replace(s, "<dbs>", db.basename, , , CompareMethod.Text)
        s = Replace(s, "<dbname>", IIf(db.switchdbs <> "", db.switchdbs, db.logon_database), , , CompareMethod.Text)
        s = Replace(s, "<user>", db.dbms_user, , , CompareMethod.Text)
        db.Name = s
    End Sub

    ''' <summary>
    ''' The type names some drivers report, as the DBMS writes them in DDL.
    ''' </summary>
    Public Function vertica_change_type(ByVal t As String) As String
        Select Case LCase(t)
            Case "varchar" : Return "VARCHAR"
            Case "int", "integer" : Return "INTEGER"
            Case "float" : Return "FLOAT"
            Case Else : Return t
        End Select
    End Function

    Public Function sqlmx_change_type(ByVal t As String) As String
        Select Case UCase(Trim(t))
            Case "SIGNED SMALLINT" : Return "SMALLINT"
            Case "SIGNED INTEGER" : Return "INTEGER"
            Case "SIGNED LARGEINT" : Return "LARGEINT"
            Case "SIGNED NUMERIC" : Return "NUMERIC"
            Case "SIGNED DECIMAL" : Return "DECIMAL"
            Case Else : Return Trim(t)
        End Select
    End Function

    Public Function exasol_change_type(ByVal t As String) As String
        Dim p As Integer = InStr(t, "(")
        If p > 0 Then Return Trim(Left(t, p - 1))
        Return t
    End Function

    ''' <summary>
    ''' Safe mode: after an UPDATE or DELETE the user is asked whether to keep the rows changed;
    ''' No rolls back (in batch mode the change is kept). had_trans: the user's own transaction was
    ''' open, so a kept change is left for the user to commit. Returns "" or why it was undone.
    ''' </summary>
    Public Function do_safe_mode(ByVal db As AQTDatabase, ByVal numrows As Integer, ByVal had_trans As Boolean, ByVal sql As String) As String
        If db Is Nothing Then Return ""
        If Not opt.safemode.value And Not opt.enforce_safemode.value Then
            If Not had_trans Then db_commit(db, False, False)
            Return ""
        End If
        If batchmode Then
            If Not had_trans Then db_commit(db, False, False)
            Return ""
        End If
        If MsgBox(format_word("row", numrows) & " will be changed by:" & vbCrLf & clean_text(sql, 200) & vbCrLf & vbCrLf & "Do you want to keep the change?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Safe Mode") = MsgBoxResult.Yes Then
            If Not had_trans Then db_commit(db, False, False)
            Return ""
        End If
        db_rollback(db, False, False)
        Return "Statement rolled back (" & format_word("row", numrows) & " not changed)"
    End Function

    ''' <summary>
    ''' Whether a row matches the Find rows search: style 0 a cell containing s1; otherwise a cell
    ''' containing s1 and (when s2 is given) a cell containing s2. Style 2 marks the matching cells.
    ''' Case is ignored.
    ''' </summary>
    Public Function do_row_search(ByVal r As Xceed.Grid.DataRow, ByVal style As Short, ByVal s1 As String, ByVal s2 As String) As Boolean
        Dim got1, got2 As Boolean
        If r Is Nothing Then Return False
        got2 = (style = 0 Or s2 = "")
        For Each c As Xceed.Grid.Cell In r.Cells
            Dim v As String = obj_value(c.Value)
            Dim hit As Boolean = False
            If s1 <> "" AndAlso InStr(1, v, s1, CompareMethod.Text) > 0 Then got1 = True : hit = True
            If style > 0 AndAlso s2 <> "" AndAlso InStr(1, v, s2, CompareMethod.Text) > 0 Then got2 = True : hit = True
            If style = 2 Then
                If hit Then c.BackColor = Color.Yellow Else c.ResetBackColor()
            End If
        Next
        Return got1 And got2
    End Function

    ''' <summary>
    ''' The table and column a column of tab refers to through a foreign key, or "" for both.
    ''' </summary>
    Public Sub GetFKForColumn(ByVal db As AQTDatabase, ByVal tab As QTab, ByVal colname As String, ByRef fk_tabname As String, ByRef fk_colname As String)
        fk_tabname = ""
        fk_colname = ""
        If tab Is Nothing Then Exit Sub
        tab.GetAllJoinsForTable()
        For Each tj As QTabJoin In tab.TabJoins
            If Not tj.isfkjoin Then Continue For
            For Each jc As QTabJoinCol In tj.JoinCols
                If StrComp(jc.colname, colname, CompareMethod.Text) = 0 Then
                    fk_tabname = tj.rel_tabname_quoted(db)
                    fk_colname = jc.rel_colname
                    Exit Sub
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Opens (or brings back) the row window of a grid for the row action upmoden (0 show, 1
    ''' update, 2 delete, 3 insert, 4 new). A window with unsaved changes is kept unless the user
    ''' agrees to lose them.
    ''' </summary>
    Public Sub OpenDbarowWindow(ByVal upmoden As Short, ByVal db As AQTDatabase, ByVal xg As Xceed.Grid.GridControl, ByRef dbarow_window As dbarownew, ByVal f As Form, ByVal tabname As String)
        Dim readonly_mode As Boolean = False
        Dim procquery As Boolean = False
        Dim caption As String = ""
        Try
            If TypeOf xg.Tag Is aqtsqlgridinfo Then
                Dim gi As aqtsqlgridinfo = CType(xg.Tag, aqtsqlgridinfo)
                If Not gi.grid_queryinfo Is Nothing Then
                    readonly_mode = gi.grid_queryinfo.ReadOnly_Renamed
                    procquery = gi.grid_queryinfo.procquery
                    If tabname = "" Then tabname = gi.grid_queryinfo.tab1_quoted
                End If
            End If
            If Not f Is Nothing Then caption = f.Text
            If dbarow_window Is Nothing OrElse dbarow_window.IsDisposed Then
                dbarow_window = New dbarownew
            ElseIf dbarow_window.has_made_changes Then
                If MsgBox("You have a Data Display window open with unsaved changes. Do you want to continue and lose the changes?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    dbarow_window.BringToFront()
                    Exit Sub
                End If
            End If
            dbarow_window.SetUpdbaLoad(xg, db)
            dbarow_window.setvars(f, xg, db, tabname, Mid("*UDIN", upmoden + 1, 1), upmoden, Not db Is Nothing, IIf(db Is Nothing, "", db.Name), readonly_mode, caption, True, procquery)
            dbarow_window.Show()
            dbarow_window.BringToFront()
            If dbarow_window.WindowState = FormWindowState.Minimized Then dbarow_window.WindowState = FormWindowState.Normal
        Catch ex As Exception
            err_msg_simple("OpenDbarowWindow", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Netezza switches database with SET CATALOG. Returns "" or the error.
    ''' </summary>
    Public Function change_netezza_database(ByVal db As AQTDatabase, ByVal newdb As String) As String
        Dim res As String = SQLExecD(db, "set catalog " & format_col_name(db, newdb, False, False), False, "", True, True, Nothing, 0)
        If res = "" Then db.switchdbs = newdb
        Return res
    End Function

    ''' <summary>
    ''' Fills the placeholders of a system query: &lt;user&gt; the user, &lt;dbname&gt; the
    ''' database, &lt;schemalist&gt; the query that lists the schemas.
    ''' </summary>
    Public Function amend_system_query(ByVal db As AQTDatabase, ByVal query As String, ByVal dbname As String, ByVal schemalist_query As String) As String
        If db Is Nothing Then Return query
        query = Replace(query, "<user>", db.dbms_user, , , CompareMethod.Text)
        query = Replace(query, "<dbname>", IIf(dbname <> "", dbname, db.logon_database), , , CompareMethod.Text)
        If schemalist_query <> "" Then query = Replace(query, "<schemalist>", schemalist_query, , , CompareMethod.Text)
        Return query
    End Function

    ''' <summary>
    ''' Oracle takes no AS before a table's correlation name: "FROM t AS x" becomes "FROM t x".
    ''' </summary>
    Public Function amend_oracle_system_query(ByVal db As AQTDatabase, ByVal sql As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(sql, "(\b(?:from|join)\s+[\w\.""$#]+)\s+as\s+(\w+)", "$1 $2", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' DB2 for i with system naming: a catalog library is joined to its table by "/" instead of
    ''' ".", e.g. QSYS2/SYSTABLES.
    ''' </summary>
    Public Function amend_db2400_system_query(ByVal sql As String) As String
        For Each libname As String In New String() {"QSYS2", "SYSIBM", "QSYS"}
            sql = System.Text.RegularExpressions.Regex.Replace(sql, "\b" & libname & "\.", libname & "/", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Next
        Return sql
    End Function

    ''' <summary>
    ''' The schema of the DB2 explain tables: the option's, else the user's.
    ''' </summary>
    Public Function get_db2390_explain_schema(ByVal db As AQTDatabase, ByVal optschema As String) As String
        If Trim(optschema) <> "" Then Return Trim(optschema)
        If db Is Nothing Then Return ""
        Return db.dbms_user
    End Function
End Module
