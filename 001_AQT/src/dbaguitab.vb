' Shows one database table as a form holding one row per column, each row being a checkbox plus a
' draggable label inside Panel2, for a visual query builder driven by fgui. set_info must run
' before loadform or loadtxt, because every row is built from the QTab it stores. Ticking a
' checkbox asks fgui to include or exclude that column. Dragging a column label onto a label in
' another table's form creates an inner join through QB and then regenerates the SQL. The drag
' state in between is shared through fgui's sql_startjoin, sql_startjoin_txtbox and
' sql_startjoin_form fields.
Option Strict Off
Option Explicit On

Friend Class dbaguitab
	Inherits System.Windows.Forms.Form
	Private pictinn As Integer
	''' <summary>
	''' Label last pressed with the left button; it is set back to white when another button is
	''' pressed or when a join is dropped.
	''' </summary>
	Private sel_col As Label
	
	
	Public fgui As dbagui
	Public numcols As Integer

	''' <summary>
	''' Text returned by fgui.set_seltab; set_caption shows it in fgui.statmsgp.
	''' </summary>
	Private guicap As String
	Private tab As QTab
    Public QB As aqtQB
    Public db As AQTDatabase

	Private selected_item As ListViewItem
    Private cols_sorted_by_name As Boolean = False

    ''' <summary>
    ''' Both collections are keyed by CStr of the row's top offset, which is unique because each row
    ''' sits 18 pixels below the previous one.
    ''' </summary>
    Private txtboxes As New Collection
    Private chkboxes As New Collection

    Public Sub set_caption()
        ' Errors are ignored here, so a call made while fgui is still Nothing does nothing.
        On Error Resume Next
        fgui.statmsgp.Text = guicap
    End Sub
    ''' <summary>
    ''' When tname_full starts with "(", the caption is only Tname; otherwise it is the full name
    ''' followed by the correlation name.
    ''' </summary>
    Public Sub set_tabname(ByRef Tname As String, ByRef tname_full As String, ByRef correl As String)
        If strLeft(tname_full, 1) = "(" Then
            Me.Text = Tname
        Else
            Me.Text = tname_full & " " & correl
        End If
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' numcols records the column count at the time of this call and is not updated when loadtxt
    ''' rebuilds the rows.
    ''' </summary>
    Public Sub set_info(ByRef f As dbagui, ByRef t As QTab)
        fgui = f
        tab = t
        numcols = tab.Cols.Count
        Me.Tag = t
    End Sub

    Public Sub loadform()
        Call loadtxt()
        Call setchk()
    End Sub


	''' <summary>
	''' Rebuilds every row from scratch in the order given by ColsSorted. For example, three columns
	''' get tops 5, 23 and 41, toptext ends at 59, and Panel2 becomes 69 pixels tall.
	''' </summary>
	Public Sub loadtxt( Optional ByVal sortbyname As Boolean = False)
		On Error GoTo ERH
		Dim toptext As Integer = 5

        Me.Panel1.HorizontalScroll.Visible = False

        Dim f As New Font("Arial", 8)


        ' All labels from the previous call share one Font instance, so the font is taken from the
        ' first old label and disposed once, after the labels themselves.
        Panel2.Controls.Clear()
        Dim oldf As Font = Nothing
        For Each oldtxt As Label In txtboxes
            If oldf Is Nothing Then oldf = oldtxt.Font
            oldtxt.Dispose()
        Next
        For Each oldcb As CheckBox In chkboxes
            oldcb.Dispose()
        Next
        If Not oldf Is Nothing Then oldf.Dispose()
        txtboxes.Clear()
        chkboxes.Clear()

        For Each col As QTabCol In tab.ColsSorted(sortbyname, True)
            Dim txt As New Label
            txt.Top = toptext
            txt.Left = 20
            txt.Height = 18
            txt.Width = 500
            txt.BorderStyle = BorderStyle.None
            txt.Text = col.Colname
            txt.AllowDrop = True
            txt.Tag = col
            txt.Font = f
            ' Stores the label on the column so other code can reach this row's label from the
            ' QTabCol.
            col.txtbox = txt

            ' The tooltip has four lines: the quoted table name, the column name, the full type
            ' and the description.
            Me.tt.SetToolTip(txt, col.Tab.tabname_quoted & Chr(13) & Chr(10) & col.Colname & Chr(13) & Chr(10) & _
            col.coltypefull & Chr(13) & Chr(10) & col.coldesc)

            ' Primary-key columns are drawn in blue.
            If col.pkcol = True Then
                txt.ForeColor = Color.Blue
            Else
                txt.ForeColor = Color.Black
            End If


            Me.Panel2.Controls.Add(txt)
            txtboxes.Add(txt, CStr(toptext))

            AddHandler txt.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf T_MouseDown)
            AddHandler txt.DragDrop, New System.Windows.Forms.DragEventHandler(AddressOf Me.T_DragDrop)
            AddHandler txt.DragLeave, New System.EventHandler(AddressOf Me.T_DragLeave)
            AddHandler txt.DragEnter, New System.Windows.Forms.DragEventHandler(AddressOf Me.T_DragEnter)
            AddHandler txt.MouseEnter, New System.EventHandler(AddressOf Me.T_MouseEnter)
            AddHandler txt.MouseLeave, New System.EventHandler(AddressOf Me.T_MouseLeave)
            AddHandler txt.GiveFeedback, New System.Windows.Forms.GiveFeedbackEventHandler(AddressOf Me.t_GiveFeedBack)

            Dim cb As New CheckBox
            cb.Top = (toptext)
            cb.Left = 3
            cb.Height = 18
            ' The initial tick comes from col.insql, so re-sorting keeps the current column
            ' selection.
            cb.Checked = col.insql
            cb.Tag = col
            Me.Panel2.Controls.Add(cb)
            chkboxes.Add(cb, CStr(toptext))
            AddHandler cb.CheckStateChanged, New System.EventHandler(AddressOf Me.Check1_CheckStateChanged)

            toptext = toptext + 18
        Next

        Me.Panel2.Height = toptext + 10

        Exit Sub
ERH:
        err_msg_simple("guitab_loadtxt", Err.Description, "")

	End Sub
	
	
    ''' <summary>
    ''' Resyncs every checkbox with its column's insql flag after fgui has changed the selection
    ''' elsewhere.
    ''' </summary>
    Public Sub setchk()
        On Error Resume Next
        Dim c As CheckBox

        Dim x As QTabCol
        For Each c In chkboxes
            x = c.Tag
            c.Checked = x.insql
        Next
    End Sub
	''' <summary>
	''' fgui is called only when the tick and insql disagree, so setchk and loadtxt can set Checked
	''' without starting another include or exclude.
	''' </summary>
	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim cb As CheckBox = eventSender
        Dim tc As QTabCol = cb.Tag

        If cb.Checked = True And tc.insql = False Then
            fgui.set_col_include(tc)
        End If
        If cb.Checked = False And tc.insql = True Then
            fgui.set_col_exclude(tc)
        End If
    End Sub

	Private Sub dbaguitab_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Each activation makes this table fgui's selected table and keeps the returned caption.
        On Error Resume Next
        If Not Me.fgui Is Nothing Then
            guicap = fgui.set_seltab(Me.tab, Me.db)
        End If
    End Sub
	
	
	Private Sub dbaguitab_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		init_menubar(Me.MainMenu1)
	End Sub
	
	Private Sub dbaguitab_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
		fgui.set_seltab(Me.tab, Me.db)
	End Sub
	Private Sub dbaguitab_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        set_caption()
	End Sub
	
	
	Private Sub dbaguitab_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If Not Me.fgui Is Nothing Then
            Me.fgui.SetCanvasSize()
        End If
	End Sub
    ''' <summary>
    ''' Unless the whole GUI is closing, this removes the table from the query, regenerates the SQL,
    ''' clears the selected table and closes the table's QBWindow if it has one.
    ''' </summary>
    Private Sub dbaguitab_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If sql_gui_closing = False Then
            fgui.sql_delete_table(tab)
            fgui.gensql(fgui.db)
            If Not fgui Is Nothing Then
                Me.guicap = fgui.set_seltab(Nothing, Me.db)
            End If
            If Not Me.tab.QBWindow Is Nothing Then
                Me.tab.QBWindow.Close()
            End If
        End If
    End Sub
    Private Sub pictinner_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        fgui.set_seltab(Me.tab, Me.db)
    End Sub
	Private Sub txtcol_DragDrop(ByRef index As Short, ByRef Source As System.Windows.Forms.Control, ByRef x As Single, ByRef y As Single)
		
	End Sub
	
	Private Sub txtcol_DragOver(ByRef index As Short, ByRef Source As System.Windows.Forms.Control, ByRef x As Single, ByRef y As Single, ByRef State As Short)
		
	End Sub
	
    Private Sub T_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo ERH
        Exit Sub
ERH:
        err_msg_simple("MouseMove", Err.Description, "")
    End Sub
	''' <summary>
	''' While a join drag is in progress (sql_startjoin_form is set), hover highlighting is left to
	''' the drag handlers, so this and T_MouseLeave do nothing.
	''' </summary>
	Private Sub T_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim t As Label
		Dim c As QTabCol
		
		On Error Resume Next
		
        If Not fgui.sql_startjoin_form Is Nothing Then
            Exit Sub
        End If

        If Not Me.fgui Is Nothing Then
            guicap = fgui.set_seltab(Me.tab, Me.db)
        End If

        t = sender
        c = t.Tag
		
		' Shows fgui's description of the hovered column and highlights its label.
		fgui.statmsg.Text = fgui.set_col_msg(c, " ")
        t.BackColor = Color.Yellow
	End Sub
    Private Sub T_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        If Not fgui.sql_startjoin_form Is Nothing Then
            Exit Sub
        End If

        Dim t As Label
        t = sender
        t.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' A left press starts a join: the column, its label and this form are stored on fgui, and the
    ''' label itself becomes the drag data with the Link effect. Any other button clears the
    ''' highlight and cancels the join through fgui.reset_doing_join.
    ''' </summary>
    Private Sub T_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim t As Label


        On Error GoTo ERH

        If e.Button = Windows.Forms.MouseButtons.Left Then

            t = sender
            t.BackColor = Color.Yellow
            sel_col = t

            fgui.sql_startjoin = t.Tag
            fgui.sql_startjoin_txtbox = t
            fgui.sql_startjoin_form = Me
            fgui.statmsg.Text = "Joining " & fgui.sql_startjoin.Colname

            ' DoDragDrop does not return until the drag ends, so the drop handlers run before this
            ' method finishes.
            t.DoDragDrop(t, DragDropEffects.Link)

        Else
            If Not sel_col Is Nothing Then
                sel_col.BackColor = Color.White
            End If
            Call fgui.reset_doing_join()
        End If

		
		Exit Sub
ERH: 
        err_msg_simple("MouseMove", Err.Description, "")

	End Sub
	
	''' <summary>
	''' Completes a join started in T_MouseDown. A drop on this same form cancels it, and a type
	''' mismatch asks for confirmation. Otherwise an inner "=" join is added through QB, the SQL is
	''' regenerated and fgui repaints.
	''' </summary>
	Private Sub T_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		
		
		Dim t As Label
		Dim tc As QTabCol
		
		On Error GoTo ERH
		
        t = sender
		tc = t.Tag
		
		
        ' T_DragEnter accepts a drop in the source's own form only on the source label itself, so
        ' this branch cancels a drag released back where it started.
        If fgui.sql_startjoin_form Is Me Then
            fgui.sql_startjoin_txtbox.BackColor = Color.White
            Call fgui.reset_selected_join()
            fgui.statmsg.Text = ""
            Exit Sub
        End If
		

		If fgui.sql_startjoin Is Nothing Then
			Exit Sub
		End If
		
		Dim s As String
		
		' Compares the raw coltype strings, so for example "int" against "varchar" asks the user,
		' and choosing No resets the selected columns without adding a join.
		If fgui.sql_startjoin.coltype <> tc.coltype Then
			s = "Warning: you are joining columns of different types." & Chr(13) & Chr(10)
			s = s & fgui.sql_startjoin.Colname & " is of type """ & fgui.sql_startjoin.coltype  & """" & Chr(13) & Chr(10)
			s = s & tc.Colname & " is of type """ & tc.coltype  & """" & Chr(13) & Chr(10)
			s = s & "Do you wish to join these?"
			If MsgBox(s, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				Call fgui.reset_selected_cols()
				Exit Sub
			End If
		End If
		
        fgui.statmsgp.Text = "Created join from " & fgui.sql_startjoin.Colname & " (" & fgui.sql_startjoin.coltype & ") to " & tc.Colname & " (" & tc.coltype & ")"

        If Not sel_col Is Nothing Then
            sel_col.BackColor = Color.White
        End If

        fgui.sql_startjoin_txtbox.BackColor = Color.White
        Call QB.sql_addjoin_onecol(fgui.sql_startjoin, tc, "Inner", "def", "=", "", "", Nothing)
        t.BackColor = System.Drawing.Color.White

        Call fgui.reset_doing_join()


        fgui.gensql(fgui.db)
        fgui.do_repaint()


        ' If fgui still holds a source label after reset_doing_join, it is highlighted again
        ' before the start column is cleared.
        If Not fgui.sql_startjoin_txtbox Is Nothing Then
            fgui.sql_startjoin_txtbox.BackColor = Color.Yellow
        End If
        fgui.sql_startjoin = Nothing
        Exit Sub

ERH:
        err_msg_simple("txtcol_dragdrop", Err.Description, "")

    End Sub
    ''' <summary>
    ''' Accepts only Label drag data. Within the source's own table, only the source label itself
    ''' allows Link and every other column refuses. A label in any other table allows Link, is
    ''' highlighted, and shows both column names and types.
    ''' </summary>
    Private Sub T_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim txt As Label

        On Error GoTo ERH
        Dim t As Label
        Dim sqtj2 As QTabCol

        t = sender
        Dim tc As QTabCol
        tc = t.Tag

        If Not e.Data.GetDataPresent(GetType(Label)) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        txt = e.Data.GetData(GetType(Label))

        sqtj2 = txt.Tag

        If sqtj2.Tab Is tc.Tab Then
            If sqtj2 Is tc Then
                e.Effect = DragDropEffects.Link
            Else
                e.Effect = DragDropEffects.None
            End If
            Exit Sub
        End If

        e.Effect = DragDropEffects.Link
        t.BackColor = Color.Yellow
        fgui.statmsg.Text = "Joining " & sqtj2.Colname & "(" & sqtj2.coltype & ") to " & tc.Colname & "(" & tc.coltype & ")"
        Exit Sub

ERH:
        err_msg_simple("DragEnter", Err.Description, "")

    End Sub
    ''' <summary>
    ''' The source label stays yellow while the drag goes on; other labels turn white again, and the
    ''' status line returns to the plain "Joining" message.
    ''' </summary>
    Private Sub T_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim t As Label

        t = sender
        If Not t Is fgui.sql_startjoin_txtbox Then
            t.BackColor = Color.White
        End If


        If Not fgui.sql_startjoin Is Nothing Then
            fgui.statmsg.Text = "Joining " & fgui.sql_startjoin.Colname
        End If

    End Sub
    ''' <summary>
    ''' While the Link effect is allowed, the cursor becomes this form's icon; otherwise it is the
    ''' default arrow.
    ''' </summary>
    Private Sub t_GiveFeedBack(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False

        If (e.Effect And DragDropEffects.Link) = DragDropEffects.Link Then
            System.Windows.Forms.Cursor.Current = New System.Windows.Forms.Cursor(Me.Icon.Handle)
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        fgui.do_repaint()
    End Sub

    ''' <summary>
    ''' Updates the query first, regenerates the SQL, then calls setchk so the boxes show the new
    ''' insql flags.
    ''' </summary>
    Public Sub menselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselall.Click
        fgui.colselall(fgui.db, tab)
        fgui.gensql(fgui.db)
        setchk()
    End Sub
    Public Sub menselnone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselnone.Click
        fgui.sql_colselnone(tab)
        fgui.gensql(fgui.db)
        setchk()
    End Sub
	
	
	Private Sub lv_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		fgui.statmsg.Text = "Dropped & " & e.AllowedEffect.ToString
	End Sub
	
	
	Private Sub lv_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
	End Sub
	Private Sub lv_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
		Dim item As ListViewItem
		item = e.Item
		fgui.statmsg.Text = "Dragging & " & item.Name
	End Sub
	''' <summary>
	''' Keeps at most one item highlighted by whitening the previous one before marking the new one.
	''' </summary>
	Private Sub lv_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs)
		If Not Me.selected_item Is Nothing Then
			selected_item.BackColor = System.Drawing.Color.White
		End If
		selected_item  = e.Item
		selected_item.BackColor = System.Drawing.Color.Yellow
	End Sub
    ''' <summary>
    ''' Asks fgui to repaint after the column panel scrolls, so its display follows the new position
    ''' of the labels.
    ''' </summary>
    Private Sub Panel1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Panel1.Scroll
        fgui.do_repaint()
    End Sub
	
    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize

    End Sub
	
	''' <summary>
	''' Hovering over the panel restores this form's caption and has fgui recompute its canvas size,
	''' as do Resize and Move.
	''' </summary>
	Private Sub Panel2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseMove
        set_caption()
        If Not Me.fgui Is Nothing Then
            fgui.SetCanvasSize()
        End If
	End Sub
	
	Private Sub dbaguitab_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If Not Me.fgui Is Nothing Then
            fgui.SetCanvasSize()
        End If
	End Sub

    Private Sub dbaguitab_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles MyBase.Scroll
        If Not Me.fgui Is Nothing Then
            fgui.do_repaint()
        End If

    End Sub


    ''' <summary>
    ''' Reloads the rows in the default order; mensortn reloads them sorted by name.
    ''' </summary>
    Private Sub mensortc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensortc.Click
        loadtxt()
    End Sub

    Private Sub mensortn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensortn.Click
        loadtxt(True)
    End Sub
End Class
