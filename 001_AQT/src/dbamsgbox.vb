' A form that shows one text value in one of four views: wrapped text, unwrapped text, a hex grid
' or an XML tree. The value comes either from the public displaytext field or, when the grid xgPG
' exists, from that grid's current cell through setgtext. ViewData switches views by index 0 to 3
' and keeps the menu checks and toolbar buttons in step. Values that isaqtfile recognises are
' replaced by file contents through get_aqtfile_text, which writes file details to the status bar.
' Toolbar clicks go through ts_ItemClicked to the same routines as the menus, and every copy path
' honours cannot_copy or the registration prefix.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System.Xml
Imports Xceed.Utils
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Chart
Imports Syncfusion.Windows.Forms.Edit

Friend Class dbamsgbox
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Database handed to the SQL form when the text is sent there by mencopysql_Click.
	''' </summary>
	Public db As AQTDatabase
	''' <summary>
	''' When True, copytext and the parameterless mencopyall_Click copy copymsg instead of the text,
	''' and the copy keys or a right click in the text box show copymsg.
	''' </summary>
	Public cannot_copy As Boolean
	''' <summary>
	''' Notice text assigned in dbamsgbox_Load, used both as the copy replacement and as the copy
	''' prefix.
	''' </summary>
	Private copymsg As String
	''' <summary>
	''' Grid row and column of the cell currently painted yellow in xgHex, kept so the next cell
	''' change can paint it white again; viewhex resets lastrow to 0.
	''' </summary>
	Private lastrow, lastcol As Integer
	''' <summary>
	''' Raw value being shown, with any null characters still in it; txtmsg only gets a copy with
	''' nulls replaced by "^".
	''' </summary>
	Public displaytext As String
	''' <summary>
	''' True while txtmsg uses msgbox_fontname and msgbox_fontsize; do_fonts recomputes it after
	''' every font change.
	''' </summary>
	Private default_font As Boolean
	''' <summary>
	''' Set by the caller before loading to keep a font it has already chosen; load skips the
	''' default font when it is True and then resets it to False.
	''' </summary>
	Public fontSet As Boolean = False
	Private toollist As String
	Private default_toollist As String
	Private toolbar_id As String
	Private showcaption As Boolean
	Public ShowXML As Boolean
	Public view_hex As Boolean
	''' <summary>
	''' Path of the file behind the value; s_Click copies this file instead of saving the text when
	''' it is not empty, and setgtext clears it for values that are not file references.
	''' </summary>
	Public fname As String
	''' <summary>
	''' Called only when cannot_copy is set; the Control key or the C key alone is enough to show
	''' the notice.
	''' </summary>
	Private Sub keydown_Renamed(ByRef KeyCode As Short)
		If KeyCode = Keys.ControlKey Or KeyCode = Keys.C Then
			MsgBox(copymsg)
		End If
		
	End Sub
	
	''' <summary>
	''' Fills xgHex with one row per 20 characters: column 0 holds the position range, columns 1 to
	''' 20 the character codes in hex, and columns 21 to 40 the characters. A 45-character string
	''' gives rows labelled "1-20", "21-40" and "41-60".
	''' </summary>
	Private Sub load_hex(ByRef s As String)
        Dim bGotWidth As Boolean
        On Error GoTo load_hex_err

        xgHex.DataRows.Clear()

        Dim ilen As Integer
        Dim i, firstchar As Integer
        ilen = Len(s)
        firstchar = (ilen - 1) \ 20
        Dim ipos As Short
        Dim scurr As String

        Dim r As Xceed.Grid.DataRow
		' The upper bound is read once when the loop starts, so reusing firstchar inside the loop
		' does not change the row count. The last index is (ilen - 1) \ 20, e.g. 45 gives 2, so i
		' runs 0 to 2.
		For i = 0 To firstchar
            r = xgHex.DataRows.AddNew

            ' firstchar now holds the 1-based position of the row's first character, e.g. row 2
            ' starts at 41.
            firstchar = i * 20 + 1

            r.Cells.Item(0).Value = firstchar.ToString + "-" + String.Format(CStr(firstchar + 19))
            r.EndEdit()

            For ipos = 1 To 20
                ' Mid returns an empty string past the end, so the position is checked next; the
                ' first position past the end leaves both loops.
                scurr = Mid(s, firstchar + ipos - 1, 1)
				If firstchar + ipos - 1 > ilen Then GoTo load_hex_end
                r.Cells.Item(ipos + 20).Value = scurr
                ' Hex gives odd-length codes for some characters, which are padded to two or four
                ' digits, e.g. a tab (9) gives "9" and is stored as "09".
                Temp = Hex(AscW(scurr))
                If Len(Temp) = 1 Or Len(Temp) = 3 Then Temp = "0" & Temp
                r.Cells.Item(ipos).Value = Temp
            Next ipos

			' Column widths are set once, after row 100 on long values or at the end for shorter
			' ones.
			If i >= 100 And Not bGotWidth Then
                GridSetColWidth(xgHex, 50, False, -1)
                bGotWidth = True
			End If
			
			r = Nothing

        Next i
load_hex_end:
        If Not bGotWidth Then
            GridSetColWidth(xgHex, 50, False, -1)
        End If

        ' The grid is left hidden here; viewhex makes it visible again after this returns.
        xgHex.Visible = False

		Exit Sub
load_hex_err: 
        err_msg_simple("load_hex", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Switches the text to 8-point Courier New and marks it as not the default font, then lets
    ''' do_fonts sync the labels and checks.
    ''' </summary>
    Public Sub set_mono()

        Dim i As Integer
        Try

            txtmsg.Font = VB6.FontChangeName(txtmsg.Font, "Courier New")
            txtmsg.Font = VB6.FontChangeSize(txtmsg.Font, 8)
            default_font = False
            do_fonts()

        Catch ex As Exception
            err_msg_simple("dbamsgbox > set_mono: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Maps up to ten sendto entries onto the s menu items; entries without a description are
    ''' hidden.
    ''' </summary>
    Private Sub build_sendto()

        Dim btncur As String
        Dim ipos As Short
        Try
            For ipos = 1 To 10
                If Len(sendto(ipos).descr) > 0 Then
                    s.Item(ipos).Text = sendto(ipos).descr
                    ' The Tag holds the entry number as text, which s_Click reads back to find the
                    ' entry.
                    s.Item(ipos).Tag = CStr(Val(CStr(ipos)))
                    s.Item(ipos).Visible = True
                Else
                    s.Item(ipos).Visible = False
                End If
            Next ipos
        Catch ex As Exception
            err_msg_simple("dbamsgbox > build_sendto: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when save_file returns an empty string; after an exception it shows the
    ''' error and returns the default False.
    ''' </summary>
    Private Function save_to_file(ByRef fname As String) As Boolean

        Dim s As String
        Try

            save_to_file = (save_file(fname, txtmsg.Text, False, True, False, False, False, False) = "")

        Catch ex As Exception
            err_msg_simple("dbamsgbox > save_to_file: ", ex.Message, "")
        End Try
    End Function
    ''' <summary>
    ''' Enables the four navigation buttons from the current cell's place in the grid, or hides them
    ''' all when there is no grid. Down is enabled unless the current row is last in sorted order,
    ''' up unless it is first; left and right use the column's displayable index. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub setgrows()

        On Error Resume Next
        If xgPG Is Nothing Then
			ts.Items("down").Visible = False
			ts.Items("up").Visible = False
			ts.Items("left").Visible = False
			ts.Items("right").Visible = False
		Else
            If Not (ts.Items("down") Is Nothing) Then
                ts.Items("down").Enabled = (xgPG.GetSortedDataRows(True).IndexOf(xgPG.CurrentRow) < (xgPG.DataRows.Count - 1))
            End If
            If Not (ts.Items("up") Is Nothing) Then
                ts.Items("up").Enabled = (xgPG.GetSortedDataRows(True).IndexOf(xgPG.CurrentRow) > 0)
            End If
            If (xgPG.Columns.Count > 0) Then
                If Not (ts.Items("left") Is Nothing) Then
                    ts.Items("left").Enabled = (xgPG.CurrentColumn.DisplayableIndex > 0)
                End If
            End If
            If Not (ts.Items("right") Is Nothing) Then
                ts.Items("right").Enabled = (xgPG.CurrentColumn.DisplayableIndex < (xgPG.Columns.Count - 1))
            End If
        End If

		' The send-to menu appears only when the text comes from a grid.
		mensendto.visible = xgPG IsNot Nothing
    End Sub
	''' <summary>
	''' Loads the grid's current cell into the form. The status bar is filled by setlength first, so
	''' a file reference read afterwards replaces that status with file details. The hex grid is
	''' rebuilt if it is showing, and the XML buttons are refreshed last because they depend on the
	''' loaded text.
	''' </summary>
	Private Sub setgtext()

		Dim rc As Boolean
        Dim bCompact As Boolean

        On Error GoTo setgtext_err

        displaytext = xgPG.CurrentCell.GetDisplayText
        If InStr(displaytext, vbNullChar) > 0 Then
            txtmsg.Text = Replace(displaytext, vbNullChar, "^")
        Else
            txtmsg.Text = displaytext
        End If
        setgrows()
        setlength()
        ' Checks txtmsg.Text, in which nulls are already replaced, but reads the file from the raw
        ' displaytext, capped at 100000 bytes.
        If isaqtfile((txtmsg.Text)) Then
            txtmsg.Text = get_aqtfile_text(displaytext, 100000)
        Else
            fname = ""
        End If

        If xgHex.Visible Then
            viewhex()
        End If

        show_xml_buttons()

        Exit Sub

setgtext_err: 
        err_msg_simple("setgtext", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Shows the XML menus and the XML button when the value, or for a file reference the file text
    ''' already in txtmsg, parses as XML. If the tree view is open, it is redrawn for XML or
    ''' switched back to wrapped text otherwise.
    ''' </summary>
    Private Sub show_xml_buttons()

        Dim is_xml As Boolean
        is_xml = is_xml_value(displaytext)
        If isaqtfile(displaytext) Then
            is_xml = is_xml_value(txtmsg.Text)
        End If

        menxml.Visible = is_xml
        tss1.Visible = is_xml
        menxml2.Visible = is_xml

        butt_setvis(ts, "xml", CStr(is_xml))
        If tv.Visible Then
            If is_xml Then
                ViewData(3)
            Else
                ViewData(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the file text, or a message string if the file is missing or cannot be read;
    ''' fullfile is set True when fewer than 100000 characters came back.
    ''' </summary>
    Private Function getfile(ByRef fname As String, ByRef fullfile As Boolean) As String
        On Error GoTo getfile_err
        Dim st As String

        If Not fileexists(fname, True) Then
            getfile = "Cannot find file " & fname
            Exit Function
        Else
            st = read_file(fname, 100000, False, True, False, True, True, "")
            fullfile = (Len(st) < 100000)
            getfile = st
            Exit Function
        End If
getfile_err: 
        getfile = "Unable to access file " & fname & vbNewLine & Err.Description
		
		
	End Function
	''' <summary>
	''' Builds the status line: "Row n of &lt;column title&gt;" with n the 1-based place in sorted
	''' rows, then the length or "First 100000 bytes shown" when msgboxshowlen is on. A value
	''' containing nulls replaces all of this with a note, unless hex view is requested.
	''' </summary>
	Private Sub setlength()
		Dim i As Integer

        On Error Resume Next

        If xgPG Is Nothing Then
            ToolStripStatusLabel1.Text = ""
        Else
            ToolStripStatusLabel1.Text = "Row " & CStr((xgPG.GetSortedDataRows(True).IndexOf(xgPG.CurrentRow) + 1)) & " of " & xgPG.CurrentColumn.Title
        End If


        If msgboxshowlen Then
            If Len(ToolStripStatusLabel1.Text) > 0 Then ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & ". "
            If Len(txtmsg.Text) >= 100000 Then
                ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & "First " & CStr(100000) & " bytes shown"
            Else
                ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & "Text length is " & format_word("byte", Len(txtmsg.Text), False)
            End If
        End If
		

		If InStr(displaytext, vbNullChar) > 0 And Not view_hex Then
            ToolStripStatusLabel1.Text = "Note: data contains hex0 characters, which have been replaced with '^'. Use View > Hex to see the value in full"
		End If
	End Sub
	''' <summary>
	''' Rebuilds the hex grid columns on each call: "Byte" for the range label, "1" to "20" for
	''' codes and "21" to "40" with blank titles for characters. For a file reference only the first
	''' 1000 bytes are loaded.
	''' </summary>
	Private Sub viewhex()
		Dim i As Short
		Dim bytestoxfer As String

        Try

            xgHex.Visible = True
            grid_setup_xg(xgHex, True, True, "simple")

            Me.xgHex.SelectionBackColor = Color.Transparent

            Me.xgHex.SelectionForeColor = Color.Black

            xgHex.Columns.Clear()
            grid_setcols_xg(xgHex, "Byte", CStr(100), False, "s", "t", "t", True, "", False, "")

            For i = 1 To 20
                grid_setcols_xg(xgHex, CStr(i), "20", False, "s", "", "t", True, "", True, "t")
            Next i

            For i = 21 To 40
                grid_setcols_xg(xgHex, CStr(i), "25", False, "s", "", "t", True, "", True, "t")

                xgHex.Columns(CStr(i)).Title = ""
            Next i

            lastrow = 0
            bytestoxfer = displaytext

            If isaqtfile(displaytext) Then
                bytestoxfer = get_aqtfile_text(displaytext, 1000)
            End If

            load_hex(bytestoxfer)
            ' Shown again because load_hex hides the grid before returning.
            xgHex.Visible = True
            txtmsg.Visible = False

        Catch ex As Exception
            err_msg_simple("dbamsgbox > viewhex: ", ex.Message, "")
        End Try
		
	End Sub
	''' <summary>
	''' Turns a file reference into the file's text, or returns t unchanged when get_aqtfile finds
	''' no path. maxbytes 0 counts as the whole file in the status text. For a 250000-byte file and
	''' maxbytes 100000 the status reads "First 100000 bytes of file ... shown. File size is 250000
	''' bytes"; a full read gives "File ... shown". Exceptions are swallowed, leaving whatever
	''' result was already assigned, starting with t.
	''' </summary>
	Public Function get_aqtfile_text(ByVal t As String, ByVal maxbytes As Integer) As String
		Dim flen As Long
		Dim rval As String
		Dim shown_part As String
        Dim fullfile As Boolean
		get_aqtfile_text = t

        Try
            rval = get_aqtfile(t)
            If rval = "" Then
                get_aqtfile_text = t
                Exit Function
            End If

            If fileexists(rval, True) Then
                flen = FileLen(rval)
                get_aqtfile_text = read_file(rval, maxbytes, False, True, False, True, True, "")
                fullfile = (flen <= maxbytes Or maxbytes = 0)
                If fullfile Then
                    shown_part = "F"
                Else
                    shown_part = "First " & CStr(maxbytes) & " bytes of f"
                End If
                ToolStripStatusLabel1.Text = shown_part & "ile " & rval & " shown. File size is " & CStr(flen) & " bytes"
            Else
                ToolStripStatusLabel1.Text = "File " & rval & " does not exist"
            End If
        Catch ex As Exception
        End Try
	End Function
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Debug.Print(VB.Now & " Click")
        Close()
	End Sub
    ''' <summary>
    ''' Each click adds two points, with no upper limit.
    ''' </summary>
    Private Sub fontbig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fontbig.Click


        ' can more than one level

        On Error Resume Next

        txtmsg.Font = VB6.FontChangeSize(txtmsg.Font, txtmsg.Font.SizeInPoints + 2)

        do_fonts()

    End Sub

    ''' <summary>
    ''' Shrinks by two points only while the size is above 2, so the size can never reach zero or
    ''' less, e.g. 3 becomes 1 and then stops.
    ''' </summary>
    Private Sub fontsmall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fontsmall.Click


        'can more than one level

        On Error Resume Next

        If txtmsg.Font.SizeInPoints > 2 Then
            txtmsg.Font = New Font(txtmsg.Font.FontFamily, txtmsg.Font.SizeInPoints - 2)
            do_fonts()
        End If

    End Sub

    ''' <summary>
    ''' Applies the user's saved message font and size and marks the font as default.
    ''' </summary>
    Private Sub set_default_font()
        Try

            txtmsg.Font = VB6.FontChangeName(txtmsg.Font, msgbox_fontname)
            txtmsg.Font = VB6.FontChangeSize(txtmsg.Font, msgbox_fontsize)
            default_font = True
            do_fonts()

        Catch ex As Exception
            err_msg_simple("dbamsgbox > set_default_font: ", ex.Message, "")
        End Try
    End Sub

    Private Sub dbamsgbox_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
        Catch ex As Exception
            err_msg_simple("dbamsgbox > dbamsgbox_Activated: ", ex.Message, "")
        End Try
    End Sub
	
	''' <summary>
	''' Sets up the form in order: window position, copy notice, font unless the caller set one,
	''' saved size, toolbar, then the starting view. Text comes from the grid when there is one;
	''' otherwise only the status and buttons are set for the caller's displaytext.
	''' </summary>
	Private Sub dbamsgbox_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            initialise_form(Me)

            window_setpos_simple(Me, 3, 19, "MessageBox", False, False, 0, 0, 0, 0, False)

            copymsg = "You can only copy this text if you are licensed for the Extended Edition of AQT"

            xgHex.Visible = False

            ' The global formload is "y" while the font and window size are set and returns to "n"
            ' afterwards.
            formload = "y"

            'message to be displayed

            If displaytext Is Nothing Then displaytext = ""

            If Not fontSet Then
                set_default_font()
            End If

            ' The saved size is in twips and is converted to pixels; it is used only after a width
            ' has been saved.
            If dbamsg_width > 0 Then
                Me.Width = VB6.TwipsToPixelsX(dbamsg_width)
                Me.Height = VB6.TwipsToPixelsY(dbamsg_height)
            End If

            formload = "n"


            ToolStripStatusLabel1.Text = ""

            default_toollist = "save,,copy,,nonprop,,fontbig,fontsmall,,wrap,nowrap,hex,xml,,down,up,left,right"

            ts.ImageList = dbamdi.imglAQT
            init_ts(ts)
            setup_toolbar_ts(ts, "msg", default_toollist, showcaption)
            toollist = default_toollist


            ' Starts in wrapped (0) or unwrapped (1) view; XML and then hex override it, so hex
            ' wins if both are requested.
            ViewData(VB.IIf(dbamsgwrap, 0, 1))

            If ShowXML Then
                ViewData(3)
            End If
            If view_hex Then
                ViewData(2)
            End If

            build_sendto()
            If Not (xgPG Is Nothing) Then
                setgtext()
            Else
                setlength()
                setgrows()
            End If
            ' Reset so the next load applies the default font unless the caller sets it again.
            fontSet = False
            show_xml_buttons()

        Catch ex As Exception
            err_msg_simple("dbamsgbox > dbamsgbox_Load: ", ex.Message, "")
        End Try
		
	End Sub
	Private Sub dbamsgbox_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LostFocus
        Debug.Print(VB.Now & " LostFocus")
    End Sub
	''' <summary>
	''' Saves the position under the same identifiers that dbamsgbox_Load reads it from.
	''' </summary>
	Private Sub dbamsgbox_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        window_savepos_simple(Me, 3, 19, False, 0, 0)
	End Sub
	
	
	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.close()
	End Sub

    ''' <summary>
    ''' Copies all text; for registration type "F" the notice is placed between two 60-dash lines
    ''' above it, and cannot_copy replaces everything with the notice.
    ''' </summary>
    Private Sub mencopyall_Click()
        Dim t As String

        Try
            t = txtmsg.Text
            If regtype = "F" Then
                t = New String("-"c, 60) & vbNewLine & copymsg & vbNewLine & New String("-"c, 60) & vbNewLine & t
            End If
            If cannot_copy Then t = copymsg
            do_copy(t, ToolStripStatusLabel1)

        Catch ex As Exception
            err_msg_simple("dbamsgbox > mencopyall_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selection with the same registration prefix; the toolbar "copy" button calls
    ''' this.
    ''' </summary>
    Private Sub mencopysel_Click()
        Dim t As String

        Try
            t = txtmsg.SelectedText
            If regtype = "F" Then
                t = New String("-"c, 60) & vbNewLine & copymsg & vbNewLine & New String("-"c, 60) & vbNewLine & t
            End If
            do_copy(t, ToolStripStatusLabel1)

        Catch ex As Exception
            err_msg_simple("dbamsgbox > mencopysel_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click

		copytext(0)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Hands the text and db to the SQL form from dbamdi.getsqlform, stopping if check_file_save
    ''' returns True. This form closes and pending events run before the SQL form is shown. Errors
    ''' are ignored.
    ''' </summary>
    Private Sub mencopysql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopysql.Click

        Dim sql_form As dbasql
        On Error Resume Next

        'if already but not in use then use it
        sql_form = dbamdi.getsqlform(False, True)
        'find out if  already a loaded file
        If sql_form.check_file_save() Then
            Exit Sub
        End If
        sql_form.setvars((txtmsg.Text), db, "", "", "", "", "", False, True, True, 0, False, True)
        Close()
        Application.DoEvents()
        sql_form.show()
        sql_form.Activate()

        Exit Sub

    End Sub

	Private Sub menfontd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontd.Click
		set_default_font()

	End Sub
	''' <summary>
	''' Mirrors the text font onto lblmsg and the tree view. The default and non-proportional menu
	''' checks are set from the old flag before default_font is recomputed, and menfontpor is set
	''' again from the font name. Sizes compare on whole points, so 9.75 matches a saved 9.
	''' </summary>
	Private Sub do_fonts()
		On Error Resume Next
		
		lblmsg.Font = New System.Drawing.Font(txtmsg.Font.FontFamily, txtmsg.Font.Size)
		
		menfontd.Checked = default_font
		menfontpor.Checked = Not default_font
		default_font = ((txtmsg.Font.Name = msgbox_fontname) And (Int(txtmsg.Font.Size) = Int(msgbox_fontsize)))
		' toolstrip icon
		Dim menu As ToolStripButton = DirectCast(ts.Items("nonprop"), ToolStripButton)
		If Not menu Is Nothing Then
			menu.Checked = lblmsg.Font.Name = "Courier New"
		End If
		menfontpor.Checked = lblmsg.Font.Name = "Courier New"
		tv.Font = lblmsg.Font
	End Sub
	Private Sub menfontpor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontpor.Click
		set_mono()
		
	End Sub

    ''' <summary>
    ''' Only registration types "R" and "X" may save; others get the unreg message. The filename
    ''' defaults to "output" in the query folder and is remembered in msgfilename. Files with an
    ''' extension starting "htm" can be opened in the browser afterwards.
    ''' </summary>
    Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click

        'the filename to save

        Dim fname As String
        Dim vLine As Object
        On Error GoTo mensave2_Click_err

        If regtype <> "R" And regtype <> "X" Then
            MsgBox(unreg)
            Exit Sub
        End If

        If Len(msgfilename) = 0 Then msgfilename = opt.querydir.value & "\" & "output"
        fname = get_save_file_name(msgfilename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|SQL Files (*.sql)|*.sql|DDL Files (*.ddl)|*.ddl|HTML Files (*.html)|*.html", 2, "", "", True)
        If fname <> "" Then
            msgfilename = fname

            ' A failed save jumps to the handler with no error set, so its message shows with an
            ' empty description.
            If Not save_to_file(msgfilename) Then
                GoTo mensave2_Click_err
            End If

            Temp = "Text saved to file " & msgfilename
            If VB.Left(file_ext(msgfilename), 3) = "htm" Then
                If MsgBox(Temp & "." & vbNewLine & "Do you wish to view the file in your web browser?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    rc = ShellExecute(Me.Handle.ToInt32, "open", msgfilename, CStr(1), Nothing, 1)
                End If
            Else
                MsgBox(Temp)
            End If

        End If
        Exit Sub

mensave2_Click_err:
        ' Error 32755 ends the routine silently; every other error shows the failure message.
        If Err.Number <> 32755 Then
            MsgBox("Saved failed. The file could be in use by another program." & vbNewLine & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Selects all text and reports its length in bytes on the status bar.
    ''' </summary>
    Private Sub mensel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensel.Click

        Dim vLine As Object
        Dim ltext As Integer
        Try

            ltext = Len(txtmsg.Text)
            txtmsg.SelectionStart = 0
            txtmsg.SelectionLength = ltext
            ToolStripStatusLabel1.Text = format_word("byte", ltext, False) & " selected"

        Catch ex As Exception
            err_msg_simple("dbamsgbox > mensel_Click: ", ex.Message, "")
        End Try

    End Sub
	
	''' <summary>
	''' After the send-to dialog closes, the menu is rebuilt so new or removed entries show.
	''' </summary>
	Private Sub mensendanother_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensendanother.Click

		dbasendto.ShowDialog(dbamdi)
        build_sendto()
	End Sub
	''' <summary>
	''' Applies the chosen font and stores it as the new default, both in the globals and in saved
	''' settings, so set_default_font uses it afterwards.
	''' </summary>
	Private Sub mensetfont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensetfont.Click

        On Error GoTo mensetfont_Click_err

        dlgFont.Font = txtmsg.Font
        dlgFont.ShowDialog()
		txtmsg.Font = dlgFont.Font
		msgbox_fontname = dlgFont.Font.Name
        msgbox_fontsize = CShort(dlgFont.Font.Size)

        Save_Setting("Fonts", "msgname", (msgbox_fontname), False, False, False)
        Save_Setting("Fonts", "msgsize", CStr(msgbox_fontsize), False, False, False)

        default_font = True
        do_fonts()
        Exit Sub
mensetfont_Click_err: 
		
		
	End Sub
	''' <summary>
	''' The menu item's index in the control array is passed to ViewData as the view number.
	''' </summary>
	Private Sub menwrap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwrap.Click
        Dim Index As Short = menwrap.GetIndex(eventSender)


        On Error Resume Next
		ViewData(Index)
	End Sub
    ''' <summary>
    ''' Opens the text with the program the system associates with the entry's file type. Without a
    ''' source file, the text is saved as "aqt." plus the type in the Windows temp folder, e.g. type
    ''' "csv" gives aqt.csv; an entry with no type uses "txt". Tag 0 does nothing.
    ''' </summary>
    Private Sub s_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles s.Click
        Dim Index As Short = Me.s.GetIndex(eventSender)


        Dim s As String
        Dim i As Short
        Dim proc As Process
        On Error GoTo s_Click_err
        i = CShort(Me.s(Index).Tag)
        If i = 0 Then Exit Sub
        If sendto(i).fType = "" Then sendto(i).fType = "txt"
        If fname <> "" Then
            ' The file is copied under the entry's file type, e.g. "x.bin" becomes "x.txt".
            s = copy_file_with_ext(fname, sendto(i).fType)
        Else

            s = wintempdir & "aqt." & sendto(i).fType
            If Not save_to_file(s) Then
                MsgBox("Saved failed")
                Exit Sub
            End If
        End If

        Dim proc_setting As New ProcessStartInfo

        proc_setting.WindowStyle = ProcessWindowStyle.Normal
        proc_setting.FileName = s


        proc = Process.Start(proc_setting)
        Exit Sub
s_Click_err: 
		err_msg_simple("s_Click", Err.Description, "")
		
	End Sub
    ''' <summary>
    ''' Key handling matters only when copying is blocked.
    ''' </summary>
    Private Sub txtmsg_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtmsg.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If cannot_copy Then
            keydown_Renamed(KeyCode)
        End If

	End Sub
    Private Sub txtmsg_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtmsg.MouseDown
        ' MouseButtons values divided by &H100000 give 1 for left and 2 for right, so the check
        ' below reacts to a right click.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = Control.ModifierKeys \ &H10000
        Dim xTwips As Single = VB6.PixelsToTwipsX((eventArgs.X))
        Dim yTwips As Single = VB6.PixelsToTwipsY((eventArgs.Y))
        If Button = 2 And Me.cannot_copy Then
            MsgBox(copymsg)

        Else

        End If
    End Sub
    ''' <summary>
    ''' Routes toolbar clicks by item name. "nonprop" toggles default_font and then applies the
    ''' default or the monospace font. The navigation buttons need a grid and reload the text
    ''' through setgtext after moving. Unknown names are reported only when philc is set and the
    ''' item has text.
    ''' </summary>
    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        On Error GoTo ToolStripClickErr

        Select Case e.ClickedItem.Name
            Case "save"
                mensave_Click(mensave, New System.EventArgs())
            Case "copy"
                mencopysel_Click()
            Case "nonprop"
                default_font = Not default_font
                If default_font Then
                    set_default_font()
                Else
                    set_mono()
                End If
            Case "fontbig"
                fontbig_Click(fontbig, New System.EventArgs())
            Case "fontsmall"
                fontsmall_Click(fontsmall, New System.EventArgs())
            Case "wrap"
                ViewData(0)
            Case "nowrap"
                ViewData(1)
            Case "hex"
                ViewData(2)
            Case "xml"
                ViewData(3)
            Case "up"
                If Not xgPG Is Nothing Then
                    move_prev_row()
                    setgtext()
                End If
            Case "down"
                If Not xgPG Is Nothing Then
                    move_next_row()
                    setgtext()
                End If
            Case "left"
                If Not xgPG Is Nothing Then
                    move_col_left()
                    setgtext()
                End If
            Case "right"
                If Not xgPG Is Nothing Then
                    move_col_right()
                    setgtext()
                End If
            Case Else
                If philc Then
                    If e.ClickedItem.Text <> "" Then
                        MsgBox("Unknown option: " & e.ClickedItem.Text)
                    End If
                End If
        End Select
        Exit Sub
ToolStripClickErr:
        err_msg_simple("dbamsgbox > ItemClicked: ", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Steps back through the sorted rows to the nearest visible one and makes it current; if none
    ''' is found, or the current row is not in the list, nothing changes. Exceptions are ignored.
    ''' </summary>
    Sub move_prev_row()
        Dim i As Integer, r As Xceed.Grid.DataRow, ol As Xceed.Grid.Collections.ReadOnlyDataRowList

        Try
            ol = xgPG.GetSortedDataRows(True)
            i = ol.IndexOf(DirectCast(xgPG.CurrentRow, Xceed.Grid.DataRow))
            Do While i > 0
                i -= 1
                r = ol.Item(i)
                If r.Visible() Then
                    xgPG.CurrentRow = r
                    r.BringIntoView()
                    Return
                End If
            Loop
        Catch
            ' eat it
        End Try
    End Sub
    ''' <summary>
    ''' Steps forward to the next visible row. If the current row is not in the sorted list, IndexOf
    ''' gives -1 and the search starts at the first row.
    ''' </summary>
    Sub move_next_row()

        Dim i As Integer, r As Xceed.Grid.DataRow, ol As Xceed.Grid.Collections.ReadOnlyDataRowList

        Try
            ol = xgPG.GetSortedDataRows(True)
            i = ol.IndexOf(DirectCast(xgPG.CurrentRow, Xceed.Grid.DataRow))
            Do While i < xgPG.DataRows.Count - 1
                i += 1
                r = ol.Item(i)
                If r.Visible() Then
                    xgPG.CurrentRow = r
                    r.BringIntoView()
                    Return
                End If
            Loop
        Catch
            ' eat it
        End Try
    End Sub
    ''' <summary>
    ''' Moves to the nearest visible column to the left by displayable index, skipping hidden ones;
    ''' the column stays put when none is found.
    ''' </summary>
    Sub move_col_left()

        Dim i As Short

        Try

            If xgPG.Columns.Count > 0 Then
                i = xgPG.CurrentColumn.DisplayableIndex
                Do While i > 0
                    i -= 1
                    If xgPG.Columns.GetColumnAtDisplayableIndex(i).Visible Then
                        xgPG.CurrentColumn = xgPG.Columns.GetColumnAtDisplayableIndex(i)
                        xgPG.CurrentColumn.BringIntoView()
                        Return
                    End If
                Loop
            End If
        Catch
            ' eat it
        End Try
    End Sub
    ''' <summary>
    ''' Moves to the next visible column to the right by displayable index, skipping hidden ones.
    ''' </summary>
    Sub move_col_right()

        Dim i As Short

        Try

            If xgPG.Columns.Count > 0 Then
                i = xgPG.CurrentColumn.DisplayableIndex
                Do While i < xgPG.Columns.Count - 1
                    i += 1
                    If xgPG.Columns.GetColumnAtDisplayableIndex(i).Visible Then
                        xgPG.CurrentColumn = xgPG.Columns.GetColumnAtDisplayableIndex(i)
                        xgPG.CurrentColumn.BringIntoView()
                        Return
                    End If
                Loop
            End If
        Catch
            ' eat it
        End Try
    End Sub


    ''' <summary>
    ''' Highlights the partner of the clicked cell: a code column k (1 to 20) lights character
    ''' column k + 20, and a character column lights its code, e.g. column 25 lights column 5. The
    ''' label column lights nothing.
    ''' </summary>
    Private Sub xgHex_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgHex.CurrentCellChanged

        Dim i As Short

        On Error Resume Next
        If xgHex.CurrentRow Is Nothing Then Exit Sub
        If xgHex.CurrentColumn Is Nothing Then Exit Sub

        i = xgHex.CurrentColumn.Index
       
        ' Guards against a stored row that no longer exists after the grid was reloaded with fewer
        ' rows.
        If lastrow <= xgHex.DataRows.Count - 1 Then
            DirectCast(xgHex.DataRows(lastrow), CellRow).Cells.Item(lastcol).BackColor = System.Drawing.Color.White
        End If


        lastrow = xgHex.DataRows.Item(xgHex.DataRows.IndexOf(xgHex.CurrentRow)).Index

        If i > 20 Then
            lastcol = i - 20
            DirectCast(xgHex.DataRows(lastrow), CellRow).Cells.Item(lastcol).BackColor = System.Drawing.Color.Yellow


        ElseIf i > 0 Then
            lastcol = i + 20
            DirectCast(xgHex.DataRows(lastrow), CellRow).Cells.Item(lastcol).BackColor = System.Drawing.Color.Yellow

        End If

    End Sub


    Private Sub mencopyall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencopyall.Click
        copytext(1)
    End Sub

    ''' <summary>
    ''' Mode 0 copies the selection and any other mode copies all text; cannot_copy replaces either
    ''' with the notice.
    ''' </summary>
    Private Sub copytext(ByVal copymode As Short)
        Dim t As String

        Try

            If copymode = 0 Then
                t = txtmsg.SelectedText
            Else
                t = txtmsg.Text
            End If

            If cannot_copy Then t = copymsg
            do_copy(t, ToolStripStatusLabel1)

        Catch ex As Exception
            err_msg_simple("dbamsgbox > mencopy_Click: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Every LF becomes CRLF, so text that already uses CRLF gains an extra CR, e.g. "a" CR LF "b"
    ''' becomes "a" CR CR LF "b".
    ''' </summary>
    Private Sub mencr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencr.Click
        txtmsg.Text = Replace(txtmsg.Text, vbLf, vbCrLf)
    End Sub

    ''' <summary>
    ''' Recolours the status bar whenever its text changes.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        set_toolstrip_color(ToolStripStatusLabel1)
    End Sub

    Private Sub menxml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menxml.Click
        ViewData(3)

    End Sub
    ''' <summary>
    ''' Draws the value as an XML tree, reading a referenced file in full (maxbytes 0). A non-empty
    ''' result from ShowXMLData is an error message; it is shown and the view falls back to
    ''' unwrapped text. Exceptions are ignored.
    ''' </summary>
    Private Sub ViewXML(ByVal CompactMode As Boolean)

        Dim i As Integer
        Dim s As String
        Dim t As String
        Try

            t = displaytext
            If isaqtfile(t) Then
                t = get_aqtfile_text(displaytext, 0)
            End If
            s = ShowXMLData(t, tv, CompactMode)
            If s <> "" Then
                MsgBox("Unable to display XML data " & s)
                ViewData(1)
                Return
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches views: 0 wrapped text, 1 unwrapped text, 2 hex grid, 3 XML tree. Only the chosen
    ''' control stays visible, and the menu checks and toolbar buttons follow the index. Text copy
    ''' is disabled in the tree view. Errors are ignored.
    ''' </summary>
    Private Sub ViewData(ByVal index As Short)
        Dim i As Short
        Dim hex_was_visible As Boolean
        On Error Resume Next

        hex_was_visible = xgHex.Visible


        txtmsg.Visible = (index < 2)
        xgHex.Visible = (index = 2)
        tv.Visible = (index = 3)
        mencopyt.enabled = index <> 3

        If index = 0 Then
            txtmsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical

        ElseIf index = 1 Then
            txtmsg.ScrollBars = System.Windows.Forms.ScrollBars.Both

        End If

        For i = 0 To 2
            menwrap(i).Checked = (i = index)
        Next i
        menxml.Checked = index = 3

        Select Case index

            Case 0
                txtmsg.WordWrap = True
            Case 1
                txtmsg.WordWrap = False
            Case 2
                viewhex()
            Case 3
                ViewXML(menxml2.Checked)

        End Select


        ' Leaving hex view for a text view reloads a grid-sourced file reference through setgtext.
        If Not xgPG Is Nothing And isaqtfile(displaytext) And index < 2 And hex_was_visible Then
            setgtext()

        End If

        butt_setchecked(ts, "wrap", index = 0)
        butt_setchecked(ts, "nowrap", index = 1)
        butt_setchecked(ts, "hex", index = 2)
        butt_setchecked(ts, "xml", index = 3)

    End Sub

    ''' <summary>
    ''' Redraws the XML view; this item's checked state is passed to ViewXML as the compact mode.
    ''' </summary>
    Private Sub menxml2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menxml2.Click
        ViewData(3)
    End Sub


End Class
