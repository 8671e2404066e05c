' A form for defining or editing a join between two query tables. The user picks a from-table and
' a to-table in two combo boxes, then picks columns from two list boxes into the current row of a
' five-cell grid: column, joins to, op, left function and right function. Each column cell keeps
' its name in Value and its QTabCol in Tag. The column lists can be narrowed to columns whose type
' matches the type picked on the other side, which is tracked in fromtype and totype. The caller
' sets joinmode, QB, db and, for "m", passjoin before the form loads. On OK the grid and the
' join-type option are written into passjoin, which is added to QB unless modifying, and the
' global dbajoin_return reports whether the user confirmed.
Imports Xceed.Grid
Friend Class dbajoin
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Row whose op and function cells were last copied into the combos by setcol; cleared when the
	''' from-table changes.
	''' </summary>
	Dim selcol As Xceed.Grid.DataRow

	''' <summary>
	''' Type of the left-side column last picked; filters lsttabto under "same type" and drives the
	''' left function list.
	''' </summary>
	Dim fromtype As String
	''' <summary>
	''' Type of the right-side column last picked; filters lsttabfrom under "same type" and drives
	''' the right function list.
	''' </summary>
	Dim totype As String
	Public fgui As dbagui
	''' <summary>
	''' In "n" and "a" modes Load replaces this with a new QJoin; in "m" mode it must already hold
	''' the join, because Load reads its tables and columns.
	''' </summary>
	Public passjoin As QJoin
	Public passtabfrom As QTab
	Public passtabto As QTab
	Public joinmode As String 'if this is called to insert or modify join. to insert join = "n", "m"=modify, "a"=add join to a table
	Public QB As aqtQB
	''' <summary>
	''' Tables whose columns fill lsttabfrom and lsttabto respectively.
	''' </summary>
	Dim table1_selected As QTab
	Dim table2_selected As QTab
    Public db As AQTDatabase
    Public optsql_sortcols As Boolean

	''' <summary>
	''' Refills lsttabto from the to-table's columns. Under "show all" every column is listed;
	''' otherwise only columns whose coltype equals fromtype, so an empty fromtype gives an empty
	''' list. Each item carries its QTabCol for lsttabto_SelectedIndexChanged to read.
	''' </summary>
	Sub build_tocols()
        On Error GoTo aerr
        lsttabto.Items.Clear()

        If table2_selected Is Nothing Then Exit Sub

		Dim qtc As QTabCol
		Dim include_col As Boolean
		
		For	Each qtc In table2_selected.Cols
			include_col = False
			If optshowto_all.Checked = True Then
				include_col = True
			Else
				If Len(fromtype) > 0 And qtc.coltype = fromtype Then
					include_col = True
				End If
			End If
			
			If include_col  Then
				lsttabto.Items.Add(New ListItemObj(qtc.Colname, qtc))
			End If
			
		Next qtc
		Exit Sub
aerr: 
		err_msg_simple("build_tocols", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Mirror of build_tocols for lsttabfrom, filtered by totype instead of fromtype.
	''' </summary>
	Sub build_fromcols()
        On Error GoTo aerr
        lsttabfrom.Items.Clear()
        If table1_selected Is Nothing Then Exit Sub

		Dim qtc As QTabCol
        Dim include_col As Boolean
		
		For	Each qtc In table1_selected.Cols
			include_col = False
			If optshowfrom_all.Checked = True Then
				include_col = True
			Else
                If Len(totype) > 0 And qtc.coltype = totype Then include_col = True
            End If
			
			If include_col = True Then
				lsttabfrom.Items.Add(New ListItemObj(qtc.Colname, qtc))
			End If
			
		Next qtc
		Exit Sub
aerr: 
		err_msg_simple("build_fromcols", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Enables OK once any grid row has both column cells filled; the jump to joinok leaves the
	''' loop at the first such row. The save button also needs an owning gui, and in modify mode it
	''' needs a join whose source is "def".
	''' </summary>
	Sub check_joinok()
		
		Dim qr As Xceed.Grid.DataRow
		On Error GoTo aerr
		
		For	Each qr In Me.xgjoin.DataRows
            If qr.Cells(0).Value <> "" And qr.Cells(1).Value <> "" Then GoTo joinok
        Next qr
        comok.Enabled = False
        comudj.Enabled = False
        Exit Sub
joinok: 
        comok.Enabled = True
        comudj.Enabled = (fgui IsNot Nothing) AndAlso (joinmode <> "m" OrElse passjoin.joinsource = "def")
        Exit Sub
aerr: 
		err_msg_simple("check_joinok", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Takes the column types from a grid row: totype from the right cell's tag, then fromtype from
	''' the left, then shows the left column's info. A blank row has no QTabCol tag, so it fails the
	''' first check and both types keep their old values; a missing left tag leaves totype already
	''' updated.
	''' </summary>
	Private Sub set_type1(ByVal r As Xceed.Grid.Row)
		Dim s As String
		Dim qtc As QTabCol
		Dim d As Xceed.Grid.DataRow
		
		On Error GoTo aerr
		
		
		If r Is Nothing Then Exit Sub
		
		If TypeOf r Is Xceed.Grid.DataRow Then
		Else
			Exit Sub
		End If
		d = r

        If Not TypeOf d.Cells(1).Tag Is QTabCol Then
            seterr("st1")
            Exit Sub
        End If
        qtc = d.Cells(1).Tag
        If qtc Is Nothing Then
            seterr("st2")
            Exit Sub
        End If
        totype = qtc.coltype
        qtc = d.Cells(0).Tag
        If qtc Is Nothing Then
            seterr("st3")
            Exit Sub
        End If
        fromtype = qtc.coltype
        show_col_info(statcol, 0, 0, qtc)
        Exit Sub
aerr:
        err_msg_simple("set_type1", Err.Description, "")
    End Sub
	
	''' <summary>
	''' Same as set_type1 but reads the left cell first and shows the right column's info, so
	''' calling it after set_type1 leaves the status showing the right column.
	''' </summary>
	Private Sub set_type2(ByRef r As Xceed.Grid.Row)
		Dim qtc As QTabCol
		Dim s As String
		Dim d As Xceed.Grid.DataRow

        On Error GoTo aerr
		
		If r Is Nothing Then Exit Sub
		
		If TypeOf r Is Xceed.Grid.DataRow Then
		Else
			Exit Sub
		End If

        Dim qdr As QJoinCol

        d = r

        If Not (TypeOf d.Cells(0).Tag Is QTabCol) Then
            seterr("st3")
            Exit Sub
        End If

        qtc = d.Cells(0).Tag
        If qtc Is Nothing Then
            seterr("st4")
            Exit Sub
        End If
        fromtype = qtc.coltype

        qtc = d.Cells(1).Tag
        If qtc Is Nothing Then
            seterr("st5")

            Exit Sub
        End If
        totype = qtc.coltype
        show_col_info(statcol, 0, 0, qtc)
        Exit Sub
aerr:
        err_msg_simple("set_type2", Err.Description, "")

    End Sub
	
	''' <summary>
	''' In "n" mode the to-table combo depends on the from-table, so it is rebuilt and its first
	''' entry selected. The handler is then called directly, because setting SelectedIndex to a
	''' value it already holds may not raise the event, and lsttabto must still be refreshed.
	''' </summary>
	Private Sub cmbfromtab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbfromtab.SelectedIndexChanged
		Dim tabcol As QTabCol
		Dim ledds As String
		On Error GoTo aerr
		selcol = Nothing
        Dim li As ListItemObj = cmbfromtab.SelectedItem
        table1_selected = li.Data
		
		If joinmode = "n" Then
			build_tab_combobox(cmbtotab, QB.QTabs, Nothing, table1_selected)
            lsttabto.Items.Clear()
			If cmbtotab.Items.Count > 0 Then
				cmbtotab.SelectedIndex = 0
				cmbtotab_SelectedIndexChanged(cmbtotab, New System.EventArgs())
			End If
			
		End If
		build_fromcols()
		
		Exit Sub
aerr: 
        MsgBox("Error at cmbfromtab_click: " & Err.Description)
    End Sub
	
	''' <summary>
	''' Forwards typed text so it reaches the grid as well as list picks do.
	''' </summary>
	Private Sub cmblfunc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmblfunc.TextChanged
        cmblfunc_SelectedIndexChanged(cmblfunc, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Writes the left function text into cell 3 of the current row; any error is ignored.
    ''' </summary>
    Private Sub cmblfunc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmblfunc.SelectedIndexChanged
        On Error Resume Next
        If xgjoin.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgjoin.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
        Dim d As Xceed.Grid.DataRow = xgjoin.CurrentRow
        d.Cells(3).Value = cmblfunc.Text
    End Sub

    Private Sub cmblfunc_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmblfunc.Enter
        ' The function list is rebuilt for fromtype each time the combo gets focus, keeping the
        ' text already there.
        build_func_combobox(db, cmblfunc, fromtype, False, cmblfunc.Text, False)
    End Sub
	
	Private Sub cmbop_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbop.TextChanged
        cmbop_SelectedIndexChanged(cmbop, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Writes the operator text into cell 2 of the current row.
    ''' </summary>
    Private Sub cmbop_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbop.SelectedIndexChanged
        On Error Resume Next
        If xgjoin.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgjoin.CurrentRow Is DataRow Then Exit Sub
        Dim d As DataRow = xgjoin.CurrentRow
        d.Cells(2).Value = cmbop.Text
    End Sub
	
	Private Sub cmbrfunc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbrfunc.TextChanged
        cmbrfunc_SelectedIndexChanged(cmbrfunc, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Writes the right function text into cell 4 of the current row.
    ''' </summary>
    Private Sub cmbrfunc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbrfunc.SelectedIndexChanged
        On Error Resume Next
        If xgjoin.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgjoin.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
        Dim d As Xceed.Grid.DataRow = xgjoin.CurrentRow
        d.Cells(4).Value = cmbrfunc.Text
    End Sub

    Private Sub cmbrfunc_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbrfunc.Enter
        ' Builds the right function list from totype.
        build_func_combobox(db, cmbrfunc, totype, False, cmbrfunc.Text, False)
    End Sub
	
	Private Sub cmbtotab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbtotab.SelectedIndexChanged
		
		On Error GoTo aerr
        ' The index is -1 while the combo is empty or being rebuilt.
        If cmbtotab.SelectedIndex < 0 Then Exit Sub
        Dim li As ListItemObj = cmbtotab.SelectedItem
        table2_selected = li.Data

		build_tocols()
		
		Exit Sub
aerr: 
        MsgBox("Error at cmbtotab_click: " & Err.Description)
    End Sub
	
	''' <summary>
	''' Appends a blank committed row and makes it current, so the next column picks go into it.
	''' </summary>
	Private Sub comanother_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comanother.Click
        Dim r As Xceed.Grid.DataRow
        r = xgjoin.DataRows.AddNew
		r.EndEdit()
		xgjoin.CurrentRow = lastrow(xgjoin)
	End Sub
	
	''' <summary>
	''' Replaces the grid with one row for each from-table column that has a column of the same name
	''' in the to-table. Exit For keeps only the first match. For example, from-columns ID and NAME
	''' against to-columns ID and CODE give the single row ID = ID. Op and functions are left blank;
	''' a blank op becomes "=" on save.
	''' </summary>
	Private Sub comauto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comauto.Click

        On Error GoTo aerr
        If table1_selected Is Nothing Or table2_selected Is Nothing Then Exit Sub

		xgjoin.DataRows.Clear()
		
		Dim qtc As QTabCol
		Dim qtc2 As QTabCol
		Dim d As DataRow
		
		For	Each qtc In table1_selected.Cols					
			
            For	Each qtc2 In table2_selected.Cols

                If qtc.Colname = qtc2.Colname Then
                    d = xgjoin.DataRows.AddNew
                    d.Cells(0).Value = qtc.Colname

                    d.Cells(1).Value = qtc2.Colname
                    d.Cells(0).Tag = qtc
                    d.Cells(1).Tag = qtc2
                    d.Cells(2).Value = ""
                    d.Cells(3).Value = ""
                    d.Cells(4).Value = ""
                    d.EndEdit()
                    d = Nothing
                    Exit For
                End If


            Next qtc2
        Next qtc

        ' Types come from the first generated row, so the lists and function combos match it.
        If xgjoin.DataRows.Count > 0 Then set_type1(xgjoin.DataRows.Item(0))
        If xgjoin.DataRows.Count > 0 Then set_type2(xgjoin.DataRows.Item(0))

        ' With no shared names the grid gets five blank rows for manual entry.
        If xgjoin.DataRows.Count = 0 Then
            For index As Integer = 1 To 5
                xgjoin.DataRows.AddNew().EndEdit()
            Next index
        End If


        check_joinok()
		Exit Sub
aerr: 
		err_msg_simple("comauto", Err.Description, "")
	End Sub
	
	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
		' Global result read by the caller after the form closes.
		dbajoin_return = False
		Me.Close()
	End Sub
	
	Private Sub comdelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelete.Click
		
		If Not xgjoin.CurrentRow Is Nothing Then
			
			
			If Not TypeOf xgjoin.CurrentRow Is Xceed.Grid.DataRow Then
				Exit Sub
			End If
            Dim d As Xceed.Grid.DataRow = xgjoin.CurrentRow
			' The last remaining row has its five values blanked rather than being removed, so the
			' grid always keeps a row to fill.
			If xgjoin.DataRows.Count = 1 Then
                Dim index As Short
                For index = 0 To 4
                    d.Cells(index).Value = ""
                Next index
            Else

				d.Remove()
			End If
			
			check_joinok()
		End If
		
	End Sub
	
	Private Sub comhelpjoin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelpjoin.Click
		dbajointype.ShowDialog()
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		Dim qjc As QJoinCol
		Dim qtc As QTabCol
		
		set_join_details()
		
		' In "n" and "a" modes passjoin is a new QJoin, so it is added to the query here; in "m"
		' mode it is only updated in place.
		If joinmode <> "m" Then
            QB.AddJoin(passjoin)
        End If

        dbajoin_return = True

        Me.Close()
	End Sub
	
	''' <summary>
	''' Copies the form's state into passjoin: both tables, the join type of whichever option is
	''' checked (none checked leaves the old type), and one QJoinCol for each grid row with any
	''' column or function cell filled. The op cell alone does not count, so a row holding only
	''' "&lt;" is skipped. Tags become TabCol1 and TabCol2 and may be Nothing when only a function
	''' was entered.
	''' </summary>
	Private Sub set_join_details()
		On Error GoTo aerr
		Dim qjc As QJoinCol
		
		passjoin.Table1 = table1_selected
		passjoin.Table2 = table2_selected
		
		If optjtype_0.Checked = True Then
			passjoin.jointype = jtype_tochar(0)
		End If
		If optjtype_1.Checked = True Then
			passjoin.jointype = jtype_tochar(1)
		End If
		If optjtype_2.Checked = True Then
			passjoin.jointype = jtype_tochar(2)
		End If
		If optjtype_3.Checked = True Then
			passjoin.jointype = jtype_tochar(3)
		End If
		
		Dim jr As Xceed.Grid.DataRow
		' Clearing first lets this run more than once, for example save and then OK, without
		' duplicating columns.
		passjoin.JoinCols.Clear()
        For Each jr In xgjoin.DataRows
            If jr.Cells(0).Value <> "" Or jr.Cells(3).Value <> "" Or jr.Cells(1).Value <> "" Or jr.Cells(4).Value <> "" Then
                qjc = passjoin.AddJoinCol
                qjc.TabCol1 = jr.Cells(0).Tag
                qjc.TabCol2 = jr.Cells(1).Tag
                qjc.Func1 = jr.Cells(3).Value
                qjc.Func2 = jr.Cells(4).Value
                qjc.JoinOp = jr.Cells(2).Value
                If qjc.JoinOp = "" Then qjc.JoinOp = "="
            End If
        Next jr
        If joinmode <> "m" Then passjoin.joinsource = "def" 'only if adding joins - if modifying then don't alter the joinsource
        Exit Sub
aerr: 
		err_msg_simple("set_join_details", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Saves the current join to the database through sql_save_join without closing the form or
	''' adding it to QB.
	''' </summary>
	Private Sub comudj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comudj.Click
		set_join_details()
        sql_save_join(db, passjoin)
    End Sub
	

	Private Sub dbajoin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Leave
	End Sub
	
	''' <summary>
	''' Load order matters: mode-specific tables and passjoin are set before the combos are built,
	''' and the grid columns exist before rows are added. check_joinok runs after the rows exist,
	''' and setcol runs last to fill the combos from the first row.
	''' </summary>
	Private Sub dbajoin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        
        Dim i As Short
		
		Dim qjc As QJoinCol
	
		On Error GoTo aerr
		initialise_form(Me)
		
		window_setpos_simple(Me, 1, 3, "", False, False, 0, 0, 0, 0, False)
		
		If joinmode = "a" Then 'adding another join
			frame3.Visible = True
			frame1.Visible = False 'there are no more by-column joins
			If fgui IsNot Nothing Then
                MsgBox("You must now select which table joins to " & passtabfrom.TabName)
            End If
		End If
		load_ops_list(cmbop, False)
		
		If db.aqt_type = "I" Then 'infoman
			optjtype_3.Enabled = False
		End If
		
		Select Case joinmode
			Case "n"
				Me.Text = "Add New Join"
			Case "a"
                Me.Text = "Specify join condition to table " & passtabfrom.TabName
            Case "m"
                Me.Text = "Modify Join"
        End Select
		
		Select Case joinmode
			
			
			Case "n"
				passjoin = New QJoin
				passjoin.joinsource = "def"
				' QTabs is read from index 1; with no tables table1_selected stays Nothing and the
				' from-column list stays empty.
				If QB.QTabs.Count > 0 Then
                    table1_selected = QB.QTabs.Item(1)
                End If
                build_tab_combobox(cmbfromtab, QB.QTabs, table1_selected, Nothing)

                cmbfromtab.Enabled = True
                cmbtotab.Enabled = True

            ' Join from a given table: the to-table is fixed to passtabto and its combo is locked.
            Case "a"
                passjoin = New QJoin
                passjoin.joinsource = "def"
                passjoin.Table1 = passtabfrom
                passjoin.Table2 = passtabto
                table1_selected = passtabfrom
                build_tab_combobox(cmbfromtab, QB.QTabs, passtabfrom, passtabto)
                build_tab_combobox(cmbtotab, QB.QTabs, passtabto, Nothing)

                cmbfromtab.Enabled = True
                cmbtotab.Enabled = False

            ' Modify: both tables come from the existing join and neither combo can be changed.
            Case "m"
                table1_selected = passjoin.Table1 
                table2_selected = passjoin.Table2
                build_tab_combobox(cmbfromtab, QB.QTabs, table1_selected, Nothing)
                build_tab_combobox(cmbtotab, QB.QTabs, table2_selected, table1_selected)

                cmbfromtab.Enabled = False
                cmbtotab.Enabled = False
        End Select

        grid_setup_xg(xgjoin, False, True, "simple")
        ' The header order fixes the cell indexes used everywhere else: 0 column, 1 joins to, 2
        ' op, 3 left function, 4 right function.
        grid_setcols_xg(xgjoin, "Column,Joins to,Op,LFunc,Rfunc", "150,150", False, "", "t,t,f,f,f", "", True, "", False, "")
        With xgjoin
            ' Read-only, so cells change only through the list boxes and combos.
            .ReadOnly = True
            .RowSelectorPane.Visible = True

        End With

        ' Rebuilds one row per existing join column; the tags restore the QTabCol references that
        ' set_join_details writes back.
        If joinmode = "m" Then
            comudj.Enabled = (passjoin.joinsource = "def")
            xgjoin.DataRows.Clear()
            For Each qjc In passjoin.JoinCols
                Dim d As Xceed.Grid.DataRow

                d = xgjoin.DataRows.AddNew
                If Not qjc.TabCol1 Is Nothing Then
                    d.Cells(0).Value = qjc.TabCol1.Colname
                Else
                    d.Cells(0).Value = Nothing
                End If
                If Not qjc.TabCol2 Is Nothing Then
                    d.Cells(1).Value = qjc.TabCol2.Colname
                Else
                    d.Cells(1).Value = Nothing
                End If
                d.Cells(0).Tag = qjc.TabCol1
                d.Cells(1).Tag = qjc.TabCol2
                d.Cells(2).Value = qjc.JoinOp
                d.Cells(3).Value = qjc.Func1
                d.Cells(4).Value = qjc.Func2
                d.EndEdit()
                d = Nothing
            Next qjc
            If xgjoin.DataRows.Count > 0 Then set_type1(xgjoin.DataRows.Item(0))
            If xgjoin.DataRows.Count > 0 Then set_type2(xgjoin.DataRows.Item(0))
        Else
            ' New joins start with five blank rows.
            For i = 1 To 5
                xgjoin.DataRows.AddNew().EndEdit()
            Next i
        End If
        check_joinok()

        If joinmode = "m" Then
            With passjoin
                ' jtype_toint maps the stored type back to option index 0 to 3; any other result
                ' leaves no option checked.
                Select Case jtype_toint(.jointype)
                Case 0
                    optjtype_0.Checked = True
                Case 1
                    optjtype_1.Checked = True
                Case 2
                    optjtype_2.Checked = True
                Case 3
                    optjtype_3.Checked = True
                End Select
            End With
        End If

        If xgjoin.DataRows.Count > 0 Then setcol(xgjoin.DataRows.Item(0))
        Exit Sub
aerr: 
        MsgBox("Error in dbajoin_load: " & Err.Description)
    End Sub
	
	Private Sub dbajoin_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Uses the same 1, 3 pair as the window_setpos_simple call in Load.
		window_savepos_simple(Me, 1, 3, False, 0, 0)

	End Sub
	
	''' <summary>
	''' fromtype is reset to "" first, so an early exit (no current data row or no selection) leaves
	''' it empty. Otherwise the picked column goes into cell 0 with its QTabCol in the tag, and the
	''' to-list is rebuilt when only matching types are shown.
	''' </summary>
	Private Sub lsttabfrom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lsttabfrom.SelectedIndexChanged
        On Error GoTo aerr
        Dim d As Xceed.Grid.DataRow

        Dim qtc As QTabCol
        fromtype = ""

        If (xgjoin.CurrentRow Is Nothing) Then Exit Sub
        If Not (TypeOf xgjoin.CurrentRow Is Xceed.Grid.DataRow) Then Exit Sub
        d = xgjoin.CurrentRow

        If lsttabfrom.SelectedIndex < 0 Then Exit Sub
        Dim li As ListItemObj = lsttabfrom.SelectedItem
        qtc = li.Data
        If qtc Is Nothing Then Exit Sub
        d.Cells(0).Value = qtc.Colname
        d.Cells(0).Tag = qtc
        show_col_info(statcol, 0, 0, qtc)

        fromtype = qtc.coltype
        frame1.Enabled = True
        If optshowto_same.Checked = True Then build_tocols()
        check_joinok()

        Exit Sub
aerr:
        err_msg_simple("lsttabfrom", Err.Description, "")
    End Sub
	
	''' <summary>
	''' Puts the picked column into cell 1 with its QTabCol in the tag and rebuilds the right
	''' function list for its type. totype is set before the from-list is rebuilt, because
	''' build_fromcols filters by it.
	''' </summary>
	Private Sub lsttabto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lsttabto.SelectedIndexChanged
        On Error GoTo aerr

        Dim qtc As QTabCol
        Dim d As Xceed.Grid.DataRow

        If (lsttabto.SelectedIndex < 0) Then Exit Sub

        If (xgjoin.CurrentRow Is Nothing) Then Exit Sub
        If Not (TypeOf xgjoin.CurrentRow Is Xceed.Grid.DataRow) Then Exit Sub

        d = xgjoin.CurrentRow

        Dim li As ListItemObj = lsttabto.SelectedItem
        If li Is Nothing Then
            seterr("lto1")
            Exit Sub
        End If
        qtc = li.Data
        If qtc Is Nothing Then
            seterr("lto2")
            Exit Sub
        End If

        d.Cells(1).Value = qtc.Colname
        d.Cells(1).Tag = qtc

        build_func_combobox(db, cmbrfunc, qtc.coltype, False, "", False)
        frame3.Enabled = True
        show_col_info(statcol, 0, 0, qtc)

        check_joinok()
        frame3.Enabled = True

        totype = qtc.coltype
        If optshowfrom_same.Checked = True Then build_fromcols()

        Exit Sub
aerr:
        err_msg_simple("lsttabto", Err.Description, "")
    End Sub
	
	''' <summary>
	''' CheckedChanged fires for the button being unchecked as well as the one being checked;
	''' testing Checked makes the list rebuild once.
	''' </summary>
	Private Sub optshowto_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optshowto_all.CheckedChanged, optshowto_same.CheckedChanged
		If eventSender.Checked Then
			build_tocols()
		End If
	End Sub
	
	Private Sub optshowfrom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If eventSender.Checked Then
			build_fromcols()
		End If
	End Sub
	
	Private Sub unused_txtfromcol_Click(ByRef index As Short)
    End Sub
	
	''' <summary>
	''' Copies a row's op and function cells into the three combos. Setting the combo text fires
	''' their TextChanged handlers, which write the same text back into xgjoin.CurrentRow.
	''' </summary>
	Sub setcol(ByRef r As Xceed.Grid.Row)
		Dim d As Xceed.Grid.DataRow

			
		If r Is Nothing Then Exit Sub

		If TypeOf r Is Xceed.Grid.DataRow Then

		Else
			Exit Sub
		End If
		d = r
		selcol = d
		cmbop.Text = d.Cells(2).Value
		cmblfunc.Text = d.Cells(3).Value
		cmbrfunc.Text = d.Cells(4).Value

	End Sub
	
	Private Sub unused_txttocol_Click(ByRef index As Short)
    End Sub
	
	''' <summary>
	''' Trace codes are written only when dbug is True and are dropped otherwise.
	''' </summary>
	Private Sub seterr(ByVal errcode As String)
		If dbug = True Then
			mod_trace("dbajoin hit exception " & errcode, "", "", "", "", "", "", "", "")
		End If
	End Sub
	
	Private Sub dbajoin_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
		
	End Sub
	
	''' <summary>
	''' Moving to another row reloads the combos, takes the types from the new row and refilters the
	''' to-column list.
	''' </summary>
	Private Sub xgjoin_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgjoin.CurrentRowChanged
        setcol(xgjoin.CurrentRow)
        set_type1(xgjoin.CurrentRow)
        build_tocols()
    End Sub
	
	Private Sub comup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comup.Click
        swap_rows(xgjoin, xgjoin.CurrentRow, True)
    End Sub
	
	''' <summary>
	''' Moves a row by swapping every cell's Value and Tag with its neighbour instead of moving row
	''' objects, then makes the neighbour current. For example, moving up from index 2 swaps with
	''' index 1, which becomes current. Nothing happens at either end of the grid or when either row
	''' is blank.
	''' </summary>
	Sub swap_rows(ByVal xg As Xceed.Grid.GridControl, ByVal r As Xceed.Grid.Row, ByVal moveup As Boolean)
		Dim d1 As Xceed.Grid.DataRow
		Dim d2 As Xceed.Grid.DataRow
		Dim i As Short
		Dim tagcell As Object
		Dim value1 As String
		Dim lastresultcol As Short
		
		If r Is Nothing Then Exit Sub
		
		
		If TypeOf r Is Xceed.Grid.DataRow Then
		Else
			Exit Sub
		End If

        d1 = r
        If moveup Then
            If d1.Index = 0 Then Exit Sub
            d2 = xg.DataRows.Item(d1.Index - 1)
        Else
            If d1.Index >= xg.DataRows.Count - 1 Then Exit Sub
            d2 = xg.DataRows.Item(d1.Index + 1)
        End If

        lastresultcol = xg.Columns.Count - 1
        If xg_row_blank(d2) Then Exit Sub
        If xg_row_blank(d1) Then Exit Sub

        For i = 0 To lastresultcol
            value1 = d2.Cells(i).Value
            tagcell = d2.Cells(i).Tag
            d2.Cells(i).Value = d1.Cells(i).Value
            d2.Cells(i).Tag = d1.Cells(i).Tag
            d1.Cells(i).Value = value1
            d1.Cells(i).Tag = tagcell
        Next i
        xg.CurrentRow = d2

    End Sub
	
	Private Sub comdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdown.Click
        swap_rows(xgjoin, xgjoin.CurrentRow, False)

    End Sub
	
	''' <summary>
	''' True only when every cell value equals ""; tags are not checked.
	''' </summary>
	Function xg_row_blank(ByVal dr As Xceed.Grid.DataRow) As Boolean
		Dim c As Xceed.Grid.Cell
		xg_row_blank = False
		For Each c In dr.Cells
			If c.Value <> "" Then Exit Function
		Next c
		xg_row_blank = True
	End Function
	
	Private Sub dbajoin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
	End Sub
End Class
