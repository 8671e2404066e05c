' Sets up and runs a comparison of the objects in one schema or database against those in another,
' and shows the matched pairs in the xgcomp grid or writes them to a file. Settings are kept in
' the global complist: the load handler fills the controls from it, and the option, combo and
' filter handlers write changes back to it. The compare button passes those values to
' do_tablist_compare. The Compare This button is enabled only when the current row has an object
' on both sides. It copies that row into the global comp through set_compare and opens dbacomp.
' The same complist values also build a batch control statement.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports Xceed.Grid
Friend Class dbacomplist
    Inherits System.Windows.Forms.Form
    Dim result As String
    Dim eof1 As Boolean
    Dim eof2 As Boolean
    Dim stmt1 As Integer
    Dim stmt2 As Integer
    ''' <summary>
    ''' These hold the query text shown as the From and To labels. They start from complist.query1
    ''' and query2, and title2 is replaced when a schema picked in comsel_Click comes back with a
    ''' non-empty query.
    ''' </summary>
    Dim title1 As String
    Dim title2 As String
    ''' <summary>
    ''' Tracks the range selection on xgcomp for select-all and copy. It is created at the end of
    ''' the load handler, so the grid handlers that use it assume the form has loaded.
    ''' </summary>
    Private gridsel As GridSelection
    ''' <summary>
    ''' While true, cell changes leave the selection alone.
    ''' </summary>
    Private loading_grid As Boolean

    ''' <summary>
    ''' A label is "schema in name" when the database type has owners, otherwise just the name. For
    ''' example, schema1 "sales" on db1 "PROD" gives "sales in PROD". Columns 0 and 2 hold the
    ''' object names, so they get the same labels as the caption.
    ''' </summary>
    Private Sub set_caption()
        Dim s1 As String
        Dim s2 As String
        s1 = "" : s2 = ""
        If Len(complist.db1.dbms_owner) > 0 Then
            s1 = complist.schema1 & " in "
        End If
        s1 = s1 & complist.db1.Name
        If Not (complist.db2 Is Nothing) Then
            If Len(complist.db2.dbms_owner) > 0 Then
                s2 = complist.schema2 & " in "
            End If
        End If
        s2 = s2 & complist.db2.Name
        Me.Text = "Compare Schemas: " & s1 & " to " & s2
        xgcomp.Columns(0).Title = s1
        xgcomp.Columns(2).Title = s2
    End Sub
    ''' <summary>
    ''' A new AQTComp replaces the global comp on every call, so nothing from a previous drill-down
    ''' carries over. The object names come from grid columns 0 and 2. compareby is 0 when
    ''' optcomp(0) is checked, which is also the option that sets complist.compbycol to True.
    ''' </summary>
    Public Sub set_compare(ByRef dr As DataRow)
        comp = New AQTComp
        comp.mode = 1
        comp.db1 = complist.db1
        comp.db2 = complist.db2
        comp.schema1 = complist.schema1
        comp.schema2 = complist.schema2
        comp.tabname1 = dr.Cells(0).Value
        comp.tabname2 = dr.Cells(2).Value
        comp.compareby = IIf(optcomp(0).Checked, 0, 1)
        comp.dbname2 = complist.dbname2
        ' set source grid so can just letch back to that...
        comp.xg = xgcomp
    End Sub
    ''' <summary>
    ''' Builds the five columns (object, column count, object, column count, compare result) with
    ''' widths 200/40/200/40/200. Here the headings for columns 0 and 2 stay empty when the database
    ''' has no owners. The load handler calls set_caption afterwards, which overwrites those two
    ''' titles.
    ''' </summary>
    Private Sub setup_grid()

        Dim s1 As String
        Dim s2 As String

        s1 = "" : s2 = ""
        If Len(complist.db1.dbms_owner) > 0 Then
            s1 = complist.schema1 & " in " & complist.db1.Name
        End If
        If Not (complist.db2 Is Nothing) Then
            If Len(complist.db2.dbms_owner) > 0 Then
                s2 = complist.schema2 & " in " & complist.db2.Name
            End If
        End If
        ' ===== xcomp =====
        ' used simple display
        grid_setup_xg(xgcomp, True, True, "simple")
        grid_setcols_xg(xgcomp, "Objects1,Cols1,Objects2,Cols2,Compare", _
                                "200,40,200,40,200", _
                                False, "", "", "", True, _
                                s1 & ",Cols," & s2 & ",Cols2,Compare", False, "")
        xgcomp.BorderStyle = BorderStyle.None
    End Sub

    Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        'UPGRADE_WARNING: Event cmbdbs.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
        complist.db2 = Databases.GetComboItem(cmbdbs)
        ' A TO schema can only be typed or picked when the target database type has owners.
        ' comdoit_Click relies on this when it requires the schema only in that case.
        txts(1).Enabled = Len(complist.db2.dbms_owner) > 0
        comsel.Enabled = txts(1).Enabled
        ' This handler is also called directly from the load handler, so that db2, the schema
        ' controls and the caption are set up before any compare.
        set_caption()
    End Sub
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        abort = True
    End Sub

    Private Sub comdoit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdoit.Click
        ' A TO schema is required only when the target uses owners, and a file name only when
        ' output goes to a file (optout(1)).
        If Len(complist.db2.dbms_owner) > 0 And Len(txts(1).Text) = 0 Then
            MsgBox("Specify a TO schema name")
            Exit Sub
        End If
        If optout(1).Checked = True And Len(txtfile.Text) = 0 Then
            MsgBox("Specify a File Name")
            Exit Sub
        End If
        ' Moves to the results tab. Compare This stays off until a row is picked, because the
        ' comparison replaces the grid contents.
        SSTab.SelectedIndex = 1
        comthis.Enabled = False
        set_caption()
        Cursor.Current = Cursors.WaitCursor
        ' optwhat(0) is the fast mode, which does not compare columns, so the warning explains the
        ' marked rows.
        If optwhat(0).Checked = True Then
            lblwarn.Text = "(*) note: column detail has not been compared"
        Else
            lblwarn.Text = ""
        End If
        ToolStripStatusLabel1.Text = ""
        ' Putting txtfile.Text in parentheses passes a copy of the text, so the text box cannot be
        ' changed through that argument.
        Call do_tablist_compare(complist.db1, title1, complist.schema1, _
                                complist.filter_Renamed, complist.db2, _
                                title2, complist.schema2, complist.dbname2, _
                                complist.compcols, complist.compbycol, _
                                comabort, ToolStripStatusLabel1, optout(1).Checked, _
                                (txtfile.Text), optfopt(0).Checked, _
                                opts(0).Checked, xgcomp)
        Cursor.Current = Cursors.Default
        'UPGRADE_WARNING: Couldn't resolve default property of object errmsg. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If errmsg <> "" Then
            ToolStripStatusLabel1.Text = errmsg
        End If
        ' Clears the selection and the current row after filling. Compare This then stays disabled
        ' until CurrentRowChanged fires on a row that has both names.
        xgcomp.SelectedRows.Clear()
        xgcomp.CurrentRow = Nothing
        comthis.Enabled = False
    End Sub
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Comok.Click
        Dim Index As Short = Comok.GetIndex(eventSender)
        ' Both indexes of the Comok control array just close the form.
        If Index = 0 Then
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Dim q As String
        If complist.db2 Is Nothing Then
            MsgBox("Select a database first")
            Exit Sub
        End If
        ' Sets up the shared dbanewtab dialog to pick only a schema, possibly in another database
        ' of the same group. These globals must be set before ShowDialog because the dialog reads
        ' them.
        dbanewtab_tabonly = False
        dbanewtab_schemaonly = True
        dbanewtab_comfrom = "C"
        dbanewtab.db = complist.db2
        dbanewtab.showdblist = True
        dbanewtab.allow_diffdb = True
        dbanewtab.dbg = complist.db2.db_group
        dbanewtab.title = "Select Schema for compare"
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
        ' A non-empty dbanewtab_tabname means a schema was chosen, so an empty value leaves every
        ' complist setting unchanged.
        If Len(dbanewtab_tabname) > 0 Then
            complist.db2 = dbanewtab_db
            complist.schema2 = dbanewtab_tabname
            complist.dbname2 = dbanewtab_dbname
            schema_comp = dbanewtab_tabname
            cmbdbs.Text = complist.db2.Name
            txts(1).Text = get_schemaname(complist.db2, complist.schema2, _
                                                        complist.dbname2)
            q = dbanewtab_query
            If q <> "" Then title2 = q
            frmto.Text = "To " & title2
            set_caption()
        End If
    End Sub
    Private Sub comselfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comselfile.Click
        ' Any error from the dialog is ignored and the old file name is kept.
        On Error GoTo err_handler
        dlgSave.Filter = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt"
        ' FileName starts from the current text, so the box shows the same name when the dialog
        ' leaves it unchanged.
        dlgSave.FileName = txtfile.Text
        dlgSave.FilterIndex = 2
        dlgSave.ShowDialog()
        txtfile.Text = dlgSave.FileName
        Exit Sub
err_handler:
        Exit Sub
    End Sub
    Private Sub comthis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comthis.Click

        ' pick up the row here
        ' set up the tasks/task values in the global comp object
        ' and then call the comparison form
        Dim dr As DataRow
        Try
            ' These guards repeat the checks in xgcomp_CurrentRowChanged, because a double click
            ' reaches this handler without the button being enabled. Rows that are not DataRows
            ' and rows missing either object name are skipped.
            If xgcomp.DataRows.Count < 1 Then Exit Sub
            If xgcomp.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If TypeOf xgcomp.CurrentRow Is DataRow Then
                dr = xgcomp.CurrentRow
                If dr.Cells(0).Value = "" Or _
                   dr.Cells(2).Value = "" Then
                    Exit Sub
                End If
                ' Errors from building the comparison or from the dialog are shown as a message
                ' rather than passed on.
                set_compare(dr)
                dbacomp.ShowDialog()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub comview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comview.Click
        ' view the list
        show_file(txtfile.Text, Me, True)
    End Sub
    Private Sub Form_Initialize_Renamed()
        ' Resets the fields used for each run to empty values.
        result = ""
        eof1 = False
        eof2 = False
        stmt1 = 0
        stmt2 = 0
        title1 = ""
        title2 = ""
    End Sub
    Private Sub dbacomplist_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        window_setpos_simple(Me, 3, 13, "CompareSchemas", False, False, 0, 0, 0, 0, False)

        ' The order matters here. setup_grid must run before the combo handler, because
        ' set_caption writes column titles. load_cmbdbs must run before it too, because the
        ' handler reads the selected combo item.
        Call initialise_form(Me)
        Call setup_grid()
        txts(0).Text = complist.schema1
        txts(1).Text = get_schemaname(complist.db2, complist.schema2, _
                                                    complist.dbname2)
        txtd(0).Text = complist.db1.Name
        Call load_cmbdbs(cmbdbs, complist.db2)
        title1 = complist.query1
        title2 = complist.query2
        cmbdbs_SelectedIndexChanged(cmbdbs, New System.EventArgs())
        frmfrom.Text = "Comparing " & title1
        txtfilter.Text = complist.filter_Renamed
        frmto.Text = "To " & title2
        comthis.Enabled = False
        Call set_backcolor(Me, Nothing)
        SSTab.BackColor = Me.BackColor
        SSTab.SelectedTab = SSTab.TabPages(0)
        gridsel = New GridSelection(False)
        gridsel.SetGrid(xgcomp)
    End Sub
    Private Sub dbacomplist_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub dbacomplist_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        window_savepos_simple(Me, 3, 13, False, 0, 0)
    End Sub
    Public Sub menec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menec.Click
        do_copy_new_xg(xgcomp, ToolStripStatusLabel1, Me, False, gridsel, _
                       False, False, False, False)
    End Sub
    Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub
    Public Sub mengen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengen.Click
        Dim s As String
        ' For example, db1 basename A, query1 T%, no owners, db2 basename B, query2 T% and
        ' compcols False give "--aqt
        ' compschema,dbs1=A,object1=T%,dbs2=B,object2=T%,method=fast,file=<defdir>\compschema.txt,filemode=replace".
        s = "--aqt compschema,dbs1=" & complist.db1.basename & ",object1=" & complist.query1
        If complist.db1.dbms_owner <> "" Then s = s & ",schema1=" & complist.schema1
        s = s & ",dbs2=" & complist.db2.basename & ",object2=" & complist.query2
        If complist.db2.dbms_owner <> "" Then s = s & ",schema2=" & complist.schema2
        If complist.filter_Renamed <> "" Then s = s & ",filter=" & complist.filter_Renamed
        s = s & ",method=" & IIf(complist.compcols = True, "full", "fast")
        ' colmethod is added only for the full method, since the fast method never compares
        ' columns.
        If complist.compcols = True Then
            s = s & ",colmethod=" & IIf(complist.compbycol = True, "colno", "name")
        End If
        If complist.dbname2 <> "" Then s = s & ",dbname2=" & complist.dbname2
        s = s & ",file=" & opt.defdir.value & "\compschema.txt,filemode=replace"
        Call msg_box(s, Me, "Batch Control Statement", True, False, False, False, _
                     Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub

    Public Sub menh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menh.Click
        Call show_help(266)
    End Sub
    Public Sub menpd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpd.Click
        ' Print errors are ignored, so a failed print has no visible effect.
        On Error Resume Next
        Grid_Print(xgcomp)
    End Sub
    Public Sub mensa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensa.Click
        gridsel.selectall()
    End Sub

    Private Sub optcomp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcomp.CheckedChanged
        'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Checked. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If eventSender.Checked Then
            Dim Index As Short = optcomp.GetIndex(eventSender)
            ' Option 0 compares columns by column number. Any other option compares them by name,
            ' matching the colno/name choice in the batch statement.
            complist.compbycol = (Index = 0)
        End If
    End Sub

    Private Sub optout_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optout.CheckedChanged
        'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Checked. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If eventSender.Checked Then
            Dim Index As Short = optout.GetIndex(eventSender)
            'UPGRADE_WARNING: Enabled property has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="004EEB6F"'
            frmfile.Enabled = (Index = 1)
        End If
    End Sub

    Private Sub optwhat_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optwhat.CheckedChanged
        'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Checked. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If eventSender.Checked Then
            Dim Index As Short = optwhat.GetIndex(eventSender)
            'UPGRADE_WARNING: Enabled property has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="004EEB6F"'
            frmwhat.Enabled = (Index = 1)
            ' Option 1 is the full compare. It turns on the column-detail options and makes
            ' comdoit_Click clear the warning label.
            complist.compcols = (Index = 1)
        End If
    End Sub
    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged
        Static oldindex As Short = CShort(SSTab.SelectedIndex)
        ' The grid menus make sense only on the results tab, which is index 1.
        mene.Enabled = (SSTab.SelectedIndex = 1)
        menpt.Enabled = (SSTab.SelectedIndex = 1)
        oldindex = CShort(SSTab.SelectedIndex)
    End Sub
    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' The status strip cuts off long messages, so clicking a message longer than 30 characters
        ' shows it in full.
        If Len(ToolStripStatusLabel1.Text) > 30 Then
            msg_box((ToolStripStatusLabel1.Text), dbamdi, "", True, False, False, False, _
                    Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub

    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        ' The filter goes into complist on every keystroke, so both the compare and the generated
        ' batch statement use the current text.
        complist.filter_Renamed = txtfilter.Text
    End Sub

    Private Sub xgcomp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcomp.CurrentCellChanged
        If loading_grid Then Exit Sub
        ' Holding Shift extends the selection to the new cell. Otherwise a new selection starts
        ' there.
        If My.Computer.Keyboard.ShiftKeyDown Then
            gridsel.EndSelection()
        Else
            gridsel.StartSel()
        End If
    End Sub


    Private Sub xgcomp_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcomp.CurrentRowChanged
        If xgcomp.CurrentRow Is Nothing Then Exit Sub
        If xgcomp.DataRows.Count < 1 Then Exit Sub
        If Not TypeOf xgcomp.CurrentRow Is DataRow Then Exit Sub
        ' Compare This is enabled only when both object names are present. A row with either side
        ' empty is an object found in only one of the schemas.
        If xgcomp.DataRows.Item(xgcomp.DataRows.IndexOf(xgcomp.CurrentRow)).Cells(0).Value = "" Or _
           xgcomp.DataRows.Item(xgcomp.DataRows.IndexOf(xgcomp.CurrentRow)).Cells(2).Value = "" Then
            comthis.Enabled = False
        Else
            comthis.Enabled = True
        End If
    End Sub

    Private Sub xgcomp_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgcomp.MouseDoubleClick
        ' A double click goes through the same checks as the button, even while the button is
        ' disabled.
        Call comthis_Click(Nothing, Nothing)
    End Sub
End Class
