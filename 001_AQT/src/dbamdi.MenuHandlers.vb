' Handles the main MDI form's menus, its bar of per-window toolbar buttons, and its startup,
' resize and shutdown events. Each bar button carries a buttontag whose f field links it to its
' child window, so clicks, middle clicks and the close hot zone all act on that form.
' show_popup_menu stores the right-clicked button in button_selected, and menstate_Click,
' menrename_Click and menbutclose_Click read it afterwards. menexitaqt_Click sets doexit before
' closing so that FormClosing skips its confirmation prompt. Bar position and label layout are
' kept in optmdialign and optmdisize and saved through save_dbamdi_options.
Option Explicit On

Imports aqtdbinterface

Partial Friend Class dbamdi
  Inherits System.Windows.Forms.Form

  Sub ts_dropdown_item_clicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
    ' Any runtime error jumps to Err_Handler and is reported under this handler's name rather than
    ' propagating.
    On Error GoTo Err_Handler
    ' While keypress_renamed is set, clicks are ignored.
    If keypress_renamed Then Exit Sub
    Dim f As Form
    ' A tagged item stands for an open window, so clicking it brings that form forward and ends
    ' the handler.
    If e.ClickedItem.Tag IsNot Nothing Then
      f = CType(e.ClickedItem.Tag, buttontag).f
      f.Select()
      f.Focus()
      Exit Sub
    End If
    Dim s As String
    Dim x As String
    s = e.ClickedItem.Name
    ' For an untagged item, a leading "x" is stripped from the item name and the handler then
    ' returns.
    If strLeft(s, 1) = "x" Then s = Mid(s, 2)
    If s = "" Then Exit Sub
    Exit Sub
Err_Handler:
    err_msg_simple("ts_dropdown_item_clicked", Err.Description, "")
  End Sub

  Public Sub send_ver_msg()
    Dim ver_old, ver_new, ver_old_first As String
    Dim ver As String
    Dim nextcommand, newtab, newsql As Boolean
    Dim f As Form, name As String
    Dim db As AQTDatabase
    Dim i As Short
    Dim rtn As MsgBoxResult
    Dim delfile As String
    Dim pos As Integer = 0
    Dim ix As Integer
    Dim appos As Integer = 0
    Dim resp As Integer
    Dim x As String

    ' With Resume Next, a failing step is skipped and the steps after it still run, so one failed
    ' migration does not stop the version from being saved.
    On Error Resume Next
    ver_old = Get_Setting("Signon", "Version", "", False, False)
    ' Minor and build are joined without a dot. Major 9, minor 1, build 2 gives "9.12", and major
    ' 10, minor 5, build 3 gives "10.53".
    ver_new = CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & CStr(My.Application.Info.Version.Build)
    ver = ver_new
    ' A leading "10" becomes "a", so "10.53" becomes "a.53". Because "a" sorts after every digit,
    ' the string comparisons below put it after any "9.xx".
    If ver.StartsWith("10") Then
      ver = "a" & Mid(ver, 3)
    End If
    ' Ordinary string comparison is used here. An empty saved version means there was no earlier
    ' run, so the upgrade steps are skipped and only the save at the end runs.
    If ver_old <> "" And ver_old < ver Then
      dbalic.ShowDialog()
      Dim helpid As Integer = 1396
      rtn = MsgBox("Thank you for upgrading to AQT Version " & ver_new & vbCrLf & _
           "Do you want to see the new features of this release?", MsgBoxStyle.YesNo)
      If rtn = MsgBoxResult.Yes Then
        show_help(helpid)
      End If
      config_check()
      Save_Setting("Fonts", "sqlbold", "0", False, False, False)
      sql_fontbold = False
      ' History files are converted only when the new-format file is missing and the old one
      ' exists, so rerunning this does not convert twice.
      If Val(Microsoft.VisualBasic.Left(ver_old, 1)) < 7 Then
        If Not fileexists(history_filename_new, True) And fileexists(history_filename, True) Then history_convert()
        If Not fileexists(history_filename_proc_new, True) And fileexists(history_filename_proc, True) Then historyproc_convert()
      End If
      ver_old_first = Microsoft.VisualBasic.Left(ver_old, 1)
      ' IsNumeric keeps an "a" prefix out of the pre-9 branch.
      If IsNumeric(ver_old_first) Then
        If Val(ver_old_first) < 9 Then
          ' Calling the label-layout handler with item 1 sets optmdisize to 1, so buttons show the
          ' image beside the text, and saves that choice.
          mentit_Click(mentit.Item(1), New System.EventArgs)
          init_v9_upgrade()
        End If
      End If
      If ver_old = "9.00" Then
        set_options_from_v8_date()
      End If
      ' This compares strings. "9.0" and "8.5" sort below "9.1", so the font settings are copied
      ' from their old keys into the options and saved there.
      If Microsoft.VisualBasic.Left(ver_old, 3) < "9.1" Then
        opt.dbadata_fontname.value = Get_Setting("Fonts", "dataname", opt.dbadata_fontname.defaultval, False, False)
        opt.dbadata_fontsize.value = CInt(Val(Get_Setting("Fonts", "datasize", Str(opt.dbadata_fontsize.defaultval), False, False)))
        opt.dbadata_fontname.SaveValue("Options")
        opt.dbadata_fontsize.SaveValue("Options")
      End If
    End If

    ' Also true on a first run, where ver_old is empty, so the current version is recorded without
    ' any upgrade steps.
    If ver_old < ver Then
      Save_Setting("Signon", "Version", ver, False, False, False)
    End If
  End Sub


  Private Sub dbamdi_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' The cancel flag is copied to a local, may be set by the prompt, and is written back on the
    ' last line, which is what actually stops the close.
    Dim Cancel As Boolean = eventArgs.Cancel
    Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
    Dim ss As String
    Dim x As Boolean
    Dim f As Form

    If batchmode Then Exit Sub
    window_savepos_simple(Me, 3, 12, False, 0, 0)
    x = opt.Save_Session_On_Close.value
    If x Then ss = "save your session" Else ss = "close all connections"
    ' The prompt appears only when databases are open, the prompt option is on, and the exit
    ' command has not set doexit.
    If Databases.Databases.Count > 0 And opt.prompt_to_close.value And Not doexit Then
      If MsgBox("Do you want to " & ss & " and exit AQT?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Cancel = True
    End If
    ClosingAQT = True
    ' The session is saved only when child windows exist, the save option is on, and the user did
    ' not cancel.
    If MdiChildren.Length > 0 And x And Not Cancel Then
      SaveSession(True)
    End If
    eventArgs.Cancel = Cancel
  End Sub

  Private Sub dbamdi_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
    ' Errors are ignored because open forms may be changing while the loop runs.
    On Error Resume Next
    Dim f As Form

    ' Minimizing the main form also minimizes the dbaddl and dbattip forms.
    If WindowState = FormWindowState.Minimized Then
      For Each f In My.Application.OpenForms
        If f.Name = "dbaddl" Or f.Name = "dbattip" Then
          f.WindowState = FormWindowState.Minimized
        End If
      Next
    End If
    resize_buttons()
    check_toolbar_size_ts()
    Resize_Signon_Window()
  End Sub

  Private Sub dbamdi_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Dim fd As Form
    Dim dblist As New Collection

    ' In batch mode window positions are not saved, which matches FormClosing returning early in
    ' batch mode.
    If Not batchmode Then window_save_positions()

    ' Forms are copied into a separate collection first, because closing a form while enumerating
    ' OpenForms would change the collection during enumeration.
    For Each fd In My.Application.OpenForms
      If fd.Name <> Me.Name Then
        dblist.Add(fd)
      End If
    Next
    For Each fd In dblist
      CloseForm(fd)
    Next

    dbenv.CloseHandle()

    If batch_parms_changed And Not batchmode Then parms_write()

    'sync documentation if necessary
    If history_filename_DL <> "" Then
      DLSaveFileToRepository(history_filename_new, "createversion", opt.DLProfileName.value, history_filename_DL, "", "", "", errmsg, Nothing, Nothing)
    End If
    If history_filename_proc_DL <> "" Then
      DLSaveFileToRepository(history_filename_proc_new, "createversion", opt.DLProfileName.value, history_filename_proc_DL, "", "", "", errmsg, Nothing, Nothing)
    End If

    System.Windows.Forms.Application.DoEvents()

  End Sub


  Public Sub menab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menab.Click
    dbaabout.ShowDialog()
  End Sub

  Public Sub menalign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menalign.Click
    Dim Index As Short = menalign.GetIndex(eventSender)

    toolbar_location(Index, True)
  End Sub

  ''' <summary>
  ''' Index 0 to 3 docks the bar top, bottom, left or right, and only the bottom position turns off
  ''' button tooltips. Any other index leaves the dock as it is but is still stored in optmdialign
  ''' and saved when savesettings is true.
  ''' </summary>
  Sub toolbar_location(ByVal index As Short, Optional ByVal savesettings As Boolean = True)

    Try
      optmdialign = index
      Select Case optmdialign
        Case 0
          ts.Dock = DockStyle.Top
          ts.ShowItemToolTips = True
        Case 1
          ts.Dock = DockStyle.Bottom
          ts.ShowItemToolTips = False
        Case 2
          ts.Dock = DockStyle.Left
          ts.ShowItemToolTips = True
        Case 3
          ts.Dock = DockStyle.Right
          ts.ShowItemToolTips = True
      End Select
      set_button_widths()
      If savesettings Then
        save_dbamdi_options()
      End If
    Catch ex As Exception
      err_msg_simple("dbamdi > toolbar_location: ", ex.Message, "")
    End Try

  End Sub

  Public Sub menalignn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menalignn.Click
    Dim Index As Short = menalignn.GetIndex(eventSender)

    ' The menu index maps directly onto MdiLayout: 0 Cascade, 1 TileHorizontal, 2 TileVertical, 3
    ' ArrangeIcons.
    LayoutMdi(CType(Index, System.Windows.Forms.MdiLayout))
  End Sub

  Public Sub menbutclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menbutclose.Click
    Dim f As Form

    ' Errors are ignored, so a failed close leaves the window open without any message.
    On Error Resume Next
    f = GetFormFromButton(button_selected)
    If f IsNot Nothing Then
      ' A minimized window is restored before the close is attempted.
      If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
      If TypeOf f Is dbadata Then
        ' A data window can refuse the close through IsOKToClose, and in that case nothing
        ' happens.
        If Not CType(f, dbadata).IsOKToClose Then Exit Sub
      End If
      CloseForm(f)
    End If
  End Sub

  Private Sub menbutrestore_Click()
  End Sub

  Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
    On Error Resume Next
    Dim maximized As Boolean
    If ActiveMdiChild Is Nothing Then Exit Sub
    dbawin.f = ActiveMdiChild
    ' The maximized state is recorded before the close dialog runs so that whichever child becomes
    ' active afterwards can be maximized again.
    maximized = ActiveMdiChild.WindowState = FormWindowState.Maximized
    dbawin.Mode = "close"
    dbawin.ShowDialog()
    Dim f As Form
    ' If no child is active after the dialog, the first child in MdiChildren is activated. Exit
    ' For stops the loop after that one.
    If ActiveMdiChild Is Nothing Then
      For Each f In MdiChildren
        f.Activate()
        Exit For
      Next
    End If
    If maximized Then
      If ActiveMdiChild IsNot Nothing Then ActiveMdiChild.WindowState = FormWindowState.Maximized
    End If
  End Sub


  Delegate Sub dlgCloseForm(ByVal f As Form)

  'for cross-threading
  Public Sub CloseForm(ByVal f As Form)
    ' When called from a thread other than the form's own, CloseForm re-invokes itself on the
    ' form's thread, where InvokeRequired is false and the else branch closes the form.
    If f.InvokeRequired Then
      Dim d As New dlgCloseForm(AddressOf CloseForm)
      f.Invoke(d, New Object() {f})
    Else
      System.Windows.Forms.Application.DoEvents()
      f.Close()
    End If

  End Sub

  Public Sub menconnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menconnect.Click
    ' The last argument is true only when no child windows are open.
    database_connect(Nothing, False, MdiChildren.Length = 0)
  End Sub

  Public Sub menexitaqt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexitaqt.Click
    ' doexit makes FormClosing skip its confirmation prompt.
    doexit = True
    Close()
    unloadall()
  End Sub

  Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
    '--------------------------------------------------------------------------------------------
    '   Description: Display help for the AQT product
    '--------------------------------------------------------------------------------------------
    Dim form As Form
    Dim helpid As Integer

    ' The help id is chosen from the type of the active child window, with 1 as the default. Any
    ' exception is swallowed, so a failure simply shows no help.
    Try
      form = ActiveMdiChild
      If TypeOf form Is dbatab Then
        helpid = 5
      ElseIf TypeOf form Is dbasql Then
        helpid = 6
      ElseIf TypeOf form Is dbadata Then
        helpid = 15
      ElseIf TypeOf form Is dbagui Then
        helpid = 201
      ElseIf TypeOf form Is dbachart Then
        helpid = 1401
      ElseIf TypeOf form Is admmon Then
        helpid = 700
      ElseIf TypeOf form Is dbaoraout Then
        helpid = 65
      Else
        helpid = 1
      End If
      ' With no child windows open, dbaconnect2.showhelp supplies the id instead of the type-based
      ' choice.
      If MdiChildren.Length = 0 Then
        helpid = dbaconnect2.showhelp()
      End If
      show_help(helpid)
    Catch ex As Exception

    End Try
  End Sub

  Public Sub menmoreopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menmoreopt.Click
    menopt_Click(menopt, New System.EventArgs())
  End Sub

  Public Sub menopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopt.Click
    opt_flag = "N"
    dbaoptions.start_tab = "winlist"
    dbaoptions.db = Nothing
    dbaoptions.ShowDialog()
  End Sub

  Public Sub menrename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrename.Click
    Dim x As String
    Dim f As Form
    Dim db As AQTDatabase
    Dim sf As dbasql
    Dim dblist As Collection


    ' Errors are ignored throughout, so a missing tag or cast failure ends the rename silently.
    On Error Resume Next
    If button_selected Is Nothing Then Exit Sub
    x = button_selected.Text
    If Len(x) = 0 Then Exit Sub
    ' dbarename_file is shared with the dialog. It holds the old name going in and the new name
    ' coming out, and an unchanged or empty result means no rename.
    dbarename_file = x
    dbarename.Text = "Rename Tab"
    dbarename.Label1.Item(0).Text = "Old name"
    dbarename.Label1.Item(1).Text = "New name"
    dbarename.ShowDialog()
    If dbarename_file = x Or dbarename_file = "" Then Exit Sub
    set_button_caption(button_selected, dbarename_file, True)
    f = CType(button_selected.Tag, buttontag).f
    ' For a dbatab window the database object itself is renamed, the window caption is rebuilt
    ' from it, and every SQL form's dbasql_cmbdbs_changed flag is set.
    If TypeOf f Is dbatab Then
      db = CType(f, dbatab).db
      db.Name = dbarename_file
      CType(f, dbatab).Text = get_window_caption(db, 1, "", "")
      dblist = GetSQLForms()
      For Each sf In dblist
        sf.dbasql_cmbdbs_changed = True
      Next
    End If
    If TypeOf f Is dbasql Then
      CType(f, dbasql).window_renamed = dbarename_file
    End If
  End Sub

  Public Sub menshrink_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
  End Sub

  Public Sub menstate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menstate.Click
    Dim Index As Short = menstate.GetIndex(eventSender)
    Dim f As Form

    On Error Resume Next
    If button_selected Is Nothing Then Exit Sub
    f = GetFormFromButton(button_selected)
    If f IsNot Nothing Then
      ' Menu item 0, 1 and 2 map to Normal, Minimized and Maximized. show_popup_menu disables the
      ' item that matches the window's current state.
      Select Case Index
        Case 0
          f.WindowState = FormWindowState.Normal
        Case 1
          f.WindowState = FormWindowState.Minimized
        Case 2
          f.WindowState = FormWindowState.Maximized
      End Select
    End If

  End Sub

  Public Sub mentiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentiles.Click
    dbawin.f = selected_form
    dbawin.Mode = "tile"
    dbawin.ShowDialog()
  End Sub

  Public Sub mentit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentit.Click
    Dim Index As Short = mentit.GetIndex(eventSender)
    Dim tsi As ToolStripItem

    ' optmdisize 0 places the image above the text and any other value places it beside the text.
    ' show_popup_menu uses 1 - optmdisize, so it expects 0 or 1.
    optmdisize = Index
    save_dbamdi_options()
    For Each tsi In Me.ts.Items
      If TypeOf tsi Is ToolStripButton Then
        With CType(tsi, ToolStripButton)
          If optmdisize = 0 Then
            .TextImageRelation = TextImageRelation.ImageAboveText
          Else
            .TextImageRelation = TextImageRelation.ImageBeforeText
          End If
        End With
      End If
    Next
    set_button_widths()
  End Sub

  Public Sub menwin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwin.Click
    ' Toggles the window-list icon setting, applies it, and saves it.
    opt_display_windowlist_icon = Not opt_display_windowlist_icon
    set_windowlist_icon()
    save_dbamdi_options()

  End Sub

  Public Sub mnereg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnereg.Click
    dbareg.ShowDialog()
  End Sub

  Private Sub dbamdi_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
    ' Mono fires a menu item's shortcut for any MDI child, the first made winning; an item in a
    ' disabled drop-down does not fire. The active child's items are merged into MainMenu1 by now.
    For Each f As Form In Me.MdiChildren
      If f.MainMenuStrip IsNot Nothing Then enable_dropdowns(f.MainMenuStrip.Items, f Is Me.ActiveMdiChild)
    Next
    ' MainMenu1 is processed last and always enabled, so the main form's own drop-downs stay
    ' active whichever child is current.
    enable_dropdowns(MainMenu1.Items, True)
  End Sub

  ''' <summary>
  ''' Walks the menu tree recursively and sets Enabled on every drop-down that has items. Items
  ''' without children are left alone.
  ''' </summary>
  Private Sub enable_dropdowns(ByVal items As ToolStripItemCollection, ByVal enab As Boolean)
    For Each t As ToolStripItem In items
      If TypeOf t Is ToolStripDropDownItem AndAlso CType(t, ToolStripDropDownItem).HasDropDownItems Then
        CType(t, ToolStripDropDownItem).DropDown.Enabled = enab
        enable_dropdowns(CType(t, ToolStripDropDownItem).DropDownItems, enab)
      End If
    Next
  End Sub

  Private Sub ts_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
    On Error GoTo err_handler
    Dim tb As ToolStripButton
    Dim f As System.Windows.Forms.Form, s As String
    ' action records what the click did and is written to the trace only when dbug is set.
    Dim action As String = "start"

    If TypeOf e.ClickedItem Is ToolStripButton Then
      tb = CType(e.ClickedItem, ToolStripButton)
      s = tb.Name
      action = "click-" & e.ClickedItem.Text
      If strLeft(s, 1) = "x" Then s = Mid(s, 2)
      ' Only buttons tagged with a buttontag stand for windows. The button is marked as checked
      ' and its window is activated.
      If TypeOf tb.Tag Is buttontag Then
        f = CType(tb.Tag, buttontag).f
        set_button_checked_ts(f)
        f.Activate()
        action = "enable-" & e.ClickedItem.Text
      End If
    End If

    If dbug Then mod_trace("window-list bar click", action, "", "", "", "", "", "", "")
    Exit Sub

err_handler:
    err_msg_simple("ts_item_clicked", Err.Description, "")

  End Sub

  Private Sub ts_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ts.MouseDown
    Dim f As System.Windows.Forms.Form
    Dim tb As System.Windows.Forms.ToolStripButton

    Try
      ' A right click on a button opens that button's menu. A right click on empty bar space opens
      ' the menu with no button, which hides the button-specific items.
      Select Case e.Button
        Case System.Windows.Forms.MouseButtons.Right
          If TypeOf sender Is ToolStripButton Then
            show_popup_menu(CType(sender, ToolStripButton))
          ElseIf Not TypeOf ts.GetItemAt(e.Location) Is ToolStripButton Then
            show_popup_menu(Nothing)
          End If
        Case System.Windows.Forms.MouseButtons.Middle
          ' A middle click closes the tagged window directly through Form.Close.
          If TypeOf sender.tag Is buttontag Then
            f = CType(sender.tag, buttontag).f
            f.Close()
          End If
      End Select
      ' The close hot-zone test runs after the button-specific handling above, whichever mouse
      ' button was pressed.
      If opt.WindowListBarCloseButton.value Then
        If TypeOf sender Is ToolStripButton Then
          tb = CType(sender, ToolStripButton)
          ' The close hot zone is the top 16 pixels within 16 pixels of the button's right edge.
          ' The point comes in the bar's coordinates here, so it is tested against the button's
          ' bounds: bounds X=170 Width=175 and X 335 gives 345 - 335 = 10 < 16, so the window
          ' closes. tb_MouseMove uses the same zone.
          If ((tb.Bounds.Right - e.X) < 16) And e.Y < tb.Bounds.Top + 16 Then
            ' button_selected is set first because menbutclose_Click finds its window from that
            ' field.
            button_selected = tb
            menbutclose_Click(Nothing, Nothing)
          End If
        End If
      End If
    Catch ex As Exception
      err_msg_simple("ts_mousedown", ex, "")
    End Try

  End Sub

  Private Sub tb_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Try
      If TypeOf sender Is ToolStripButton Then
        Dim tb As ToolStripButton = CType(sender, ToolStripButton)
        If Not TypeOf tb.Tag Is buttontag Then Exit Sub
        Dim bt As buttontag = CType(tb.Tag, buttontag)
        Dim x As Boolean = (((tb.Bounds.Right - e.X) < 16) And e.Y < tb.Bounds.Top + 16)
        ' The tooltip is changed only when the in-zone state flips. Otherwise a second move inside
        ' the zone would save "Close" as the original tooltip.
        If x <> bt.MouseIsOver Then
          bt.MouseIsOver = x
          If bt.MouseIsOver Then
            bt.SaveToolTip = tb.ToolTipText
            tb.ToolTipText = "Close"
          Else
            tb.ToolTipText = bt.SaveToolTip
          End If
          ' Invalidate makes the button repaint so its appearance follows the new MouseIsOver
          ' state.
          tb.Invalidate()
        End If
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub tb_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      If TypeOf sender Is ToolStripButton Then
        Dim tb As ToolStripButton = CType(sender, ToolStripButton)
        If Not TypeOf tb.Tag Is buttontag Then Exit Sub
        Dim bt As buttontag = CType(tb.Tag, buttontag)
        ' When the pointer leaves while still in the close zone, the saved tooltip is restored and
        ' the flag is cleared, so the next entry starts clean.
        If bt.MouseIsOver Then
          tb.ToolTipText = bt.SaveToolTip
          bt.MouseIsOver = False
          tb.Invalidate()
        End If
      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' ts_MouseDown also handles this event, so a right click reaches show_popup_menu from both
  ''' handlers. Here the bar's event also follows a button's own, so a click on a button keeps
  ''' the button's menu.
  ''' </summary>
  Private Sub tsb_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ts.MouseDown
    ' Returns unless this is a right click on empty bar space.
    If e.Button <> MouseButtons.Right Or TypeOf ts.GetItemAt(e.Location) Is ToolStripButton Then Exit Sub
    If TypeOf sender Is ToolStripButton Then
      'popup can open twice
      show_popup_menu(Nothing)
    Else
      show_popup_menu(Nothing)
    End If

  End Sub

  Sub show_popup_menu(ByVal popup_button As System.Windows.Forms.ToolStripButton)
    Dim ss As FormWindowState
    Dim ok As Boolean
    Dim ix As Short

    ' button_selected is the shared field that the state, rename and close menu items act on.
    ' Nothing means the menu opened on empty bar space.
    button_selected = popup_button
    ok = Not button_selected Is Nothing
    If ok Then
      ss = get_window_state(button_selected)
      ' Each state item is enabled only when the window is not already in that state. A minimized
      ' window, for example, enables Normal and Maximized.
      menstate.Item(0).Enabled = ss <> System.Windows.Forms.FormWindowState.Normal
      menstate.Item(1).Enabled = ss <> System.Windows.Forms.FormWindowState.Minimized
      menstate.Item(2).Enabled = ss <> System.Windows.Forms.FormWindowState.Maximized
    End If
    ' Items that act on a single window are shown only when a button was clicked. The dock and
    ' layout checks below are refreshed in either case.
    menxbc.Visible = ok
    mensbc.Visible = ok
    menbutclose.Visible = ok
    menrename.Visible = ok
    menrt.Visible = ok
    For ix = 0 To 2
      menstate.Item(ix).Visible = ok
    Next
    menalign.Item(0).Checked = ts.Dock = System.Windows.Forms.DockStyle.Top
    menalign.Item(1).Checked = ts.Dock = System.Windows.Forms.DockStyle.Bottom
    menalign2.Checked = ts.Dock = System.Windows.Forms.DockStyle.Left
    menalign3.Checked = ts.Dock = System.Windows.Forms.DockStyle.Right
    ' Exactly one of the two layout items is checked, which assumes optmdisize is 0 or 1.
    mentit.Item(optmdisize).Checked = True
    mentit.Item(1 - optmdisize).Checked = False

  End Sub

  Private Sub mencas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencas.Click
    LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
  End Sub

  Private Sub mentv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mentv.Click
    LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
  End Sub

  Private Sub menth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menth.Click
    LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
  End Sub

  Private Sub menst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menst.Click
    dbawin.f = ActiveMdiChild
    dbawin.Mode = "tile"
    dbawin.ShowDialog()
  End Sub

  Public Sub init_menu()
    'sets up the menu - drop menu, images, etc.
    Try
      'windows drop down
      init_menubar(MainMenu1)
      set_menu_image(menconnect, "conn")
      set_menu_image(mencas, "cascade")
      set_menu_image(menth, "tileh")
      set_menu_image(mentv, "tilev")
      set_menu_image(menab, "info")
      set_menu_image(menhelp, "help")
      set_menu_image(menhelp, "help")
      set_menu_image(menforum, "group")
    Catch ex As Exception
      err_msg_simple("dbamdi > init_menu: ", ex.Message, "")
    End Try
  End Sub

  Private Sub menqs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menqs.Click
    ' Help id 1 is also the default that menhelp_Click uses.
    Dim helpid As Integer = 1
    show_help(helpid)
  End Sub

  Private Sub menwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menwn.Click
    ' This is the same help id that send_ver_msg offers after an upgrade.
    Dim helpid As Integer = 1396
    show_help(helpid)

  End Sub

  Private Sub mengotow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mengotow.Click
    go_home("H")

  End Sub

  Private Sub menforum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menforum.Click
    go_home("F")
  End Sub

  Private Sub menemail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menemail.Click
    go_home("E")
  End Sub

  Private Sub menup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menup.Click
    Try
      ' The dialog is owned by this form, and any exception it raises is swallowed.
      dbaver.ShowDialog(Me)
    Catch ex As Exception

    End Try

  End Sub

  Private Sub menalign2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menalign2.Click
    ' Left and right docking are separate menu items that pass fixed indexes 2 and 3 to
    ' toolbar_location.
    toolbar_location(2, True)
  End Sub

  Private Sub menalign3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menalign3.Click
    toolbar_location(3, True)
  End Sub

End Class
