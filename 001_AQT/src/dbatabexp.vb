' Exports the result of the query in sql, run against db, into a table picked on this form, by
' driving the shared load_options object and load_data. Load fills the database list and defaults,
' and set_load_options copies the form into load_options. The OK button, the view-options menu and
' the Label5 link each call set_load_options before using those options. During a load, comabort
' is the only enabled button, and its click just sets the shared abort flag. Label5 acts as a link
' that hands the same settings over to the dbaload form instead.
Option Strict Off
Option Explicit On

Imports xceed.Grid
Friend Class dbatabexp
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Both db and sql must be set before the form loads, because Load passes db to load_cmbdbs and
	''' set_load_options reads db.Name and sql.
	''' </summary>
	Public db As AQTDatabase
	Public sql As String
	
	''' <summary>
	''' SetDefaults runs first so that every field assigned after it overrides the .ini defaults.
	''' The query is the source ("Q"), and the column and load specs are blanked.
	''' </summary>
	Public Sub set_load_options()
		
		'init options object with the defaults (that are derived from the .ini file)
		With load_options
			.SetDefaults()
			.dbname = cmbdbs.Text
			.Tname = txttable.Text
			' The row limit is looked up per source database in opt.maxrows, keyed on db.
			.numrows = opt.maxrows.Item(db)
			.todate = True
			.create_table = (chknew.CheckState = System.Windows.Forms.CheckState.Checked)
			.create_table_prompt = False
			.tablespace_name = txtspace.Text
			.database_name = txtdbname.Text
			.drop_table = (chkdrop.CheckState = System.Windows.Forms.CheckState.Checked)
			' create_table_prompt is assigned twice, and this later value from chkprev is the one
			' that stays.
			.create_table_prompt = (chkprev.CheckState = System.Windows.Forms.CheckState.Checked)
			.insert_mode = False
			.update_mode = False
			.gen_script = False
			.source_type = "Q"
			.querytext = sql
			.source_dbname = db.Name
			.column_spec = ""
			.column_spec_types = ""
			.column_null = ""
			.load_spec = ""
			.load_spec_names = ""
			.load_spec_types = ""
			.delete_contents = chkdel.Checked
		End With
	End Sub
	
	Private Sub chknew_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chknew.CheckStateChanged
		
		' A checked chknew means a new table: the name is editable and it may be dropped first.
		' Unchecked means an existing table, where only deleting its contents applies.
		chkdrop.Enabled = chknew.Checked
		chkdel.Enabled = Not chknew.Checked
		txttable.ReadOnly = Not chknew.Checked
		chkprev.Enabled = chknew.Checked
		If txttable.ReadOnly = True Then
			' A read-only box takes the form's background so it looks disabled; otherwise it
			' borrows txtspace's editable colour.
			txttable.BackColor = Me.BackColor
		Else
			txttable.BackColor = txtspace.BackColor
		End If
	End Sub
	
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		
		abort = True
	End Sub
	
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		
		Dim result As String
		Dim passwords_out(1), null_out(1) As String
		Dim colcount As Integer
		
		Call set_load_options()
		
		' Only the abort button stays usable while load_data runs, so OK and Cancel cannot start
		' or close mid-load.
		comabort.Enabled = True
		comok.Enabled = False
		comcan.Enabled = False
		
		'execute the load
		result = load_data(tsl1, comabort, False, passwords_out, null_out, False, colcount)
		' The result can span lines, so line breaks become spaces for the one-line status label.
		tsl1.Text = Replace(result, vbCrLf, " ")
		comabort.Enabled = False
		comok.Enabled = True
		comcan.Enabled = True
		
		'show a message with the results, if options say to do so
		Call load_show_msg(result, colcount)
		
	End Sub
	
	Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        On Error GoTo err_handler
        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
		dbanewtab_comfrom = "T"
		dbanewtab.db = db
		dbanewtab.dbg = db.db_group
		dbanewtab.set_table_list(txttable.Text)
		dbanewtab.title = "Select table to be loaded"
		dbanewtab.showdblist = True
		dbanewtab.allow_diffdb = True
		dbanewtab.showcopy = False
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
		' A seltabsnum of 0 means the dialog was closed without a choice, so the current name is
		' kept. Otherwise the first selected table and its database (which may differ, since
		' allow_diffdb is set) are used.
		If seltabsnum = 0 Then Exit Sub
		txttable.Text = seltabs(1).tabname_quoted
        cmbdbs.Text = dbanewtab_db.Name
        Exit Sub

err_handler:
        err_msg_simple("comsel", Err.Description, "")
        Exit Sub

	End Sub
	
	Private Sub dbatabexp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		initialise_form(Me)
		dbatabexp_ok = False
		Label6.Visible = Not (regtype = "X")
		load_cmbdbs(cmbdbs, db)
		Call init_menubar(MainMenu1)
		
		'init options object with the defaults (that are derived from the .ini file)
		load_options = New AQTLoadOptions(False)
		
		txtspace.Text = load_options.tablespace_name
		txtdbname.Text = load_options.database_name
		
		chknew.Checked = True
		chkdrop.Checked = False
		chkprev.Checked = False
		tsl1.Text = ""
    End Sub
	
	Private Sub dbatabexp_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		' This undoes the hover look set by Label5_MouseMove. The Underline check avoids building
		' a new Font on every mouse move.
		If Label5.Font.Underline = True Then
			Label5.BackColor = Me.BackColor
			Label5.Font = New System.Drawing.Font(Label5.Font, System.Drawing.FontStyle.Regular)
		End If
	End Sub
	
	Private Sub Label5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label5.Click
		
		Dim sch As String = ""
		Dim tab As String = ""
		Dim tdb As AQTDatabase
		
		'close this form and open the load form
		Call set_load_options()
		Me.Close()
		tdb = Databases.GetComboItem(cmbdbs)
        ' The table box text is split into schema and table for dbaload.setvars.
        Call split_tabname(tdb, txttable.Text, sch, tab, False)
		dbaload.setvars(tdb, sch, tab, True)
		dbaload.Show()

    End Sub
	
	Private Sub Label5_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label5.MouseMove
		
		Label5.Font = New System.Drawing.Font(Label5.Font, System.Drawing.FontStyle.Underline)
		Label5.BackColor = System.Drawing.Color.Cyan
	End Sub
	
	Sub menviewc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menviewc.Click
        Call set_load_options()
        ' Shows the options as they would be used now, after copying in the form's current values.
        Call msg_box(load_options.ToString, Me, "Table Export Options")
    End Sub
	
	
	Private Sub tsl1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsl1.Click
		Dim s As String
		'although tsl1 is long and will span the length of the form, sometimes a user wants to see a longer version
        If Len(tsl1.Text) > 30 Then
            s = tsl1.Text
            Call msg_box(s, Me, "")
        End If
    End Sub

    Private Sub menclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub
End Class
