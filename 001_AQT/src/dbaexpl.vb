' Shows stored query-plan (explain) results for the current connection, choosing its SQL by the
' connection type code in db.aqt_type ("O", "3", "D", "C") or by queries the connection group
' defines. Load sets the type flags, fills the plan-query chooser and then the list of plan ids,
' and selecting an id runs get_cost, get_explain and get_sql in that order. The plan grid xgex
' feeds the detail grid xgdet, which shows the current plan row turned into one row per column.
' replace_sql_parms fills the placeholders in every query first. The advisor button writes a batch
' file, an SQL file and an output file in the temp folder, and closing the form deletes those
' files.
Option Strict Off
Option Explicit On
Imports System.Diagnostics
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic

Friend Class dbaexpl
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' The connection whose type code and group settings drive every query here; it must be
	''' assigned before the form loads, because Load reads it at once.
	''' </summary>
	Public db As AQTDatabase
	
	Private is_oracle As Boolean
	Private is_db2 As Boolean
	''' <summary>
	''' True for types "O" and "D" or when the group defines its own cost query; it gates get_cost
	''' and the visibility of the cost box.
	''' </summary>
	Private showcost As Boolean
	''' <summary>
	''' fname is the batch file, fname2 the SQL input and fname3 the advisor output, all set in
	''' comadv_Click under wintempdir.
	''' </summary>
	Private fname2 As String
	Private fname As String
	Private fname3 As String
	''' <summary>
	''' Set when the advisor is started; FormClosed deletes the three temp files only when this is
	''' true.
	''' </summary>
	Private doneadv As Boolean
    ''' <summary>
    ''' While set, cmbq_SelectedIndexChanged and xgdet_Load return at once, so filling the combo and
    ''' grids during Load starts no extra queries.
    ''' </summary>
    Private loading As Boolean ' true when the form is loading
	''' <summary>
	''' Filled only for type "3" in Load; the plan table name is the schema joined to "plan_table"
	''' with a dot, and replace_sql_parms uses the schema for the &lt;schema&gt; token.
	''' </summary>
	Private db2390_plan_table As String
	Private db2390_plan_schema As String
    ''' <summary>
    ''' Zero-based position in the one-based db_group.expl_queries collection of the plan query in
    ''' use; get_explain reads entry optexplq + 1 and does nothing while this is negative.
    ''' </summary>
    Private optexplq As Short
	
	''' <summary>
	''' Puts the plan cost for one plan id into txtcost. A cost query defined by the group takes
	''' priority over the built-in one for each type. Type "3" has no cost query, so it returns
	''' before the box is touched. The first column of the first result row is formatted with two
	''' decimals and thousands separators, so 1234.5 shows as "1,234.50". No rows gives a blank box.
	''' </summary>
	Private Sub get_cost(ByRef id As String)
		
        On Error GoTo err_handler
		
		Dim query As String
		Dim tdbtype As String
		
		query = ""
		
		If db.db_group.explain_cost > 0 Then
			query = Get_System_Query(db, db.db_group.explain_cost).text
			
		Else
			tdbtype = db.aqt_type
            Select Case tdbtype
			Case "O"
				' Single quotes in the id are doubled so it stays one SQL string literal.
				query = "select position, optimizer from plan_table where statement_id='" & Replace(id, "'", "''") & "' and id=0"
            Case "3"
                Exit Sub
            Case "D"
                query = "Select trunc(TOTAL_COST,2) from <schema>EXPLAIN_STATEMENT WHERE EXPLAIN_TIME='" & Replace(id, "'", "''") & "' AND EXPLAIN_LEVEL = 'P'"
			End Select
		End If
		
		' This resolves <schema> and changes any "?" in a group-defined query into the quoted id.
		query = replace_sql_parms(db, query, (id))
		
        disp_colinfo_array_new(db, query, ToolStripStatusLabel1, comabort, True, "", "", "", Nothing, Nothing, -1, "")
		
		' query_results and query_results_rows are the shared, one-based result buffer that
		' disp_colinfo_array_new fills.
		If query_results_rows > 0 Then
            txtcost.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Val(query_results(1, 1)), "###,###,###.00")
		Else
			txtcost.Text = ""
		End If
		
		' A blank cost for type "O" gets an explanatory message; every other outcome clears the
		' message.
		If db.aqt_type = "O" And txtcost.Text = "" Then
			lblmsg.Text = "The COST is blank because Oracle is using RULES-based optimisation, rather than COST-based. See HELP for a discussion on this."
		Else
			lblmsg.Text = ""
		End If
		
		Exit Sub
		
err_handler: 
		err_msg_simple("get_cost", Err.Description, "")
		
	End Sub
	
	''' <summary>
	''' Runs one of three explain-table queries into xgex. Index 0 reads the instance row, 1 the
	''' referenced objects, and 2 the plan steps joined to their operators and ordered by cumulative
	''' cost (column 4). An index outside 0 to 2 leaves the SQL empty.
	''' </summary>
	Private Sub get_db2_explain(ByRef index As Short, ByRef id As String)
		
        Try
		
            Dim sql As String = ""
            Dim empty As Boolean = False
            Dim err_msg As String = ""
            Dim tab As Integer

            Select Case index
                Case 0
                    sql = "select * from <schema>EXPLAIN_INSTANCE where explain_time=?"
                Case 1

                    sql = "select OBJECT_SCHEMA, OBJECT_NAME, OBJECT_TYPE, STATISTICS_TIME, COLUMN_COUNT, ROW_COUNT "
                    sql = sql & " from <schema>explain_object where explain_time=?"
                Case 2

                    sql = "SELECT  s.target_id as ""Step Id"", NOP.OPERATOR_TYPE as ""Step Type"","
                    sql = sql & " case S.SOURCE_ID when -1 then s.object_schema || '.' || s.object_name"
                    sql = sql & " else 'Step '  || char(S.SOURCE_ID) end AS ""Step Input"","
                    sql = sql & "  TRUNC(NOP.TOTAL_COST,2) AS ""Cummulative Cost"","
                    sql = sql & " S.COLUMN_NAMES as ""Columns input to step"","
                    sql = sql & " trunc(S.STREAM_COUNT,1) as ""Estimated Rows input to step"""
                    sql = sql & " FROM     <schema>EXPLAIN_STREAM S "
                    sql = sql & " LEFT OUTER JOIN <schema>EXPLAIN_OPERATOR POP ON S.SOURCE_ID=POP.OPERATOR_ID AND S.EXPLAIN_TIME=POP.EXPLAIN_TIME "
                    sql = sql & " LEFT OUTER JOIN <schema>EXPLAIN_OPERATOR NOP ON S.EXPLAIN_TIME=NOP.EXPLAIN_TIME AND S.TARGET_ID=NOP.OPERATOR_ID"
                    sql = sql & " WHERE S.EXPLAIN_TIME = ? order by 4"
            End Select

            ' Each "?" becomes the quoted and escaped explain time before replace_sql_parms runs,
            ' so that call mostly resolves <schema>.
            sql = Replace(sql, "?", "'" & Replace(id, "'", "''") & "'")

            sql = replace_sql_parms(db, sql, (id))

            If dbug Then
                mod_trace("explain", "---------->", "", "", "", "", "", "", "")
            End If

            do_sql_new(db, sql, 100, 100,
                                    xgex, "Y", empty,
                                    err_msg, tab, False,
                                    ToolStripStatusLabel1, comabort, Nothing,
                                    False, False, False, False,
                                    True, Nothing, Nothing, False,
                                    False, 1, False, 1, False, False, False, False, True, False, False, False,
                                    Nothing, False, False, Nothing, "", Nothing,
                                    Nothing, Nothing, Nothing, Nothing, "")
            ' Query errors come back in err_msg and go to the status bar, not to an exception.
            If Len(err_msg) > 0 Then
                ToolStripStatusLabel1.Text = err_msg
            End If
		
        Catch ex As Exception
            err_msg_simple("dbaexlp > get_db2_explain", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Fills txtsql with the SQL or remarks for a plan id. For type "D" it reads the explain
	''' tables: optsql(2) gives the REMARKS text, optsql(0) the statement at level 'O', and the
	''' remaining choice level 'P'. Other types look the SQL up in the query history, using the
	''' current history entry when its explain id matches.
	''' </summary>
	Private Sub get_sql(ByRef explainid As String)
		
        On Error GoTo err_handler
		
        Dim query As String
		Dim this_sqltxt As String
		
		txtsql.Text = ""
		' An empty id, as when the plan list is empty, leaves the box blank and runs no query.
		If explainid = "" Then
			Exit Sub
		End If
		
		If db.aqt_type = "D" Then
			
			If optsql(2).Checked Then
				query = "Select REMARKS from <schema>EXPLAIN_INSTANCE WHERE explain_time='" & Replace(explainid, "'", "''") & "'"
			Else
				If optsql(0).Checked Then
					this_sqltxt = "O"
				Else
					this_sqltxt = "P"
				End If
				query = "Select STATEMENT_TEXT from <schema>EXPLAIN_STATEMENT WHERE EXPLAIN_LEVEL = '" & this_sqltxt & "'" & " AND explain_time='" & Replace(explainid, "'", "''") & "'"
			End If
			query = replace_sql_parms(db, query, (explainid))
			disp_colinfo_array_new(db, query, ToolStripStatusLabel1, comabort, True, "", "", "", Nothing, Nothing, -1, "")
			
			If query_results_rows > 0 Then
				txtsql.Text = query_results(1, 1)
			End If
			
		Else
			If explainid = SQLHistory.expl Then
				txtsql.Text = SQLHistory.sqltext
			Else
				txtsql.Text = history_get_sql_with_explainid(explainid)
			End If
			
		End If
		
		Exit Sub
err_handler: 
		err_msg_simple("get_sql", Err.Description, "")
		
	End Sub
	
	Private Sub load_cmbexpl()
		
        ' x records how far the method got (2 to 7) and is passed to the error handler, so a
        ' failure shows which step it reached.
        Dim x As Short = 0
		
        Try
            Dim q As String = ""
            Dim i As Short

            cmbexpl.Items.Clear()

            ' explain list
            If db.db_group.explain_list > 0 Then
                x = 2
                q = Get_System_Query(db, db.db_group.explain_list).text

            Else
                x = 3
                Select Case db.aqt_type
                    Case "O"
                        ' Only statement ids that begin with "aqt" are listed.
                        q = "select distinct statement_id from plan_table where statement_id like 'aqt%' order by 1 desc"
                    Case "3"
                        ' Timestamps come from the schema-qualified plan table, filtered by the
                        ' configured query number.
                        q = "select distinct char(timestamp) from " & db2390_plan_table & " where queryno = " & opt.db2explain_queryno(db) & " order by 1 desc"
                    Case "D"
                        q = "select distinct char(EXPLAIN_TIME) from <schema>EXPLAIN_STATEMENT where queryno = " & opt.db2explain_queryno(db) & " order by 1 desc"
                    Case "C"
                        q = "select distinct SECTION from " & opt.idms_access_plan_name.value & " order by 1 desc"
                End Select
            End If
            x = 4
            q = replace_sql_parms(db, q, "")
            x = 5
            disp_colinfo_array_new(db, q, ToolStripStatusLabel1, comabort, True, "", "", "", Nothing, Nothing, -1, "")
            x = 6
            For i = 1 To query_results_rows
                ' Blank and Nothing entries are skipped, so the combo holds only usable ids.
                If query_results(i, 1) <> "" And query_results(i, 1) IsNot Nothing Then
                    cmbexpl.Items.Add(query_results(i, 1))
                End If
            Next i
            x = 7
            If cmbexpl.Items.Count > 0 Then
                ' Selecting index 0 raises SelectedIndexChanged, which loads cost, plan and SQL
                ' for the newest plan.
                cmbexpl.SelectedIndex = 0
            End If

            ' A non-empty shared errmsg is shown in the status bar after the list loads.
            If errmsg <> "" Then
                ToolStripStatusLabel1.Text = errmsg
            End If
		
        Catch ex As Exception
            err_msg_simple("dbaexlp > load_cmbexpl", ex.Message, CStr(x))
        End Try
	End Sub
	
	''' <summary>
	''' Expands an advisor command template. The first [...] section is dropped when db.pwd is
	''' empty, and the first {...} section is dropped when ExplainTablesExist. Any brackets or
	''' braces left are then stripped, which keeps their contents. For example, the default template
	''' with a blank password and existing tables becomes "db2advis -d &lt;dbname&gt; -i
	''' &lt;infile&gt; &gt; &lt;outfile&gt;" before its tokens are replaced. On an exception it
	''' returns "".
	''' </summary>
	Private Function replace_dbparms(ByVal s As String, ByRef infile As String, ByRef outfile As String, ByRef timestamp As String, ByRef expschema As String, ByRef expsource As String) As String
        Try

            Dim place1, place2 As Short

            If db.pwd = "" Then
                place1 = InStr(s, "[")
                If place1 > 0 Then
                    ' The closing bracket is searched for from the opening one, so an earlier "]"
                    ' is ignored.
                    place2 = InStr(place1, s, "]")
                    If place2 > 0 Then
                        s = VB.Left(s, place1 - 1) & VB.Mid(s, place2 + 1)
                    End If
                End If
            End If

            ' Brackets still present mark an optional part that stays, so only the bracket
            ' characters go.
            s = Replace(s, "[", "")
            s = Replace(s, "]", "")

            If db.ExplainTablesExist Then
                place1 = InStr(s, "{")
                If place1 > 0 Then
                    place2 = InStr(place1, s, "}")
                    If place2 > 0 Then
                        s = VB.Left(s, place1 - 1) & VB.Mid(s, place2 + 1)
                    End If
                End If
            End If

            s = Replace(s, "{", "")
            s = Replace(s, "}", "")

            s = Replace(s, "<dbname>", get_db2_alias(db))
            s = Replace(s, "<uid>", db.uid)
            s = Replace(s, "<pwd>", db.pwd)

            s = Replace(s, "<infile>", infile)
            s = Replace(s, "<outfile>", outfile)
            s = Replace(s, "<user>", db.dbms_user)
            s = Replace(s, "<timestamp>", timestamp)
            s = Replace(s, "<expsource>", expsource)
            s = Replace(s, "<expschema>", expschema)
            replace_dbparms = s
		
        Catch ex As Exception
            err_msg_simple("dbaexlp > replace_dbparms", ex.Message, "")
            replace_dbparms = ""
        End Try
	End Function
	
	''' <summary>
	''' With an empty list, SelectedIndex is -1, so -1 &gt; 0 and -1 &lt; -1 are both false and both
	''' buttons are disabled.
	''' </summary>
	Sub set_lr()
		' enable / disbale left/right buttons
		
		comleft.Enabled = cmbexpl.SelectedIndex > 0
		comright.Enabled = cmbexpl.SelectedIndex < cmbexpl.Items.Count - 1
		
	End Sub
	
	''' <summary>
	''' Reloads everything for the chosen plan id in a fixed order: cost if shown, plan grid, SQL
	''' text, then the arrow buttons. Selecting the first plan row fires CurrentRowChanged, which
	''' fills the detail grid. cmbq_SelectedIndexChanged also calls this directly.
	''' </summary>
	Private Sub cmbexpl_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbexpl.SelectedIndexChanged
		
        Try
            If showcost Then
                get_cost((cmbexpl.Text))
            End If

            get_explain((cmbexpl.Text))
            get_sql((cmbexpl.Text))
            set_lr()
            If xgex.DataRows.Count > 0 Then
                xgex.CurrentRow = xgex.DataRows(0)
            End If

        Catch ex As Exception
			err_msg_simple("dbaexlp > cmbexpl_SelectedIndexChanged", ex.Message, "")
		End Try
	End Sub
	
	''' <summary>
	''' Runs the group's plan query chosen by optexplq for one plan id, puts the rows into xgex,
	''' shows any error in the status bar and then refreshes the detail grid.
	''' </summary>
	Private Sub get_explain(ByRef id As String)
		
        Dim tab As Integer
        On Error GoTo err_handler

        Dim q As String = ""
		Dim n As Short
		Dim err_msg As String
		Dim empty As Boolean
		
        err_msg = ""
        empty = False
        n = 0
		
		If optexplq < 0 Then
			Exit Sub
		End If
		
		' Plus one because optexplq is zero-based and expl_queries is one-based.
		n = db.db_group.expl_queries(optexplq + 1)
		q = Get_System_Query_Text(db, n)
		
		q = replace_sql_parms(db, q, (id))
		
		do_sql_new(db, q, 100, 100,
                    xgex, "Y", empty,
                    err_msg, tab, False,
                    ToolStripStatusLabel1, comabort, Nothing,
                    False, False, False, False,
                    False, Nothing, Nothing, False,
                    False, 1, False, 1, False, False, False, False, True, False, False, False,
                    Nothing, False, False, Nothing, "", Nothing,
                    Nothing, Nothing, Nothing, Nothing, "")

        xgex.BorderStyle = BorderStyle.FixedSingle

        If Len(err_msg) > 0 Then
            ToolStripStatusLabel1.Text = err_msg
        End If
		
		xgdet_Load()
		
		Exit Sub
		
err_handler: 
		err_msg_simple("get_explain", Err.Description, "")
		
	End Sub
	
	''' <summary>
	''' Maps the visible combo index to a position in expl_queries. Load adds only the queries that
	''' Get_System_Query finds, so the two indexes can differ. The loop counts only found queries.
	''' For example, with three entries where the second is missing, the combo shows the first and
	''' third. Picking combo index 1 makes k reach 1 at i = 3, so optexplq becomes 2. The plan is
	''' then reloaded with the new query.
	''' </summary>
	Private Sub cmbq_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbq.SelectedIndexChanged
		
		If loading Then
			Exit Sub
		End If
		
		optexplq = cmbq.SelectedIndex
		If optexplq >= 0 Then
			Dim i As Integer
			Dim k As Integer = -1
			For i = 1 To db.db_group.expl_queries.Count
				If Get_System_Query(db, db.db_group.expl_queries(i)) IsNot Nothing Then
					k = k + 1
					If k = cmbq.SelectedIndex Then
						optexplq = i - 1
						Exit For
					End If
				End If
			Next i
		End If
		cmbexpl_SelectedIndexChanged(cmbexpl, New System.EventArgs())
		
	End Sub
	
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		' Sets the shared abort flag; comabort is also passed as the cancel control to the query
		' calls in this form.
		abort = True
	End Sub
	
    ''' <summary>
    ''' Runs the index advisor on the statement in txtsql. A user id together with the
    ''' disable_save_pwd option refuses to run. The SQL is written with a trailing ";" to fname2. A
    ''' batch file built from the group's db2advis template, or the default one, sends output to
    ''' fname3 and pauses at the end. The form waits for the batch to end, then opens fname3 in the
    ''' configured editor without waiting, and deletes the batch file.
    ''' </summary>
    Private Sub comadv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comadv.Click
        Dim query, dbname As String

        With db.db_group
            ' delete all relevent files, just in case they exist
            On Error Resume Next
            If fname <> "" And System.IO.File.Exists(fname) Then
                Kill(fname3)
            End If

            On Error GoTo err_handler
            If db.uid <> "" Then
                If opt.disable_save_pwd.value Then
                    MsgBox("For security reasons, this function can not be run")
                    Exit Sub
                End If
            End If

            doneadv = True
            ' If the button was not already checked, this raises optsql_CheckedChanged, which
            ' reloads the statement text before the empty check below.
            optsql(0).Checked = True

            If Len(Trim(txtsql.Text)) = 0 Then
                MsgBox("Unable to determine SQL")
                Exit Sub
            End If
            fname = wintempdir & "aqtdb2.bat"
            fname2 = wintempdir & "aqtdb2.sql"
            fname3 = wintempdir & "aqtout.txt"

            query = "rem Running DB2 Index Advisor" & vbCrLf

            dbname = .db2advis
            If dbname = "" Then
                dbname = "db2advis -d <dbname> [-a <uid>/<pwd>] {-n SYSTOOLS} -i <infile> > <outfile>"
            End If

            ' The timestamp, schema and source tokens are passed as empty strings here.
            query = query & replace_dbparms(dbname, fname2, fname3, "", "", "")

            Dim nFile As Short = FreeFile()
            FileOpen((nFile), fname2, OpenMode.Output)
            PrintLine(nFile, txtsql.Text & ";")
            FileClose(nFile)

            ' The pause keeps the console window open so the user can see the run finish.
            query = query & vbCrLf & "echo Finished... hit enter to see the results" & vbCrLf & "pause"

            FileOpen((nFile), fname, OpenMode.Output)
            PrintLine(nFile, query)
            FileClose(nFile)

            Dim procInfo As New ProcessStartInfo
            Dim proc As New Process()

            procInfo.FileName = fname
            procInfo.WindowStyle = ProcessWindowStyle.Normal

            If System.IO.File.Exists(fname) Then
                proc = Process.Start(procInfo)
                ' WaitForExit blocks the form until the batch ends, including its pause, so fname3
                ' is complete before it is opened.
                proc.WaitForExit()
            Else
                MessageBox.Show(fname & " does not exist.")
                Return
            End If

            procInfo = New ProcessStartInfo
            proc = New Process()
            procInfo.FileName = opt.EditorProgram.value
            procInfo.Arguments = """" & fname3 & """"
            procInfo.WindowStyle = ProcessWindowStyle.Normal

            If System.IO.File.Exists(fname3) Then
                proc = Process.Start(procInfo)
            Else
                MessageBox.Show(fname3 & " does not exist.")
                Return
            End If
            ' Only the batch file is removed here; the SQL and output files stay until the form
            ' closes.
            On Error Resume Next
            If System.IO.File.Exists(fname) Then
                Kill(fname)
            End If

            Exit Sub

err_handler:

            FileClose(nFile)
            MsgBox("Error during processing" & Err.Description.ToString)
            Exit Sub

        End With

    End Sub
	
	''' <summary>
	''' The button array chooses the scope: index 0 deletes the selected plan, and any other index
	''' deletes every other plan this tool listed. For "O" that means ids starting with "aqt"; for
	''' "3" and "D", the configured query number or 666; for "C", every other section. An empty
	''' return from SQLExecD counts as success and reloads the list.
	''' </summary>
	Private Sub comdelthis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelthis.Click
		Dim index As Short = comdelthis.GetIndex(eventSender)
		
        Try
            Dim query As String = ""
            Dim q2 As String
            Dim abort As Boolean = False
            Dim err_msg As String = ""

            If index = 0 Then
                Select Case db.aqt_type
                    Case "O"
                        query = "delete from plan_table where statement_id='" & Replace(cmbexpl.Text, "'", "''") & "' "
                    Case "3"
                        query = "delete from " & db2390_plan_table & " where timestamp='" & Replace(cmbexpl.Text, "'", "''") & "'"
                    Case "D"
                        query = "delete from <schema>EXPLAIN_INSTANCE where explain_time='" & Replace(cmbexpl.Text, "'", "''") & "'"
                    Case "C"
                        query = "delete from " & opt.idms_access_plan_name.value & " where SECTION=" & cmbexpl.Text
                End Select
            Else
                Select Case db.aqt_type
                    Case "O"
                        query = "delete from plan_table where statement_id like 'aqt%' and statement_id<>'" & Replace(cmbexpl.Text, "'", "''") & "' "
                    Case "3"
                        query = "delete from " & db2390_plan_table & " where queryno in (" & opt.db2explain_queryno(db) & ", 666) and timestamp<>'" & Replace(cmbexpl.Text, "'", "''") & "'"
                    Case "D"
                        ' Type "D" deletes EXPLAIN_INSTANCE rows whose explain times belong to
                        ' statements with those query numbers.
                        query = "delete from <schema>EXPLAIN_INSTANCE where explain_time in (select distinct explain_time from <schema>EXPLAIN_STATEMENT where queryno in (" & opt.db2explain_queryno(db) & ", 666) and explain_time <> '" & Replace(cmbexpl.Text, "'", "''") & "')"
                    Case "C"
                        query = "delete from " & opt.idms_access_plan_name.value & " where SECTION <> " & cmbexpl.Text
                End Select
            End If

            query = replace_sql_parms(db, query, "")

            q2 = SQLExecD(db, query, abort, err_msg, True, True, Nothing, 0)

            If q2 = "" Then
                ToolStripStatusLabel1.Text = "Plan(s) deleted OK"
                load_cmbexpl()
            Else
                MsgBox("Delete failed" & vbCrLf & q2)
            End If
		
        Catch ex As Exception
            err_msg_simple("dbaexlp > comdelthis_Click", ex.Message, "")
        End Try
	End Sub
	
	Private Sub comleft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comleft.Click
        ' Changing SelectedIndex raises the handler that reloads the plan, and set_lr keeps these
        ' buttons inside the list bounds.
        cmbexpl.SelectedIndex = cmbexpl.SelectedIndex - 1
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Me.Close()
	End Sub
	
	Private Sub comright_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comright.Click
        cmbexpl.SelectedIndex = cmbexpl.SelectedIndex + 1
	End Sub
	
	''' <summary>
	''' Saves txtsql into the REMARKS of the selected plan. Single quotes are removed rather than
	''' doubled, so "it's" is stored as "its".
	''' </summary>
	Private Sub comset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comset.Click
		
        Try

            Dim query As String
            Dim q2 As String
            Dim err_msg As String = ""

            ' update remarks in explain_instanec for current explain table
            query = "update <schema>EXPLAIN_INSTANCE set remarks='<remarks>' WHERE explain_time='" & Replace(cmbexpl.Text, "'", "''") & "'"
            ' The remark is put in after replace_sql_parms, so any "?" typed in the remark is not
            ' replaced by the plan id.
            query = Replace(replace_sql_parms(db, query, ""), "<remarks>", Replace(txtsql.Text, "'", ""))
            q2 = SQLExecD(db, query, True, err_msg, True, True, Nothing, 0)
            If q2 <> "" Then
                MsgBox("Comments cannot be updated." & vbCrLf & q2)
            Else
                flash_caption(comset)
            End If
		
        Catch ex As Exception
            err_msg_simple("dbaexlp > comset_Click", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Resets the type flags, the advisor file names and doneadv to their defaults.
	''' </summary>
	Private Sub Form_Initialize_Renamed()
		is_oracle = False
		is_db2 = False
		showcost = False
		fname = ""
		fname2 = ""
		fname3 = ""
		doneadv = False
	End Sub
	
	''' <summary>
	''' Sets up the grids and the plan-query chooser, then loads the plan list. load_cmbexpl selects
	''' the first id, which runs get_explain while loading is still true, so xgdet_Load skips. The
	''' detail grid is therefore filled explicitly after loading is cleared.
	''' </summary>
	Private Sub dbaexpl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		Dim q As ExSysQuery
		Dim qn As Short
		
        Try
		
            ' load the form and do other stuff
            loading = True

            initialise_form(Me)
		
            is_oracle = db.aqt_type = "O"
            is_db2 = db.aqt_type = "D"
            frmsql.Visible = is_db2
            comadv.Visible = is_db2
            comex.Visible = is_db2
            ' The cost box appears for types "O" and "D" or whenever the group defines a cost
            ' query.
            showcost = ((is_oracle Or is_db2) Or db.db_group.explain_cost > 0)
            txtcost.Visible = showcost
            Label2.Visible = showcost

            window_setpos_simple(Me, 3, 11, "", False, False, 0, 0, 0, 0, False)

            grid_setup_xg(xgex, True, True, "simple")
            grid_setup_xg(xgdet, True, True, "simple")
            ' The detail grid has two 160-wide columns that hold one column title and its value
            ' per row.
            grid_setcols_xg(xgdet, "Column,Value", "160,160", False, "", "", "", True, "", False, "")

            If db.aqt_type = "3" Then
                db2390_plan_schema = get_db2390_explain_schema(db, opt.db2explain_schema(db))
                db2390_plan_table = concat(db2390_plan_schema, "plan_table", ".")
            End If

            ' optexpldet is the shared setting that menvd_Click keeps, so the detail view state
            ' carries over to the next opening.
            xgdet.Visible = optexpldet
            menvd.Checked = optexpldet

            With db.db_group

                ' The chooser appears only when the group has more than one plan query; its items
                ' hold only the queries that were found.
                If .expl_queries.Count > 1 Then
                    lblq.Visible = True
                    cmbq.Visible = True
                    cmbq.Items.Clear()
                    For i = 1 To .expl_queries.Count
                        qn = .expl_queries(i)
                        q = Get_System_Query(db, qn)
                        If q IsNot Nothing Then
                            cmbq.Items.Add(q.label)
                            If i = 1 Then
                                cmbq.Text = q.label
                            End If
                        End If
                    Next i

                Else
                    cmbq.Visible = False
                    lblq.Visible = False
                End If
            End With

            optexplq = 0

            load_cmbexpl()

            set_lr()
            ' This must be cleared before the xgdet_Load call below, or that call would return
            ' without filling the grid.
            loading = False
            If xgex.DataRows.Count > 0 Then
                xgex.CurrentRow = xgex.DataRows(0)
                xgdet_Load()
            End If

        Catch ex As Exception
            err_msg_simple("dbaexlp > dbaexpl_Load", ex.Message, "")
        End Try
			
	End Sub
	
	Private Sub dbaexpl_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The position is saved with the same 3 and 11 arguments that Load passes to
            ' window_setpos_simple.
            window_savepos_simple(Me, 3, 11, False, 0, 0)

            If doneadv Then
                If System.IO.File.Exists(fname) Then
                    Kill(fname)
                End If

                If System.IO.File.Exists(fname2) Then
                    Kill(fname2)
                End If

                If System.IO.File.Exists(fname3) Then
                    Kill(fname3)
                End If
            End If

        Catch ex As Exception
            err_msg_simple("dabexpl > dbaexpl_FormClosed: ", ex.Message, "")
        End Try

    End Sub
	
	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	
	Private Sub menhlp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhlp.Click
		show_help(260)
	End Sub
	
	Private Sub menpg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpg.Click
		Select Case menpg.GetIndex(eventSender)
			Case 0
                Grid_Print(xgex)
			Case 1
                Grid_Print(xgdet)
		End Select
		
	End Sub
	
	''' <summary>
	''' Collapses or shows the detail panel and stores the choice in optexpldet.
	''' </summary>
	Private Sub menvd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menvd.Click
		' toggle view of detail
		menvd.Checked = Not menvd.Checked
		optexpldet = menvd.Checked
        SplitContainer2.Panel2Collapsed = Not (menvd.Checked)
	End Sub
	
	Private Sub optsql_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optsql.CheckedChanged
		' CheckedChanged fires for the button being cleared as well, so only the newly checked one
		' reloads the text.
		If eventSender.Checked Then
			
			Dim index As Short = optsql.GetIndex(eventSender)
			get_sql((cmbexpl.Text))
			' Only the remarks view (index 2) is editable and can be saved through comset.
			txtsql.ReadOnly = index <> 2
			comset.Enabled = index = 2
		End If
	End Sub
	
    Private Sub xgex_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgex.CurrentRowChanged
        xgdet_Load()
    End Sub

    ''' <summary>
    ''' Turns the current plan row into detail rows, one per xgex column, holding the column title
    ''' and the value as text. A Nothing value shows as "". It returns early while loading, when
    ''' there are no rows, or when no row is current.
    ''' </summary>
    Private Sub xgdet_Load()
        ' load the detail grid based on the xg is pointing to
        Dim r As Xceed.Grid.DataRow
        Try
            If loading Then Exit Sub
            If xgex.DataRows.Count < 1 Then Exit Sub
            If xgex.CurrentRow Is Nothing Then Exit Sub

            r = xgex.CurrentRow

            xgdet.DataRows.Clear()
            Dim rr As Xceed.Grid.DataRow
            For i = 0 To xgex.Columns.Count - 1
                rr = xgdet.DataRows.AddNew()
                rr.Cells(0).Value = xgex.Columns(i).Title
                If r.Cells(i).Value Is Nothing Then
                    rr.Cells(1).Value = ""
                Else
                    rr.Cells(1).Value = r.Cells(i).Value.ToString
                End If
                ' EndEdit commits each new row before the next AddNew.
                rr.EndEdit()
                rr = Nothing
            Next i

        Catch ex As Exception
            err_msg_simple("xgdet_load", ex.Message, "")
        End Try
    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Status texts over 30 characters may be cut off in the bar, so a click shows the full
        ' text in a message box.
        If Len(ToolStripStatusLabel1.Text) > 30 Then
            msg_box((ToolStripStatusLabel1.Text), dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub

    ''' <summary>
    ''' Shows a detail cell's text in a message box when it is longer than 10 characters; a null
    ''' cell uses its NullText. An empty grid does nothing.
    ''' </summary>
    Private Sub xgdet_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgdet.MouseDoubleClick
        Dim c As Xceed.Grid.Cell
        Dim c_str As String

        c = xgdet.CurrentCell

        If xgdet.DataRows.Count < 1 Then
        ElseIf c Is Nothing Then
            Exit Sub
        ElseIf Not (TypeOf (xgdet.CurrentRow) Is Xceed.Grid.DataRow) Then
            Exit Sub
        Else
            If IsNothing(c.Value) Then
                c_str = c.NullText
            Else
                c_str = c.Value.ToString
            End If
            If Len(c_str) > 10 Then
                MsgBox(c_str)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the detail grid's double-click, applied to the plan grid.
    ''' </summary>
    Private Sub xgex_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgex.MouseDoubleClick
        Dim c As Xceed.Grid.Cell
        Dim c_str As String

        c = xgex.CurrentCell

        If xgex.DataRows.Count < 1 Then
        ElseIf c Is Nothing Then
            Exit Sub
        ElseIf Not (TypeOf (xgex.CurrentRow) Is Xceed.Grid.DataRow) Then
            Exit Sub
        Else
            If IsNothing(c.Value) Then
                c_str = c.NullText
            Else
                c_str = c.Value.ToString
            End If
            If Len(c_str) > 10 Then
                MsgBox(c_str)
            End If
        End If
    End Sub

    Private Sub _menpg_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menpg_0.Click
        Grid_Print(xgex)
    End Sub

    Private Sub _menpg_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menpg_1.Click
        ModGrid.Grid_Print(xgdet)
    End Sub

    ''' <summary>
    ''' Fills the placeholders in a query. For "D" and "3", &lt;queryno&gt; is replaced ignoring
    ''' case, and &lt;schema&gt; becomes the type "3" plan schema plus a dot. Type "D" overrides
    ''' this with "" when its explain tables exist, otherwise "SYSTOOLS.". Type "C" is passed to
    ''' amend_idms_explain_sql with the configured plan and code names. Each "?" then becomes the
    ''' id; for example, a'b becomes 'a''b', while type "C" gets the raw id. On an exception it
    ''' returns the text as far as it was filled.
    ''' </summary>
    Function replace_sql_parms(ByVal db As AQTDatabase, ByVal sql As String, ByVal id As String) As String

        Dim newsql As String
        Dim id_str As String
        Dim tb As String

        newsql = sql

        Try
            Select Case db.aqt_type
                Case "D", "3"
                    newsql = Replace(newsql, "<queryno>", opt.db2explain_queryno(db), , , CompareMethod.Text)
                    If db2390_plan_schema = "" Then
                        tb = ""
                    Else
                        tb = db2390_plan_schema & "."
                    End If
                    If db.aqt_type = "D" Then
                        If db.ExplainTablesExist Then
                            tb = ""
                        Else
                            tb = "SYSTOOLS."
                        End If
                    End If

                    newsql = Replace(newsql, "<schema>", tb, , , CompareMethod.Text)

                Case "C"
                    newsql = amend_idms_explain_sql(sql, opt.idms_access_plan_name(db), opt.idms_access_code_name(db))
            End Select

            If db.aqt_type <> "C" Then
                id_str = "'" & Replace(id, "'", "''") & "'"
            Else
                id_str = id
            End If

            ' A binary replace changes every "?" in the text, including any inside string
            ' literals.
            newsql = Replace(newsql, "?", id_str, , , CompareMethod.Binary)

            replace_sql_parms = newsql

        Catch ex As Exception
            err_msg_simple("replace_sql_parms", ex.Message, "")
            replace_sql_parms = newsql
        End Try

    End Function

End Class
