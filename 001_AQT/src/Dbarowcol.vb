Option Explicit On
Option Strict On

Imports Xceed
Imports Xceed.Grid
Imports aqt.classes
Imports Xceed.Editors
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Friend Class dbarowcol
	Inherits Form
	Dim fload As Boolean 'true if form is loading (do not do change events)
	Public db As AQTDatabase
	Public tabname As String 'table containing the column
	Public colname As String 'column name
	Public coltypef As String 'column type (formatted)
	Public coldesc As String 'column description
	Public rownum As Short
	Public coltype As Short
	Public coltypec As String 'Column type "C" or "other".
	Public locked As Boolean
	Public collen As Integer 'Length of Character Columns.
	Private searchtext As String
	Dim blntxtRD As Boolean

	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		' comabort is the form's CancelButton, so Escape also raises this.
		abort = True
	End Sub
	Private Sub comex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comex.Click
		get_vals_extended(db, colname, lstvals, _statmsg_Panel1, comabort, tabname, Me, Nothing, coltypec, Nothing)
	End Sub
	Private Sub comreturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreturn.Click
		' Only this path sets dbarowcol_return True and copies the text back to dbarowcol_val.
		dbarowcol_return = True
		dbarowcol_val = txtvalue.Text
		Me.Close()
	End Sub

	Private Sub comvals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comvals.Click
		If opt.UseFKsInTableEdit(db) Then
			Dim sa As String = ""
			Dim odi As String = ""
			Dim qb As New aqtQB
			GetFKForColumn(db, qb.AddTable(db, tabname, True), colname, odi, sa)
			' When the column has a foreign key, values come from the referenced table and column,
			' capped at 500. Otherwise they come from the column itself.
			If odi <> "" Then
				get_vals(db, sa, lstvals, _statmsg_Panel1, comabort, odi, "", 500, CStr(coltype), Nothing, True, colname)
				Exit Sub
			End If
		End If
		get_vals(db, colname, lstvals, _statmsg_Panel1, comabort, tabname, "", 500, coltypec, Nothing, False, "")
	End Sub

	''' <summary>
	''' This runs on every activation, so controls follow the current ReadOnly state. On Error
	''' Resume Next covers toolbar names that are missing.
	''' </summary>
	Private Sub dbarowcol_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		On Error Resume Next

		If txtvalue.ReadOnly = False Then
			lstvals.Visible = True
			comvals.Visible = True
			comex.Visible = True
			comabort.Visible = True
			menpaste.Enabled = True
			mencut.Enabled = True
			menreload.Enabled = True
			ts.Items("cut").Enabled = True
			ts.Items("paste").Enabled = True
		Else
			lstvals.Visible = False
			comvals.Visible = False
			comex.Visible = False
			comabort.Visible = False
			menpaste.Enabled = False
			mencut.Enabled = False
			menreload.Enabled = False
			ts.Items("cut").Enabled = False
			ts.Items("paste").Enabled = False
		End If
		lstvals.Text = ""
		menFindNext.Enabled = False
		ts.Items("findnext").Enabled = False
		_statmsg_Panel1.Text = "Text length: " & format_word("character", Len(txtvalue.Text), True)
		DoResize()
	End Sub

	Private Sub dbarowcol_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo rowcol_Load_Error

		Dim tname As String

		lstvals.Text = ""
		lstvals.Items.Clear()
		fload = True
		initialise_form(Me)
		Me.Text = "Extended edit for column " & colname
		statcol.Items(0).Text = colname
		statcol.Items(1).Text = coltypef
		statcol.Items(2).Text = coldesc
		' Toolbar items are looked up by these names elsewhere in this form, so a renamed entry no
		' longer matches.
		tname = "cut,copy,paste,find,findnext,,refresh,,fontbig,fontsmall"
		ts.ImageList = dbamdi.imglAQT
		setup_toolbar_ts(ts, "save", tname, 0)
		' The value and the ReadOnly state are loaded here. Activated reads ReadOnly later to
		' decide which list and edit controls to show.
		menreload_Click(menreload, New System.EventArgs())
		' A table name starting with "(" disables both value lookups.
		comvals.Enabled = (Len(tabname) > 0) And (VB.Left(tabname, 1) <> "(")
		comex.Enabled = comvals.Enabled
		If dbarowcol_h > 0 Then
			' The saved size is kept in twips. Zero keeps the designer size.
			Me.Height = CInt(VB6.TwipsToPixelsY(dbarowcol_h))
		End If
		If dbarowcol_w > 0 Then
			Me.Width = CInt(VB6.TwipsToPixelsX(dbarowcol_w))
		End If
		fload = False

		Exit Sub

rowcol_Load_Error:
		err_msg_simple("rowcol_Load", Err.Description, "")

	End Sub

	Sub do_paste(ByRef pstring As String)
		Dim pcliptext As String
		Dim plc As Integer

        pcliptext = ""
        plc = txtvalue.SelectionStart
        ' Replaces the selection with pstring. SelectionStart is 0-based and Left/Mid count from
        ' 1. For "abcdef" with start 2 and length 2 ("cd"), pasting "X" gives "ab" & "X" & "ef" =
        ' "abXef", and the caret lands at 3.
        txtvalue.Text = VB.Left(txtvalue.Text, plc) & pcliptext & pstring & Mid(txtvalue.Text, plc + txtvalue.SelectionLength + 1)
        txtvalue.SelectionStart = plc + Len(pstring)
		txtvalue.SelectionLength = 0
	End Sub

	Private Sub dbarowcol_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		DoResize()
	End Sub
	Private Sub DoResize()
		'resize screen controls on change of form size
		If lstvals.Visible = False Then
			txtvalue.Width = Me.Width - 25
		Else
			' The list sits 220 px in from the right edge. For a width of 677, the text box is 442
			' wide and the list starts at x 457.
			txtvalue.Width = Me.Width - 235
			lstvals.Location = New System.Drawing.Point(Me.Width - 220, lstvals.Location.Y)
		End If
		txtvalue.Height = Me.Size.Height - 200
		comreturn.Location = New System.Drawing.Point(CInt(txtvalue.Width / 2 - 50), Me.Height - 115)
		lstvals.Height = txtvalue.Height
		' The Get Values button sits right of the text box, and Extended Get Vals sits 84 px
		' further right.
		comvals.Location = New System.Drawing.Point(txtvalue.Width + 18, Me.Height - 115)
		comex.Location = New System.Drawing.Point(txtvalue.Width + 102, Me.Height - 115)
	End Sub

	Private Sub lstvals_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvals.SelectedIndexChanged
		On Error GoTo lstvals_Error

		If txtvalue.ReadOnly = False Then
			txtvalue.Text = lstvals.Text
			' With quotestrings the list value is replaced by its formatted literal. Otherwise the
			' "(blank)" entry stands for an empty value.
			If quotestrings Then
                txtvalue.Text = format_literal(db, (lstvals.Text), coltype, CType(0, Short), False, False, False)
			ElseIf lstvals.Text = "(blank)" Then 
				txtvalue.Text = ""
			End If
		End If
		' This must come after the Text assignments above, because each assignment raises
		' TextChanged, which clears this flag.
		dbarowcol_selected_fromlist = True 'indicates that user has selected from list (c columns)

		Exit Sub

lstvals_Error:
		err_msg_simple("lstvals", Err.Description, "")
	End Sub

	Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	Public Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
		do_copy((txtvalue.SelectedText), _statmsg_Panel1)
	End Sub
	Public Sub mencut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencut.Click
		Dim pstart As Integer
		pstart = txtvalue.SelectionStart
		mencopy_Click(mencopy, New System.EventArgs())
		' SelectionStart is 0-based and Mid is 1-based, so the text after the selection starts at
		' pstart + SelectionLength + 1. pstart is saved first because replacing Text resets the
		' selection.
		txtvalue.Text = VB.Left(txtvalue.Text, txtvalue.SelectionStart) & Mid(txtvalue.Text, pstart + txtvalue.SelectionLength + 1)
		txtvalue.SelectionStart = pstart
	End Sub
	Public Sub menpaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpaste.Click
        do_paste(clipboard_get())
	End Sub
	Public Sub menreload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreload.Click
		txtvalue.Text = dbarowcol_val
		txtvalue.ReadOnly = locked
	End Sub

	Private Sub txtvalue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtvalue.TextChanged
		On Error Resume Next
		_statmsg_Panel1.Text = "Text length: " & format_word("character", Len(txtvalue.Text), True)
		If coltypec = "C" And locked = False Then
			' Red marks text longer than the column length of a character column. A collen of 0
			' means no limit is checked.
			If Len(txtvalue.Text) > collen And collen <> 0 Then
				txtvalue.ForeColor = System.Drawing.Color.Red
			Else
				txtvalue.ForeColor = System.Drawing.Color.Black
			End If
		End If
		dbarowcol_selected_fromlist = False 'indicates that user has not selected from list (c columns)
	End Sub

	Private Sub menSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menSelectAll.Click
		txtvalue.SelectAll()
	End Sub

	Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
		On Error GoTo tb_Click_Error

		Select Case e.ClickedItem.Name
			Case "cut"
				mencut_Click(mencut, New System.EventArgs())
			Case "copy"
				mencopy_Click(mencopy, New System.EventArgs())
			Case "paste"
				menpaste_Click(menpaste, New System.EventArgs())
			Case "refresh"
				menreload_Click(menreload, New System.EventArgs())
			Case "fontbig"
				txtvalue.Font = VB6.FontChangeSize(txtvalue.Font, txtvalue.Font.SizeInPoints + 2)
			Case "fontsmall"
                txtvalue.Font = VB6.FontChangeSize(txtvalue.Font, txtvalue.Font.SizeInPoints - 2)
			Case "find"
				Find(0)
			Case "findnext"
				Find(1)
		End Select


		Exit Sub

tb_Click_Error:
        err_msg_simple("sm_Click", Err.Description, "")

	End Sub
	Private Sub menFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menFind.Click
		Find(0)
	End Sub

	Private Sub Find(ByVal index As Integer)
		'Replaces the FindText() routine found in Forms/Grids/RowCol. This routine does not use richtextbox.

		'Called from main form when txtvalue.visibile = true (This has to do with keyboard shortcut's not working across two forms) 
        On Error Resume Next
        Dim found_pos As Long 'position in text file where the search text is found.
        Dim text_file As String 'text file being checked.
        Dim begin_search_pos As Long 'place in text file to start searching.
        Dim msg_text As String 'error message text.

        'Retrieve the search text
        begin_search_pos = txtvalue.SelectionStart + txtvalue.SelectionLength + 1
        If index = 0 Then
            searchtext = InputBox("Enter search text (scaning forward from byte " & begin_search_pos & ")")

            ' A new search always scans from the first character, whatever the prompt shows. Find
            ' Next keeps the position just past the selection: start 4, length 3 resumes at InStr
            ' position 8.
            begin_search_pos = 1
            'The user is starting a new search, so we want to tmporarily
            'disable the Find Next command
            menFindNext.Enabled = False
            ts.Items("findnext").Enabled = False
        End If

        'Make sure there is something to search
        If searchtext = "" Then Exit Sub

        'Get the search text and make sure something really was typed.
        'Now there is something in the Search Text Box, so lets enable the
        'Find Command
        menFind.Enabled = True
        ts.Items("findnext").Enabled = True
        'Also, since a search has already occured, let's enable the Find Next
        menFindNext.Enabled = True
        'Perform the search.
        text_file = txtvalue.Text
        ' InStr needs a start of at least 1.
        If begin_search_pos = 0 Then begin_search_pos = 1
        ' CompareMethod.Text makes the match case-insensitive.
        found_pos = InStr(CInt(begin_search_pos), text_file, searchtext, CompareMethod.Text)

        Select Case found_pos
            Case 0
                'searched text was not found.
                msg_text = "Search text is not found"
                MsgBox(msg_text, MsgBoxStyle.Information, Nothing)
                _statmsg_Panel1.Text = msg_text
                'reset the selection to the top of the text
                'so to not to interfere with other searches
                txtvalue.SelectionStart = (0)
                txtvalue.SelectionLength = (0)
            Case Else
                'seached text was found. show it by selecting it
                txtvalue.SelectionStart = CInt(found_pos - 1)
                txtvalue.SelectionLength = Len(searchtext)
                _statmsg_Panel1.Text = "Search text found at byte " & found_pos

        End Select

        txtvalue.Focus()
    End Sub

	Private Sub menFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menFindNext.Click
		Call Find(1)
	End Sub

End Class
