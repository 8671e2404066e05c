' Lets the user copy the objects listed in a parent dbatab window's grid into a chosen favourites
' folder. On load, the folder combo is filled, and the local grid is built and then filled from
' the parent's rows, each ticked by default. The OK handler writes each ticked, visible row to the
' favourites file unless it already exists in that folder. comrun can first create a new
' subfolder. It sets changed_folders, which makes the OK handler call favourites_changed_folders
' when it finishes.
Imports VB = Microsoft.VisualBasic

Friend Class dbafavmult
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Parent form whose grid rows and filter text are copied. It must be assigned before the form
    ''' loads, because the Load handler reads it at once.
    ''' </summary>
    Public f As dbatab
    Public creator As String
    Public creator_id As String
    Public db As AQTDatabase
    Public dbname As String
    ''' <summary>
    ''' When True, column 0 of each parent row is the creator and column 1 the name; otherwise the
    ''' creator field is used and column 0 is the name.
    ''' </summary>
    Public DisplayingObjSearch As Boolean
	''' <summary>
	''' Set by comrun after it writes a new folder node, and cleared at the end of loading.
	''' </summary>
	Dim changed_folders As Boolean
    ''' <summary>
    ''' Makes txtfilter_TextChanged return at once while load_grid copies the parent's filter text
    ''' into the box.
    ''' </summary>
    Dim DoNotFilter As Boolean

    Private Sub setup_grid()

        Try

            grid_setup_xg(xg, True, True, "simple")
            ' Column positions are fixed and relied on by load_grid and comok: 0 tick, 1 name, 2
            ' type description, 3 user description, 4 and 5 parameter values, 6 object type taken
            ' from the parent row's Tag.
            grid_setcols_xg(xg, "Select,Name,Type,Add a Description,TnameId,TnameId2,objtype", "80,200,100,200,10,10,10", False, "b,s,s,s,s,s,s", "t,t,t,t,f,f", "f,t,t,f,t,t", True, "", False, "")
            ' Lets a single click toggle the tick box instead of first entering edit mode.
            xg.SingleClickEdit = True

        Catch ex As Exception
            err_msg_simple("dbafavmult > setup_grid(): ", ex.Message, "")
        End Try

    End Sub

    Private Sub load_grid()
        Try

            Dim t As aqttimer = New aqttimer(1)
            ' When this option is set, rows hidden in the parent grid are not copied.
            Dim do_filter As Boolean = opt.DoNotUseFilter.value 'do not show hidden ebs objects

            Dim ok As Boolean = True
            Dim tempfilter As String = f.txtfilter.text
            Dim xrow2 As Xceed.Grid.DataRow
            Dim ncols As Short = f.getxgtab.Columns.Count
            Dim xrow_stab As Xceed.Grid.DataRow

            Dim i As Integer = 0
            For Each xrow_stab In f.getxgtab.DataRows
                If do_filter And Not xrow_stab.Visible Then
                    ' Records that at least one parent row was skipped; the filter box is disabled
                    ' at the end in that case.
                    ok = False
                Else
                    xrow2 = xg.DataRows.AddNew
                    xrow2.Cells(0).Value = True
                    If DisplayingObjSearch Then
                        xrow2.Cells(1).Value = get_tabname(db, Trim(xrow_stab.Cells(0).Value), Trim(xrow_stab.Cells(1).Value), False, "", False, False, "")
                    Else
                        xrow2.Cells(1).Value = get_tabname(db, creator, Trim(xrow_stab.Cells(0).Value), False, "", False, False, "")
                    End If
                    xrow2.Cells(2).Value = get_objdesc_from_type(db.db_group, CStr(xrow_stab.Tag))

                    xrow2.Cells(3).Value = ""
                    ' Both parameter cells come from the parent's last column. For example, with a
                    ' three-column parent, cells 4 and 5 both take Cells(2), and cell 5 is
                    ' trimmed.
                    xrow2.Cells(4).Value = xrow_stab.Cells(ncols - 1).Value
                    'if has variable parameters, then add parameter value
                    If ncols > 1 Then
                        xrow2.Cells(5).Value = Trim(xrow_stab.Cells(ncols - 1).Value)
                    End If
                    xrow2.Cells(6).Value = xrow_stab.Tag

                    xrow2.EndEdit()
                    xrow2 = Nothing

                End If
            Next

            If Len(tempfilter) > 0 Then
                ' The parent's filter text is shown without refiltering, so the copied rows all
                ' stay visible until the user edits the text.
                DoNotFilter = True
                txtfilter.text = tempfilter
                DoNotFilter = False
            End If
            ' The filter box stays usable only when every parent row was copied.
            txtfilter.Enabled = ok
            If dbug Then mod_trace("dbafavmult>load_grid", t.GetElapsed, "", "", "", "", "", "", "")

        Catch ex As Exception
            err_msg_simple("dbafavmult > load_grid: ", ex.Message, "")
        End Try
    End Sub

    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub

	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        On Error GoTo ErrHand

        Dim i As Integer
		Dim message As String
		Dim cnt As Short
		Dim objname As String
		Dim objdesc As String
		Dim paramval As String
		Dim parmval2 As String
		Dim favfile As String
		Dim folder As String
		
		favfile = db.fav_fname
		folder = cmbfolder.Text
		
		' The chosen folder must already exist as a node entry for this database. Otherwise
		' nothing is added and the buttons are never disabled.
		If Not favourites_object_exists(favfile, dbname, "node", folder, "", "") Then
			MsgBox("Folder " & folder & " does not exist")
			Exit Sub
		End If
		
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		comok.Enabled = False
		comcan.Enabled = False
        For i = 0 To xg.DataRows.Count - 1
            ' Only rows both ticked and visible under the current filter are added, so ticked rows
            ' hidden by the filter are ignored.
            If xg.DataRows.Item(i).Cells(0).Value <> False And xg.DataRows.Item(i).Visible Then
                objname = xg.DataRows.Item(i).Cells(1).Value
                ' The object type is passed both to the existence check and to favourites_add,
                ' alongside the name.
                objdesc = xg.DataRows.Item(i).Cells(6).Value
                'strip out ";" from command
                message = Replace(xg.DataRows(i).Cells(3).Value, ";", "")
                paramval = xg.DataRows(i).Cells(4).Value
                parmval2 = xg.DataRows(i).Cells(5).Value
                If favourites_object_exists(favfile, dbname, "obj", folder, objname, objdesc) Then
                    ' Answering No stops the loop. Rows already added stay added, and the count
                    ' message still reports them.
                    If MsgBox("Object """ & objname & """ not added, as already exists in folder " & folder & vbCrLf & "Do you want to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit For
                Else
                    Call favourites_add(favfile, folder, dbname, objname, objdesc, message, creator_id, paramval, parmval2, False, 0, "", False)
                    cnt = cnt + 1
                End If
            End If
        Next i
        MsgBox("" & cnt & " objects added to Favorites")

' Reached both normally and from ErrHand, so the buttons are re-enabled and a folder change is
' still reported after a failure.
Exitsub:
        System.Windows.Forms.Cursor.Current = Cursors.Default
		comok.Enabled = True
		comcan.Enabled = True
		If changed_folders Then favourites_changed_folders(favfile)
		Exit Sub
ErrHand:
        err_msg_simple("comok_Click", Err.Description, "")
        GoTo Exitsub
    End Sub

	Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click
        Try

			Dim favfile As String
			Dim subfolder As String
			Dim folder As String
			
			favfile = db.fav_fname
			subfolder = InputBox("Enter folder name. This will be a subfolder of folder """ & cmbfolder.Text & """")
			' An empty reply, which includes pressing Cancel, leaves without any change.
			If subfolder = "" Then Exit Sub
			subfolder = Replace(subfolder, ";", " ")
			' For example, folder "Reports" and input "Q1;old" give "Reports\Q1 old"; the ";"
			' would otherwise split the record written below.
			folder = cmbfolder.Text & "\" & subfolder
			If favourites_object_exists(favfile, dbname, "node", folder, "", "") Then
				MsgBox("A folder with this name already exists")
				Exit Sub
			End If
			
            save_file(favfile, "node;" & dbname & ";" & folder & ";", True, False, False, False, False, False)
            ' The combo is refilled before its Text is set, so the new folder is among its
            ' entries.
            favourites_show_nodes(db, cmbfolder, dbname)
			
			cmbfolder.Text = folder
			' Only the OK handler acts on this flag, so closing through Cancel does not call
			' favourites_changed_folders.
			changed_folders = True

        Catch ex As Exception

            Call err_msg_simple("dbafavmult > comrun_click: ", ex.Message, "")

        End Try
	End Sub

    Private Sub dbafavmult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' The grid columns must exist before load_grid fills them, and changed_folders is
            ' reset last.
            initialise_form(Me)
            lblcaption.Text = f.Text
            favourites_show_nodes(db, cmbfolder, dbname)
            setup_grid()
            load_grid()
            changed_folders = False

        Catch ex As Exception
            Call err_msg_simple("dbafavmult > dbafavmult_Load: ", ex.Message, "")
        End Try
    End Sub

    Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    Public Sub mensel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensel.Click
        Dim Index As Short = mensel.GetIndex(eventSender)
        Try
            Dim i As Integer
            For i = 0 To xg.DataRows.Count - 1
                ' Index 0 ticks every row and any other index clears them all. Hidden rows change
                ' too, though comok skips them.
                If Index = 0 Then
                    'select all
                    xg.DataRows(i).Cells(0).Value = True
                Else
                    'select none
                    xg.DataRows(i).Cells(0).Value = False
                End If

            Next i

        Catch ex As Exception

            Call err_msg_simple("dbafavmult > mensel_Click: ", ex.Message, "")

        End Try
    End Sub

    Private Sub txtfilter_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.DoubleClick
        FilterDoubleClick(txtfilter, "", "Filter objects")
    End Sub

    Private Sub txtfilter_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.Enter
        FilterEnter(txtfilter, "Filter objects")
    End Sub

    Private Sub txtfilter_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.Leave
        FilterReset(txtfilter, "Filter objects")
    End Sub

    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        Try
            If DoNotFilter Then Exit Sub
            ' Filters xg on the typed text and reports the result in the status label.
            do_filter_xg(txtfilter.text, xg, ToolStripStatusLabel1, 1, 0, "object", -1)

        Catch ex As Exception

            Call err_msg_simple("dbafavmult > txtfilter_TextChanged: ", ex.Message, "")

        End Try
    End Sub

End Class
