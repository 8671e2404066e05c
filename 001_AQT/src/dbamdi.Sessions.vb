Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility
Imports System.Threading
Imports Syncfusion.Windows.Forms.Tools
Imports Xceed.Grid
Imports Syncfusion.ComponentModel
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Edit

Partial Friend Class dbamdi
    Inherits System.Windows.Forms.Form

    Public Sub SaveSession(Optional ByVal def As Boolean = False)
        Try
            Dim ss, sessdir As String
            sessdir = opt.defdir.value & "\Sessions"
            If Not Directory.Exists(sessdir) Then Create_Dir_If_Doesnt_Exist(sessdir)
            If def = True Then 'dont ask name if default session
                ss = sessdir & "\" & "aqtDefault.aqt"
                SaveSessionToFiles(ss, sessdir)
            Else
                dlgSave.InitialDirectory = sessdir
                dlgSave.DefaultExt = ".aqt"
                dlgSave.Filter = "AQT (*.aqt)|*.aqt"
                dlgSave.AddExtension = True
                If dlgSave.ShowDialog = DialogResult.OK Then
                    ss = dlgSave.FileName
                    SaveSessionToFiles(ss, Path.GetDirectoryName(ss))
                End If
            End If
        Catch ex As Exception
            err_msg_simple("dbamdi > menSaveSession_Click: ", ex.Message, "")
        End Try
    End Sub

    Sub OpenSession(Optional ByVal def As Boolean = False)
        'get all lines from session file, stop at blank
        'get the first line - read file types upto ",". Determine the file type. call functions to parse the right info. 
        Try
            Dim ss As Collection
            Dim sessvalues(100) As String
            Dim ssFile As String
            Dim i As Int16
            Dim sessdir, dir As String
            ss = New Collection
            sessdir = opt.defdir.value & "\Sessions"
            If Not Directory.Exists(sessdir) Then Create_Dir_If_Doesnt_Exist(sessdir)
            If def = False Then
                dlgOpen.InitialDirectory = sessdir
                dlgOpen.DefaultExt = ".aqt"
                dlgOpen.Filter = "AQT (*.aqt)|*.aqt"
                dlgOpen.AddExtension = True
                If dlgOpen.ShowDialog = DialogResult.OK Then
                    ' Keeps the trailing backslash, e.g. "C:\S\w.aqt" gives "C:\S\", so sql and
                    ' data file names can be appended directly.
                    dir = file_dir(dlgOpen.FileName)
                    ssFile = dlgOpen.FileName
                Else
                    Exit Sub
                End If
            Else
                dir = sessdir & "\"
                ssFile = sessdir & "\" & "aqtDefault.aqt"
            End If
            Dim f As Form
            ' Close all GUIs
            For Each f In MdiChildren
                ' Every open child window is closed before the file is read, even if the file then
                ' fails to load.
                CloseForm(f)
            Next
            ' Now try to open the session defined by the file ssFile
            ss = read_file_lines(ssFile)
            Dim s As String
            For Each s In ss
                splitup_line_simple_net(s, ",", 100, sessvalues, True, False, False, False, "", False, False)
                'Remove any quotes round values from the file
                For i = 0 To 100
                    sessvalues(i) = removechar(sessvalues(i), """", False)
                Next
                ' Lines whose first field is not one of these four are skipped without a message.
                Select Case sessvalues(0)
                    Case "db"
                        OpenSessionDB(sessvalues)
                    Case "sql"
                        OpenSessionSQL(sessvalues, dir)
                    Case "qb"
                        OpenSessionQB(sessvalues)
                    Case "data"
                        OpenSessionData(sessvalues, dir)
                End Select
            Next
        Catch ex As Exception
            err_msg_simple("dbamid > OpenToolStripMenuItem_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub SaveSessionToFiles(ByVal fileName As String, ByVal sessdir As String)
        'Save current session to files, to allow open session to reopen last session

        Dim sf As StreamWriter = Nothing
        Try
            Dim fn As String
            ' For "C:\Data\Sessions\Work.aqt" (or a path with /) this takes "Work.aqt"; the two Replace
            ' calls below reduce it to "Work", the stem for every companion file name.
            fn = file_fname(fileName)
            Dim af As AQTDatabase
            Dim myform As Form
            Dim fd As String
            'fn1 base file name ie is not edited
            Dim fg As Int16 = 0
            Dim fq As Int16 = 0
            Dim fs As Int16 = 0
            Dim fdata As Int16 = 0
            Dim datafile, datalayoutfile, sqlfile, sqlbasename, sqlgridfilepath, sqlgridfile As String
            Dim savestyle, tvfilename, dbgridfilename As String
            savestyle = ""
            fn = fn.Replace(".aqt", "")
            fn = fn.Replace("\", "")
            ' False overwrites an existing session file of the same name.
            sf = My.Computer.FileSystem.OpenTextFileWriter(fileName, False)
            For Each myform In New ArrayList(My.Application.OpenForms) ' a copy: a message box shown while saving joins OpenForms
                ' write everything to sessopenfile
                'for each type of form - write to the file
                'db, <connectstring quoted for security>, db name, treeview & grid file in quotes <dbname_db1t.txt> <dbname_db1g.txt>
                If myform.Name = "dbatab" Then
                    ' Per-type counters give each form of that type its own file number, 1, 2, 3
                    ' in OpenForms order.
                    fg += 1
                    ''''''''' Save Database Info
                    Dim tabform As dbatab = myform
                    af = tabform.db
                    tvfilename = sessdir & "\" & fn & "_db" & fg.ToString & "t.txt"
                    dbgridfilename = sessdir & "\" & fn & "_db" & fg.ToString & "g.txt"
                    SaveSessionDB(tabform, tvfilename, dbgridfilename)
                    Dim codedConnectstring As String
                    codedConnectstring = af.dbobj.ConnectString
                    'encode userid and pwd if necessary
                    'user id start at character PWD+4, finish at next semicolon
                    Dim idstart, idend As Int32
                    Dim id, idenc As String
                    ' The +4 skips "PWD" and the one character after it. For "UID=u;PWD=abc;"
                    ' LastIndexOf gives 6, so idstart is 10 and the value read up to the next
                    ' semicolon is "abc".
                    idstart = codedConnectstring.LastIndexOf("PWD") + 4
                    If idstart > 3 Then
                        ' The password must be followed by a semicolon. Without one the length
                        ' goes negative, Substring throws, and the catch ends the save with the
                        ' remaining forms not written.
                        idend = codedConnectstring.IndexOf(";", idstart)
                        id = codedConnectstring.Substring(idstart, idend - idstart)
                        idenc = do_enc(id, 1)
                        codedConnectstring = codedConnectstring.Remove(idstart, idend - idstart)
                        codedConnectstring = codedConnectstring.Insert(idstart, idenc)
                    Else 'no password
                        codedConnectstring = ""
                    End If
                    ' Quote characters are stripped from every field on open, so a value that
                    ' itself holds a quote is read back without it.
                    sf.WriteLine("db,""" & codedConnectstring & """," & enquote(af.basename, ",", """", """") & "," & enquote(tvfilename, ",", """", """") & "," & enquote(dbgridfilename, ",", """", """"))
                    '' End saving databases
                    'sql form
                ElseIf myform.Name = "dbasql" Then
                    Dim om As dbasql = myform
                    fs += 1
                    sqlfile = fn & "_sql" & fs.ToString & "t.txt"
                    sqlbasename = fn & "_sql_g"  'append id 1st sql grid
                    sqlgridfile = sessdir & "\" & sqlfile
                    sqlgridfilepath = sessdir & "\"
                    af = om.db
                    ' Field order is db name, text file, grid base name, queryname, querytime,
                    ' listboxpos, showdata, tab count. OpenSessionSQL reads them by these
                    ' positions, and the tab count tells it how many grid files to read.
                    sf.WriteLine("sql," & af.Name & "," & enquote(sqlfile, ",", """", """") & "," & enquote(sqlbasename, ",", """", """") & "," & enquote(om.queryname, ",", """", """") & "," & enquote(om.querytime, ",", """", """") & "," & om.listboxpos.ToString & "," & om.showdata.ToString & "," & om.tcgrid.TabPages.Count.ToString)
                    SaveSessionSQL(om, sqlgridfile, sqlgridfilepath, sqlbasename)
                    ' End saving sql  
                    'QB form
                ElseIf myform.Name = "dbagui" Then
                    Dim g As dbagui = myform
                    fq += 1
                    'filename for the sql in the qb
                    fd = fn & "_qb" & fq.ToString & ".txt"
                    datalayoutfile = sessdir & "\" & fd
                    ' The layout file goes out as a full sessdir path, so OpenSessionQB reads it
                    ' without adding the session folder.
                    sf.WriteLine("qb," & g.db.Name & "," & datalayoutfile & "," & g.queryname & "," & g.querytime)
                    SaveSessionQB(myform, datalayoutfile)
                ElseIf myform.Name = "dbadata" Then
                    Dim k As dbadata = myform
                    fdata += 1
                    datafile = fn & "_data" & fdata.ToString & ".txt"
                    ' Only the relative name goes into the session file; OpenSession puts the
                    ' session file's folder in front of it.
                    sf.WriteLine("data," & datafile)
                    datafile = sessdir & "\" & datafile
                    datalayoutfile = sessdir & "\" & fn & "_data" & fdata.ToString & "_layout.txt"

                    ' Write layout information
                    Dim state As String
                    ' The form's own stylesheet wins; otherwise the default stylesheet option is
                    ' used if it is set.
                    If CType(myform, dbadata).stylesheet = "" Then
                        ' If stylesheet not defined for this form, use default
                        If opt.stylesheet_name.value <> "" Then savestyle = opt.stylesheet_name.value
                    Else
                        savestyle = CType(myform, dbadata).stylesheet
                    End If
                    state = grid_save_state_net(k.xgData, k.groupcals, k.groupcalsTxtRow, k.groupcalsText, _
                        savestyle, k.GroupByRow1.Visible, k.xgData.RowSelectorPane.Visible, Not k.grid_varh, _
                        k.groupcalsShowWhenCollapsed, k.cellhighlights, k.cellhighlight_onlyshow)
                    ' The layout file is written before grid_write, which is also given its path.
                    save_file(datalayoutfile, state, False, True, False, False, False, False)

                    ' Write data 
                    k.grid_write(k.db, k.dbadata_dbname, k.xgData, datafile, datalayoutfile)
                End If
            Next
            ' The writer is closed here after all forms are written, so the session file is
            ' complete only when the loop finishes.
            sf.Close()
        Catch ex As Exception
            If sf IsNot Nothing Then sf.Close()
            err_msg_simple("dbamdi > SaveSession: ", ex.Message, "")
        End Try

    End Sub

    Private Sub SaveSessionDB(ByVal f As dbatab, ByVal TVfilename As String, ByVal DBGridFileName As String)
        Try
            Dim sqlgridfile As StreamWriter
            Dim tvfile As StreamWriter
            tvfile = My.Computer.FileSystem.OpenTextFileWriter(TVfilename, False)
            tv_export(f.tv.Nodes(0), tvfile)
            tvfile.Close()
            sqlgridfile = My.Computer.FileSystem.OpenTextFileWriter(DBGridFileName, False)
            sqlgridfile.WriteLine(grid_export(f.getxgtab, ";", vbCrLf, True))
            sqlgridfile.Close()
        Catch ex As Exception
            err_msg_simple("dbamdi > SaveSessionDB: ", ex.Message, "")
        End Try
    End Sub

    Private Sub SaveSessionSQL(ByVal f As dbasql, ByVal SQLtxtFileName As String, ByVal SqlGridFilePath As String, ByVal SQLGridName As String)
        ' f = dbasql
        'Save sql text and sql results
        Try
            Dim thissqlgrid As StreamWriter
            Dim sqlfile As StreamWriter
            Dim sqlline As String
            'Save the current content of the SQL window
            Dim fileName As String
            sqlfile = My.Computer.FileSystem.OpenTextFileWriter(SQLtxtFileName, False)
            For Each sqlline In f.ec.Lines
                sqlfile.WriteLine(sqlline)
            Next
            sqlfile.Close()

            Dim i As Int32 = 1
            Dim sg As TabPage
            For Each sg In f.tcgrid.TabPages
                ' Grid files are numbered from 1 in tab order, e.g. sessdir\Work_sql_g1.txt.
                ' OpenSessionSQL rebuilds the name the same way.
                fileName = SqlGridFilePath & SQLGridName & i.ToString & ".txt"
                thissqlgrid = My.Computer.FileSystem.OpenTextFileWriter(fileName, False)
                ' Each tab's Tag must hold its grid; OpenSessionSQL sets it when it rebuilds the
                ' tabs.
                thissqlgrid.WriteLine(grid_export(CType(sg.Tag, Xceed.Grid.GridControl), ";", vbCrLf, True))

                thissqlgrid.Close()
                i += 1
            Next

        Catch ex As Exception
            err_msg_simple("dbamdi > SaveSessionSQL: ", ex.Message, "")
        End Try
    End Sub

    Private Sub SaveSessionQB(ByVal f As Form, ByVal QBtxtFileName As String)
        'Save Query Builder SQL text 
        Try
            Dim sqlline As String
            'Save the current content of the SQL window
            Dim sqlfile As StreamWriter
            sqlfile = My.Computer.FileSystem.OpenTextFileWriter(QBtxtFileName, False)
            For Each sqlline In CType(f, dbagui).txtsql.Lines()
                sqlfile.WriteLine(sqlline)
            Next
            sqlfile.Close()
        Catch ex As Exception
            err_msg_simple("dbamdi > SaveSessionQB: ", ex.Message, "")
        End Try
    End Sub

    Private Sub OpenSessionData(ByVal sessvalues() As String, ByVal userSessDir As String)
        Try
            show_saved_results(userSessDir & sessvalues(1), True)
        Catch ex As Exception
            err_msg_simple("dbamdi > OpenSession: ", ex.Message, "")
        End Try
    End Sub

    Private Sub OpenSessionDB(ByVal sessvalues() As String)
        Try
            Dim s As String
            Dim idstart, idend As Int32
            Dim id, idenc As String
            Dim rval As String
            ' Cleared so that, if do_connect leaves no new tab, the tree import below is skipped.
            ' Otherwise a tab from an earlier entry could receive this tree.
            newtab = Nothing
            s = sessvalues(1)
            idstart = s.LastIndexOf("PWD") + 4
            If idstart > 3 Then
                'remove any encoding of PWD in connectstring
                idend = s.IndexOf(";", idstart)
                id = s.Substring(idstart, idend - idstart)
                idenc = do_dec(id)
                s = s.Remove(idstart, idend - idstart)
                s = s.Insert(idstart, idenc)
            Else
                s = "" 'remove any pwd
            End If
            'want to open databases even though they have no password
            ''''''''' Open Database 
            rval = do_connect(s, sessvalues(2), "", "", "", 0, Nothing, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
            If newtab Is Nothing Then
                Exit Sub
            End If
            tv_import(newtab.tv, sessvalues(3))
        Catch ex As Exception
            err_msg_simple("dbamdi > OpenSessionDB: ", ex.Message, "")
        End Try
    End Sub

    Private Sub OpenSessionSQL(ByVal sessvalues() As String, ByVal userSessDir As String)
        'sql,<db name>,<content file>,<results file basename>
        Try
            Dim sn, sql, thissql As String
            Dim x As AQTDatabase
            Dim basename As String
            Dim f As dbasql
            Dim gr As aqtsqlgridinfo
            Dim x1 As Int16
            Dim g As Xceed.Grid.GridControl
            Dim b As Boolean
            Dim timestamp As String
            Dim sqlgridnum As Int32
            basename = sessvalues(1)
            thissql = userSessDir & sessvalues(2)
            timestamp = sessvalues(4)
            sql = sessvalues(5)
            sn = userSessDir & sessvalues(3)
            ' Val gives 0 for a non-numeric field instead of throwing.
            x1 = Val(sessvalues(6))
            b = is_yes(sessvalues(7))
            ' A missing or non-numeric tab count throws here, and no SQL form is opened for this
            ' line.
            sqlgridnum = Int32.Parse(sessvalues(8)) 'Get the number of SQL Grid tab.
            x = Databases.GetDBWithName(basename)
            ''''''' SQL Query
            'create and setup the sql form
            Dim thisfileContents As String
            thisfileContents = ModFile.read_file(thissql, 0, False, True, False, True, True, "")

            ' The rebuilt pages are indexed by i - 1, which relies on the form starting with no
            ' result tabs.
            f = getsqlform(False, True)
            f.setvars(thisfileContents, x, "", "", " ", timestamp, sql, False, True, False, x1, b, True)
            ' The SQL text is loaded before the form is shown.
            f.ed_goto_end()
            f.Show()
            ''''''''' SQL Result
            For i As Integer = 1 To sqlgridnum
                If sn <> "" Then
                    Dim sqlgridresults As String = sn & i.ToString & ".txt" 'Concatenate basename with the file number.
                    thissql = ModFile.read_file(sqlgridresults, 0, False, True, False, True, True, "")
                    f.tcgrid.TabPages.Add("test")
                    g = New Xceed.Grid.GridControl
                    g.Dock = DockStyle.Fill
                    gr = New aqtsqlgridinfo
                    gr.grdsel = New GridSelection(False)
                    g.Tag = gr
                    g.Name = "xgsql" & i.ToString
                    ' The Tag is set so a later save can find the grid through the tab.
                    f.tcgrid.TabPages(i - 1).Tag = g
                    f.tcgrid.TabPages(i - 1).Controls.Add(g)
                    'an XceedGrid is added to the ".Controls". So only Controls(0) is valid. dgtab.Controls("xgsql") 'Will not work.
                    grid_import(CType(f.tcgrid.TabPages(i - 1).Controls(0), Xceed.Grid.GridControl), Nothing, thissql, ";", vbCrLf, True)
                End If
            Next
        Catch ex As Exception
            err_msg_simple("dbamdi > OpenSessionSQL: ", ex.Message, "")
        End Try
    End Sub

    Private Sub OpenSessionQB(ByVal sessvalues() As String)
        'qb, array of files will be like <dbname_qb1.txt><dbname_qb2.txt> where names are in order opening. 
        ' just open into a new qb form for each file.
        ''''''''' Make + Display QB  - Note no result as it is only the GUI built.
        Try
            Dim Dbname As String
            Dim QBtxt As String
            Dim f As dbagui
            ' This field holds the saved query name; the full path of the query builder text
            ' file is in sessvalues(2) and is used as the file to read.
            Dim QBLastEdit As String = sessvalues(3)
            Dim QBtime As String = sessvalues(4)
            Dbname = sessvalues(1)
            f = getguiform(True, True)
            f.db = Databases.GetDBWithName(Dbname)
            f.queryname = QBLastEdit
            f.querytime = QBtime
            f.query_read_only = False
            f.dbname = Dbname
            'read_file starting at the first line.
            QBtxt = read_file(sessvalues(2), 0, False, True, False, True, True, "")
            'Set v.t. sql text to contents of "QBtxt"
            f.SetSQL(QBtxt)
            f.query_source = "S"  'set source to a session file. (A file other than the user query directory)
            ' Runs after SetSQL so the designer is built from the restored text.
            f.setgui(0)
            f.Show()
        Catch ex As Exception
            err_msg_simple("dbamdi > OpenSessionQB: ", ex.Message, "")
        End Try
    End Sub

    Private Sub mensess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensess.Click
        OpenSession(False)
    End Sub

    Private Sub menrepos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrepos.Click
        ' An error on one window skips that step and the loop carries on with the others.
        On Error Resume Next
        Dim x As Int16 = 0
        Dim f As Form
        For Each f In MdiChildren
            x += 1
            ' Cascades the windows 10 pixels apart, starting at (10,10), and enlarges any window
            ' smaller than 300 x 300.
            f.Top = x * 10
            f.Left = x * 10
            If f.Width < 300 Then f.Width = 300
            If f.Height < 300 Then f.Height = 300
        Next
    End Sub

    Private Sub menwint_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles menwint.DropDownOpening
        Try
            Dim n As Form = ActiveMdiChild
            Dim show As Boolean = False
            If TypeOf n Is dbatab Then
                menrepos.Visible = True
                show = True
            Else
                menrepos.Visible = False
            End If

            If TypeOf n Is dbadata Then
                Dim dbadatalabel As String = ""
                mengoto.Visible = CType(n, dbadata).mengoto_visible(dbadatalabel)
                ' The menu text comes from dbadatalabel after mengoto_visible has been called with
                ' it.
                mengoto.Text = dbadatalabel
                show = True
            Else
                mengoto.Visible = False
            End If

            ' The separator shows only when at least one of the two items above is visible.
            tss3.Visible = show

        Catch ex As Exception
        End Try

    End Sub

    Private Sub mengoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mengoto.Click
        Try
            Dim n As Form = ActiveMdiChild
            If TypeOf n Is dbadata Then
                CType(n, dbadata).mengotosql_click()
            End If
        Catch ex As Exception
            err_msg_simple("dbamdi > mengoto_Click: ", ex.Message, "")
        End Try
    End Sub


    Public Function AreChildrenMaximized() As Boolean
        Return False
    End Function

    Public Sub Unused_SetChildWindowState(ByVal f As Form)
    End Sub

    Public Sub init_windowlist_toolbar()
        ' Add drop down button for windowlist toolbar
        opt_use_xp_toolbar = Get_Setting("Toolbars", "XPStyle", "x", False, False)
        init_ts_simple(ts)
        ' Each call adds another button and attaches handlers again, so this should run once per
        ' toolbar.
        Dim bg As ToolStripDropDownButton = add_toolbar_dropdown(ts, "", "aqt", "", True, 0, "aqt", False)
        bg.Name = "x"
        ' AutoSize is off so the 30 pixel width holds. originalsize is kept at the same 30.
        bg.Width = 30
        bg.AutoSize = False
        bg.ShowDropDownArrow = True
        bg.ImageAlign = ContentAlignment.MiddleLeft
        bg.Alignment = ToolStripItemAlignment.Left
        bg.TextAlign = ContentAlignment.MiddleLeft
        bg.DisplayStyle = ToolStripItemDisplayStyle.Image
        ' The button starts hidden.
        bg.Visible = False
        Dim rb1 As New buttontag(Nothing)
        bg.Tag = rb1
        rb1.textsize = 0
        rb1.originalsize = 30
        AddHandler bg.DropDownItemClicked, AddressOf ts_dropdown_item_clicked
        AddHandler bg.DropDownOpening, AddressOf ts_downdropdown_opening

        set_windowlist_icon()
    End Sub

    Public Sub LoadContactLicenseServerRunThread()
        Try
            Dim t As New System.Threading.Thread(AddressOf ContactLicenseServer)
            ' A background thread does not keep the process alive once the main window closes.
            t.IsBackground = True
            t.Start()
        Catch ex As Exception
            err_msg_simple("LoadContactLicenseServerRunThread", Err.Description, "")
        End Try
    End Sub

End Class
