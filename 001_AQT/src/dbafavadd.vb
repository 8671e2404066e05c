' Adds one entry to the favourites file: a database object, a schema, or a saved query, grid or
' chart file, placed in a folder chosen from the favourites tree. The caller fills the public
' fields before showing the form. Load reads the favourites file path from db, draws the tree and
' picks object, file or schema mode from objtype and AddSchema. Choosing another object or file
' updates objname and objtype and rechecks the OK button. New folders are saved to the file at
' once, while OK checks for a duplicate, writes the entry, calls favourites_changed_folders if
' folders changed, and closes.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class dbafavadd
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Favourites file path, copied from db on Load; every read and write in this form uses it.
	''' </summary>
	Private fav_fname As String
	Public creator_id As String
	Public objname As String
	Public objtype As String
	Public tname_id As String
	Public tname_id2 As String
	Public db As AQTDatabase
	Public dbname As String
	''' <summary>
	''' Name of the last clicked tree node, used as the target folder; Load sets it to "db", so
	''' entries go there until the user clicks a node.
	''' </summary>
	Private selected_foldername As String
	''' <summary>
	''' Set when a folder is created or a schema entry is added, so OK also calls
	''' favourites_changed_folders.
	''' </summary>
	Private changed_folders As Boolean
    Public cannot_change_query As Boolean
    Public queryno As Short
    Public AddSchema As Boolean
    Public schema As String
    Public showpref As Boolean 'user prefs can be added to favourites
	'
	'
	Private Function folder_exists(ByRef nodekey As String) As Boolean
		Dim result As Boolean
		RecurseNodes(tv.Nodes, nodekey, result)
		If result = True Then
			folder_exists = True
		End If
	End Function
	'subprocedure to add a subnode
	Private Sub RecurseNodes(ByVal col As System.Windows.Forms.TreeNodeCollection, ByVal nodekey As String, ByRef result As Boolean)
		Try
			Dim node As System.Windows.Forms.TreeNode
			For Each node In col
				If node.Name = nodekey Then
					result = True
					Exit For
				End If
				If node.Nodes.Count > 0 Then
					RecurseNodes(node.Nodes, nodekey, result)
				End If
			Next node
		Catch ex As System.Exception
			Call err_msg_simple("dbafavadd > RecurseNodes: ", ex.Message)
		End Try
	End Sub
	''' <summary>
	''' Sets the shared dbanewtab globals before showing that form modally; the tabname global is
	''' emptied first so a stale value is not read back as a choice.
	''' </summary>
	Private Sub get_objname()
        'shows list of objects available for selection
        Try
            dbanewtab_tabonly = True
            dbanewtab_show_objects = True
            dbanewtab_schemaonly = False
            dbanewtab_comfrom = "S"
            dbanewtab_tabname = ""
            dbanewtab.db = db
            dbanewtab.dbg = db.db_group
            'sets up form for searching for a specific schema
            dbanewtab.title = "Select object to be added to Favorites"
            dbanewtab.set_table_list("")
            dbanewtab.showdblist = False
            dbanewtab.allow_diffdb = False
            dbanewtab.showcopy = False
            dbanewtab_type = "%"
            VB6.ShowForm(dbanewtab, VB6.FormShowConstants.Modal, dbamdi)
            ' An empty tabname after the modal form closes means nothing was chosen, so the
            ' current object and fields stay as they were.
            If Len(dbanewtab_tabname) > 0 Then
                objname = dbanewtab_tabname
                objtype = dbanewtab_type
                creator_id = dbanewtab_schema_id
                tname_id = dbanewtab_tabname_id
                txtname.Text = objname
                txttype.Text = get_objdesc_from_type(db.db_group, objtype)
                txtquery.Text = ""

            End If
            Call set_comok_enabled()

        Catch ex As System.Exception
            Call err_msg_simple("dbafavadd > get_objname: ", ex.Message)
        End Try
    End Sub
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub
	Private Sub comnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnew.Click
		'prompts the user for the new folder name
		'saves the file
		'redisplays the tree
		Try
			Dim newname As String
			' InputBox returns "" on cancel as well as on blank input, and both end here.
			newname = InputBox("Enter folder name")
			If newname = "" Then
				Exit Sub
			End If
			'replace any semi-colons
			newname = Replace(newname, ";", " ")
			' A backslash separates folder levels in node names, so it is swapped to keep the new
			' name one level deep: "a\b" under "db" becomes "db\a/b".
			newname = Replace(newname, "\", "/")
			Dim newpath As String
			' Example: with "db" selected and the name "Sales", the path is "db\Sales", which is
			' then compared with every node Name.
			newpath = selected_foldername & "\" & newname
			'check the folder does not already exist
			If folder_exists(newpath) Then
				MsgBox("A folder with this name already exists")
				Exit Sub
			End If
            ' An entry_type of "node" marks a folder record rather than a favourite.
            Dim newfave As New Favobj
			newfave.entry_type = "node"
			newfave.database = dbname
			newfave.folder = newpath
            save_file(fav_fname, favourites_to_string(newfave), True, False, False, False, False, False)
			' The tree is redrawn so the new folder appears and can be clicked as a target.
			favourites_show_tree(db, tv, dbname, False, "%")
			changed_folders = True
		Catch ex As System.Exception
			Call err_msg_simple("dbafavadd > comnew_Click: ", ex.Message)
		End Try
	End Sub
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Dim dbname_req As String
        Dim dbentry As String
		Try
			dbname_req = dbname
			' When the all-databases box is shown and ticked, the entry is checked and stored with
			' an empty database name instead of dbname.
			If chkdbs.Visible And chkdbs.Checked Then
				dbname_req = ""
            End If
            'don't allow add if favourite exists already
            If txttype.Text = "schema" Then
                dbentry = "schema"
            Else
                dbentry = "obj"
            End If
            If favourites_object_exists(fav_fname, dbname_req, dbentry, selected_foldername, objname, objtype) Then
                MsgBox("An object of this name already exists in this folder")
                Exit Sub
            End If
            ' Schema entries also carry queryno, schema and showpref. File entries store an empty
            ' database and creator and pass the full file path in the tname_id position.
            If optschema.Checked Then
                favourites_add(fav_fname, selected_foldername, dbname_req, objname, objtype, Replace(txtdesc.Text, ";", ""), creator_id, tname_id, tname_id2, True, queryno, schema, showpref)
                changed_folders = True
            Else
                If (optfavtype(0).Checked = True) Then
                    'adding object
                    favourites_add(fav_fname, selected_foldername, dbname_req, objname, objtype, Replace(txtdesc.Text, ";", ""), creator_id, tname_id, tname_id2, False)
                Else
                    'adding sql/grd/xcf
                    favourites_add(fav_fname, selected_foldername, "", objname, objtype, Replace(txtdesc.Text, ";", ""), "", txtquery.Text, "", False)
                End If
            End If

            If changed_folders Then
                Call favourites_changed_folders(fav_fname)
            End If
            Me.Close()
        Catch ex As System.Exception
            Call err_msg_simple("dbafavadd > comok_Click: ", ex.Message)
        End Try
    End Sub
	Private Sub comquery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comquery.Click
		'get the name of the file
		'enter it in the text box
		'set objname to short name
		Dim openfname As String
		Try
			' opt.dialog(db) picks the standard open dialog starting in the query directory;
			' otherwise the form's own file chooser runs in "R" mode, where dbasave_ok False means
			' cancel.
			If opt.dialog(db) Then
                openfname = get_open_file_name(opt.querydir.value, "Queries (*.sql)|*.sql|Saved Results (*.grd)|*.grd|Chart (*.xcf)|*.xcf", 1, "Select File", dbamdi.dlgOpen)
				If openfname = "" Then
					Exit Sub
				End If
			Else
				dbasave_fname = ""
				dbasave.smode = "R"
				dbasave.allow_multiselect = False
				dbasave.db = Nothing
                dbasave.show_chart_files = True
                dbasave.ShowDialog()
                If dbasave_ok = False Then
                    'user cancelled
                    Exit Sub
                End If
                openfname = dbasave_fname
            End If
            txtquery.Text = openfname
            ' Setting txtqshort also fires its TextChanged handler, which assigns objname and
            ' rechecks OK before the next lines run.
            txtqshort.Text = file_name(file_fname(openfname))
            txtname.Text = ""
            objname = txtqshort.Text
            'set the object type as the extension
            Select Case file_ext(openfname)
                Case "grd"
                    objtype = "grd"
                Case "sql"
                    objtype = "query"
                Case "xcf"
                    objtype = "xcf"
                Case Else
                    objtype = "query"
            End Select
            call set_comok_enabled()
		Catch ex As System.Exception
			Call err_msg_simple("dbafavadd > comquery_click: ", ex.Message)
		End Try
	End Sub
	Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
		Try
			Call get_objname()
		Catch ex As System.Exception
			Call err_msg_simple("dbafavadd > comsel_click: ", ex.Message)
		End Try
	End Sub
	Private Sub dbafavadd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			initialise_form(Me)
			fav_fname = db.fav_fname
			favourites_show_tree(db, tv, dbname, False, "%")
			txtdesc.Text = ""
			' On entry objname holds the full file path for file types; it is replaced by the
			' short name, and the path stays in txtquery.
			If objtype = "query" Or objtype = "grd" Or objtype = "xcf" Then
				optfavtype(1).Checked = True
				txtquery.Text = objname
                txtqshort.Text = file_name(file_fname(objname))
                txtname.Text = ""
                objname = txtqshort.Text
                txttype.Text = objtype
            ElseIf AddSchema Then
                ' Neither option is checked in schema mode, so CheckedChanged never shows the
                ' object panel and it is set visible here.
                optfavtype(0).Checked = False
                optfavtype(1).Checked = False
                fpobj.Visible = True
                fpquery.Visible = False
                txtname.Text = objname
                txttype.Text = get_objdesc_from_type(db.db_group, objtype)
            Else
				optfavtype(0).Checked = True
				txtname.Text = objname
				txttype.Text = get_objdesc_from_type(db.db_group, objtype)
			End If
            optschema.Checked = AddSchema
            optfavtype(0).Enabled = Not AddSchema
            optfavtype(1).Enabled = Not AddSchema
            ' optschema only mirrors AddSchema; the user can never toggle it.
            optschema.Enabled = False
            txtdesc.Enabled = Not AddSchema
			selected_foldername = "db"
			Call set_comok_enabled()
			comquery.Enabled = Not cannot_change_query
			' The all-databases box is only offered when db has a non-empty dbsysowner.
			chkdbs.Visible = Not (db.dbsysowner = "")
		Catch ex As System.Exception
			Call err_msg_simple("dbafavadd > dbafavadd_Load: ", ex.Message)
		End Try
	End Sub
	''' <summary>
	''' Object and schema modes need only a non-empty objname; file mode needs both the full path
	''' and the short name.
	''' </summary>
	Private Sub set_comok_enabled()
		Try
			If optfavtype(0).Checked = True Then
				comok.Enabled = (objname <> "")
			ElseIf optschema.Checked = True Then
				comok.Enabled = (objname <> "")
			Else
				comok.Enabled = (txtquery.Text <> "" And txtqshort.Text <> "")
			End If
		Catch ex As System.Exception
			Call err_msg_simple("dbafavadd > set_comok_enabled(): ", ex.Message)
		End Try
	End Sub
    Private Sub optfavtype_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optfavtype.CheckedChanged
        Try
            ' CheckedChanged fires for the option losing its check and for the one gaining it;
            ' only the checked one acts, so panels switch once, with index 0 for objects and 1 for
            ' files.
            If eventSender.Checked Then
                Dim Index As Short = optfavtype.GetIndex(eventSender)
                fpobj.Visible = (Index = 0)
                fpquery.Visible = (Index = 1)
            End If
        Catch ex As System.Exception
            Call err_msg_simple("dbafavadd > optfavtype_CheckedChanged: ", ex.Message)
        End Try
    End Sub
    Private Sub tv_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        ' Any clicked node becomes the target, keyed by its Name, which is the folder path used
        ' throughout.
        selected_foldername = eventArgs.Node.Name
    End Sub
    Private Sub txtqshort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtqshort.TextChanged
        Try
            ' Editing the short name renames the entry, and clearing it disables OK in file mode.
            objname = txtqshort.Text
            Call set_comok_enabled()
        Catch ex As System.Exception
            Call err_msg_simple("dbafavadd > txtqshort_TextChanged: ", ex.Message)
        End Try
    End Sub
End Class
