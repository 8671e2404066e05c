' Lets the user pick a table, a column and a filter option, and builds a SQL WHERE clause from
' them, shown in txtwhere. On load, load_collist fills the column list and returns a column
' number, and set_col stores that column's type and calls set_where to enable the fitting options.
' Changing the option or either value calls gen_where, which rebuilds the clause. OK copies the
' table, column, clause, values, option and item count into the get_vals_* globals; Cancel, or
' closing without OK, leaves get_vals_db as Nothing.
Option Strict Off
Option Explicit On
Partial Friend Class dbavals
	Inherits System.Windows.Forms.Form
    Public db As AQTDatabase
    Public cname As String
    Public stat1 As System.Windows.Forms.StatusStrip
    Public comabort As System.Windows.Forms.Button
    Public valtname As String
    Private slotno As Short
    Private col_type As String
    Private coltype2 As String
    Private colname As String
    Public val1 As String 'for use as initial loading
    Public val2 As String 'for use as initial loading
    ''' <summary>
    ''' Index of the checked option button: 0 gives no clause, 1 a prefix LIKE, 2 a contains LIKE, 3
    ''' BETWEEN and 4 greater than.
    ''' </summary>
    Public opt As Short 'option for initial loading

	Public Sub gen_where()
		On Error GoTo LOCAL_ERROR
        Dim where As String
        Dim val1_quoted As String
        Dim val2_quoted As String
        Dim colname_q As String
        Dim value_prompt As String = "Enter a value here"
        where = ""

        ' Options 1 to 4 need a first value and option 3 a second. A blank box gets the prompt
        ' text and OK is disabled. The function exits before txtwhere is assigned, so the previous
        ' clause stays on screen.
        If opt > 0 Then
            If txtval1.Text = "" Or txtval1.Text = value_prompt Then
                txtval1.Text = value_prompt
                comok.Enabled = False
                Exit Sub
            End If
        End If
        If opt = 3 Then
            If txtval2.Text = "" Or txtval2.Text = value_prompt Then
                txtval2.Text = value_prompt
                comok.Enabled = False
                Exit Sub
            End If
        End If
        comok.Enabled = True

        ' Values are converted as dates only when the checkbox is shown, which needs an aqt_type
        ' of "O", is checked, and the column class is "S". Otherwise they are formatted as
        ' literals of the column type.
        If chktdate.Visible And chktdate.CheckState = CheckState.Checked And coltype2 = "S" Then
            val1_quoted = format_date_todate(db, txtval1.Text)
            val2_quoted = format_date_todate(db, txtval2.Text)
        Else
            val1_quoted = format_literal_string(db, txtval1.Text, col_type)
            val2_quoted = format_literal_string(db, txtval2.Text, col_type)
        End If
        colname_q = format_col_name(db, colname)

        Select Case opt
            Case 0
                where = ""
            Case 1
                ' The LIKE options use the raw text with single quotes doubled, not the formatted
                ' literal. For example, O'Neil gives col LIKE 'O''Neil%'.
                where = colname_q & " LIKE '" & Replace(txtval1.Text, "'", "''") & "%'"
            Case 2
                where = colname_q & " LIKE '%" & Replace(txtval1.Text, "'", "''") & "%'"
            Case 3
                where = colname_q & " BETWEEN " & val1_quoted & " AND " & val2_quoted
            Case 4
                where = colname_q & " > " & val1_quoted
        End Select
        ' Option 0 leaves where empty, so no WHERE keyword is added.
        If Len(where) > 0 Then where = "WHERE " & where

        txtwhere.Text = where

        Exit Sub
LOCAL_ERROR:
        err_msg_simple("gen_where", Err.Description, "")

    End Sub
	
	''' <summary>
	''' Returns a column number from 1: the colno of the column named cname, or 1 when no name is
	''' given and the table has columns, else 0. A name that is not found also returns 0. It stores
	''' slotno for set_col.
	''' </summary>
	Function load_collist(ByRef cname As String) As Short
		
        Dim citem As column_type
        Dim ret_colname As String = ""
        Dim ret_coltype As String = ""
        Dim ret_colfmt As String = ""

		load_collist = 0
		
		slotno = get_colinfo(db, txttab.Text, "", "", ret_colname, ret_coltype, ret_colfmt, ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
		
        cmbcol.Items.Clear()
		
		For	Each citem In tabinfo(slotno).cols
			cmbcol.Items.Add(citem.Name)
		Next citem
		
		If cname <> "" Then
			cmbcol.Text = cname
			For	Each citem In tabinfo(slotno).cols
				If citem.Name = cname Then
					load_collist = citem.colno
				End If
			Next citem
		Else
			If tabinfo(slotno).cols.Count > 0 Then
				load_collist = 1 'position at start of list
			End If
		End If

	End Function
	
	''' <summary>
	''' cnum counts from 1, matching cmbcol.SelectedIndex + 1. A zero slot or column number returns
	''' without changing the current column.
	''' </summary>
	Private Sub set_col(ByRef cnum As Short)
		On Error GoTo LOCAL_ERROR

        If slotno = 0 Or cnum = 0 Then Exit Sub
		
        Dim cinfo As column_type = tabinfo(slotno).cols(cnum)

        col_type = cinfo.type
        colname = cinfo.Name

		frame1.Text = "Get Values where " & colname

        ' The one-letter class in coltype2 decides which options set_where enables and how
        ' gen_where formats dates.
        coltype2 = col_type2(col_type_rev(db.db_group, col_type))

        statmsg.Text = cinfo.typefull

        set_where(col_type)

		gen_where()
		
		Exit Sub
LOCAL_ERROR: 
		err_msg_simple("dbavals_setcols", Err.Description, "")
	End Sub
	
	Public Sub set_where(ByRef ctype_Renamed As String)
		
		opts(0).Text = "All Values"

		' Numeric and date classes cannot use the LIKE options. If one of those was checked,
		' checking All Values fires CheckedChanged, which resets opt and rebuilds the clause.
		' Classes "B" and "Y" leave the options as they are.
		Select Case coltype2
			Case "C"
				opts(1).Enabled = True
				opts(2).Enabled = True
                opts(4).Text = "is greater than"
            Case "N"
                opts(1).Enabled = False
                opts(2).Enabled = False
                opts(4).Text = "is greater than"
                If opts(1).Checked Or opts(2).Checked Then
                    opts(0).Checked = True
                End If
            Case "D", "T", "S" 'dates
                opts(1).Enabled = False
                opts(2).Enabled = False
                opts(4).Text = "is more recent than"
                If opts(1).Checked Or opts(2).Checked Then
                    opts(0).Checked = True
                End If
            Case "B" 'binary
            Case "Y" 'oracle ltobs
		End Select
		
	End Sub
	
	Private Sub cmbcol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbcol.SelectedIndexChanged
        ' With nothing selected, SelectedIndex is -1, so set_col gets 0 and does nothing.
        set_col(cmbcol.SelectedIndex + 1)
	End Sub
	
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		get_vals_db = Nothing
		Me.Close()
    End Sub

    Private Sub Command1_Click()

    End Sub

	''' <summary>
	''' Val turns a non-numeric item count into 0.
	''' </summary>
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        'Set the values for use elsewhere
        get_vals_db = db
        get_vals_tname = txttab.Text
        get_vals_cname = colname
        get_vals_where = txtwhere.Text
        get_vals_val1 = txtval1.Text
        get_vals_val2 = txtval2.Text
        get_vals_opt = opt
        get_vals_coltype = col_type
        get_vals_numitems = CInt(Val(txtvals.Text))

        Me.Close()
		
	End Sub
	
	''' <summary>
	''' Opens the table picker limited to tables. When a table is chosen, the database may switch,
	''' the date checkbox visibility is recomputed and the columns reload with the first column
	''' selected.
	''' </summary>
	Private Sub comtab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comtab.Click
        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "C"
        dbanewtab.showdblist = True
        dbanewtab.allow_diffdb = True
        dbanewtab.showcopy = False
        dbanewtab.db = db
        dbanewtab.dbg = db.db_group
        dbanewtab.set_table_list(valtname & Chr(1))
        dbanewtab.title = "Select Table"
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
        If Len(dbanewtab_tabname) > 0 Then
            txttab.Text = dbanewtab_tabname_quoted
            If Not dbanewtab_db Is Nothing Then
                If Not Equals(dbanewtab_db, db) Then
                    db = dbanewtab_db
                    txtdbs.Text = db.Name
                End If

            End If
            chktdate.Visible = ( db.aqt_type = "O" )
            set_col(load_collist(""))
            cmbcol.Text = colname
        End If

		
    End Sub
	
	Private Sub dbavals_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
		
		txttab.Text = valtname
		txtdbs.Text = db.Name
		txtvals.Text = 500
		txtvals.Text = get_vals_numitems

		Dim cloaded As Short
        cloaded = load_collist(cname)
		cmbcol.Text = cname
        set_col(cloaded)
        ' Cleared here so that any close other than OK reports no selection.
        get_vals_db = Nothing
        chktdate.Visible = (db.aqt_type = "O")

        window_setpos_simple(Me, 1, 15, "", False, False, 0, 0, 0, 0, False)

        'set initial loading values
        opts(opt).Checked = True
        If opt > 0 Then
            txtval1.Text = get_vals_val1
            txtval2.Text = get_vals_val2
        End If
    End Sub
	
    Private Sub dbavals_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        window_savepos_simple(Me, 1, 15, False, 0, 0)
    End Sub
	
	Private Sub opts_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opts.CheckedChanged
		Dim Index As Short
		' CheckedChanged fires for the button being unchecked as well, so only the newly checked
		' one is handled. Index 3 (between) shows the second value box.
		If eventSender.Checked Then
			Index = opts.GetIndex(eventSender)
			If Index = 3 Then 'between
				Label4.Visible = True
				txtval2.Visible = True
			Else
				Label4.Visible = False
				txtval2.Visible = False
			End If
			opt = Index
			gen_where()
		End If
	End Sub

    Private Sub ststmsg_PanelClick(ByVal Panel As System.Windows.Forms.ToolStripStatusLabel)
    End Sub

    Private Sub txtval1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtval1.TextChanged
        gen_where()
    End Sub

    Private Sub txtval2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtval2.TextChanged
        gen_where()
    End Sub

    Private Sub txtval2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtval2.Enter
        ' Selects the whole existing value on entry so that typing replaces it.
        If Len(txtval2.Text) > 0 Then
            txtval2.SelectionStart = 0
            txtval2.SelectionLength = Len(txtval2.Text)
        End If

    End Sub

    Private Sub txtval1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtval1.Enter
        txtval1.SelectAll()
    End Sub
End Class
