Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Syncfusion.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Module ModFav
    ''' <summary>
    ''' This is also the key of the tree root and the "db\" prefix that favourites_to_string strips
    ''' and favourites_import adds back.
    ''' </summary>
    Public Const FAV_ROOT As String = "db"   'favorite root node
    Public Const FAV_FOLDER As String = "node" 'favorite folder node
    Public Const FAV_OBJ As String = "obj" 'favorite object node
    Public Sub favourites_changed_folders(ByRef favname As String)
        Try
            'update favorite folders in tabular form
            Dim dba As dbatab
            Dim i As Short

            ' Only forms named dbatab that use the same favourites file are refreshed.
            For i = 0 To My.Application.OpenForms.Count - 1
                If My.Application.OpenForms(i).Name = "dbatab" Then
                    dba = CType(My.Application.OpenForms.Item(i), dbatab)
                    If dba.db.fav_fname = favname Then
                        dba.fav_folder_changed()
                    End If

                End If
            Next i

        Catch ex As Exception
            Err_msg_simple("modFav > favourites_changed_folders: ", ex.Message, "")
        End Try
    End Sub

    '-----------------------------------------------------------
    'favourites_import
    '-----------------------------------------------------------
    'import a favourites node/folder line and set field values of favobj
    '-----------------------------------------------------------
    'inline = read from file
    'snode = default entry value
    '-----------------------------------------------------------
    'set the folder to the sub folder
    '-----------------------------------------------------------
    Public Function favourites_import(ByRef inline As String, ByRef snode As String) As favobj
        On Error GoTo errh
        Dim i As Short
        Dim a1 As String
        Dim a2 As String
        i = 0
        a1 = ""
        a2 = ""
        favourites_import = New favobj

        ' Defaults: a line without type= is an object, one without objtype= has type "T", and one
        ' without folder= sits in snode.
        favourites_import.entry_type = FAV_OBJ
        favourites_import.folder = snode
        favourites_import.ObjName = ""
        favourites_import.objtype = "T"
        favourites_import.database = ""
        favourites_import.Desc = ""
        favourites_import.schema_id = ""
        favourites_import.tname_id = ""
        favourites_import.tname_id2 = ""

        words_count = splitup_line_simple(inline, ";", 20, words, True, False, False, False, "", False, False, False)
        For i = 1 To words_count
            If inline <> "" Then
                split_two(words(i), "=", a1, a2, True)
                ' Keys not listed here are ignored, and later duplicates of a key overwrite
                ' earlier ones.
                Select Case a1
                    Case "type"
                        favourites_import.entry_type = a2
                    Case "folder"
                        'set the folder to the sub folder
                        If a2 <> "" Then
                            If snode = "" Then
                                favourites_import.folder = a2
                            Else
                                favourites_import.folder = snode & "\" & a2
                            End If
                        End If
                    Case "objtype"
                        favourites_import.objtype = a2
                    Case "name"
                        favourites_import.ObjName = a2
                    Case "dbs"
                        favourites_import.database = a2
                    Case "desc"
                        favourites_import.Desc = a2
                    Case "schemaid"
                        favourites_import.schema_id = a2
                    Case "objid"
                        favourites_import.tname_id = a2
                    Case "objid2"
                        favourites_import.tname_id2 = a2
                    Case "isschema"
                        favourites_import.IsSchemaEntry = is_yes(a2)
                    Case "query"
                        ' Val gives 0 for a non-numeric value. favourites_to_string writes query=
                        ' only when queryno is above 0.
                        favourites_import.queryno = Val(a2)
                    Case "schema"
                        favourites_import.schema = a2
                    Case "showpref"
                        favourites_import.showpref = is_yes(a2)
                End Select
            End If
        Next i

        Exit Function
errh:
        ' After an error, the favobj is returned with only the fields set so far.
        Err_msg_simple("favourites_import", Err.Description, "")
        Exit Function
    End Function

    Private Sub favourites_save_msg(ByRef savemsg As String, ByRef favfile As String)
        If Len(savemsg) > 0 Then
        End If
    End Sub
    '-----------------------------------------------------------
    'favourites_show_tree
    '-----------------------------------------------------------
    'show favourite folders associated with a database (or all
    ' if none).
    '-----------------------------------------------------------
    'db = database object
    'tv = treeview control
    'dbname = database name (if needed, else all folder shown)
    ' if dbname = "*" then needs 'on' idd
    'ShowSchemaEntries = flags whether schema entries in enum/qa/chart
    ' are to be shown
    'showtype (optional) = default is all. Otherwise, may alternatively show 
    '        only favorites of a certain type
    'Added param
    '-----------------------------------------------------------
    Public Sub favourites_show_tree(ByRef db As AQTDatabase, ByRef tv As System.Windows.Forms.TreeView, ByRef dbname As String, ByVal ShowSchemaEntries As Boolean, Optional ByRef showtype As String = "%")
        On Error GoTo errh
        Dim fav As favobj
        Dim tname As String
        Dim line As String
        Dim folder As String
        Dim objdesc As String
        Dim fav_list As Collection
        Dim cOK As Boolean
        Dim fold_node As System.Windows.Forms.TreeNode
        Dim keytag As aqt_objtree

        'init
        folder = ""
        tname = ""
        objdesc = ""

        ' The image keys used below ("fav", "closed", "open" and the object descriptions) are
        ' looked up in this list.
        tv.ImageList = My.Forms.dbamdi.imagetab

        'import original favourites
        fav_list = read_file_lines(db.fav_fname)
        'clear old tree
        tv.Nodes.Clear()

        'create root
        fold_node = tv.Nodes.Add(FAV_ROOT, db.Name, "fav", "fav")
        fold_node.EnsureVisible()

        For Each line In fav_list
            ' Only this routine skips blank lines and ' comment lines; the other readers in this
            ' module pass every line to favourites_info.
            If line = "" Or Left(line, 1) = "'" Then
                'skip blank lines and comment lines
                GoTo nextline
            End If
            'import lines
            fav = favourites_info(line)
            'is_schema_table available in schema entries (enum/qa/chart)
            If (fav.entry_type = FAV_FOLDER Or (fav.IsSchemaEntry And ShowSchemaEntries)) _
                And (dbname = "" Or StrComp(fav.database, dbname, vbTextCompare) = 0) Then
                folder = file_dir(fav.folder)
                folder = remove_last_char(folder, "\")
                tname = file_fname(fav.folder)
                cOK = True
                If fav.IsSchemaEntry Then
                    'set path to table folder
                    folder = fav.folder
                    tname = fav.ObjName
                    'is_schema_table has an optional showtype argument
                    If showtype <> "%" Then
                        'must match
                        If showtype = "Z" Or showtype = "" Then
                            'any normal table object
                            cOK = is_tabletype(fav.objtype)
                        Else
                            cOK = (showtype = fav.objtype)
                        End If

                    End If
                End If 'favorite is a schema table

                If cOK Then
                    'check for right type of table
                    If folder <> "" Then 'folder is blank not displayed in tree
                        'find if folder needs to be created
                        objdesc = get_objdesc_from_type(db.db_group, fav.objtype)

                        If fav.IsSchemaEntry Then
                            ' Find(...)(0) needs the parent's node to exist already. So a folder's
                            ' line must come before the lines of its subfolders and schema
                            ' entries. Otherwise the empty result is indexed, the handler runs,
                            ' and the sub ends with the tree only partly built. A schema entry
                            ' takes its own folder as both parent key and node key, so a folder
                            ' and its schema entries share a key.
                            fold_node = tv.Nodes.Find(folder, True)(0).Nodes.Add(fav.folder, tname, objdesc, objdesc)
                        Else
                            'add icon (class is stored in tag)
                            fold_node = tv.Nodes.Find(folder, True)(0).Nodes.Add(fav.folder, tname, "closed", "open")
                        End If
                        'Needed for is_allowed
                        keytag = New aqt_objtree
                        ' ObjName is empty for folder entries, so creator is empty for them.
                        keytag.creator = fav.ObjName
                        keytag.creatorid = fav.schema_id
                        keytag.nodefilter = ""

                        keytag.tag = fav
                        fold_node.Tag = keytag

                        ' Only nodes directly under the root are made visible, which opens the
                        ' first level of folders.
                        If fold_node.Parent IsNot Nothing Then
                            If fold_node.Parent.Name = FAV_ROOT Then
                                fold_node.EnsureVisible()
                            End If
                        End If

                    End If
                End If

            End If 'Favourite is folder (level 1)

nextline:
        Next line

        Exit Sub
errh:
        Err_msg_simple("show_tree", Err.Description, "")
        Exit Sub
        Resume Next
    End Sub
    '-----------------------------------------------------------
    'favourites_show_nodes
    '-----------------------------------------------------------
    'display the nodes from the favorites file 
    '-----------------------------------------------------------
    'db = database object
    'cmb = combobox
    'dbname = database name
    '-----------------------------------------------------------
    Public Sub favourites_show_nodes(ByRef db As AQTDatabase, ByRef cmb As System.Windows.Forms.ComboBox, ByRef dbname As String)
        On Error GoTo errh
        Dim fav_entry As favobj
        Dim fav_list As Collection
        Dim line As String

        'import original favourites
        fav_list = read_file_lines(db.fav_fname)

        cmb.Items.Clear()

        ' The root is always the first item and is selected at the end, so index 0 always stands
        ' for FAV_ROOT.
        cmb.Items.Add(FAV_ROOT)

        For Each line In fav_list
            fav_entry = favourites_info(line)
            If fav_entry.entry_type = FAV_FOLDER And (dbname = "" Or StrComp(fav_entry.database, dbname, vbTextCompare) = 0) Then
                cmb.Items.Add(fav_entry.folder)
            End If
        Next line

        cmb.SelectedIndex = 0
        Exit Sub
errh:
        Err_msg_simple("show_nodes", Err.Description, "")
        Exit Sub
    End Sub
    '-----------------------------------------------------------
    'favourites_add
    '-----------------------------------------------------------
    ' add an object to the favourites file
    '-----------------------------------------------------------
    ' favfile = file
    ' parentfolder = folder within which object resides,
    '             blank if desc is a folder
    ' dbname = database name
    ' ObjName = object name (folder/file N/a)
    ' objtype = object type
    ' objdesc = object description
    ' schema_id = schema ID if table, blank if not
    ' name_id = name id
    ' name_id2 = name id2
    '-----------------------------------------------------------
    Public Sub favourites_add(ByRef favfile As String, ByRef parentfolder As String, ByRef dbname As String, ByRef ObjName As String, ByRef objtype As String, ByRef objdesc As String, ByRef schema_id As String, ByRef name_id As String, ByRef name_id2 As String, Optional ByVal IsSchemaEntry As Boolean = False, Optional ByVal queryno As Short = 0, Optional ByVal schema As String = "", Optional ByVal showpref As Boolean = False)
        Dim newline As String
        Dim fav As favobj

        Try

            'init
            newline = ""

            ' Nothing is written for an empty name. Existence is not checked here, so adding the
            ' same entry twice gives two lines; favourites_object_exists can be asked first.
            If ObjName = "" Then Exit Sub

            'build new entry in a string
            fav = New favobj

            ' This always writes an object entry; folder entries are not created here.
            fav.entry_type = FAV_OBJ
            fav.folder = parentfolder
            fav.database = dbname
            fav.ObjName = ObjName
            fav.objtype = objtype
            fav.Desc = objdesc
            fav.schema_id = schema_id
            ' favourites_rename_delete_file later finds entries by tname_id, so it must be given
            ' the value stored here.
            fav.tname_id = clean_text(name_id, 200)
            fav.tname_id2 = clean_text(name_id2, 200)
            fav.IsSchemaEntry = IsSchemaEntry
            fav.queryno = queryno
            fav.schema = schema
            fav.showpref = showpref

            newline = favourites_to_string(fav)
            save_file(favfile, newline, True, False, False, False, False, True)

        Catch ex As Exception
            Err_msg_simple("modFav > favourites_add: ", ex.Message, "")
        End Try

    End Sub

    '-----------------------------------------------------------------------
    'favourites_delete_entry 
    '-----------------------------------------------------------------------
    ' delete favorites entry and all its associated subentries
    '-----------------------------------------------------------------------
    Public Sub favourites_delete_entry(ByRef favfile As String, ByRef entrytype As String, ByRef foldername As String, ByRef entry_name As String, ByRef objtype As String)
        On Error GoTo errh
        Dim fav_list As Collection
        Dim fav As favobj
        Dim line As String
        Dim deleted As Boolean
        Dim newfav As String
        deleted = False

        'init
        newfav = ""

        'import original favourites
        fav_list = read_file_lines(favfile)
        newfav = ""
        For Each line In fav_list
            ' After one object has been removed, later lines are copied without parsing. Only the
            ' first match goes, even when the entry is duplicated. In folder mode deleted stays
            ' False, so every line is checked.
            If deleted = False Then
                fav = favourites_info(line)
                If fav.entry_type = FAV_FOLDER Then
                    'delete a folder, all its entries and subfolders
                    If (entrytype = FAV_FOLDER) AndAlso (foldername = fav.folder) Then
                        'delete, so do not add to new file
                        GoTo nextline
                    End If
                Else
                    'delete an object entry
                    If entrytype = FAV_FOLDER Then
                        'do not add object in that folder
                        If (foldername = fav.folder) Then
                            GoTo nextline
                        End If
                    Else

                        ' The name is compared ignoring case; folder and objtype must match
                        ' exactly.
                        If foldername = fav.folder And
                            StrComp(entry_name, fav.ObjName, vbTextCompare) = 0 And
                            objtype = fav.objtype Then
                            'this is the object, so get rid of it
                            deleted = True
                            GoTo nextline
                        End If
                    End If

                End If
            End If

            'add line as is
            newfav = newfav & line & vbCrLf
nextline:
        Next line

        ' The whole file is rewritten even when nothing matched.
        save_file(favfile, newfav, False, True, False, False, False, False)
        Exit Sub
errh:
        Err_msg_simple("fav_del_entry", Err.Description, "")
        Exit Sub
    End Sub
    'Moved from ModUtil
    '-----------------------------------------------------------
    'favorites_info
    '-----------------------------------------------------------
    'Get information about the favorites object
    'The favorites trigger 
    'inline = declaration line
    '-----------------------------------------------------------
    Public Function favourites_info(ByRef inline As String) As favobj
        Dim varr(10) As String
        favourites_info = Nothing

        Try
            init_array(varr)

            If (InStr(Left(inline, 10), "=") > 0) Then
                ' Passing FAV_ROOT puts every imported folder under "db\", which matches the key
                ' of the tree root.
                favourites_info = favourites_import(inline, FAV_ROOT)
            Else
                splitup_line_simple(inline, ";", 10, varr, True, True, False, False, "", False, False, False)
                favourites_info = New favobj()

                If varr(1) = FAV_OBJ Then
                    favourites_info.entry_type = varr(1)
                    favourites_info.database = varr(2)
                    favourites_info.folder = varr(3)
                    favourites_info.objtype = varr(4)
                    favourites_info.ObjName = varr(5)
                    favourites_info.Desc = varr(6)
                    favourites_info.schema_id = varr(7)
                    favourites_info.tname_id = varr(8)
                    favourites_info.tname_id2 = varr(9)
                ElseIf varr(1) = FAV_FOLDER Then
                    favourites_info.entry_type = varr(1)
                    favourites_info.database = varr(2)
                    favourites_info.folder = varr(3)
                    favourites_info.objtype = ""
                    favourites_info.ObjName = ""
                    favourites_info.Desc = ""
                    favourites_info.schema_id = ""
                    favourites_info.tname_id = ""
                    favourites_info.tname_id2 = ""
                End If
            End If

        Catch ex As Exception
            Err_msg_simple("modFav > favourites_info: ", ex.Message, "")
        End Try

    End Function
    '-----------------------------------------------------------
    'favourites_object_exists 
    '-----------------------------------------------------------
    ' Function for checking whether entry exists in favourites
    '-----------------------------------------------------------
    Public Function favourites_object_exists(ByRef favfile As String, ByRef dbname As String, ByRef entrytype As String, ByRef foldername As String, ByRef ObjName As String, ByRef objtype As String) As Boolean
        Dim inline As String
        Dim fav_list As Collection
        Dim fav_entry As favobj

        Try
            'init
            favourites_object_exists = False

            'added check for node - this function is mainly used to check for nodes
            If entrytype = FAV_FOLDER And foldername = FAV_ROOT Then
                favourites_object_exists = True
                GoTo line_exit
            End If


            fav_list = read_file_lines(favfile)
            For Each inline In fav_list
                fav_entry = favourites_info(inline)

                ' An empty dbname matches entries of every database. Database names are compared
                ' ignoring case.
                If dbname = "" Or StrComp(fav_entry.database, dbname, vbTextCompare) = 0 Then 'added databasename check

                    If fav_entry.entry_type = FAV_FOLDER Then

                        If entrytype = FAV_FOLDER Then
                            If foldername = fav_entry.folder Then
                                GoTo fav_file_found
                            End If
                        End If

                    ElseIf entrytype = FAV_OBJ Then
                        ' The name is compared with the plain = operator here, whereas
                        ' favourites_delete_entry ignores case.
                        If foldername = fav_entry.folder _
                           And ObjName = fav_entry.ObjName _
                           And objtype = fav_entry.objtype Then
                            GoTo fav_file_found
                        End If
                    End If 'merged this end if on fav_object = obj
                End If
nextline:
            Next inline

            GoTo line_exit
fav_file_found:
            favourites_object_exists = True
line_exit:
            Exit Function

        Catch ex As Exception
            Err_msg_simple("modFav > favourites_object_exists: ", ex.Message, "")
        End Try

    End Function
    '-----------------------------------------------------------
    'favourites_get_entry
    '-----------------------------------------------------------
    ' Function for checking whether an entry exists in favourites
    ' and returning its values 
    '-----------------------------------------------------------
    Public Function favourites_get_entry(ByRef favfile As String, ByRef dbname As String, ByRef entrytype As String, ByRef foldername As String, ByRef ObjName As String, ByRef objtype As String) As favobj

        Try
            Dim inline As String
            Dim fav_list As Collection
            Dim fav_entry As favobj
            'init
            favourites_get_entry = Nothing

            fav_list = read_file_lines(favfile)
            For Each inline In fav_list
                fav_entry = favourites_info(inline)
                If dbname = "" Or StrComp(fav_entry.database, dbname, vbTextCompare) = 0 Then 'added databasename check
                    If fav_entry.entry_type = FAV_FOLDER Then
                        If entrytype = FAV_FOLDER Then
                            If foldername = fav_entry.folder Then
                                favourites_get_entry = fav_entry
                                Exit For
                            End If
                        End If
                    ElseIf entrytype = FAV_OBJ Then
                        If foldername = fav_entry.folder _
                           And ObjName = fav_entry.ObjName _
                           And objtype = fav_entry.objtype Then
                            favourites_get_entry = fav_entry
                            Exit For
                        End If
                    End If
                End If
            Next inline

            Exit Function
        Catch ex As Exception
            Err_msg_simple("modFav > favourites_object_exists: ", ex.Message, "")
            Return Nothing
        End Try

    End Function

    'COMPLETELY CHANGED
    '-----------------------------------------------------------
    'favourites_show_objects_in_node_xg
    '-----------------------------------------------------------
    'show all the objects in a folder node, in an xceed grid
    '-----------------------------------------------------------
    ' db = AQTDatabase db
    'nodekey = key of folder in tree
    'xg = xceed grid
    'showtype = type of object shown in grid (query, grid, etc)
    '      can take special values: Z = show all tables,
    '                               % = show all
    ' dbname := databasename used to check bound favletsxf grid - will be set to "*" if one db only
    '-----------------------------------------------------------
    Public Sub favourites_show_objects_in_node_xg(ByRef db As AQTDatabase, ByRef nodekey As String, ByRef xg As Xceed.Grid.GridControl, ByRef showtype As String, ByRef dbname As String)
        On Error GoTo errh
        Dim temp_img As System.Drawing.Bitmap = Nothing
        Dim fav_entry As favobj
        Dim fav_list As Collection
        Dim allok As Boolean
        Dim newrow As Xceed.Grid.DataRow
        Dim temp_imgtype As String
        Dim db_group As AQTDBGroup
        Dim line As String
        Dim current_type As String = ""
        Dim icon_file As String

        current_type = ""
        icon_file = ""
        allok = False
        temp_imgtype = ""

        db_group = db.db_group
        'read favorites
        fav_list = read_file_lines(db.fav_fname)

        'remove all entries
        xg.DataRows.Clear()
        ' The grid stays hidden while rows are added. It is shown again after the rows are resized
        ' and before column widths are set.
        xg.Visible = False


        For Each line In fav_list
            fav_entry = favourites_info(line)

            If fav_entry.entry_type = FAV_OBJ _
                And Not fav_entry.IsSchemaEntry _
                And fav_entry.folder = nodekey _
                And (dbname = "" Or StrComp(dbname, fav_entry.database, vbTextCompare) = 0 Or fav_entry.database = "") Then
                'check if object is right type of table
                If showtype = "%" Then
                    allok = True
                ElseIf showtype = "" Or showtype = "Z" Then
                    'only table object
                    allok = is_tabletype(fav_entry.objtype)
                Else
                    'all types allowed, anything apart from T
                    If temp_imgtype = "Z" Then
                        allok = is_tabletype(showtype)
                    Else
                        allok = (showtype = fav_entry.objtype)
                    End If
                End If

                If allok Then
                    'add new object to grid
                    newrow = xg.DataRows.AddNew()
                    'tname with extension
                    If fav_entry.objtype = "query" Then
                        newrow.Cells(0).Value = file_fname(fav_entry.ObjName)
                        newrow.Cells(1).Value = "Query"
                    ElseIf fav_entry.objtype = "grd" Then
                        newrow.Cells(0).Value = file_fname(fav_entry.ObjName)
                        newrow.Cells(1).Value = "Saved Results"
                    ElseIf fav_entry.objtype = "xcf" Then
                        newrow.Cells(0).Value = file_fname(fav_entry.ObjName)
                        newrow.Cells(1).Value = "Chart"
                    Else
                        newrow.Cells(0).Value = fav_entry.ObjName
                        newrow.Cells(1).Value = get_objdesc_from_type(db_group, fav_entry.objtype)
                    End If


                    ' Cell indexes follow the column order set in favorites_setup_xg: Name, Type,
                    ' Description, schemaid, tabid, tabid2.
                    newrow.Cells(2).Value = fav_entry.Desc
                    newrow.Cells(3).Value = fav_entry.schema_id
                    newrow.Cells(4).Value = fav_entry.tname_id
                    newrow.Cells(5).Value = fav_entry.tname_id2
                    newrow.Tag = fav_entry.objtype

                    'Grid Code for setting cell icons
                    If fav_entry.objtype <> "" Then
                        ' The icon is looked up again only when the type differs from the previous
                        ' row. Consecutive rows of one type reuse icon_file and temp_img. temp_img
                        ' is cleared whenever the type changes.
                        If Not fav_entry.objtype = current_type Or current_type = "" Then
                            icon_file = grid_get_cell_icon_xg(db_group, fav_entry.objtype).ToLower
                            current_type = fav_entry.objtype
                            temp_img = Nothing
                        End If
                        grid_set_image(newrow.Cells(0), icon_file, temp_img)
                    End If

                    newrow.EndEdit()
                    newrow = Nothing
                End If

            End If

        Next line

        ' Leaves no row current after the refill.
        xg.CurrentRow = Nothing
        grid_resize_rows_xg(xg, db)
        xg.Visible = True
        GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)

        Exit Sub
errh:
        Err_msg_simple("fav_show_obj_in_node", Err.Description, "")
        Exit Sub
    End Sub

    '-----------------------------------------------------------
    'favorites_setup_xg
    '-----------------------------------------------------------
    'sets up grid for favourites reporting
    '-----------------------------------------------------------
    ' gridstyle passes grid style to use
    '-----------------------------------------------------------
    'using setcols_xg
    Public Sub favorites_setup_xg(ByRef xg As Xceed.Grid.GridControl, ByVal gridstyle As String)

        Try
            'initialize
            xg.DataRows.Clear()    'remove all rows
            xg.Columns.Clear()    'remove all columns
            'setup xceed grid (columns)
            grid_setup_xg(xg, True, True, gridstyle)
            'remove all lines
            grid_lines_xg(xg, False)
            ' This column order fixes the cell indexes used by favourites_show_objects_in_node_xg;
            ' keep both in step.
            grid_setcols_xg(xg, "Name,Type,Description,schemaid,tabid,tabid2", "", False, "s,s,s,s,s,s", "t,t,t,f,f,f", "", True, "", False, "")

            With xg
                .Trimming = System.Drawing.StringTrimming.Character
            End With
        Catch ex As Exception
            Err_msg_simple("modFav > favorites_setup_xg: ", ex.Message, "")
        End Try

    End Sub
    '-----------------------------------------------------------
    'favourites_to_string 
    '-----------------------------------------------------------
    ' Writes favourites fields to a string 
    '-----------------------------------------------------------
    ' fav = favobj 
    '-----------------------------------------------------------
    ' returns favourites in string format
    '-----------------------------------------------------------
    Public Function favourites_to_string(ByRef fav As favobj) As String
        On Error GoTo errh
        Dim newline As String
        Dim temp_folder As String

        'init
        newline = "type=" & fav.entry_type & ";"

        temp_folder = fav.folder
        ' Strips the root prefix and turns the bare root into "". This is the inverse of
        ' favourites_import, which prefixes FAV_ROOT when reading. Example: folder "db\sales\q1"
        ' is written as "folder=sales\q1;" and read back as "db\sales\q1". The literal "db\" and
        ' the Mid start of 4 must change together with FAV_ROOT.
        If Left(temp_folder, 3) = "db\" Then
            temp_folder = Mid(temp_folder, 4)
        ElseIf temp_folder = FAV_ROOT Then
            temp_folder = ""
        End If

        If fav.entry_type = FAV_FOLDER Then
            newline = newline & "folder=" & temp_folder & ";"
        Else
            If temp_folder <> "" Then
                newline = newline & "folder=" & temp_folder & ";"
            End If
            newline = newline & "name=" & fav.ObjName & ";"
            newline = newline & "objtype=" & fav.objtype & ";"
            If fav.Desc <> "" Then
                ' Semicolons separate fields, so any in the description become commas.
                newline = newline & "desc=" & Replace(fav.Desc, ";", ",") & ";"
            End If
            If fav.schema_id <> "" Then
                newline = newline & "schemaid=" & fav.schema_id & ";"
            End If
            If fav.tname_id <> "" Then
                newline = newline & "objid=" & fav.tname_id & ";"
            End If
            If fav.tname_id2 <> "" Then
                newline = newline & "objid2=" & fav.tname_id2 & ";"
            End If
            'isschema and schema options added
            If fav.IsSchemaEntry Then
                newline = newline & "isschema=y;"
                'added query
                If fav.queryno > 0 Then
                    newline = newline & "query=" & fav.queryno & ";"
                End If
                If fav.schema <> "" Then
                    newline = newline & "schema=" & fav.schema & ";"
                End If
                If fav.showpref Then
                    newline = newline & "showpref=Y;"
                End If
            End If
        End If

        If fav.database <> "" Then
            newline = newline & "dbs=" & fav.database & ";"
        End If
        Return newline

errh:
        Err_msg_simple("fav_to_string", Err.Description, "")
        Exit Function
    End Function

    '-----------------------------------------------------------
    'favourites_rename_delete_file
    '-----------------------------------------------------------
    'for objects that are renamed/deleted
    'removes object from favorites file
    '-----------------------------------------------------------
    ' favfile = file name containing favourites
    ' oldnamefull = full object name with . in it. must be unique as names allowed twice
    ' newnamefull = new fullname, if "" then deleted
    ' newname =  simple name (trunc if required)
    '-----------------------------------------------------------
    Public Sub favourites_rename_delete_file(ByVal favfile As String, ByVal oldnamefull As String, ByVal newnamefull As String, ByVal newname As String)
        On Error GoTo errh
        Dim fav_list As Collection
        Dim inline As String
        Dim fav As favobj
        Dim newlist As String
        Dim changed As Boolean
        changed = False
        fav_list = read_file_lines(favfile)
        ' An empty file is left untouched.
        If fav_list.Count = 0 Then Exit Sub
        newlist = ""
        For Each inline In fav_list
            fav = favourites_info(inline)
            If fav.entry_type = FAV_OBJ Then
                ' The full id must match exactly. Every matching object is renamed or removed, not
                ' just the first.
                If fav.tname_id = oldnamefull Then
                    'to be deleted or renamed
                    If newname <> "" Then
                        'renamed
                        fav.ObjName = newname
                        fav.tname_id = newnamefull
                        'recreate object
                        inline = favourites_to_string(fav)
                    Else
                        'deleted
                        'exclude the line
                        inline = ""
                    End If
                    changed = True
                End If
            End If
            ' Lines that were blank in the file are dropped when the file is rewritten.
            If Not (inline = "") Then
                newlist = newlist & inline & vbCrLf
            End If
        Next inline
        ' The file is rewritten only when some entry matched.
        If changed Then
            save_file(favfile, newlist, False, True, False, False, False, False)
        End If

        Exit Sub
errh:
        Err_msg_simple("fav_rename_delete", Err.Description, "")
        Exit Sub
    End Sub
End Module
