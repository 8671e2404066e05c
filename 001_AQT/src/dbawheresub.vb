''' <summary>
''' Dialog for editing a bracketed sub-select used inside a where condition, either built from one
''' table, one column, an optional function, DISTINCT and a where text, or typed as free SQL. On
''' load it reads f.pass_sql, parses it with a fresh aqtQB and fills the simple fields only when
''' exactly one table and one table column are found; any other select lands in free-text mode. Save
''' rebuilds the string with set_subselect and hands it back through f. The caller must set db, qb
''' and f before showing the form.
''' </summary>
Friend Class dbawheresub
    Inherits System.Windows.Forms.Form
    Friend db As AQTDatabase
    Friend qb As aqtQB
    ''' <summary>
    ''' Calling form: its pass_sql is read on load and overwritten on save, where pass_rc is also
    ''' set to 1; cancel leaves both untouched.
    ''' </summary>
    Friend f As dbawhere
    ''' <summary>
    ''' The table dialog is configured through shared globals and module-level flags, and its
    ''' results come back in seltabsnum, seltabs and seljoins.
    ''' </summary>
    Private Sub comstab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comstab.Click
        dbanewtab_tabonly = False
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "C"
        dbanewtab.showdblist = False
        dbanewtab.allow_diffdb = False
        dbanewtab.showcopy = False
        dbanewtab.db = db
        dbanewtab.dbg = db.db_group
        dbanewtab.QB = qb
        dbanewtab.title = "Select Table"
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
        If seltabsnum > 0 Then
            txtstab.Text = seltabs(1).tabname_quoted
            ' Only the first selected table is used; its column list is reloaded and its first
            ' column selected.
            load_collist((seltabs(1).Schema), (seltabs(1).tabname))
        End If
        ' The first join's columns become the where text, joined by " and ", e.g. pairs cust_id/id
        ' and region/region give "a.cust_id = id and a.region = region".
        If seljoins.Count > 0 Then
            Dim fjoin As QTabJoin = seljoins.Item(1)
            Dim tempstr As String = ""
            For Each oj As QJoinCol In fjoin.JoinCols
                If tempstr <> "" Then tempstr = tempstr & " and "
                tempstr = tempstr & "a." & oj.TabCol1.Colname & " = " & oj.TabCol2.Colname
            Next
            txtsw.Text = tempstr
        End If
    End Sub
    Private Sub comself_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comself.Click
        ' txtdetail is a shared global used to pass text into the larger edit dialog and read it
        ' back after it closes.
        txtdetail = cmbsfunc.Text
        dbatxtdetail.ShowDialog()
        cmbsfunc.Text = txtdetail
    End Sub
    Private Sub comdetsw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdetsw.Click
        txtdetail = txtsw.Text
        dbatxtdetail.ShowDialog()
        txtsw.Text = txtdetail
    End Sub
    Private Sub comquery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comquery.Click
        txtdetail = txtquery.Text
        dbatxtdetail.ShowDialog()
        txtquery.Text = txtdetail
    End Sub
    Private Sub cmbscol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbscol.SelectedIndexChanged
        'Note that this routine uses Value and not Id !
        'Chosing a new column changes the function list, and 
        'clears any existing function
        On Error GoTo err_Renamed

        Dim cvalue As String
        If cmbscol.SelectedItem Is Nothing Then Exit Sub
        Dim lio As ListItemObj = cmbscol.SelectedItem
        ' The new function list depends on the selected item's Data, not on its displayed text.
        cvalue = lio.Data
        build_func_combobox(db, cmbsfunc, cvalue, True, "", True)

        Exit Sub
err_Renamed:
        err_msg_simple("cmbscol_sic", Err.Description, "")
    End Sub
    Private Sub load_collist(ByVal schema As String, ByVal tname As String, Optional ByRef cname As String = "")
        Dim lio As ListItemObj
        Dim cidname As String
        Dim tid, cid As Short
        Dim ati As column_type
        ' get_colinfo returns an index into tabinfo; statmsg and comabort are passed so progress
        ' can be shown and the fetch aborted.
        tid = get_colinfo(db, "", schema, tname, "", "", "", statmsg, comabort, False, False, False, "", Nothing, False, "T", True, "")
        ' On error the message is shown but the column list is still rebuilt from tabinfo(tid).
        If colinfo_err <> "" Then

            statmsg.Text = "Cannot get columns for table: " & colinfo_err
        End If

        ' populate the column list ....
        cid = 0
        cmbscol.Items.Clear()
        For Each ati In tabinfo(tid).cols
            cidname = ati.Name
            lio = New ListItemObj(cidname, ati.type)
            cmbscol.Items.Add(lio)
            If cidname = cname Then cid = cmbscol.Items.Count - 1
        Next

        ' With no cname the first column (cid 0) is selected, which fires
        ' cmbscol_SelectedIndexChanged and rebuilds the function list.
        If cname = "" And cmbscol.Items.Count > 0 Then cmbscol.SelectedIndex = cid
    End Sub
    Private Sub chksq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksq.CheckedChanged
        ' Checked means free-text mode: the structured panel is disabled and only the query box
        ' and its edit button are usable.
        Dim subsenabled As Boolean = Not chksq.Checked
        pnlsubs.Enabled = subsenabled
        txtquery.Enabled = Not subsenabled
        comquery.Enabled = Not subsenabled
    End Sub
    Private Sub comcan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub
    Private Sub comabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comabort.Click
        AbortQuery(db, comabort.Tag)
    End Sub
    Private Sub dbawheresub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        set_backcolor(Me, db)

        statmsg.Text = ""
        set_subselect_value(f.pass_sql)
    End Sub
    Private Function set_subselect() As String
        Dim ostr As String = ""
        Dim tempstr, allstr, s1 As String
        If chksq.Checked = True Then
            allstr = txtquery.Text
        Else
            ' A blank table or column returns an empty string, so saving then clears pass_sql.
            If txtstab.Text = "" Or cmbscol.Text = "" Then Return ostr

            allstr = "select"
            If chksd.Checked = True Then allstr = allstr & " DISTINCT"
            tempstr = cmbscol.Text
            tempstr = format_col_name(db, tempstr, False, False)
            s1 = cmbsfunc.Text
            ' Every ":" in the function text is replaced by the column, e.g. table orders, column
            ' id, function "max(:)", DISTINCT checked and where "a.x = b.y" give "(select DISTINCT
            ' max(id) from orders where a.x = b.y)", with id as format_col_name returns it.
            If s1 <> "" Then tempstr = Replace(s1, ":", tempstr)
            allstr = allstr & " " & tempstr
            allstr = allstr & " from " & txtstab.Text
            If txtsw.Text.Trim <> "" Then
                allstr = allstr & " where " & txtsw.Text
            End If
        End If
        ostr = "(" & allstr & ")"
        Return ostr
    End Function
    Private Sub set_subselect_value(ByVal inquery As String)

        Dim aci As ListItemObj
        Dim acol As QCol
        Dim ati As QTabCol
        Dim nqb As aqtQB
        Dim adtab As QTab

        ' Sets subselect values
        txtstab.Text = ""
        cmbscol.Text = ""
        cmbsfunc.Text = ""
        cmbscol.Items.Clear()
        cmbsfunc.Items.Clear()
        txtsw.Text = ""
        txtquery.Text = ""
        txtscorr.Text = ""
        ' All fields are reset first so a blank or non-select input leaves an empty,
        ' structured-mode form.
        chksq.Checked = False
        ' Surrounding brackets are stripped so the text can be parsed as a plain select.
        inquery = removebrak(inquery.Trim)
        If inquery = "" Then
        Else

            ' Has already been set up. 

            ' Search where for one table and one col

            If strLeft(inquery.Trim.ToLower(), 6) <> "select" Then Exit Sub
            ' Interpret 
            nqb = New aqtQB
            nqb.InterpretSQL(db, inquery, False)
            ' Anything other than one table with one column that maps to a table column skips to
            ' free-text mode below.
            If nqb.QTabs.Count <> 1 Then
            Else
                If nqb.QCols.Count <> 1 Then
                Else
                    ' Only decode one col 
                    acol = nqb.QCols.Item(1)
                    If acol.TabCol Is Nothing Then
                    Else
                        adtab = acol.TabCol.Tab
                        txtstab.Text = adtab.TabName
                        txtscorr.Text = adtab.Correl
                        cmbsfunc.Text = acol.Func
                        txtsw.Text = nqb.GenWhereText(db, False, 0, "", False)
                        chksd.Checked = nqb.HasDistinctClause
                        'Set up the column list
                        cmbscol.Items.Clear()
                        For Each ati In adtab.Cols
                            aci = New ListItemObj(ati.Colname, ati.coltype)
                            cmbscol.Items.Add(aci)
                        Next
                        cmbscol.Text = acol.TabCol.Colname
                        ' Exit here keeps the free-text fallback from overwriting the decoded
                        ' fields.
                        Exit Sub
                    End If
                End If
            End If
            chksq.Checked = True
            txtquery.Text = inquery
        End If
    End Sub
    Private Sub comsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsave.Click
        f.pass_sql = set_subselect()
        f.pass_rc = 1
        Me.Close()
    End Sub
    Private Sub comjoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comjoin.Click
        ' Create a temporary query table and link it 
        ' copy the query from the right and then 
        ' delete the table
        Dim newtab As QTab
        Dim jc As Short
        If txtstab.Text = "" Then Exit Sub
        ' Join count before the dialog; a larger count afterwards means a join was made, and the
        ' last one is taken.
        jc = qb.QJoins.Count
        ' The sub-select table is added to the main query only so the join dialog can link it to
        ' the first query table.
        newtab = qb.AddTable(db, txtstab.Text, True)
        newtab.Correl = txtscorr.Text

        dbajoin.joinmode = "a"
        dbajoin.QB = qb
        dbajoin.passtabfrom = qb.QTabs.Item(1)
        dbajoin.passtabto = newtab
        dbajoin.fgui = Nothing
        dbajoin.db = db
        dbajoin.ShowDialog()
        If qb.QJoins.Count > jc Then
            Dim new_join As QJoin = qb.QJoins.Item(qb.QJoins.Count)
            txtsw.Text = new_join.sql
        End If
        ' The temporary table is removed whether or not a join was created.
        qb.DeleteTab(newtab)
    End Sub
End Class
