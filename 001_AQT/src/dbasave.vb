' A Windows Forms dialog for browsing a directory, choosing or typing a file name, previewing it,
' and passing the choice back through shared variables (dbasave_fname, dbasave_ok,
' dbasave_multfiles, dbasave_numfiles, dbasave_runfromfile) and the public retrieve fields. smode
' selects the behaviour: "S" saves, "R" retrieves, and "F" saves results. Load splits
' dbasave_fname into a directory and a name, then builds the toolbar, the pattern list and the
' grid. getFiles then fills the Xceed grid with directory rows (Tag "d") and file rows, and keeps
' each row's full path in Cells(0).Tag. Selecting a row fills txtfname, whose TextChanged handler
' builds the full path into txtfname.Tag and previews the file; OK, direct-open and double-click
' then record history and close. Pattern, directory and subfolder changes reload through getFiles,
' while the text, folder and recent filters only toggle row visibility through ShowHideFiles.
Option Strict Off
Option Explicit On

Friend Class dbasave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toolbar item list returned by get_toolbar_info and passed on to setup_toolbar_ts.
    ''' </summary>
    Private toollist As String
    ''' <summary>
    ''' Comma-separated toolbar item names used when get_toolbar_info is called; Load fills it in.
    ''' </summary>
    Private default_toollist As String
    Private toolbar_id As String
    ''' <summary>
    ''' Set around the programmatic sort in getFiles so that xg_CurrentRowChanged ignores the row
    ''' changes the sort causes.
    ''' </summary>
    Private doing_filter As Boolean
    ''' <summary>
    ''' Directory and mask of the last load. getFiles skips the reload when both still match and ref
    ''' is False.
    ''' </summary>
    Private gotdir As String
    Private gotext As String
    ''' <summary>
    ''' State of the directory-row visibility at the time of the last load.
    ''' </summary>
    Private gotshowdir As Boolean
    ''' <summary>
    ''' Last state applied by EnableFileMenuItems. Load sets it to True first, so the first call
    ''' with False really disables the buttons.
    ''' </summary>
    Private oldmenuenab As Boolean
    ''' <summary>
    ''' The ".." row that leads to the parent directory, or Nothing at a drive root.
    ''' xg_CurrentRowChanged compares against it so that selecting it does not change the file name.
    ''' </summary>
    Private dirup_row As Xceed.Grid.DataRow
    ''' <summary>
    ''' Which selection colour scheme is active (True means the yellow multi-select scheme).
    ''' SetSelectionColours returns early when nothing changes.
    ''' </summary>
    Private highlighted As Boolean
    Private norefresh As Boolean
    ''' <summary>
    ''' Mode code: "S" for save, "R" for retrieve, "F" for results; it controls the title, the
    ''' labels and what OK does.
    ''' </summary>
    Public smode As String
    Private fnamef As String
    ''' <summary>
    ''' True while Load runs. getFiles returns at once and cmbpatt_TextChanged skips the reload, so
    ''' controls can be filled without triggering directory scans.
    ''' </summary>
    Private loadingform As Boolean
    ''' <summary>
    ''' True while filename_change copies the file's read-only state into chkro, so the
    ''' CheckStateChanged handler does not treat that as a user toggle.
    ''' </summary>
    Private setting_chkwrite As Boolean
    Public allow_multiselect As Boolean
    Public db As AQTDatabase
    Public dbname As String
    ''' <summary>
    ''' When True before the form loads, adds *.xcf and *.grd to the pattern list. FormClosed resets
    ''' it, so each caller must set it again.
    ''' </summary>
    Public show_chart_files As Boolean
    Public retrieved_text As String
    Public retrieve_status As Boolean
    ''' <summary>
    ''' Current directory. getFiles normalises it to end with a backslash.
    ''' </summary>
    Private fdir As String
    ''' <summary>
    ''' Full path of the directory row currently selected, or "" when a file row is selected. Rename
    ''' and delete act on this directory whenever it is set.
    ''' </summary>
    Private selected_dirname As String

    ''' <summary>
    ''' Clears the typed name and its full path only in retrieve mode; in save mode the user's typed
    ''' name survives navigation.
    ''' </summary>
    Private Sub clearfile()
        If smode = "R" Then txtfname.Text = "" : txtfname.Tag = ""
    End Sub
    Private Sub do_sort_unused(ByRef sortcol As Short)
    End Sub
    ''' <summary>
    ''' An empty path clears the preview. Otherwise the file is previewed and chkro is synced to its
    ''' read-only attribute. Errors are reported, not raised.
    ''' </summary>
    Private Sub filename_change(ByRef filename_full As String)

        Try
            If filename_full = "" Then
                Label1.Text = ""
                txtview.Text = ""
            Else
                preview_file(filename_full)
                ' Without this flag, the CheckState assignment below would fire
                ' chkro_CheckStateChanged and flip the file's read-only attribute.
                setting_chkwrite = True

                chkro.CheckState = IIf(FileReadOnly(filename_full), System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkro.Enabled = True
                setting_chkwrite = False
            End If

        Catch ex As Exception

            err_msg_simple("dbasave > filename_change - ", ex, "")

        End Try
    End Sub
    Private Sub preview_file(ByVal filename_full As String)
        ' display a preview of the text in a file
        Dim tempstr As String

        On Error GoTo err_handler
        ' When subfolders are searched, files can come from different directories, so the label
        ' shows the full path instead of just the name.
        If chksub.Checked = True Then
            tempstr = filename_full
        Else
            tempstr = file_fname(filename_full)

        End If
        Label1.Text = "Sample of file " & tempstr
        If Not fileexists(filename_full, True) Then
            ' not there 
            txtview.Text = ""
            Label1.Text = Label1.Text & " (does not exist)"
        Else
            ' Any error while reading jumps to err_handler, which puts the error text into the
            ' preview box instead.
            txtview.Text = read_file(filename_full, 20000, False, True, False, True, False, "")
        End If

        Exit Sub
err_handler:
        txtview.Text = "Unable to access file " & filename_full & vbCrLf & Err.Description
    End Sub
    ''' <summary>
    ''' Builds the multi-select result from the file rows only: each full path is followed by a null
    ''' character. For example, selecting C:\q\a.sql, C:\q\b.sql and a folder gives "C:\q\a.sql"
    ''' &amp; vbNullChar &amp; "C:\q\b.sql" &amp; vbNullChar and a count of 2.
    ''' </summary>
    Private Sub set_mult_files()

        Dim rw As Xceed.Grid.DataRow
        dbasave_multfiles = ""
        dbasave_numfiles = 0

        For Each rw In xg.SelectedRows
            If rw.Tag <> "d" Then
                dbasave_numfiles = dbasave_numfiles + 1
                dbasave_multfiles = dbasave_multfiles & rw.Cells(0).Tag & vbNullChar
            End If
        Next 'rw
    End Sub
    Private Sub set_title(ByVal fdir As String)
        If smode = "S" Then
            Text = "Save Query in " & fdir
        ElseIf smode = "R" Then
            Text = "Retrieve Query from " & fdir
        ElseIf smode = "F" Then
            Text = "Save SQL Query Results from " & fdir
        End If
    End Sub
    ''' <summary>
    ''' Toggles the attribute based on the file's current state, not the checkbox value, then reads
    ''' it back. The box therefore shows the real state; when it matches the user's click, the
    ''' assignment causes no further change.
    ''' </summary>
    Private Sub chkro_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkro.CheckStateChanged
        Dim filename_full As String

        If setting_chkwrite Then Exit Sub
        filename_full = txtfname.Tag
        SetFileReadOnly(filename_full, Not FileReadOnly(filename_full))

        chkro.CheckState = IIf(FileReadOnly(filename_full), System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)


    End Sub
    Private Sub cmbpatt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbpatt.TextChanged
        ' savepatt keeps the pattern for the next time the dialog opens. During Load the reload is
        ' skipped because the grid is filled later.
        savepatt = cmbpatt.Text
        clearfile()
        If loadingform Then
        Else
            getFiles(fdir, False, True, "", True)
        End If
    End Sub
    Private Sub cmbpatt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbpatt.SelectedIndexChanged
        savepatt = cmbpatt.Text
        ' When TextChanged has already loaded this mask, getFiles sees the same gotdir and gotext
        ' with ref False and returns without rescanning.
        getFiles(fdir, False, True, "", True)
    End Sub
    Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Retrieve-mode shortcut: hands back the file to be run directly rather than loaded, through
    ''' dbasave_runfromfile and retrieved_text.
    ''' </summary>
    Private Sub comdirect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdirect.Click
        ' open the file directly
        Dim sqlfilename As String

        On Error GoTo err_handler

        sqlfilename = txtfname.Text
        ' if registered - allow the save
        If (regtype <> "R") And (regtype <> "X") Then
            MsgBox(unreg)
            Exit Sub
        End If
        If Len(sqlfilename) = 0 Then
            MsgBox("Enter a file name")
            Exit Sub
        End If

        ' Tag holds the full path built by txtfname_TextChanged or xg_CurrentRowChanged; Text may
        ' hold only the bare name.
        dbasave_fname = txtfname.Tag


        If allow_multiselect Then set_mult_files()
        dbasave_ok = True

        set_save_history(file_dir(dbasave_fname), dbasave_fname)
        dbasave_runfromfile = True
        Close()

        ' These assignments run after Close, because closing does not leave this method; the
        ' caller reads them once the dialog has returned.
        Me.retrieved_text = "<file>" & dbasave_fname & " <startline>1"
        retrieve_status = True

        Exit Sub
err_handler:
        err_msg_simple("comdirect_Click", Err.Description, "")
    End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(8)
    End Sub

    ''' <summary>
    ''' Validates the name and the directory, then publishes the full path. Save mode goes through
    ''' comsave_Click, which can still clear dbasave_ok; other modes go through comret_Click.
    ''' </summary>
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        If Len(txtfname.Text) = 0 Then
            MsgBox("Enter a file name")
        ElseIf Not My.Computer.FileSystem.DirectoryExists(fdir) Then
            MsgBox("Invalid Directory: " & fdir)
            dbasave_ok = False
        Else

            dbasave_ok = True
            dbasave_fname = txtfname.Tag

            If smode = "S" Then
                comsave_Click((dbasave_fname))
            Else
                comret_Click()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Records the chosen directory and file in the save history, collects any multi-selection, and
    ''' closes. The caller reads dbasave_ok and dbasave_fname.
    ''' </summary>
    Private Sub comret_Click()
        On Error GoTo err_handler

        If allow_multiselect Then set_mult_files()
        set_save_history(file_dir(dbasave_fname), dbasave_fname)
        Me.Close()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
err_handler:
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' dbasave_ok was already set to True by comok_Click; it is set back to False here so that the
    ''' caller does not perform the save.
    ''' </summary>
    Private Sub comsave_Click(ByVal fname_full As String)
        Dim msg As String
        msg = ""
        ' if registered - allow the save
        If (regtype <> "R") And (regtype <> "X") Then
            MsgBox(unreg2)
            dbasave_ok = False
            Exit Sub
        End If
        set_save_history(file_dir(fname_full), fname_full)

        Me.Close()

    End Sub

    Private Sub drvfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub getFiles_old(ByRef f As String, Optional ByRef ref As Boolean = False, Optional ByRef settext As Boolean = True, Optional ByVal search_text As String = "")
    End Sub

    ''' <summary>
    ''' Reloads the grid for dirname. ref forces a rescan even if nothing changed, settext controls
    ''' whether txtdirname is updated outside save mode, search_text keeps only files that contain
    ''' that text, and ClearFilter empties the filter box.
    ''' </summary>
    Private Sub getFiles(ByRef dirname As String, Optional ByRef ref As Boolean = False, Optional ByRef settext As Boolean = True, Optional ByVal search_text As String = "", Optional ByVal ClearFilter As Boolean = False)

        Dim startimage As Integer
        Dim icon1 As System.Drawing.Icon
        Dim mask As String
        Dim nethood_filename As String
        Dim err_count As Short
        Dim picicon As System.Drawing.Bitmap
        Dim onefile As String
        Dim fdate As Date
        Dim di As System.IO.DirectoryInfo
        Dim subdir As System.IO.DirectoryInfo
        Dim fi As System.IO.FileInfo
        Dim key As String
        Dim show_dir As Boolean
        Dim time1 As Single
        Dim time2 As Single
        Dim num_icons As Integer
        Dim unknown As String
        Dim search_option As System.IO.SearchOption

        unknown = "unknown"

        err_count = 0

        picicon = Nothing

        ' Does nothing for an empty directory or during Load; Load makes the real first call after
        ' clearing loadingform.
        If dirname = "" Then Exit Sub
        If loadingform Then Exit Sub

        Try
            ' Directory rows are created visible only while chkdir is unchecked.
            show_dir = chkdir.Checked = False
            startimage = 0

            mask = cmbpatt.Text
            fdir = dirname

            ' Appends a trailing backslash, so "C:\q" becomes "C:\q\". This keeps the gotdir
            ' comparison and the later fdir & name joins consistent.
            If fdir.EndsWith("\") = False Then
                fdir = fdir & "\"
            End If


            ' get the files into the file list
            If (gotdir = fdir) And (mask = gotext) And (ref = False) Then
                Exit Sub
            End If
            ' The grid is cleared before the existence check, so a missing directory leaves an
            ' empty list.
            xg.DataRows.Clear()

            di = New System.IO.DirectoryInfo(fdir)
            If Not di.Exists Then
                Exit Sub
            End If
            If Not (search_text = "") Then
                statmsg.Text = "Searching"
            Else
                statmsg.Text = "Fetching"
            End If
            statmsg.Text = statmsg.Text & " files - please wait"
            ' Lets the status text paint before the blocking directory scan starts.
            DoEvents()

            ' The cache key is stored before the scan, so a later call with the same arguments is
            ' skipped even if this scan aborts part-way.
            gotdir = fdir
            gotext = mask

            gotshowdir = show_dir

            set_title(fdir)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If ClearFilter Then txtfilter.Text = ""

            time1 = Microsoft.VisualBasic.Timer

            nethood_filename = ""

            ' set up the icons
            image1.Images.Clear()
            image1.Images.Add("closed", dbamdi.imagetab.Images("closed"))
            image1.Images.Add("sql", dbamdi.imagetab.Images("squery"))
            image1.Images.Add("xcf", dbamdi.imagetab.Images("xcf"))
            image1.Images.Add("ddl", dbamdi.imglAQT.Images("ddl"))
            image1.Images.Add("grd", dbamdi.imagetab.Images("grd"))
            image1.Images.Add(unknown, dbamdi.imagetab.Images(unknown))

            ' A root directory has no parent, so no ".." row is added.
            If (di.Parent Is Nothing) Then
                dirup_row = Nothing
            Else
                ' put the "up a level" line in
                dirup_row = xg.DataRows.AddNew()
                With dirup_row
                    ' The ".." row gets the parent path in its Tag but no Cells(1).Tag.
                    ' FileCountsMessage therefore does not count it and the recent filter never
                    ' hides it.
                    grid_set_image(.Cells(0), "closed", picicon)
                    .Cells(0).Value = "     ..."
                    .Cells(0).Tag = di.Parent.FullName
                    .Cells(1).Value = Nothing
                    .Cells(2).Value = Nothing
                    .Tag = "d"
                    .Visible = show_dir
                    .EndEdit()
                End With
            End If

            ' Each subdirectory becomes a row with Tag "d". Its date goes only into Cells(1).Tag,
            ' so the Modified column stays blank while counts and the recent filter can still use
            ' it.
            For Each subdir In di.GetDirectories()
                num_icons = num_icons + 1
                fdate = subdir.LastWriteTime

                With xg.DataRows.AddNew()
                    .Cells(0).Value = subdir.Name
                    .Cells(0).Tag = subdir.FullName
                    grid_set_image(.Cells(0), "closed", picicon)
                    ' The leading spaces leave room for the icon that grid_set_image draws at the
                    ' left of the cell.
                    .Cells(0).Value = "     " & subdir.Name
                    .Cells(1).Value = Nothing
                    .Cells(1).Tag = subdir.LastWriteTime
                    .Cells(2).Value = Nothing
                    .Cells(3).Value = Nothing
                    .Tag = "d"
                    .Visible = show_dir
                    .EndEdit()
                End With
            Next subdir

            ' From here num_icons numbers the files, so each .exe gets its own image key ("icon1",
            ' "icon2", ...) because executables carry individual icons.
            num_icons = 0

            ' get the files - one by one
            If chksub.Checked Then
                search_option = System.IO.SearchOption.AllDirectories
            Else
                search_option = System.IO.SearchOption.TopDirectoryOnly
            End If
            ' The Directory column is shown only when subfolders are searched, because only then
            ' can rows come from different folders.
            xg.Columns(3).Visible = chksub.Checked

            ' Errors from GetFiles itself reach the outer Catch; the inner Try handles errors for
            ' one file at a time.
            For Each fi In di.GetFiles(mask, search_option)
                ' handle permission errors - so it doesnt hang up
                Try
                    onefile = fi.Extension
                    ' Strips the dot so that ".sql" becomes "sql", matching the preloaded image
                    ' key. .sys files are skipped entirely.
                    If onefile.StartsWith(".") Then onefile = Mid(onefile, 2)
                    If onefile = "sys" Then GoTo NextFile
                    ' problems with system files
                    num_icons = num_icons + 1
                    If onefile = "exe" Then
                        key = "icon" & num_icons

                    Else
                        key = onefile
                        If onefile = "" Then key = unknown
                    End If

                    ' An icon is extracted only for a type not seen yet, or for every .exe. A null
                    ' icon leaves the key missing, so the cell gets no image.
                    If (image1.Images(key) Is Nothing) Or (onefile = "exe") Then
                        icon1 = System.Drawing.Icon.ExtractAssociatedIcon(fi.FullName)
                        If Not icon1 Is Nothing Then
                            image1.Images.Add(key, icon1)
                        End If
                    End If

                    fdate = fi.LastWriteTime

                    ' add the file name
                    If Not (search_text = "") Then
                        ' Exit Try skips adding this file but carries on with the next one; files
                        ' that cannot be read still pass, because FileContainsText returns True on
                        ' error.
                        If FileContainsText(fi.FullName, search_text) = False Then Exit Try

                    End If
                    With xg.DataRows.AddNew()

                        .Cells(0).Value = "    " & fi.Name
                        .Cells(0).Tag = fi.FullName
                        .Cells(0).BackgroundImage = image1.Images(key)
                        .Cells(0).BackgroundImageAlignment = ContentAlignment.MiddleLeft
                        .Cells(1).Value = fdate
                        ' The date is also kept in the Tag, where ShowHideFiles and
                        ' FileCountsMessage look for it.
                        .Cells(1).Tag = fdate
                        ' Stored as a number rather than text so the Size column sorts numerically
                        ' and takes the grouped number format.
                        .Cells(2).Value = CDec(fi.Length)
                        .Cells(3).Value = fi.DirectoryName
                        .EndEdit()
                    End With


                    startimage = startimage + 1
                Catch ex As Exception
                    ' Per-file errors are counted. On the 11th the load stops with the rows added
                    ' so far, and the message box is suppressed while the form is loading.
                    err_count = err_count + 1
                    If err_count > 10 Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        If Not loadingform Then MsgBox("Error processing directory; display aborted. " & ex.Message)
                        Exit Sub
                    End If

                End Try

NextFile:


            Next

            time2 = Microsoft.VisualBasic.Timer - time1

            ' In save mode the directory box always follows the load; otherwise it is updated only
            ' when settext is True, so a selection from the combo keeps its text.
            If Not (smode = "S") Then
                If settext Then txtdirname.Text = fdir
            Else
                txtdirname.Text = fdir
            End If

            If dbug Then mod_trace("getfiles", dirname, xg.DataRows.Count.ToString, CStr(time2), "", "", "", "", "")
            ' The sort can change the current row, so doing_filter stops xg_CurrentRowChanged from
            ' filling txtfname. The current row is then cleared so that no file starts selected.
            doing_filter = True
            xg.Columns(0).SortDirection = Xceed.Grid.SortDirection.Ascending
            doing_filter = False
            xg.CurrentRow = Nothing

            FileCountsMessage()

        Catch ex As Exception
            err_msg_simple("dbasave > getFiles_xg: ", ex.Message, "")
            statmsg.Text = ex.Message
        End Try

    End Sub

    Private Sub dbasave_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtfname.Focus()
    End Sub
    ''' <summary>
    ''' Saves the splitter position as a percentage of the width, and the column widths, for the
    ''' next opening. Failures are ignored, so closing always completes.
    ''' </summary>
    Private Sub dbasave_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            Dim sz As String
            Dim collength As Short
            show_chart_files = False
            ' save the positions
            If SplitContainer1.Width > 0 Then
                ' The division gives a fraction that is rounded into the Short. For example, 425
                ' of 600 pixels gives 70.83, stored as 71; results outside 20..90 are replaced by
                ' 70.
                collength = (SplitContainer1.SplitterDistance * 100) / SplitContainer1.Width
            Else
                collength = 0
            End If

            If collength < 20 Or collength > 90 Then collength = 70
            window_savepos_simple(Me, 3, 38, False, collength, 0)

            sz = ""
            ' Widths are stored in column order as a comma list such as "150,130,80,150", which
            ' setup_grid reads back.
            For Each col As Xceed.Grid.Column In xg.Columns
                sz = concat(sz, col.Width.ToString, ",")
            Next
            Save_Setting("Screen Positions V9", "OpenSaveColWidths", sz, False, False, False)
            Exit Sub
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The setup order matters: loadingform blocks scans while the controls are filled, the
    ''' mode-specific layout is applied, and then the grid is loaded once from the first saved
    ''' directory.
    ''' </summary>
    Private Sub dbasave_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim fname_only As String
        Dim path As String
        Dim ext As String
        Dim sz As Integer
        Dim sz1 As Integer

        On Error GoTo err_handler

        fname_only = ""
        fdir = ""

        initialise_form(Me)
        ' dbasave_fname is the caller's input here: a starting path that is split into fname_only
        ' and fdir.
        split_filename(dbasave_fname, fname_only, fdir)

        loadingform = True
        tsSave.ImageList = dbamdi.imglAQT
        init_ts(tsSave)
        default_toollist = "dirnew,home,homeset,refresh,,editfile,rename,cancel,fav"
        toolbar_id = "save"

        show_toolbar()

        ' sz comes back as the stored splitter percentage. Zero keeps the designer layout, and
        ' values outside 20..90 fall back to 50.
        window_setpos_simple(Me, 3, 38, "OpenSave", False, False, sz, 0, 0, 0, False)
        If sz <> 0 Then
            If sz < 20 Or sz > 90 Then sz = 50
            sz1 = SplitContainer1.Width * sz / 100
            SplitContainer1.SplitterDistance = sz1
        End If

        ' With no directory in the starting path, the configured query directory is used.
        If fdir = "" Then
            fdir = opt.querydir.value
        End If

        oldmenuenab = True
        ' oldmenuenab was just set to True, so this call really disables the file buttons when no
        ' name was supplied.
        If fname_only = "" Then EnableFileMenuItems(False)

        txtfname.Text = fname_only
        norefresh = False
        gotdir = ""
        gotext = ""
        ' The result flags are reset, so closing with Cancel leaves dbasave_ok False and
        ' retrieve_status False.
        dbasave_ok = False
        dbasave_runfromfile = False
        retrieve_status = False
        retrieved_text = ""

        chkdir.Checked = False
        txtfilter.Text = ""
        chkrecent.Checked = False
        tsSave.Items("fav").Text = "Add to Favorites"
        tsSave.Items("fav").ToolTipText = tsSave.Items("fav").Text
        tsSave.Items("editfile").Text = "Edit File"
        tsSave.Items("rename").Text = "Rename File"
        tsSave.Items("rename").ToolTipText = tsSave.Items("rename").Text
        tsSave.Items("cancel").Text = "Delete File"
        SetViewButtons(True)

        dbasave_numfiles = 0
        dbasave_multfiles = ""

        If allow_multiselect Then
            lblmsg.Text = "Note: you can select multiple files (use Ctrl or Shift)"
        End If

        txtdirname.Visible = True
        ' The starting file's directory is put into savedirs before the directory combo is filled
        ' from that collection.
        If Not dbasave_fname = "" Then
            set_list_value(file_dir(dbasave_fname), savedirs, 10)


        End If
        If savedirs.Count = 0 Then
            savedirs.Add(opt.querydir)

        End If
        txtdirname.Items.Clear()
        ' savedirs is a 1-based Collection, which is why Item(1) is read further down.
        For Each path In savedirs
            txtdirname.Items.Add(path)

        Next


        cmbpatt.Items.Clear()
        cmbpatt.Items.Add("*.sql")
        cmbpatt.Items.Add("*.txt")
        cmbpatt.Items.Add("*.ddl")
        ' *.qry is offered only when retrieving.
        If smode = "R" Then cmbpatt.Items.Add("*.qry")

        ' start off with the *.xcf option
        If show_chart_files = True Then
            cmbpatt.Items.Add("*.xcf")
            cmbpatt.Items.Add("*.grd")
        End If

        cmbpatt.Items.Add("*.*")
        ' The last pattern used is restored. The TextChanged that follows does not rescan because
        ' loadingform is still True.
        If Len(savepatt) > 0 Then
            cmbpatt.Text = savepatt
        Else
            cmbpatt.Text = "*.sql"
        End If
        setup_grid()
        getFiles(fdir, False, True, "", True)

        AcceptButton = comok
        ext = file_ext(fname_only)
        ' A name whose extension matches the pattern is shown without it. For example, with
        ' "*.sql", orders.sql shows as "orders"; with "*.txt" it stays "orders.sql". Tag keeps the
        ' full path either way.
        If ext = file_ext((cmbpatt.Text)) Then
            txtfname.Text = file_name(fname_only)
        Else
            txtfname.Text = fname_only
        End If
        txtfname.Tag = dbasave_fname

        ' The first saved directory is shown in the label in save mode and in the directory combo
        ' otherwise.
        If savedirs.Count > 0 Then
            If smode = "S" Then
                lblsave.Text = savedirs.Item(1)

            Else
                txtdirname.Text = savedirs.Item(1)

            End If
        End If

        set_title(fdir)
        If smode = "S" Then

            lbltit.Text = "Save in:"
            comdirect.Visible = False
            lblsave.Text = savesql
            SplitContainer2.Panel1Collapsed = False
            txtfname.Enabled = True

        ElseIf smode = "R" Then
            ' set up the retrieve msg
            lbltit.Text = "Look in:"
            txtfname.Enabled = False
            comdirect.Visible = True
            ' Retrieve mode hides the first panel and sizes the preview box to the grid height.
            SplitContainer2.Panel1Collapsed = True : txtview.Height = xg.Height - 5
        ElseIf smode = "F" Then
            lblsave.Text = savesql
        End If


        ' Scans are allowed from here on, so the next call fills the grid from the first saved
        ' directory.
        loadingform = False

        If savedirs.Count > 0 Then getFiles(savedirs.Item(1), False, True, "", True)

        If smode = "S" Then txtfname.Focus()

        Exit Sub
err_handler:
        err_msg_simple("dbasave_load", Err.Description, "")
        loadingform = False

    End Sub

    ''' <summary>
    ''' Loads the user's configured toolbar items for this toolbar id, falling back to
    ''' default_toollist, and builds tsSave from them.
    ''' </summary>
    Private Sub show_toolbar()
        toollist = get_toolbar_info(toolbar_id, default_toollist, 1, 1)
        setup_toolbar_ts(tsSave, toolbar_id, toollist, 1)
    End Sub
    Private Sub unused_lstfiles_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs)
    End Sub

    Private Sub unused_lstfiles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
    Private Sub unused_lstfiles_ItemClick(ByVal Item As System.Windows.Forms.ListViewItem)
        Dim fullname As String
        On Error GoTo err_handler
        If Strings.Right(fdir, 1) = "\" Then
            fullname = fdir & Item.Text
        Else
            fullname = fdir & "\" & Item.Text
        End If
        If ((FileSystem.GetAttr(fullname) And FileAttribute.Directory) <> 0) Then

            chkro.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkro.Enabled = False

        Else
            fullname = Item.Text
            If (file_ext((fullname)) = file_ext((cmbpatt.Text))) Then
                txtfname.Text = file_name((Item.Text))
            Else
                txtfname.Text = Item.Text
            End If
        End If
        Exit Sub
err_handler:
    End Sub
    ''' <summary>
    ''' Acts only once the typed text ends with a backslash and names a directory. GetAttr raises
    ''' for a missing path, which the handler swallows. The name is then re-run so its full path is
    ''' rebuilt against the new fdir.
    ''' </summary>
    Private Sub txtdirname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdirname.TextChanged
        On Error GoTo Err_1
        If Strings.Right(txtdirname.Text, 1) = "\" Then

            If ((FileSystem.GetAttr(txtdirname.Text) And FileAttribute.Directory) = FileAttribute.Directory) Then
                getFiles((txtdirname.Text))
                txtfname_TextChanged((Nothing), (Nothing))
            End If
        End If

Err_1:
    End Sub

    Private Sub txtdirname_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdirname.SelectedIndexChanged
        ' Clearing the combo restores the current directory. Otherwise the chosen entry is loaded
        ' with settext False so its text is not overwritten.
        If txtdirname.Text = "" Then
            txtdirname.Text = fdir

        Else
            getFiles((txtdirname.Text), False, False)
        End If

    End Sub

    ''' <summary>
    ''' Reloads (skipped if unchanged) and reapplies the filters after the user edits the directory.
    ''' </summary>
    Private Sub txtdirname_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdirname.Leave
        getFiles((txtdirname.Text))
        ShowHideFiles()
    End Sub
    Private Sub txtfname_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtfname.KeyUp
    End Sub
    Private Sub unused_lstfiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by item Name. Names that are not listed fall through to Case Else
    ''' and do nothing.
    ''' </summary>
    Private Sub item_clicked(ByVal s As String)
        Dim dir1, newdir As String
        Dim posn As Short
        Dim dirname As String
        Dim d As System.Diagnostics.Process
        Dim pro As System.Diagnostics.ProcessStartInfo
        Dim i As Integer
        On Error GoTo err_handler
        i = 0
        dirname = ""
        Select Case s
            Case "help"
                show_help((8))

            Case "dirup"
                ' Drops the trailing backslash and the last folder. For example, "C:\q\sub\"
                ' searches "C:\q\sub", finds the backslash at position 5 and keeps "C:\q";
                ' getFiles adds the backslash back. At "C:\" no backslash is found and fdir stays
                ' the same.
                posn = InStrRev(Strings.Left(fdir, Len(fdir) - 1), "\")
                If posn > 0 Then
                    fdir = Strings.Left(fdir, posn - 1)
                End If
                clearfile()
                getFiles((fdir))
            Case "refresh"
                ' ref True forces a rescan even though the directory and mask are unchanged; the
                ' filters are then reapplied to the new rows.
                getFiles(fdir, True)
                ShowHideFiles()

            Case "rename"
                rename_files()
            Case "dirnew"
                ' A separate handler, so a failure to create the directory reports the path that
                ' was attempted.
                On Error GoTo err_handler2
                dir1 = InputBox("Enter directory name", "Create new directory within " & fdir)
                If Len(dir1) > 0 Then
                    If Strings.Right(fdir, 1) = "\" Then

                        newdir = fdir & dir1
                    Else
                        newdir = fdir & "\" & dir1
                    End If
                    My.Computer.FileSystem.CreateDirectory(newdir)

                    ' After it is created, the new directory becomes the current one.
                    getFiles(newdir, False, True, "", True)

                End If


            Case "home"
                fdir = opt.querydir.value
                norefresh = True
                clearfile()
                getFiles(fdir)
                norefresh = False

            Case "homeset"
                ' Stored without its trailing backslash and saved to the settings as the new home
                ' directory.
                opt.querydir.value = remove_last_char(fdir, "\")
                Save_Setting("Options", "QueryDir", opt.querydir.value, False, False, False)
                MsgBox("Home Directory now set to " & opt.querydir.value)
            ' Opens the selected file in the configured editor. The full path comes from Tag and
            ' is quoted so that paths with spaces stay one argument.
            Case "editfile"
                If (regtype <> "R") And (regtype <> "X") Then
                    MsgBox(unreg)
                    Exit Sub
                End If

                If Len(txtfname.Text) = 0 Then
                    Exit Sub
                End If
                If fileexists(opt.EditorProgram.value, True) Then
                    pro = New System.Diagnostics.ProcessStartInfo
                    dirname = txtfname.Tag
                    pro.FileName = opt.EditorProgram.value
                    pro.Arguments = """" & dirname & """"

                    pro.WindowStyle = ProcessWindowStyle.Normal
                    d = System.Diagnostics.Process.Start(pro)

                Else
                    MsgBox("Editor program " & opt.EditorProgram.value & " not found. Set this in Options")
                End If
            Case "cancel"
                delete_files()

            Case "fav"
                If Len(txtfname.Text) = 0 Then
                    MsgBox("Select a file first")
                    Exit Sub
                End If
                ' db must not be Nothing here; the fav button is enabled only when db is set, as
                ' EnableFileMenuItems and SetFileMenuItems show.
                dbafavadd.db = db
                dbafavadd.dbname = db.logon_database
                dbafavadd.objname = txtfname.Tag
                dbafavadd.objtype = "query"
                dbafavadd.cannot_change_query = True
                dbafavadd.ShowDialog()
            Case Else
                Exit Sub
        End Select

        Exit Sub
err_handler:
        MsgBox("Error during processing " & vbNewLine & ErrorToString(Err.Number))

        Exit Sub
err_handler2:
        MsgBox("Error creating directory " & newdir & vbNewLine & ErrorToString(Err.Number))
    End Sub

    Private Sub tsSave_ItemClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsSave.ItemClicked
        item_clicked(e.ClickedItem.Name)
    End Sub
    Private Sub btnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch.Click

        getFiles(fdir, True, True, txtsearch.Text, True)
    End Sub
    ''' <summary>
    ''' Case-insensitive containment test on the whole file. A read error returns True, so an
    ''' unreadable file is still listed rather than hidden by a search.
    ''' </summary>
    Private Function FileContainsText(ByVal fname As String, ByVal txt As String) As Boolean
        Dim contents As String

        Try
            contents = read_file(fname, 0, False, True, False, True, True, "")
            FileContainsText = InStr(contents, txt, CompareMethod.Text) > 0

        Catch ex As Exception
            Return True
        End Try


    End Function
    ''' <summary>
    ''' Changes the button states only when enab differs from the last call. Favorites also requires
    ''' a database object.
    ''' </summary>
    Public Sub EnableFileMenuItems(ByVal enab As Boolean)
        If enab = oldmenuenab Then
        Else

            oldmenuenab = enab
            butt_setenabled(tsSave, "fav", enab And (Not (db Is Nothing)))
            butt_setenabled(tsSave, "editfile", enab)
            butt_setenabled(tsSave, "rename", enab)
            butt_setenabled(tsSave, "cancel", enab)

        End If
    End Sub
    ''' <summary>
    ''' Used when a grid row is selected. Rename and delete stay enabled for both files and
    ''' directories, and their captions switch between "File" and "Directory".
    ''' </summary>
    Public Sub SetFileMenuItems(ByVal IsFile As Boolean)
        butt_setenabled(tsSave, "fav", IsFile And (Not (db Is Nothing)))
        butt_setenabled(tsSave, "editfile", IsFile)
        butt_setenabled(tsSave, "rename", True)

        butt_setenabled(tsSave, "cancel", True)
        Dim s1 As String

        If IsFile Then s1 = "File" Else s1 = "Directory"
        butt_settext(tsSave, "rename", "Rename " & s1)
        butt_settext(tsSave, "cancel", "Delete " & s1)

    End Sub

    ''' <summary>
    ''' Turns the typed name into a full path in Tag and previews it. For example, with fdir "C:\q\"
    ''' and pattern "*.sql", "orders" becomes C:\q\orders.sql, and "orders." also becomes
    ''' C:\q\orders.sql.
    ''' </summary>
    Private Sub txtfname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfname.TextChanged
        Dim ext As String
        Dim mask As String
        Dim filen As String
        Dim file As String
        EnableFileMenuItems(Not (txtfname.Text = ""))

        file = Trim(txtfname.Text)
        filen = file
        If Len(file) > 0 Then
            ' Drops the leading "*." from the pattern, so "*.sql" gives "sql"; "*.*" gives "*",
            ' which adds no extension.
            mask = Mid(cmbpatt.Text, 3)
            ' A name with a drive letter, such as "D:\x.sql", is taken as a full path and left
            ' unchanged.
            If Not (Mid(file, 2, 1) = ":") Then
                If Not (mask = "*") Then
                    ext = file_ext(file)
                    ' A name that already has a three-character extension keeps it, so "a.txt"
                    ' stays "a.txt" under "*.sql".
                    If ext.Length <> 3 Then
                        If file.EndsWith(".") Then
                            file = file & mask
                        Else
                            file = file & "." & mask
                        End If
                    End If
                End If
                ' just a name - add the directory
                If fdir.EndsWith("\") Then
                    filen = fdir & file

                Else
                    filen = fdir & "\" & file

                End If


            End If

        End If

        filename_change(filen)

        ' This full path is what OK, edit, favorites, delete, rename and the read-only box act on.
        txtfname.Tag = filen
        statmsg.Text = filen
    End Sub
    Private Sub SetViewButtons(ByVal listviewchecked As Boolean)


    End Sub

    Private Sub lbltit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbltit.Click

    End Sub

    Private Sub txtfilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.TextChanged
        ShowHideFiles()
    End Sub

    Private Sub chkdir_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdir.CheckedChanged
        ShowHideFiles()

    End Sub

    ''' <summary>
    ''' Copies the selected row into the name box. Rows selected by the sort in getFiles, an empty
    ''' selection and the ".." row are ignored.
    ''' </summary>
    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        Dim dirx As String
        Dim fn As String
        Dim filename_only As String
        Dim ext As String

        Dim rw As Xceed.Grid.DataRow


        On Error GoTo err_handler
        If doing_filter Then Exit Sub
        rw = xg.CurrentRow
        If rw Is Nothing Then Exit Sub
        If rw.Equals(dirup_row) Then Exit Sub
        SetFileMenuItems((Not (rw.Tag = "d")))

        ' A directory row cannot have its read-only state toggled and becomes the target of rename
        ' and delete.
        If rw.Tag = "d" Then
            chkro.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkro.Enabled = False
            selected_dirname = rw.Cells(0).Tag

        Else
            selected_dirname = ""

            dirx = rw.Cells(0).Tag


            filename_only = file_fname(dirx)
            If chksub.Checked Then
                fn = dirx
            Else
                ext = file_ext(filename_only).ToLower
                With cmbpatt
                    ' The extension is hidden only when it matches the pattern and the pattern is
                    ' not "*.*", mirroring what txtfname_TextChanged adds back.
                    If ext = file_ext(cmbpatt.Text).ToLower And cmbpatt.Text <> "*.*" Then
                        fn = file_name(filename_only)

                    Else
                        fn = filename_only


                    End If
                End With

            End If
            txtfname.Text = fn
            ' Setting Text has already fired txtfname_TextChanged, which rebuilt Tag from fdir;
            ' this puts back the row's real path, which can differ in subfolder searches.
            txtfname.Tag = dirx

        End If

        Exit Sub
err_handler:

    End Sub

    ''' <summary>
    ''' Double-clicking a directory row (including "..") navigates into it; double-clicking a file
    ''' row behaves like OK.
    ''' </summary>
    Private Sub xg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xg.MouseDoubleClick
        Dim rw As Xceed.Grid.DataRow
        Try
            rw = xg.CurrentRow
            If rw Is Nothing Then Exit Sub
            rw = xg.CurrentRow
            If rw Is Nothing Then Exit Sub
            If rw.Tag = "d" Then
                fdir = (rw.Cells(0).Tag)
                If smode = "R" Then clearfile()
                getFiles((fdir), False, True)
                ShowHideFiles()
            Else
                comok_Click(Nothing, Nothing)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Counts the selected file rows, ignoring directories. More than one switches the status text
    ''' and the yellow selection colours; exactly one shows its path.
    ''' </summary>
    Private Sub xg_SelectedRowsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xg.SelectedRowsChanged
        Dim cnt As Integer
        Dim rw As Xceed.Grid.DataRow = Nothing
        Dim s As String = ""
        cnt = 0
        For Each rwx As Xceed.Grid.DataRow In xg.SelectedRows
            If Not (rwx.Tag = "d") Then rw = rwx : cnt = cnt + 1

        Next
        If cnt > 1 Then
            s = "s"
            statmsg.Text = format_word("file", cnt, False) & " selected"
        Else
            If cnt = 1 And Not (rw Is Nothing) Then statmsg.Text = rw.Cells(0).Tag

        End If
        SetSelectionColours(cnt > 1)
    End Sub

    Private Sub chkrecent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkrecent.CheckedChanged
        ShowHideFiles()

    End Sub
    ''' <summary>
    ''' Counts the visible rows. Directory rows count only when Cells(1).Tag holds a date, which
    ''' leaves out the ".." row. The directory part of the message is dropped when none are visible.
    ''' </summary>
    Private Sub FileCountsMessage()
        Dim numfiles As Integer
        Dim numfolders As Integer
        Dim rw As Xceed.Grid.DataRow
        For Each rw In xg.DataRows
            If rw.Visible Then
                If rw.Tag = "d" Then
                    If Not (rw.Cells(1).Tag Is Nothing) Then numfolders = numfolders + 1
                Else
                    numfiles = numfiles + 1
                End If
            End If

        Next


        statmsg.Text = (format_word("file", numfiles, False)) & IIf(numfolders > 0, (" and " & format_word("directory", numfolders, False)), "") & " displayed"

    End Sub
    ''' <summary>
    ''' Reloads only when the picker returns a directory that differs from the current one.
    ''' </summary>
    Private Sub btndir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndir.Click
        Dim res As String
        res = get_directory("Select Directory", fdir, True)
        If res = "" Or res = fdir Then
        Else
            clearfile()
            getFiles(res)
        End If

    End Sub
    ''' <summary>
    ''' Configures the columns, the date and size formats, the selection mode and the saved widths;
    ''' it must run before getFiles adds rows.
    ''' </summary>
    Public Sub setup_grid()
        Dim ds As New System.Globalization.DateTimeFormatInfo
        Dim w1, w2 As Integer
        Dim col As Collection
        Try

            grid_setup_xg(xg, True, True, "DB1")

            grid_setcols_xg(xg, "Name,Modified,Size,Directory", "150,130,80,150", False, "s,d,n,s", "t,t,t,f", "t,t,t,t", True, "", False, "")

            With xg
                .Trimming = Drawing.StringTrimming.EllipsisCharacter
                .Columns(1).FormatSpecifier = "d"
                .Columns(1).FormatProvider = ds
                ' DateTimeFormatInfo is a reference type, so setting the pattern after assigning
                ' ds to the column still takes effect for the "d" specifier.
                ds.ShortDatePattern = "yyyy-MM-dd (hh:mm)"
                .Columns(2).FormatSpecifier = "###,###,###,###,###,##0"

                .Columns(1).SortDirection = Xceed.Grid.SortDirection.Descending
                If allow_multiselect Then
                    .SelectionMode = SelectionMode.MultiExtended

                End If
                .OverrideUIStyle = True

            End With
            ' highlighted starts True so that the following call with False is not skipped and the
            ' single-select colours are applied.
            highlighted = True
            SetSelectionColours(False)
            GridSetHotStyle(xg)


            ' Restores the widths saved on close. The collection is 1-based and the columns
            ' 0-based, so entry 1 sets column 0; only numbers from 21 to 499 for existing columns
            ' are applied.
            col = splitup_line_coll(Get_Setting("Screen Positions V9", "OpenSaveColWidths", "", False, False), ",", True, False, False, "", False, False, False, False)
            For w1 = 1 To col.Count

                If IsNumeric(col(w1)) Then
                    w2 = CInt(col(w1))
                    If w2 > 20 And w2 < 500 And w1 <= xg.Columns.Count Then
                        xg.Columns(w1 - 1).Width = w2

                    End If
                End If

            Next

        Catch ex As Exception
            err_msg_simple("OpenSave>setup_grid", ex, "")
        End Try


    End Sub
    ''' <summary>
    ''' Reapplies the text filter through do_filter_xg, then hides directory rows when chkdir is
    ''' checked and rows older than seven days when chkrecent is checked. The current selection is
    ''' cleared first.
    ''' </summary>
    Private Sub ShowHideFiles()
        Dim str As String
        Try

            clearfile()
            xg.CurrentRow = Nothing
            str = txtfilter.Text

            ' hide folders option
            do_filter_xg(str, xg, statmsg, 0, 0, "file", -1)
            ' The ".." row follows only the folder checkbox, after the text filter has been
            ' applied.
            If Not (dirup_row Is Nothing) Then dirup_row.Visible = (chkdir.Checked = False)
            For Each rw As Xceed.Grid.DataRow In xg.DataRows

                If rw.Tag = "d" Then
                    If chkdir.Checked Then rw.Visible = False
                End If

                If chkrecent.Checked Then
                    If Not (rw.Cells(1).Tag Is Nothing) Then
                        Dim dt As Date = rw.Cells(1).Tag
                        ' The age is counted in whole days: a row modified eight days ago is
                        ' hidden, while one modified seven days ago stays. Rows without a date in
                        ' Cells(1).Tag, such as "..", are never hidden by this test.
                        If DateDiff(DateInterval.Day, dt, Now()) > 7 Then
                            rw.Visible = False
                        End If
                    End If
                End If

            Next
            If Not (dirup_row Is Nothing) Then
                If dirup_row.Visible = True Then dirup_row.BringIntoView()
            End If
            FileCountsMessage()
            ' Scrolls the first visible row into view, unless directory rows are hidden.
            If chkdir.Checked = False Then
                For Each rw As Xceed.Grid.DataRow In xg.DataRows
                    If rw.Visible = True Then
                        rw.BringIntoView()
                        Exit For
                    End If
                Next
            End If

            Exit Sub
        Catch ex As Exception

        End Try


    End Sub
    Private Sub chksub_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksub.CheckedChanged
        ' Switching subfolder search changes which files exist, so a rescan is forced. The new
        ' rows lose earlier filtering, which is reapplied only when a filter is active.
        getFiles(fdir, True)
        If chkrecent.Checked = True Or (txtfilter.Text <> "") Then
            ShowHideFiles()
        End If
    End Sub

    ''' <summary>
    ''' Builds a full path from a bare name. An empty name gives "", and a drive-qualified name is
    ''' returned unchanged. Otherwise the pattern's extension is appended if it is missing (compared
    ''' case-insensitively) and fdir is prefixed; for example, "report" under "*.txt" in C:\q\ gives
    ''' C:\q\report.txt.
    ''' </summary>
    Public Function getfilename(ByVal fname As String) As String

        Dim ext As String
        If fname = "" Then
            getfilename = ""
        ElseIf Mid(fname, 2, 1) = ":" Then
            getfilename = fname
        Else
            If Not (cmbpatt.Text = "*.*") Then
                ext = "." & text_after(cmbpatt.Text, ".")
                If Not fname.ToLower.EndsWith(ext.ToLower) Then
                    fname = fname & ext
                End If
            End If

            If Strings.Right(fdir, 1) = "\" Then
                getfilename = fdir & fname
            Else
                getfilename = fdir & "\" & fname

            End If


        End If


    End Function
    ''' <summary>
    ''' Deletes the selected directory, the single selected file or every selected file row after
    ''' confirmation. Grid rows are removed only after the loop, so SelectedRows is not changed
    ''' while it is being walked.
    ''' </summary>
    Private Sub delete_files()
        Dim fn, fn_full As String
        Dim dlist As Collection
        Dim continue_deleting As Boolean
        Try
            dlist = New Collection

            fn = txtfname.Text
            fn_full = txtfname.Tag
            If selected_dirname <> "" Then
                Delete_Directory(selected_dirname)
                Exit Sub
            End If
            If Len(fn) = 0 Then
                Exit Sub
            End If
            If xg.SelectedRows.Count = 0 Then
                ' no file selected
                Exit Sub
            End If
            If xg.SelectedRows.Count = 1 Then

                If MsgBox("Delete file " & fn & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
                If DeleteFile(fn_full, False) Then
                    dlist.Add(xg.SelectedRows(0))
                End If
            Else
                If MsgBox("Delete these " & xg.SelectedRows.Count & " files?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
                Dim deleted As Boolean
                Dim ts As Short
                Dim fn_row As String
                Dim rw As Xceed.Grid.DataRow
                For Each rw In xg.SelectedRows
                    ts = ts + 1
                    If rw.Tag <> "d" Then
                        fn_row = rw.Cells(0).Tag
                        ' The continue prompt is offered for every file except the last selected
                        ' row. For example, with three rows, a failure on the first or second asks
                        ' whether to go on, and a failure on the third only reports it.
                        deleted = DeleteFile(fn_row, (ts < xg.SelectedRows.Count), continue_deleting)


                        If deleted Then
                            dlist.Add(rw)
                        End If
                        If Not continue_deleting Then
                            Exit For
                        End If
                    End If

                Next

            End If ' else multi selected items

            ' reload file preview if its a text file 
            preview_file(fn_full)
            clearfile()
            For Each rwx As Xceed.Grid.DataRow In dlist
                xg.DataRows.Remove(rwx)
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Asks first, then counts the contents and asks again if the directory is not empty. The
    ''' directory and its contents are removed, and the list is force-reloaded.
    ''' </summary>
    Private Sub Delete_Directory(ByVal dirname As String)
        Dim nfiles As Short
        Dim ndirs As Short
        Try
            Dim d As String
            If MsgBox("Delete directory " & dirname & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            d = "*.*"
            nfiles = GetFilesInDir(dirname, d).Count


            ndirs = GetDirectoriesInDir(dirname).Count
            d = ""

            If nfiles > 0 Then
                d = format_word("file", nfiles, False)
            End If
            If ndirs > 0 Then
                ' For example, two files and one subdirectory give a message built from both
                ' format_word results joined with " and ".
                d = concat(d, format_word("sub-directory", ndirs, False), " and ")
            End If
            If d <> "" Then
                If MsgBox("Directory " & dirname & " has " & d & ". Still want to delete?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            End If

            DeleteDirectory(dirname, True)
            getFiles(fdir, True, True)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Renames the selected directory, the single selected file or all selected file rows through
    ''' the dbarename dialog, which reads and writes dbarename_file. The grid rows are then updated
    ''' in place instead of rescanning.
    ''' </summary>
    Private Sub rename_files()
        Dim fn, fn_full, node As String
        Dim filename_full, extension As String
        Dim dirx As String
        Dim fn_new As String
        Dim dlist As New Collection
        Dim success, any_renamed As Boolean
        Dim rw As Xceed.Grid.DataRow
        Dim cnt As Integer
        Dim filelist As String
        Dim rc As rowclass

        Try
            fn = txtfname.Text
            fn_full = txtfname.Tag
            If selected_dirname <> "" Then
                rename_directory(selected_dirname)
                Exit Sub
            End If
            If Len(fn) = 0 Then
                Exit Sub
            End If
            If xg.SelectedRows.Count = 0 Then
                ' no file selected
                Exit Sub
            End If
            If xg.SelectedRows.Count = 1 Then
                If Len(fn) = 0 Then Exit Sub
                dbarename_file = file_fname(fn)
                dbarename.ShowDialog()

                If dbarename_file <> fn And dbarename_file <> "" Then
                    ' The new name keeps the original directory and extension; only the base name
                    ' entered in the dialog changes.
                    filename_full = file_dir(fn_full) & dbarename_file & "." & file_ext(fn_full)
                    If RenameFile(fn_full, filename_full, False, success) Then
                        rw = xg.SelectedRows.Item(0)
                        dlist.Add(New rowclass(rw, fn_full, filename_full))
                        txtfname.Text = dbarename_file
                        txtfname.Tag = filename_full
                        any_renamed = True
                    End If
                End If

            Else
                ' Multi-file rename passes a placeholder pattern to the dialog. If it comes back
                ' unchanged, nothing is renamed.
                filename_full = "<name>"

                dbarename_file = filename_full
                dbarename.ShowDialog()
                If dbarename_file <> filename_full Then
                    ' rename multiple files
                    dlist = New Collection
                    filelist = "Files will be renamed to:"
                    cnt = 0
                    For Each rw In xg.SelectedRows


                        cnt = cnt + 1

                        If rw.Tag <> "d" Then
                            node = rw.Cells(0).Tag
                            dirx = file_dir(node)
                            filename_full = file_fname(node)
                            fn_new = file_name(filename_full)
                            extension = file_ext(node)
                            ' Each new name comes from load_replace_mask, applied to the entered
                            ' pattern with the file's base name; the original extension is kept.
                            filename_full = dirx & load_replace_mask(dbarename_file, "", fn_new) & "." & extension
                            ' The confirmation lists at most nine new names and adds a note at the
                            ' tenth. cnt also counts directory rows, which are not renamed.
                            If cnt < 10 Then
                                filelist = filelist & vbCrLf & filename_full
                            End If
                            If cnt = 10 Then
                                filelist = filelist & vbCrLf & "(others not shown)"
                            End If
                            dlist.Add(New rowclass(rw, node, filename_full))
                        End If
                    Next

                    If MsgBox(filelist & vbCrLf & vbCrLf & "Proceeed with rename?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        cnt = 0
                        For Each rc In dlist
                            cnt = cnt + 1
                            ' The continue prompt is offered except on the last pair. Answering No
                            ' stops the loop, and a failed pair is blanked so the grid update
                            ' skips it.
                            If RenameFile(rc.s1, rc.s2, cnt < dlist.Count, success) Then
                                any_renamed = True
                                clearfile()
                            Else
                                rc.s2 = ""
                            End If
                            If Not success Then Exit For
                        Next

                    End If
                End If


            End If ' else multi selected items
            ' Only rows whose rename succeeded get their new name and path. The multi-selection is
            ' cleared afterwards.
            If any_renamed Then
                For Each rc In dlist
                    If rc.s2 <> "" Then
                        rc.dr.Cells(0).Value = "    " & file_fname(rc.s2)
                        rc.dr.Cells(0).Tag = rc.s2
                    End If
                Next
                ' unselect any multiple rows
                If xg.SelectedRows.Count > 1 Then xg.SelectedRows.Clear()

            End If

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' The new path is the parent directory plus the entered name. The list is reloaded with a
    ''' forced scan whether or not the rename succeeded.
    ''' </summary>
    Private Sub rename_directory(ByVal dirname As String)

        Dim filename_full As String
        Dim fn As String
        Dim success As Boolean

        Try
            fn = file_fname(dirname)
            If Len(fn) = 0 Then
                Exit Sub

            End If

            dbarename_file = fn
            dbarename.ShowDialog()

            If dbarename_file <> fn And dbarename_file <> "" Then
                filename_full = file_dir(dirname) & dbarename_file
                RenameFile(dirname, filename_full, False, success)
                getFiles(fdir, True, True)
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub txtsearch_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsearch.Enter
        ' While the search box has focus, Enter runs the search instead of OK.
        AcceptButton = btnsearch
    End Sub
    Private Sub txtsearch_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsearch.Leave
        AcceptButton = comok
    End Sub
    ''' <summary>
    ''' A failure reports the reason. With prompt_to_continue, answering No sets continue_deleting
    ''' to False; in every other case it ends True.
    ''' </summary>
    Private Function DeleteFile(ByVal filename As String, ByVal prompt_to_continue As Boolean, Optional ByRef continue_deleting As Boolean = False) As Boolean
        Try
            FileSystem.Kill(filename)
            continue_deleting = True
            Return True

        Catch ex As Exception
            continue_deleting = True
            Dim err_msg As String = "Unable to delete " & filename & " for reason " & ex.Message
            If prompt_to_continue Then
                If MsgBox(err_msg & vbNewLine & vbNewLine & "Continue deleting files?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then continue_deleting = False
            Else
                MsgBox(err_msg)
            End If
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Same pattern as DeleteFile: continue_renaming ends False only when the user answers No to
    ''' the continue prompt.
    ''' </summary>
    Private Function RenameFile(ByVal oldname As String, ByVal newname As String, ByVal prompt_to_continue As Boolean, Optional ByRef continue_renaming As Boolean = False) As Boolean
        Try
            FileSystem.Rename(oldname, newname)
            continue_renaming = True
            Return True
        Catch ex As Exception
            continue_renaming = True
            Dim err_msg As String = "Unable to rename " & oldname & " to " & newname & " for reason " & ex.Message
            If prompt_to_continue Then
                If MsgBox(err_msg & vbNewLine & vbNewLine & "Continue renaming files?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then continue_renaming = False
            Else
                MsgBox(err_msg)
            End If
            Return False

        End Try


    End Function

    ''' <summary>
    ''' Yellow on black marks a multi-file selection; transparent with blue text marks a single
    ''' selection. Nothing is changed when the scheme is already active.
    ''' </summary>
    Private Sub SetSelectionColours(ByVal highlight As Boolean)
        If highlighted = highlight Then
            Exit Sub
        End If
        If highlight Then
            xg.InactiveSelectionBackColor = Color.Yellow
            xg.SelectionBackColor = Color.Yellow
            xg.InactiveSelectionForeColor = Color.Black
            xg.SelectionForeColor = Color.Black

        Else
            xg.InactiveSelectionBackColor = Color.Transparent
            xg.SelectionBackColor = Color.Transparent

            xg.InactiveSelectionForeColor = Color.Blue

            xg.SelectionForeColor = Color.Blue
        End If
        highlighted = highlight
    End Sub

    Private Sub btnup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnup.Click
        ' Goes up from the path in the directory box, not from fdir, so a path that was typed but
        ' not yet loaded is honoured.
        fdir = txtdirname.Text
        fdir = parent_dir(fdir)
        If smode = "R" Then clearfile()
        getFiles((fdir))
        ShowHideFiles()
    End Sub

    Private Sub xg_SortedColumnsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xg.SortedColumnsChanged

    End Sub

   
End Class
