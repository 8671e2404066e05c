''' <summary>
''' Shows a database group's loaded configuration and writes it back out as a semicolon-delimited
''' config file. load_data fills xgMenu1 from dbgroup.ObjTree and the cmbmenu3 combo from
''' dbgroup.ObjDetails. Picking a menu1 row fills xgMenu2 from the matching object list and selects
''' the matching menu3 set, whose combo change then fills xgMenu3. A row change in any grid puts
''' that row's query number into txtqueryno, whose TextChanged handler looks up the system query and
''' shows its fields and up to 12 columns. The LoadingxgMenu flags mute row-change handling while
''' grids refill, and db and dbgroup must be set before the form loads.
''' </summary>
Friend Class dbaconfig
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Last query number parsed from txtqueryno; txtqueryno_TextChanged sets it.
    ''' </summary>
    Private querynum As Short
    ''' <summary>
    ''' Menu1 entry of the current xgMenu1 row, read from that row's Tag; mensave_Click declares its
    ''' own local of the same name.
    ''' </summary>
    Private objtree As AQTCfgObjTree
    Public dbgroup As AQTDBGroup
    Public db As AQTDatabase
    ''' <summary>
    ''' Raised while the form writes to its own controls, and saved and restored around those
    ''' writes.
    ''' </summary>
    Dim dataload As Boolean
    ''' <summary>
    ''' SQL window that comcopy_Click gets from DBAMDI.getsqlform.
    ''' </summary>
    Dim f As dbasql

    ''' <summary>
    ''' While one of these flags is True, the matching grid's CurrentRowChanged handler returns at
    ''' once, so Clear and AddNew during a refill don't trigger lookups on half-filled rows.
    ''' </summary>
    Private LoadingxgMenu1 As Boolean
    Private LoadingxgMenu2 As Boolean
    Private LoadingxgMenu3 As Boolean

    ''' <summary>
    ''' Rebuilds xgMenu3 from one menu3 detail set and shows the set's object types and flag above
    ''' the grid.
    ''' </summary>
    Private Sub load_menu3_xg(ByRef objdetail As AQTCfjObjDetail)
        Dim objdetailentry As AQTCfgObjDetailEntry
        Dim objtype As String
        Dim i As Short
        Dim row As Xceed.Grid.DataRow
        Try

            ' The grid is cleared before LoadingxgMenu3 is raised; a row change fired here finds
            ' no rows, and xgMenu3_CurrentRowChanged returns on its count check.
            xgMenu3.DataRows.Clear()

            LoadingxgMenu3 = True

            ' Joins up to five object types with commas and stops at the first empty slot; slots
            ' "T","V","" give "T,V".
            objtype = ""
            For i = 1 To 5
                If objdetail.obj_type(i) = "" Then Exit For
                If i > 1 Then
                    objtype = objtype & ","
                End If
                objtype = objtype & objdetail.obj_type(i)
            Next i
            txt3type.Text = objtype
            txt3flag.Text = objdetail.flag

            For Each objdetailentry In objdetail.ObjDetailEntry

                row = xgMenu3.DataRows.AddNew

                CType(row, Xceed.Grid.CellRow).Cells(0).Value = objdetailentry.title
                ' A query or popmenu of 0 shows as a blank cell; query 17 shows as "17".
                CType(row, Xceed.Grid.CellRow).Cells(1).Value = IIf(objdetailentry.query = 0, "", objdetailentry.query.ToString)
                CType(row, Xceed.Grid.CellRow).Cells(2).Value = IIf(objdetailentry.popmenu = 0, "", objdetailentry.popmenu.ToString)
                CType(row, Xceed.Grid.CellRow).Cells(3).Value = objdetailentry.entry_obj_type.ToString
                CType(row, Xceed.Grid.CellRow).Cells(4).Value = objdetailentry.ShowIf
                CType(row, Xceed.Grid.CellRow).Cells(5).Value = objdetailentry.chartname
                ' Commits the new row's cell values to the grid.
                CType(row, Xceed.Grid.CellRow).EndEdit()

                row = Nothing

            Next objdetailentry

            frmmenu3.Text = "Menu3 entries for menu set " & objdetail.header
            LoadingxgMenu3 = False

        Catch ex As Exception
            err_msg_simple("dbaconfig > load_menu3_xg: ", _
                            ex.Message, "")

        End Try
    End Sub
    ''' <summary>
    ''' Acts only when the selected item is a ListItemObj carrying a detail set, as load_data adds
    ''' them. It also runs when xgMenu1_CurrentRowChanged selects an item in code.
    ''' </summary>
    Private Sub cmbmenu3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbmenu3.SelectedIndexChanged

        If TypeOf cmbmenu3.SelectedItem Is ListItemObj Then
            Dim o As ListItemObj = CType(cmbmenu3.SelectedItem, ListItemObj)
            If TypeOf o.Data Is AQTCfjObjDetail Then
                load_menu3_xg(CType(o.Data, AQTCfjObjDetail))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the SQL in txtsql to a SQL window for the current database. If check_file_save returns
    ''' True, the window is neither filled nor shown.
    ''' </summary>
    Private Sub comcopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcopy.Click

        Try
            f = DBAMDI.getsqlform(False, True)
            If f.check_file_save() Then Exit Sub

            f.setvars(txtsql.Text, db, "", "", "", "", "", False, True, True, 0, False, True)
            f.Show()
            f.Activate()
        Catch ex As Exception
            err_msg_simple("dbaconfig > comcopy_Click: ", _
                            ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies another system query, chosen by number, into the edit fields without changing
    ''' txtqueryno.
    ''' </summary>
    Private Sub comcopyfrom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcopyfrom.Click
        Dim x As Short
        Dim query As String
        Dim sysqry As ExSysQuery
        Dim qrycol As ExSysQueryCol

        Try
            query = InputBox("Enter the query to wish to copy from")
            ' Non-numeric input, including the empty string InputBox returns on Cancel, ends the
            ' copy quietly.
            If Not IsNumeric(query) Then Exit Sub

            ' CShort raises an error above 32767, and the Catch below reports it.
            sysqry = Get_System_Query(db, CShort(query))

            txtqtype.Text = sysqry.type
            txttitle.Text = sysqry.label
            txtsql.Text = sysqry.text
            txtptype.Text = sysqry.parm_type

            ' x counts columns from 1, so x - 1 is the zero-based index into the twelve title and
            ' length boxes; each filled box is made visible.
            For Each qrycol In sysqry.cols
                x += 1
                txtcoltitle(x - 1).Visible = True
                txtcollen(x - 1).Visible = True
                txtcoltitle(x - 1).Text = qrycol.title
                txtcollen(x - 1).Text = IIf(qrycol.length = 0, "", qrycol.length)
            Next qrycol

            ' Clears the boxes from index num_cols up to 11; with 3 columns, boxes 3 to 11 are
            ' blanked. With 12 or more columns the loop does not run.
            For x = sysqry.num_cols To 11
                txtcoltitle(x).Text = ""
                txtcollen(x).Text = ""
            Next x

        Catch ex As Exception
            err_msg_simple("dbaconfig > comcopyfrom_Click: ", _
                            ex.Message, "")
        End Try
    End Sub

    Private Sub comunused_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comunused.Click

        Try

        Catch ex As Exception
            err_msg_simple("dbaconfig > comunused_Click: ", _
                            ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the three grids with their column headings before load_data, which fills cells by
    ''' index 0 to 5. Any error is reported through err_msg_simple.
    ''' </summary>
    Private Sub dbaconfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        initialise_form(Me)
        set_backcolor(Me, db)
        grid_setup_xg(xgMenu1, True, True, "simple")
        grid_setcols_xg(xgMenu1, "Caption,Query,Menu Set,Type,Schema,Showif", "130", False, "", "", "", True, "", False, "")

        grid_setup_xg(xgMenu2, True, True, "simple")
        grid_setcols_xg(xgMenu2, "Caption,Query,ObjType,Showif,Chart", "180", False, "", "", "", True, "", False, "")

        grid_setup_xg(xgMenu3, True, True, "simple")
        grid_setcols_xg(xgMenu3, "Caption,Query,PopMenu,ObjType,ShowIf,Chart", "160", False, "", "", "", True, "", False, "")

        ' Sorting is turned off so rows stay in the order the configuration lists them.
        ColumnManagerRow1.AllowSort = False
        ColumnManagerRow2.AllowSort = False
        ColumnManagerRow3.AllowSort = False
        load_data()

        Exit Sub
ErrorHandler:
        err_msg_simple("Form_Load", Err.Description, "")

    End Sub
    Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()

    End Sub

    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        show_help(55)

    End Sub

    ''' <summary>
    ''' Writes the whole of dbgroup to a file the user picks. Sections appear in a fixed order:
    ''' directives, menu1, menu2, menu3, queries, func, const, type, tablist, obj, objxref, the DB2
    ''' tools and sysquery. Blank or single-space lines separate the sections.
    ''' </summary>
    Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click

        Dim i As Short
        Dim tot As Short
        Dim entryquery As Short
        Dim otype As String
        Dim sysquery As ExSysQuery
        Dim sysquerycol As ExSysQueryCol
        Dim sysfunc As AQTCfgFunc
        Dim sysconst As AQTCfgConst
        Dim listquery As AQTCfgListQuery
        Dim objtree As AQTCfgObjTree
        Dim objlist As AQTCfgObjList
        Dim objlistentry As AQTCfgObjListEntry
        Dim objdetail As AQTCfjObjDetail
        Dim objentry As AQTCfgObjDetailEntry
        Dim newcollist As String
        Dim objtypes As AQTCfgObjectTypes
        Dim objxref As AQTCfgObjectXref
        Dim colobj As ODBC_ColType
        Dim savetype As String
        Dim file As String

        On Error GoTo ErrorHandler

        ' Only registration types "R" and "X" may save; any other type sees the unreg message
        ' instead.
        If regtype <> "R" And regtype <> "X" Then
            MsgBox(unreg)
            Exit Sub
        End If

        dlgSave.Filter = "All Files (*.*)|*.*|Config Files (*.cfg)|*.cfg"
        dlgSave.FileName = dbgroup.inifile
        ' FilterIndex counts from 1, so 2 selects the .cfg filter.
        dlgSave.FilterIndex = 2
        dlgSave.ShowDialog()
        file = dlgSave.FileName

        ' From here on, file errors jump to errorfile, which closes the file and reports the
        ' error.
        On Error GoTo errorfile
        If fileexists(file, True) Then
            If MsgBox("Overwrite contents of " & file & "?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        x = FreeFile()
        FileOpen(x, file, OpenMode.Output)

        ' Directive lines come first: 'noparms when parameters are off and 'aqtprocparms when that
        ' option is on.
        If Not dbgroup.useparms Then
            newcollist = "'noparms"
            PrintLine(x, newcollist)
        End If

        If dbgroup.aqtprocparms Then
            newcollist = "'aqtprocparms"
            PrintLine(x, newcollist)
        End If

        ' Menu1 entries with a query above 0 are written as title;query;showmenu;type;schema;, for
        ' example "Tables;5;2;T;SYS;"; entries with query 0 are left out.
        newcollist = "menu1;Show;"
        PrintLine(x, newcollist)

        For Each objtree In dbgroup.ObjTree

            entryquery = objtree.query
            If entryquery > 0 Then
                newcollist = objtree.title & ";" & objtree.query & ";" & CStr(objtree.showmenu) & ";" & objtree.type & ";" & objtree.Schema & ";"
                PrintLine(x, newcollist)
            End If
        Next objtree

        newcollist = " "
        PrintLine(x, newcollist)

        For Each objlist In dbgroup.ObjList

            newcollist = "menu2;" & CStr(i) & ";" & objlist.header & ";"
            PrintLine(x, newcollist)

            For Each objlistentry In objlist.ObjListEntry
                entryquery = objlistentry.query
                If entryquery > 0 Then
                    ' The object type is added only when set, so a menu2 line has either two or
                    ' three fields.
                    newcollist = objlistentry.title & ";" & objlistentry.query & ";"
                    If objlistentry.objtype <> "" Then
                        newcollist = newcollist & objlistentry.objtype & ";"
                    End If
                    PrintLine(x, newcollist)
                End If

            Next objlistentry
            newcollist = " "
            PrintLine(x, newcollist)

        Next objlist

        For Each objdetail In dbgroup.ObjDetails

            newcollist = "menu3;" & CStr(i) & ";" & objdetail.header & ";"

            ' Unlike load_menu3_xg, this loop skips empty type slots and keeps going, so all five
            ' slots are checked.
            For tot = 1 To 5
                If Len(objdetail.obj_type(tot)) > 0 Then
                    newcollist = newcollist & objdetail.obj_type(tot) & ";"
                End If
            Next tot
            If objdetail.flag <> "" Then
                newcollist = newcollist & objdetail.flag & ";"
            End If
            PrintLine(x, newcollist)

            For Each objentry In objdetail.ObjDetailEntry
                ' Popmenu is written only when above 0 and the type only when not empty. Fields
                ' are positional, so with no popmenu the type lands in the third field.
                If objentry.query > 0 Then
                    newcollist = objentry.title & ";" & objentry.query & ";"
                    If objentry.popmenu > 0 Then
                        newcollist = newcollist & CStr(objentry.popmenu) & ";"
                    End If
                    If objentry.entry_obj_type <> "" Then
                        newcollist = newcollist & objentry.entry_obj_type & ";"
                    End If
                    PrintLine(x, newcollist)
                End If

            Next objentry

            newcollist = " "
            PrintLine(x, newcollist)

        Next objdetail

        newcollist = "queries;"
        PrintLine(x, newcollist)

        For Each sysquery In dbgroup.sysqueries

            savetype = sysquery.type
            ' The group's primary-key query is always saved with type "K", whatever type it holds.
            If sysquery.querynum = dbgroup.pk_query Then savetype = "K" 'PK seems to get lost

            ' Type and trimmed parameter type share one field; type "S" with parm "T " gives "ST".
            newcollist = sysquery.querynum & ";" & savetype & Trim(sysquery.parm_type) & ";" & sysquery.label & ";" & sysquery.text & ";"

            For Each sysquerycol In sysquery.cols

                ' Each column is title;length;, with ":func" added to the length when a function
                ' is set, for example "Name;30:upper;".
                newcollist = newcollist & sysquerycol.title & ";" & sysquerycol.length & IIf(sysquerycol.func <> "", ":" & sysquerycol.func, "") & ";"

            Next sysquerycol

            PrintLine(x, newcollist)

        Next sysquery

        otype = ""
        newcollist = ""
        PrintLine(x, newcollist)

        ' Consecutive functions with the same coltype are merged onto one "func;" line as
        ' text;to_type; pairs, and a change of coltype first prints the pending line. Coltypes
        ' A,A,B,A give three lines. A "*" after the coltype marks exactmatch.
        For Each sysfunc In dbgroup.funcs

            If sysfunc.coltype <> otype Then

                If newcollist <> "" Then
                    PrintLine(x, newcollist)
                End If

                otype = sysfunc.coltype
                newcollist = "func;" & sysfunc.coltype & IIf(sysfunc.exactmatch, "*", "") & ";" & sysfunc.text & ";" & sysfunc.to_type & ";"

            Else

                newcollist = newcollist & sysfunc.text & ";" & sysfunc.to_type & ";"

            End If

        Next sysfunc

        ' Flushes the last pending line; with no functions at all, this prints an empty line.
        PrintLine(x, newcollist)
        otype = ""
        newcollist = ""
        PrintLine(x, newcollist)

        ' Constants are grouped the same way as functions, one "const;" line for each run of equal
        ' coltype.
        For Each sysconst In dbgroup.consts

            If sysconst.coltype <> otype Then
                If newcollist <> "" Then
                    PrintLine(x, newcollist)
                End If

                otype = sysconst.coltype
                newcollist = "const;" & sysconst.coltype & IIf(sysconst.exactmatch, "*", "") & ";" & sysconst.text & ";"
            Else

                newcollist = newcollist & sysconst.text & ";"
            End If

        Next sysconst

        PrintLine(x, newcollist)
        otype = ""
        newcollist = ""
        PrintLine(x, newcollist)

        For Each colobj In dbgroup.ODBC_ColTypes
            ' Only column types that came from the config file are written, with length and scale
            ' as y/n and dtype last with no trailing semicolon.
            If colobj.from_cfg Then
                newcollist = "type;" & colobj.Name & ";" & IIf(colobj.has_length, "y", "n") & ";" _
                & IIf(colobj.has_scale, "y", "n") & ";" & colobj.dtype
                PrintLine(x, newcollist)
            End If
        Next

        otype = ""
        newcollist = ""
        PrintLine(x, newcollist)

        ' tlist is indexed from 1 to tlist_count.
        For i = 1 To dbgroup.tlist_count

            listquery = dbgroup.tlist(i)
            newcollist = "tablist;" & listquery.title & ";" & listquery.sql & ";"
            PrintLine(x, newcollist)

        Next i

        newcollist = ""
        PrintLine(x, newcollist)
        For Each objtypes In dbgroup.object_types
            ' Object types with an empty description are skipped.
            If objtypes.Desc <> "" Then
                newcollist = "obj;" & objtypes.Desc & ";" & objtypes.type & ";"
                PrintLine(x, newcollist)
            End If
        Next objtypes
        newcollist = ""
        PrintLine(x, newcollist)
        For Each objxref In dbgroup.object_xref
            ' Cross-references are written only when colno is above 0, with up to 12
            ' testval=objtype pairs; empty test values are skipped.
            If objxref.colno > 0 Then
                newcollist = "objxref;" & i & ";" & objxref.colno & ";"
                For tot = 1 To 12
                    If objxref.testval(tot) <> "" Then
                        newcollist = newcollist & objxref.testval(tot) & "=" & objxref.objtype(tot) & ";"
                    End If
                Next tot
                PrintLine(x, newcollist)
            End If
        Next objxref

        ' The db2advis and db2exfmt lines are written only for databases whose aqt_type is "D",
        ' and each only when set.
        If db.aqt_type = "D" Then

            newcollist = ""
            PrintLine(x, newcollist)
            If dbgroup.db2advis <> "" Then
                newcollist = "db2advis;" & dbgroup.db2advis & ";"
                PrintLine(x, newcollist)
            End If

            If dbgroup.db2exfmt <> "" Then
                newcollist = "db2exfmt;" & dbgroup.db2exfmt & ";"
                PrintLine(x, newcollist)
            End If
        End If


        ' otype is reused as a line prefix here, giving lines such as "sysquery;fk;12;".
        otype = "sysquery;"

        If dbgroup.fktab_query <> 0 Then
            newcollist = otype & "fk;" & dbgroup.fktab_query & ";"
            PrintLine(x, newcollist)
        End If
        If dbgroup.deptab_query <> 0 Then
            newcollist = otype & "dep;" & dbgroup.deptab_query & ";"
            PrintLine(x, newcollist)
        End If


        FileClose(x)
        MsgBox("Config file save to file " & file)
        ' changeconfig is cleared only after a complete write; the errorfile path leaves it as it
        ' was.
        changeconfig = False

        Exit Sub

errorfile:
        FileClose(x)
        MsgBox("Error writing file " & file & vbNewLine & Err.Description)
        Exit Sub

ErrorHandler:

    End Sub

    ''' <summary>
    ''' Shows the selected menu1 entry's query and its menu2 list, then selects its menu3 set.
    ''' </summary>
    Private Sub xgMenu1_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgMenu1.CurrentRowChanged
        On Error GoTo ErrorHandler

        Dim objdetail As AQTCfjObjDetail
        Dim objlist As AQTCfgObjList
        Dim objlistentry As AQTCfgObjListEntry
        Dim tag As Object
        Dim row As Xceed.Grid.DataRow
        Dim oldflag As Boolean
        Dim cmbitem As ListItemObj

        If LoadingxgMenu1 Then Exit Sub

        ' Returns when the first row's caption cell has no value.
        If CType(xgMenu1.DataRows(0), Xceed.Grid.CellRow).Cells(0).Value Is Nothing Then Exit Sub
        If xgMenu1.CurrentRow Is Nothing Then Exit Sub

        ' Setting txtqueryno runs txtqueryno_TextChanged, which loads this row's query into the
        ' edit fields.
        txtqueryno.Text = CType(xgMenu1.DataRows(xgMenu1.DataRows.IndexOf(xgMenu1.CurrentRow)), Xceed.Grid.CellRow).Cells(1).Value.ToString

        ' changeconfig is saved so that browsing, which may raise it through control events, is
        ' restored to its earlier value at the end.
        oldflag = changeconfig
        dataload = True
        ' load_data stores each row's AQTCfgObjTree in its Tag.
        objtree = CType(xgMenu1.CurrentRow.Tag, AQTCfgObjTree)

        ' When no list matches the entry's showmenu, xgMenu2 keeps its previous contents.
        objlist = dbgroup.FindObjList(objtree.showmenu)
        If objlist Is Nothing Then
            dataload = False
            Exit Sub
        End If

        frmmenu2.Text = "Menu2 entries for menu set " & objtree.showmenu
        txt2title.Text = objlist.header

        LoadingxgMenu2 = True
        xgMenu2.DataRows.Clear()

        For Each objlistentry In objlist.ObjListEntry

            row = xgMenu2.DataRows.AddNew

            CType(row, Xceed.Grid.CellRow).Cells(0).Value = objlistentry.title
            CType(row, Xceed.Grid.CellRow).Cells(1).Value = IIf(objlistentry.query = 0, "", objlistentry.query.ToString)
            CType(row, Xceed.Grid.CellRow).Cells(2).Value = objlistentry.objtype
            CType(row, Xceed.Grid.CellRow).Cells(3).Value = objlistentry.ShowIf
            CType(row, Xceed.Grid.CellRow).Cells(4).Value = objlistentry.chartname
            CType(row, Xceed.Grid.CellRow).EndEdit()

            row = Nothing

        Next objlistentry
        LoadingxgMenu2 = False

        ' Selecting the combo item whose Data is this same detail object runs
        ' cmbmenu3_SelectedIndexChanged, which reloads xgMenu3. If no item matches, the selection
        ' is unchanged.
        objdetail = dbgroup.FindObjDetail(objtree.type)

        For Each tag In cmbmenu3.Items

            cmbitem = CType(tag, ListItemObj)
            If Object.Equals(cmbitem.Data, objdetail) Then

                cmbmenu3.SelectedItem = tag

            End If

        Next tag
        dataload = False
        changeconfig = oldflag

        Exit Sub

ErrorHandler:
        err_msg_simple("sgmenu1_RowColChange", _
                        Err.Description, "")
    End Sub
    Private Sub xgMenu2_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgMenu2.CurrentRowChanged

        Try
            If LoadingxgMenu2 Then Exit Sub
            ' The count check keeps IndexOf from running on an empty grid.
            If xgMenu2.DataRows.Count < 1 Then Exit Sub

            txtqueryno.Text = CType(xgMenu2.DataRows(xgMenu2.DataRows.IndexOf(xgMenu2.CurrentRow)), Xceed.Grid.CellRow).Cells(1).Value.ToString

        Catch ex As Exception
            err_msg_simple("dbaconfig > xgMenu2_CurrentRowChanged: ", _
                            ex.Message, "")

        End Try
    End Sub
    Private Sub xgMenu3_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgMenu3.CurrentRowChanged

        Try
            If LoadingxgMenu3 Then Exit Sub
            ' The count check keeps IndexOf from running on an empty grid.
            If xgMenu3.DataRows.Count < 1 Then Exit Sub

            txtqueryno.Text = CType(xgMenu3.DataRows(xgMenu3.DataRows.IndexOf(xgMenu3.CurrentRow)), Xceed.Grid.CellRow).Cells(1).Value.ToString

        Catch ex As Exception
            err_msg_simple("dbaconfig > xgMenu3_CurrentRowChanged: ", _
                            ex.Message, "")

        End Try
    End Sub


    ''' <summary>
    ''' Loads the system query whose number is in txtqueryno into the query and column fields.
    ''' </summary>
    Private Sub txtqueryno_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtqueryno.TextChanged
        Dim saved_dataload As Boolean
        Dim i As Short
        Dim sysquery As ExSysQuery
        Dim sysqrycol As ExSysQueryCol

        Try

            saved_dataload = dataload
            dataload = True

            ' Non-numeric text, including the empty text load_data sets, is ignored.
            If Not IsNumeric(txtqueryno.Text) Then
                Exit Sub
            ElseIf CDbl(txtqueryno.Text) < 1 Then
                txtqueryno.Text = CStr(1)
                Exit Sub
            End If

            ' Numbers above 32767 make CShort raise an error, and the Catch below reports it.
            querynum = CShort(txtqueryno.Text)

            sysquery = Get_System_Query(db, querynum)

            ' When no query has that number, the fields keep the previous query's values.
            If Not sysquery Is Nothing Then

                txtqtype.Text = sysquery.type
                txttitle.Text = sysquery.label
                txtsql.Text = sysquery.text
                txtptype.Text = sysquery.parm_type

                ' cols is indexed from 1, and at most 12 columns are shown.
                For i = 1 To minI(sysquery.num_cols, 12)
                    sysqrycol = CType(sysquery.cols(i), ExSysQueryCol)
                    txtcoltitle(i - 1).Text = sysqrycol.title
                    txtcollen(i - 1).Text = IIf(sysqrycol.length = 0, "", sysqrycol.length)
                Next i

                ' Blanks the boxes from num_cols to 11; 4 columns fill boxes 0 to 3 and clear
                ' boxes 4 to 11.
                For i = sysquery.num_cols To 11
                    txtcoltitle(i).Text = ""
                    txtcollen(i).Text = ""
                Next

            End If

            dataload = saved_dataload

        Catch ex As Exception
            err_msg_simple("dbaconfig > TextChanged: ", _
                            ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Reinitialises the group, reloads it from db.inifile, refills the grids and refreshes db.f;
    ''' any error is ignored. load_data reads dbgroup, so the grids show the reloaded data only if
    ''' dbgroup refers to db.db_group.
    ''' </summary>
    Private Sub menreload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menreload.Click
        Try

            db.db_group.init()
            load_system_info(db.db_group, db.inifile)
            load_data()
            db.f.do_refresh()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub menedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menedit.Click
        Try
            ' Opens the database's ini file with edit_file; any error is ignored.
            edit_file(db.inifile)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills xgMenu1 with every menu1 entry and cmbmenu3 with the named menu3 sets, then selects
    ''' the first menu1 row.
    ''' </summary>
    Sub load_data()
        Me.Text = "View Config file (" & db.db_group.inifile & ")"

        LoadingxgMenu1 = True
        xgMenu1.DataRows.Clear()

        Dim objtree As AQTCfgObjTree
        Dim objdetail As AQTCfjObjDetail
        Dim item As ListItemObj
        Dim row As Xceed.Grid.DataRow

        For Each objtree In dbgroup.ObjTree
            row = xgMenu1.DataRows.AddNew

            CType(row, Xceed.Grid.CellRow).Cells(0).Value = objtree.title
            ' IIf returns an Object, so a 0 query or menu set becomes an empty string before
            ' ToString.
            CType(row, Xceed.Grid.CellRow).Cells(1).Value = IIf(objtree.query = 0, "", objtree.query).ToString
            CType(row, Xceed.Grid.CellRow).Cells(2).Value = IIf(objtree.showmenu = 0, "", objtree.showmenu).ToString
            CType(row, Xceed.Grid.CellRow).Cells(3).Value = objtree.type.ToString
            CType(row, Xceed.Grid.CellRow).Cells(4).Value = objtree.Schema.ToString
            CType(row, Xceed.Grid.CellRow).Cells(5).Value = objtree.ShowIf.ToString
            row.Tag = objtree

            CType(row, Xceed.Grid.CellRow).EndEdit()
            row = Nothing
        Next objtree

        LoadingxgMenu1 = False

        cmbmenu3.Items.Clear()
        For Each objdetail In dbgroup.ObjDetails
            ' Detail sets with an empty header are not listed, so they can never be chosen in
            ' cmbmenu3.
            If objdetail.header <> "" Then
                item = New ListItemObj(objdetail.header, objdetail)
                cmbmenu3.Items.Add(item)
            End If
        Next objdetail

        ' CurrentRow is first reset to Nothing so that choosing row 0 counts as a change and loads
        ' its menu2 list and query.
        xgMenu1.CurrentRow = Nothing
        txtqueryno.Text = ""

        If xgMenu1.DataRows.Count > 0 Then
            xgMenu1.CurrentRow = xgMenu1.DataRows(0)
        End If

    End Sub
End Class
