' Fetches the distinct values of one table column and delivers them to a caller's collection or a
' drop-down editor, and also holds setup helpers for query, table and connection records, a
' tree-node flattener, and registry-based option profile loading and deletion. The value lookup
' builds a SELECT DISTINCT statement, runs it through do_sql_new, then pulls rows one at a time
' with FetchOne while updating the status label and honouring the module-wide abort flag. The
' get_vals_extended routines first show the dbavals dialog and then read the chosen connection,
' filter and row limit back from the module-level get_vals_* values before running the lookup.
' Profile loading prefers the local-machine registry key and falls back to the current user's key,
' which decides whether the loaded profiles are locked.
Imports Microsoft
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports AQTPrint
Imports Syncfusion.XlsIO
Imports Microsoft.Office.Interop
Imports Xceed.Grid


Partial Module Module1




    ''' <summary>
    ''' Returns the column's distinct values as strings, with at most numrows entries. On any
    ''' failure or abort the collection is still returned, holding whatever rows were read before
    ''' the stop. return_coltype and return_collen are filled from the first result column only when
    ''' the query succeeds; otherwise they keep the caller's values.
    ''' </summary>
    Public Function get_vals_coll(ByRef db As AQTDatabase, ByRef cname As String, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, Optional ByRef wclause As String = "", Optional ByRef numrows As Integer = 500, Optional ByVal coltype As String = "", Optional ByRef return_coltype As Short = 0, Optional ByVal use_colname_asis As Boolean = False, Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByRef return_collen As Integer = 0, Optional ByVal alt_msg As Boolean = False, Optional ByVal actual_colname As String = "") As Microsoft.VisualBasic.Collection
        Dim numcols As Short
        On Error GoTo handler
        Dim vals As New Microsoft.VisualBasic.Collection

        Dim data() As String
        Dim procname As String = "get_vals_coll"
        Dim I As Integer
        Dim sql_err As Boolean
        Dim q As aqtdbinterface.aqtquery
        Dim erm As String
        Dim from_table As String
        Dim colname As String
        erm = ""
        q = Nothing
        sql_err = False
        Dim punct As String
        colname = ""
        I = 0

        Cursor.Current = Cursors.WaitCursor

        ' In async mode the status text tells the user the Abort button can cancel; otherwise
        ' nothing is appended.
        If opt.asyncmode(db) Then
            punct = ". Click on Abort to cancel."
        Else
            punct = ""
        End If

        stat.Text = "Getting values for column " & cname & " in table " & valtname & punct
        DoEvents()
        If dbug Then mod_trace(procname, cname, valtname, "", "", "", "", "", "")
        abort = False 'this is global abort flag for do_sql
        from_table = valtname
        If Strings.Left(from_table, 1) = "(" Then from_table = from_table & " a " 'it's a subquery in the from clause, assign it a dummy name
        ' With use_colname_asis the name is passed through unformatted, so a caller can hand in an
        ' expression or an already quoted name.
        If Not use_colname_asis Then
            colname = format_col_name(db, cname, False, False)
        Else
            colname = cname
        End If
        colname = format_col_name_add_function(db, colname, coltype)
        ' For example, cname "CITY", valtname "(select ...)" and an empty wclause give "SELECT
        ' DISTINCT <formatted CITY> FROM (select ...) a   ORDER BY 1", so the values come back
        ' sorted by the single selected column.
        colname = "SELECT DISTINCT " & colname & " FROM " & from_table & " " & wclause & " ORDER BY 1"
        do_sql_new(db, colname, numrows, opt.maxcol(db), Nothing, "P", sql_err, erm, numcols, False, stat, comabort, q, True, False, False, False, False, Nothing, Nothing, True, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")
        ' The branch treats a False sql_err, or a result with no columns, as failure; on that path
        ' q may be Nothing, so the code jumps straight to clean-up without touching q.
        If Not sql_err Or numcols = 0 Then 'if error

            stat.Text = "Get Values failed with: " & erm
            GoTo clean_up
        End If
        ' The buffer is sized to the result's column count, and the code reads the one selected
        ' column at position 1, matching q.Columns(1).
        ReDim data(numcols)
        return_coltype = q.Columns(1).coltype 'get the coltype of the result
        return_collen = q.Columns(1).colprec 'get the col lentgh of the result
        If comabort IsNot Nothing Then comabort.Enabled = True
        I = 0
        ' The loop ends at the first non-zero FetchOne result or once numrows values are
        ' collected, whichever comes first.
        Do While q.FetchOne(data, opt.maxcol(db), Nothing, True, False, True, False, False, True, "", "", "", False, False) = 0 And I < numrows

            'do fetchloop

            If abort Then
                abort = False
                stat.Text = "Get Values aborted after " & I & " rows"
                GoTo clean_up
            End If
            I = I + 1
            ' A Nothing cell is a database null; it is stored as the configured null display text
            ' so the caller can still show and pick it.
            If data(1) Is Nothing Then
                Temp = opt.null_display(db)
            Else
                Temp = RTrim(data(1))
            End If
            vals.Add(Temp)
        Loop
 
        ' A message left in erm after the loop replaces the normal count message.
        If Len(erm) > 0 Then
            stat.Text = erm
            GoTo clean_up
        End If
        ' With numrows 500, 37 rows give a count message built by format_word, while exactly 500
        ' rows give "First 500 values", because the loop may have stopped before reading them all.
        If I < numrows Then
            stat.Text = format_word("value", I, False)
        Else
            stat.Text = "First " & numrows & " values"
        End If
        stat.Text = stat.Text & " retrieved for column "
        If alt_msg Then
            stat.Text = stat.Text & actual_colname & " from " & valtname & "." & cname
        Else
            stat.Text = stat.Text & cname
        End If

        GoTo clean_up
' Unexpected runtime errors land here, are reported, and then fall through into clean_up, so the
' query is still closed and the cursor reset.
handler:
        err_msg_simple(procname, Err.Description, "")
        stat.Text = "Get Values failed with: " & errmsg
clean_up:
        If Not q Is Nothing Then
            q.CloseQuery(procname, True)
            If dbug Then mod_trace_spacer()
        End If
        Cursor.Current = Cursors.Default
        If comabort IsNot Nothing Then comabort.Enabled = False
        ' The function always returns vals, even on failure, so callers get an empty or partial
        ' collection rather than Nothing.
        get_vals_coll = vals
    End Function

    ''' <summary>
    ''' Shows the dbavals dialog and then fills the ListBox, or the Xceed combo when cbe is given.
    ''' When the same table and column were picked last time, the dialog is seeded with the previous
    ''' val1, val2 and opt settings; otherwise its option resets to 0.
    ''' </summary>
    Public Sub get_vals_extended(ByRef db As AQTDatabase, ByRef cname As String, ByRef lstval As ListBox, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, ByRef frm As Form, Optional ByRef cbe As Xceed.Editors.WinComboBox = Nothing, Optional ByRef coltype As String = "", Optional ByVal abortbutton As ToolStripButton = Nothing)

        Dim same_tab_col As Boolean

        'see if the last click here was on the same table/col as this click
        same_tab_col = (get_vals_tname = valtname And get_vals_cname = cname)

        'load the dbavals form (listbox made wider in video settings form)
        If same_tab_col Then
            dbavals.val1 = get_vals_val1
            dbavals.val2 = get_vals_val2
            dbavals.opt = get_vals_opt
        Else
            dbavals.opt = 0
        End If

        dbavals.db = db
        dbavals.cname = cname
        dbavals.ToolStripStatusLabel1 = stat
        dbavals.comabort = comabort
        dbavals.valtname = valtname
        ' The filter is cleared before the dialog opens, so a clause left from an earlier run is
        ' not reused unless the dialog sets a new one.
        get_vals_where = ""
        dbavals.ShowDialog()

        ' coltype is ByRef, so the caller receives the type recorded in get_vals_coltype after the
        ' dialog closes.
        coltype = get_vals_coltype

        ' The lookup runs only when get_vals_db is set after the dialog closes; if it is Nothing,
        ' the list is left unchanged.
        If Not get_vals_db Is Nothing Then
            If cbe Is Nothing Then
                get_vals(get_vals_db, get_vals_cname, lstval, stat, comabort, get_vals_tname, get_vals_where, get_vals_numitems, coltype, abortbutton, False, "")
            Else
                get_vals_xg(get_vals_db, get_vals_cname, cbe, stat, comabort, get_vals_tname, get_vals_where, get_vals_numitems, coltype, abortbutton, False, "")
            End If
        End If


    End Sub


    ''' <summary>
    ''' Same flow as the ListBox version, but for a standard ComboBox; the plain-list call goes
    ''' through a different get_vals overload that takes an extra Short argument.
    ''' </summary>
    Public Sub get_vals_extended(ByRef db As AQTDatabase, ByRef cname As String, ByRef lstval As ComboBox, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, ByRef frm As Form, Optional ByRef cbe As Xceed.Editors.WinComboBox = Nothing, Optional ByRef coltype As String = "", Optional ByVal abortbutton As ToolStripButton = Nothing)

        Dim same_tab_col As Boolean
        Dim unused As Short
        'see if the last click here was on the same table/col as this click
        same_tab_col = (get_vals_tname = valtname And get_vals_cname = cname)

        'load the dbavals form (listbox made wider in video settings form)
        If same_tab_col Then
            dbavals.val1 = get_vals_val1
            dbavals.val2 = get_vals_val2
            dbavals.opt = get_vals_opt
        Else
            dbavals.opt = 0
        End If

        dbavals.db = db
        dbavals.cname = cname
        dbavals.ToolStripStatusLabel1 = stat
        dbavals.comabort = comabort
        dbavals.valtname = valtname
        get_vals_where = ""
        dbavals.ShowDialog()

        coltype = get_vals_coltype

        If Not get_vals_db Is Nothing Then
            If cbe Is Nothing Then
                unused = 0
                get_vals(get_vals_db, get_vals_cname, lstval, stat, comabort, get_vals_tname, get_vals_where, get_vals_numitems, coltype, abortbutton, unused)
            Else
                get_vals_xg(get_vals_db, get_vals_cname, cbe, stat, comabort, get_vals_tname, get_vals_where, get_vals_numitems, coltype, abortbutton, False, "")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Dialog-driven variant that returns a collection instead of filling a control. It returns
    ''' Nothing when get_vals_db is still Nothing after the dialog, because the function result is
    ''' never assigned on that path.
    ''' </summary>
    Public Function get_vals_extended_coll(ByRef db As AQTDatabase, ByRef cname As String, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, ByRef frm As Form, Optional ByRef coltype As String = "", Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal alt_msg As Boolean = False, Optional ByVal actual_colname As String = "") As Microsoft.VisualBasic.Collection

        Dim same_tab_col As Boolean
        Dim actual_coltype As Short
        Dim actual_collen As Integer
        'see if the last click here was on the same table/col as this click
        same_tab_col = (get_vals_tname = valtname And get_vals_cname = cname)

        'load the dbavals form (listbox made wider in video settings form)
        If same_tab_col Then
            dbavals.val1 = get_vals_val1
            dbavals.val2 = get_vals_val2
            dbavals.opt = get_vals_opt
        Else
            dbavals.opt = 0
        End If

        dbavals.db = db
        dbavals.cname = cname
        dbavals.ToolStripStatusLabel1 = stat
        dbavals.comabort = comabort
        dbavals.valtname = valtname
        get_vals_where = ""
        dbavals.ShowDialog()

        coltype = get_vals_coltype

        If Not get_vals_db Is Nothing Then

            actual_coltype = 0
            actual_collen = 0
            ' Passing False for use_colname_asis means the column name from the dialog is always
            ' formatted for the connection; the returned type and length are collected into locals
            ' and not passed on.
            get_vals_extended_coll = get_vals_coll(get_vals_db, get_vals_cname, stat, comabort, get_vals_tname, get_vals_where, get_vals_numitems, coltype, actual_coltype, False, abortbutton, actual_collen, alt_msg, actual_colname)

        End If


    End Function

    ''' <summary>
    ''' Fills an Xceed combo box with the column's distinct values. The fetch loop is capped at 500
    ''' rows, and the status message reflects that same cap.
    ''' </summary>
    Public Sub get_vals_xg(ByRef db As AQTDatabase, ByRef cname As String, ByRef cbe As Xceed.Editors.WinComboBox, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, Optional ByRef wclause As String = "", Optional ByRef numrows As Integer = 200, Optional ByVal coltype As String = "", Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal alt_msg As Boolean = False, Optional ByVal actual_colname As String = "")
        Dim numcols As Short
        On Error GoTo handler
        Dim I As Integer
        Const procname As String = "get_vals"
        Dim sql_err As Boolean
        Dim q As aqtdbinterface.aqtquery
        Dim erm As String
        Dim from_table As String
        Dim colname As String
        Dim data() As String
        erm = ""
        q = Nothing
        sql_err = False
        colname = ""
        I = 0

        Cursor.Current = Cursors.WaitCursor

        If dbug Then mod_trace(procname, cname, valtname, "", "", "", "", "", "")
        abort = False 'this is global abort flag for do_sql
        from_table = valtname
        ' The combo is emptied before the query runs, so a failed lookup leaves it empty rather
        ' than showing stale values.
        cbe.Items.Clear()
        If Strings.Left(from_table, 1) = "(" Then from_table = from_table & " a " 'it's a subquery in the from clause, assign it a dummy name
        colname = format_col_name(db, cname, False, False)
        colname = format_col_name_add_function(db, colname, coltype)
        colname = "SELECT DISTINCT " & colname & " FROM " & from_table & " " & wclause & " ORDER BY 1"
        do_sql_new(db, colname, numrows, opt.maxcol(db), Nothing, "P", sql_err, erm, numcols, False, stat, comabort, q, True, False, False, False, False, Nothing, Nothing, True, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")
        If Not sql_err Or numcols = 0 Then 'if error

            stat.Text = "Get Values failed with: " & erm
            GoTo clean_up
        End If
        ReDim data(numcols)
        I = 0
        Do While q.FetchOne(data, opt.maxcol(db), Nothing, True, False, True, False, False, True, "", "", "", False, False) = 0 And I < 500

            'do fetchloop

            If abort Then
                abort = False
                stat.Text = "Get Values aborted after " & I & " rows"
                GoTo clean_up
            End If
            I = I + 1
            ' The abort button is enabled only once the first row arrives.
            If I = 1 Then comabort.Enabled = True
            If data(1) Is Nothing Then
                Temp = opt.null_display(db)
            Else
                Temp = RTrim(data(1))
            End If

            ' Values that are empty or only whitespace are listed as "(blank)" so they remain
            ' visible and selectable; a null shown as blank text is treated the same way.
            If Len(Strings.Trim(Temp)) = 0 Then
                cbe.Items.Add("(blank)")
            Else
                cbe.Items.Add(Temp)
            End If
            ' Letting the UI process events on each row keeps the window responsive and gives an
            ' Abort click the chance to set the abort flag before the next row is read.
            System.Windows.Forms.Application.DoEvents()
        Loop

        ' With no status label there is nothing to report, so the summary is skipped.
        If stat Is Nothing Then GoTo clean_up

        If Len(erm) > 0 Then
            stat.Text = erm
            GoTo clean_up
        End If
        If I < 500 Then
            stat.Text = format_word("value", I, False)
        Else
            stat.Text = "First 500 values"
        End If
        stat.Text = stat.Text & " retrieved for column "
        If alt_msg Then
            stat.Text = stat.Text & actual_colname & " from " & valtname & "." & cname
        Else
            stat.Text = stat.Text & cname
        End If

        GoTo clean_up
handler:
        err_msg_simple(procname, Err.Description, "")
        If Not stat Is Nothing Then stat.Text = "Get Values failed with: " & errmsg
clean_up:
        ' q is set back to Nothing after closing, so the query object is not reused.
        If Not q Is Nothing Then
            q.CloseQuery(procname, True)
            q = Nothing
            If dbug Then mod_trace_spacer()
        End If
        Cursor.Current = Cursors.Default
        comabort.Enabled = False

    End Sub
    ''' <summary>
    ''' Resets every field of a query description to empty, zero or False and gives it a fresh
    ''' table_list collection. Because qi is ByRef, a Nothing argument is replaced by a new instance
    ''' that the caller then holds.
    ''' </summary>
    Public Sub init_query_info_type(ByRef qi As query_info)

        If qi Is Nothing Then qi = New query_info
        qi.sql = ""
        qi.db = Nothing
        qi.stmt_type = ""
        qi.type = ""
        qi.procquery = False
        qi.procname = ""
        qi.tabname = ""
        qi.tabname_quoted = ""
        qi.wrapper = ""
        qi.tabs_count = 0
        qi.groupquery = False
        qi.distinct = False
        qi.into = ""
        qi.tablist = ""
        qi.collist = ""
        qi.Where = ""
        qi.group = ""
        qi.having = ""
        qi.order = ""
        qi.numtabs = 0
        qi.ReadOnly_Renamed = False
        qi.tab1 = ""
        qi.tab1_quoted = ""
        qi.pos_sel = 0
        qi.pos_from = 0
        qi.pos_having = 0
        qi.pos_order = 0
        qi.pos_where = 0
        qi.pos_group = 0
        qi.pos_collist = 0
        ' A new collection is created rather than cleared, so any other reference to the old table
        ' list keeps its contents.
        qi.table_list = New Microsoft.VisualBasic.Collection

    End Sub

    ''' <summary>
    ''' Resets a table-list entry the same way, creating the object if Nothing and giving it a new,
    ''' empty cols collection.
    ''' </summary>
    Public Sub unused_init_tablist_type(ByRef tt As tablist_type)

        If tt Is Nothing Then tt = New tablist_type
        tt.dbname = ""
        tt.correl = ""
        tt.tabname = ""
        tt.tabname_quoted = ""
        tt.unqual_tabname = ""
        tt.unqualified_tabname = ""
        tt.quoted = False
        tt.got_cols = False
        tt.got_pks = False
        tt.got_fks = False
        tt.Left_Renamed = 0
        tt.Width = 0
        tt.Top = 0
        tt.Height = 0
        tt.f = Nothing
        tt.deleted_flag = False
        tt.qual_tabname = ""
        tt.subselect = ""
        tt.genned = False
        tt.db = Nothing
        tt.cols = New Microsoft.VisualBasic.Collection

    End Sub

    Public Sub init_sql_tabs(ByRef st As sqlcolumn_type)

        st.colname = ""
        st.coltype = ""
        st.coldesc = ""
        st.pkcol = False
        st.insql = False

    End Sub

    ''' <summary>
    ''' Clears a connection entry's name, credentials, connect string and flags, creating the entry
    ''' first if the caller passed Nothing.
    ''' </summary>
    Public Sub init_DB_list_type(ByRef db As DB_list_type)

        If db Is Nothing Then db = New DB_list_type
        db.dbs = ""
        db.uid = ""
        db.pwd = ""
        db.database = ""
        db.prompt_type = 0
        db.oracle_priv = ""
        db.Desc = ""
        db.connect_string = ""
        db.connect_on_start = False

    End Sub

    Public Sub unused_init_colexpression_type(ByRef ce As String)
    End Sub

    ''' <summary>
    ''' Flattens a TreeView into a pre-order list. For roots A and C, where A has child B and B has
    ''' child D, the result order is A, B, D, C.
    ''' </summary>
    Public Function get_all_nodes(ByVal tv As TreeView) As Microsoft.VisualBasic.Collection
        Dim coll As New Microsoft.VisualBasic.Collection
        Dim nod As TreeNode
        For Each nod In tv.Nodes
            coll.Add(nod)
            get_all_nodes_of_node(nod, coll)
        Next
        Return coll
    End Function

    ''' <summary>
    ''' Recursive helper that appends each child before that child's own descendants; recursion
    ''' depth equals the tree depth.
    ''' </summary>
    Private Sub get_all_nodes_of_node(ByVal nod As TreeNode, ByVal coll As Microsoft.VisualBasic.Collection)
        Dim n As TreeNode

        For Each n In nod.Nodes


            coll.Add(n)
            Call get_all_nodes_of_node(n, coll)

        Next
    End Sub
    ''' <summary>
    ''' Rebuilds OptionProfiles from registry values. Each value name is a profile key and its data
    ''' is passed to AQTOptionProfile. If neither registry key exists, the routine leaves an empty
    ''' collection.
    ''' </summary>
    Public Sub LoadOptionProfiles()

        Dim pname As String
        Dim strname() As String
        Dim prof As AQTOptionProfile
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim regFolder As String
        Dim key As Short
        Dim err As Exception
        Dim NumProfiles As Short

        Try

            OptionProfiles = New Microsoft.VisualBasic.Collection
            OptionProfiles_Locked = False

            'get options from this machine's read-only profiles (stored in local machine registry)
            regFolder = "Profiles"
            'open the subkey (created by installation program, unaccessible to the user)
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(LocalMachineRegName & "\" & regFolder)
            ' Profiles under the local-machine key are marked locked; the current-user key is used
            ' only when the local-machine key is absent.
            If regKey Is Nothing Then
                'open the subkey (accessible to the user)
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CurrentUserRegName & "\" & regFolder)
                'if failed then assume read-only, exit without error message
                If regKey Is Nothing Then
                    Exit Sub
                Else
                    OptionProfiles_Locked = False
                End If
            Else
                OptionProfiles_Locked = True
            End If

            ' Each registry value, not each subkey, is one profile.
            NumProfiles = regKey.ValueCount

            If NumProfiles > 0 Then

                strname = regKey.GetValueNames
                'for each option subkey get all values and set variables; failure
                'to get a value is not considered an error but is not reported, the
                'variable retains its default value
                For key = 0 To NumProfiles - 1

                    pname = strname(key)

                    'on some systems the "default" key (with a null name) is returned;
                    'avoid that...
                    If pname <> "" Then
                        prof = New AQTOptionProfile(regKey.GetValue(pname), OptionProfiles_Locked)
                        prof.LoadProfileOptions()
                        OptionProfiles.Add(prof, pname)
                    End If
                Next

            End If
            'done loading values

            'only close the key when we're sure we're out of the function and will not read any more values
            regKey.Close()

        Catch err
            ' Any registry or profile error is reported, and the profiles loaded up to that point
            ' stay in the collection.
            err_msg_simple("Code > LoadOptionProfiles: ", err.Message, "")
        End Try

    End Sub


    ''' <summary>
    ''' Removes every named value under the current user's Profiles key; the local-machine profiles
    ''' are not touched, and the in-memory OptionProfiles collection is left as it is.
    ''' </summary>
    Public Sub DeleteOptionProfiles()
        Dim strname() As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim key As Short
        Dim err As Exception
        Dim regFolder As String
        Dim NumProfiles As Short
        Try

            'read in and write out (delete) profiles from registry
            regFolder = "Profiles"
            ' CreateSubKey opens the key for writing, or creates it if it is missing, so the
            ' deletes that follow have write access.
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CurrentUserRegName & "\" & regFolder)
            If regKey Is Nothing Then Exit Sub

            NumProfiles = regKey.ValueCount
            If NumProfiles > 0 Then
                strname = regKey.GetValueNames
                For key = 0 To NumProfiles - 1
                    ' The default (empty-named) value is skipped, so only named profiles are
                    ' deleted.
                    If strname(key) <> "" Then regKey.DeleteValue(strname(key))
                Next
            End If
            'done deleting profiles

            regKey.Close()

        Catch err
            err_msg_simple("Code > DelOptProf: ", err.Message, "")
        End Try
    End Sub

End Module
