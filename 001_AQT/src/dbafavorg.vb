' A Windows form for organising saved favourites (folders and database objects) in a tree, and for
' writing them back to the favourites file. On load, read_favs keeps the file lines that belong to
' the current database or to none, and show_tree builds the tree under a root keyed "db". It adds
' folders before objects so that every parent already exists. Each node's Tag holds its favobj.
' Edits (new, rename, delete, move, drag, description, shared flag) change the tree and those
' favobj objects directly. Saving walks the tree and rebuilds every line from node position, so
' tree order becomes file order, while the loading flag keeps the change handlers quiet while the
' panel is being filled.
Option Strict Off
Option Explicit On
Friend Class dbafavorg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the favourites file, copied from db.fav_fname on load; it is both read and rewritten
    ''' by this form.
    ''' </summary>
    Private fav_fname As String
    ''' <summary>
    ''' Must be set before the form loads, because Load reads fav_fname, dbsysowner and Name from
    ''' it, and icons and type descriptions come from db_group.
    ''' </summary>
    Public db As AQTDatabase
    ''' <summary>
    ''' Entries whose database field matches this name (ignoring case), or is empty, are shown. When
    ''' it is non-empty, saving keeps the lines of other databases.
    ''' </summary>
    Public dbname As String

    ''' <summary>
    ''' The favobj objects read from the file plus any imported ones. show_tree builds the tree from
    ''' it, but saving reads the tree, not this collection, so deletes and moves need not update it.
    ''' </summary>
    Private entries As Collection
    Private FromNode As System.Windows.Forms.TreeNode
    Private InDrag As Boolean
    ''' <summary>
    ''' Set by every edit. When it is true at save time, favourites_changed_folders is also called
    ''' for the file.
    ''' </summary>
    Private changed_folders As Boolean

    ''' <summary>
    ''' The last favobj parsed by read_favs or import_favs. The error handler in add_entry reports
    ''' its name.
    ''' </summary>
    Private fav As favobj
    ''' <summary>
    ''' True while Load or SelectNode fill the controls, so that the txtdesc and chkdbs change
    ''' handlers do not write those values back into the entry.
    ''' </summary>
    Private loading As Boolean
    ''' <summary>
    ''' Count of failures in add_entry. import_favs resets it so that its closing message covers
    ''' only that import.
    ''' </summary>
    Private numerr As Short


    ''' <summary>
    ''' Adds one favourite under the node whose key equals its folder. An entry whose parent is not
    ''' in the tree is added under the root, and a folder placed so is counted. This is why folders
    ''' are loaded before objects and why files list a folder before its contents.
    ''' </summary>
    Private Sub add_entry(ByRef numnotloaded As Short, ByVal f As favobj)
        On Error GoTo ErrorHandler
        Dim parent As String = ""
        Dim k As String = ""
        Dim nd As System.Windows.Forms.TreeNode
        Dim t As String = ""

        If f.entry_type = "node" Then
            ' The folder path is split into the parent's key, without a trailing backslash, and k,
            ' the text shown for this folder. The full path stays as the node's key, so later Find
            ' calls and child entries can reach it.
            parent = file_dir(f.folder)
            parent = remove_last_char(parent, "\")
            k = file_fname(f.folder)
            ' Find with True searches the whole tree by node Name (key), not by displayed text.
            Dim missing As Boolean = tv.Nodes.Find(parent, True).Length = 0
            If Not missing Then nd = tv.Nodes.Find(parent, True)(0).Nodes.Add(f.folder, k, "closed", "closed")
            If missing Then
                missing = False
                ' Fallback: a folder whose parent is missing is hung under the root and counted as
                ' not loaded.
                nd = tv.Nodes.Find("db", True)(0).Nodes.Add(f.folder, k, "closed", "closed")
                numnotloaded = numnotloaded + 1
            End If
            nd.Tag = f
        Else
            parent = f.folder
            ' The object's icon key comes from the database group and object type. It is
            ' lower-cased and used as both the normal and the selected image.
            t = grid_get_cell_icon_xg(db.db_group, f.objtype).ToLower
            If parent = "" Then parent = "db"
            ' For example, folder "db\Jobs" and object "Orders" give key "db\Jobs\Orders-1". The
            ' suffix keeps it apart from a folder key built from the same path.
            k = f.folder & "\" & f.ObjName & "-1"
            Dim missing As Boolean = tv.Nodes.Find(parent, True).Length = 0

            If Not missing Then nd = tv.Nodes.Find(parent, True)(0).Nodes.Add(k, f.ObjName, t, t)
            ' An object with a missing folder also falls back to the root, but unlike a folder it
            ' is not counted in numnotloaded.
            If missing Then
                nd = tv.Nodes.Find("db", True)(0).Nodes.Add(k, f.ObjName, t, t)
            End If


            nd.Tag = f
        End If
        Exit Sub

' Messages appear only while numerr is 1 to 4; later failures are only counted.
ErrorHandler:
        numerr = numerr + 1
        If numerr < 5 Then
            err_msg_simple("add_entry obj=" & fav.ObjName & " folder=" & k & _
                           " parent=" & parent, Err.Description, "")
        End If
        Exit Sub


    End Sub
    ''' <summary>
    ''' Only entries whose folder string equals oname exactly are changed. Entries in deeper
    ''' subfolders, whose paths merely start with oname, keep their old value.
    ''' </summary>
    Private Sub change_folder_name(ByRef oname As String, ByRef nname As String)
        Dim f As favobj
        For Each f In entries
            If f.folder = oname Then
                f.folder = nname
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the file, keeping only lines tied to another database. Blank lines, lines starting
    ''' with an apostrophe, lines for the current database (compared ignoring case) and lines with
    ''' no database are all dropped. save_favourites then writes the tree's lines to the same file.
    ''' </summary>
    Private Sub fav_remove_dbs(ByRef fav_fname As String, ByRef dbname As String)
        ' Remove entries specific to the current database (or to no database)


        Dim s As String = ""
        Dim line As String = ""
        Dim f As favobj
        Dim ln As Collection
        ln = read_file_lines(fav_fname)

        For Each line In ln
            If line <> "" And strLeft(line, 1) <> "'" Then
                f = favourites_info(line)
                If StrComp(f.database, dbname, vbTextCompare) <> 0 And _
                    f.database <> "" Then
                    s = concat(s, line, vbCrLf)
                End If
            End If
        Next
        ' The parameters shadow the fields of the same names, so this works on whatever file and
        ' database the caller passes.
        save_file(fav_fname, s, False, True, False, False, False, False)

    End Sub
    ''' <summary>
    ''' Counts the immediate children, then adds each child's own total, giving all descendants. For
    ''' example, a folder with two children, one of which holds three, gives 2 + 3 + 0 = 5.
    ''' </summary>
    Private Function get_num_children(ByRef nd As System.Windows.Forms.TreeNode) As Short
        ' Get recursive count of first-level children

        Dim n As Short
        Dim k As System.Windows.Forms.TreeNode

        Try
            n = nd.GetNodeCount(False)
            k = nd.FirstNode
            Do Until k Is Nothing
                n = n + get_num_children(k)
                k = k.NextNode
            Loop
            get_num_children = n

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > get_num_children: ", ex.Message, "")
        End Try
    End Function

    ''' <summary>
    ''' Returns "node" for a tag that is Nothing or not a favobj, so the root, which has no Tag, is
    ''' treated as a folder. Otherwise it returns the entry's own type.
    ''' </summary>
    Private Function GetNodeType(ByRef nodetag As Object) As String
        Dim f As favobj
        GetNodeType = ""

        Try
            If nodetag Is Nothing Or Not (TypeOf nodetag Is favobj) Then
                GetNodeType = "node"
            Else
                f = nodetag
                GetNodeType = f.entry_type

            End If

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > GetNodeType: ", ex.Message, "")
        End Try
    End Function

    ''' <summary>
    ''' Looks only at tv.Nodes, the top-level collection (the root), and compares keys. The do_msg
    ''' flag controls the duplicate-folder message.
    ''' </summary>
    Private Function node_exists(ByRef nodekey As String, Optional ByRef do_msg As Boolean = True) As Boolean
        Dim i As Short

        Try
            For i = 0 To tv.Nodes.Count - 1
                If tv.Nodes(i).Name = nodekey Then
                    node_exists = True
                    If do_msg Then MsgBox("A folder of this name already exists")
                    Exit Function
                End If
            Next

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > node_exists: ", ex.Message, "")
        End Try

    End Function
    ''' <summary>
    ''' Same check as node_exists, but over every level of the tree through RecurseNodes. Import
    ''' passes False so that it can show its own message.
    ''' </summary>
    Private Function node_exists_net(ByRef nodekey As String, Optional ByRef do_msg As Boolean = True) As Boolean
        ' Network version

        Dim res As Boolean

        Try
            RecurseNodes(tv.Nodes, nodekey, res)
            If res Then
                If do_msg Then MsgBox("A folder of this name already exists")
                node_exists_net = True
                Exit Function
            End If

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > node_exists_net: ", ex.Message, "")
        End Try

    End Function
    ''' <summary>
    ''' Depth-first search by key. result is passed by reference and only ever set to True, so a
    ''' match at any depth survives the unwinding. Exit For stops only the current level's loop.
    ''' </summary>
    Private Sub RecurseNodes(ByVal col As System.Windows.Forms.TreeNodeCollection, ByVal nodekey As String, ByRef result As Boolean)

        Dim nd As System.Windows.Forms.TreeNode

        Try
            For Each nd In col
                If nd.Name = nodekey Then
                    result = True
                    Exit For
                End If

                If nd.Nodes.Count > 0 Then
                    RecurseNodes(nd.Nodes, nodekey, result)
                End If
            Next

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > RecurseNodes: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Walks siblings from nd onwards through NextNode, comparing displayed text. To check a whole
    ''' folder, pass its first child. A match shows a message and returns True.
    ''' </summary>
    Private Function object_exists_in_node(nd As System.Windows.Forms.TreeNode, ByRef objname As String) As Boolean

        ' Check if an object has already been added to the current node
        Try
            Do Until nd Is Nothing
                If nd.Text = objname Then
                    object_exists_in_node = True
                    MsgBox("Object '" & objname & "' already exists in this folder")
                    Exit Function
                End If
                nd = nd.NextNode
            Loop

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > object_exists_in_node: ", ex.Message, "")
        End Try


    End Function
    ''' <summary>
    ''' Scans only the top-level nodes. A match needs an "obj" entry with the same folder, name and
    ''' type.
    ''' </summary>
    Private Function object_exists(ByVal objfolder As String, ByRef objname As String, _
    ByRef objtype As String) As Boolean

        Dim nd As System.Windows.Forms.TreeNode
        Dim f As favobj

        Try
            For Each nd In tv.Nodes
                If Not nd.Tag Is Nothing Then
                    ' Any non-Nothing Tag is taken as a favobj. A tag of another type raises,
                    ' which is caught and reported, and the function returns False.
                    f = nd.Tag
                    If f.entry_type = "obj" And f.folder = objfolder And _
                            f.ObjName = objname And f.objtype = objtype Then
                        Return True
                    End If
                End If
            Next
        Catch ex As Exception
            err_msg_simple("dbafavorg > object_exists: ", ex.Message, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same test as object_exists, over the whole tree through RecurseNodesObjects.
    ''' </summary>
    Private Function object_exists_net(ByVal objfolder As String, ByRef objname As String, _
      ByRef objtype As String) As Boolean
        ' Network version
        Dim result As Boolean
        Try

            RecurseNodesObjects(tv.Nodes, objfolder, objname, objtype, result)
            If result Then
                Return True
            End If
        Catch ex As System.Exception
            err_msg_simple("dbafavorg > object_exists_net: ", ex.Message, "")
        End Try
    End Function
    ''' <summary>
    ''' Depth-first search. Exit Sub ends only this call once a match is found. Callers above keep
    ''' looping, but result stays True.
    ''' </summary>
    Private Sub RecurseNodesObjects(ByVal col As System.Windows.Forms.TreeNodeCollection, ByVal objfolder As String, _
    ByRef objname As String, ByRef objtype As String, ByRef result As Boolean)
        Dim nd As System.Windows.Forms.TreeNode
        Dim f As favobj

        Try
            For Each nd In col
                If Not nd.Tag Is Nothing Then
                    f = nd.Tag
                    If f.entry_type = "obj" And f.folder = objfolder And _
                            f.ObjName = objname And f.objtype = objtype Then
                        result = True
                        Exit Sub
                    End If
                End If
                If nd.Nodes.Count > 0 Then
                    RecurseNodesObjects(nd.Nodes, objfolder, objname, objtype, result)
                End If
            Next
        Catch ex As Exception
            err_msg_simple("dbafavorg > RecurseNodesObjects: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds entries from the file, keeping entries with no database or one equal to dbname
    ''' (ignoring case). Unlike import and fav_remove_dbs, this loop hands lines starting with an
    ''' apostrophe to favourites_info as well.
    ''' </summary>
    Private Sub read_favs()
        Dim line As String
        Dim ln As Collection

        Try
            ln = read_file_lines(fav_fname)
            entries = New Collection
            For Each line In ln
                If line <> "" Then
                    fav = favourites_info(line)
                    If fav.database = "" Or StrComp(dbname, fav.database, vbTextCompare) = 0 Then
                        entries.Add(fav)
                    End If
                End If
            Next

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > red_favs(): ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Each line is parsed relative to startkey, the folder chosen as the import target. A folder
    ''' line must not already exist. An object line needs its folder to exist and must not already
    ''' be in it. Exports write a folder before its contents, so folders created by earlier lines
    ''' satisfy later object lines.
    ''' </summary>
    Private Sub import_favs(ByRef fname As String, ByRef startkey As String)

        Dim line As String = ""
        Dim n As Integer = 0
        Dim numnotloaded As Short = 0
        Dim ln As Collection
        Dim parent As String = ""

        ln = read_file_lines(fname)
        n = 0
        ' Reset so that the error count reported at the end covers only this import.
        numerr = 0
        For Each line In ln

            If line <> "" And strLeft(line, 1) <> "'" Then
                fav = favourites_import(line, startkey)

                If fav.entry_type = "node" Then
                    ' For nodes, check it doesn't exist yet
                    If node_exists_net(fav.folder, False) Then
                        MsgBox("AQT cannot create folder " & fav.folder & ", as this folder already exists", vbExclamation)
                        ' The first rejected line stops the import. Lines accepted before it stay
                        ' in the tree and in entries.
                        GoTo ErrorExit
                    End If
                Else
                    ' For objects, check the folder exists and the object doesn't
                    If Not node_exists_net(fav.folder, False) Then
                        MsgBox("AQT cannot import " & fav.ObjName & ", as folder " & _
                            fav.folder & " does not exist", vbExclamation)
                        GoTo ErrorExit
                    End If
                    If object_exists_net(fav.folder, fav.ObjName, fav.objtype) Then
                        MsgBox("AQT cannot import " & fav.ObjName & ", as already exists in folder " & _
                        fav.folder, vbExclamation)
                        GoTo ErrorExit
                    End If
                End If

                n = n + 1
                entries.Add(fav)
                Call add_entry(numnotloaded, fav)
            End If
        Next
        MsgBox(n & " entries imported")
        If numerr > 0 Then
            MsgBox("There were " & numerr & " errors loading the Favorites. This could indicate that the favorite file is corrupt", vbExclamation)
        End If
        Exit Sub

ErrorExit:
        MsgBox("Import aborted after importing " & n & " entries")

    End Sub

    Private Sub save_favourites()
        Dim s As String

        Try
            ' Starts at the root's first child, so the root itself is never written; only the
            ' folders and objects under it are.
            s = save_favs(tv.Nodes(0).FirstNode, dbname)

            ' Save separately for the current database and others
            If dbname <> "" Then
                fav_remove_dbs(fav_fname, dbname)
                save_file(fav_fname, s, True, True, False, False, False, True)
            Else
                save_file(fav_fname, s, False, True, False, False, False, True)
            End If

            ' Save the list of changed folders
            If changed_folders Then
                favourites_changed_folders(fav_fname)
            End If

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > save_favourites(): ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Pre-order walk: each node's line, then its whole subtree, then the next sibling. This puts a
    ''' folder before its contents, as add_entry needs, and keeps the on-screen order. A node
    ''' without a favobj Tag is skipped together with its children.
    ''' </summary>
    Private Function save_favs(ByVal nd As System.Windows.Forms.TreeNode, ByRef dbname As String) As String
        Dim s As String = ""
        Dim line As String = ""
        Dim f As favobj

        save_favs = ""

        Try
            Do Until nd Is Nothing
                If TypeOf nd.Tag Is favobj Then
                    f = nd.Tag
                    line = save_fav_entry(nd, f, dbname)
                    s = concat(s, line, vbCrLf)
                    If nd.GetNodeCount(False) > 0 Then
                        line = save_favs(nd.FirstNode, dbname)
                        s = concat(s, line, vbCrLf)
                    End If
                End If
                nd = nd.NextNode
            Loop
            save_favs = s

        Catch ex As System.Exception
            err_msg_simple("dabfavorg > save_favs: ", ex.Message, "")
        End Try

    End Function
    ''' <summary>
    ''' With toplevelnode True only nd and its subtree are exported, because the loop exits after
    ''' the first node. Recursive calls pass False so that all siblings at lower levels are
    ''' included.
    ''' </summary>
    Private Function export_favs(ByVal nd As System.Windows.Forms.TreeNode, _
                                    ByRef toplevelnode As Boolean, ByRef len_of_parentkey As Short) As String

        ' Export the list of nodes and objects under a given node (includes the specified node)
        ' If we are exporting a node under the root, do not export the base db entry

        Dim s As String = ""
        Dim line As String = ""
        Dim f As favobj

        export_favs = ""

        Try
            Do Until nd Is Nothing
                ' The root has no favobj, so exporting from it moves to its first child and clears
                ' toplevelnode. Every child of the root is then exported.
                If nd.Level = 0 Then
                    nd = nd.FirstNode
                    toplevelnode = False
                End If
                If TypeOf nd.Tag Is favobj Then
                    f = nd.Tag
                    line = export_fav_entry(nd, f, len_of_parentkey)
                    s = concat(s, line, vbCrLf)
                    If nd.GetNodeCount(False) > 0 Then
                        line = export_favs(nd.FirstNode, False, len_of_parentkey)
                        s = concat(s, line, vbCrLf)
                    End If
                End If
                If toplevelnode Then Exit Do
                nd = nd.NextNode
            Loop
            export_favs = s

        Catch ex As System.Exception
            err_msg_simple("dabfavorg > export_favs: ", ex.Message, "")
        End Try

    End Function

    ''' <summary>
    ''' The node's role comes from its image. A "closed" folder gets type "node", the current
    ''' database and its own tree path. An object gets its parent's path and keeps its own database
    ''' setting. The tag's favobj is updated in place, so it matches the tree after saving.
    ''' </summary>
    Private Function save_fav_entry(ByRef nd As System.Windows.Forms.TreeNode, _
                          ByRef fav As favobj, ByRef dbname As String) As String

        save_fav_entry = ""
        Try
            If nd.ImageKey = "closed" Then
                fav.entry_type = "node"
                fav.database = dbname
                fav.folder = get_node_key(nd)
            Else
                fav.folder = get_node_key(nd.Parent)
            End If
            save_fav_entry = favourites_to_string(fav)

        Catch ex As System.Exception
            err_msg_simple("dabfavorg > save_fav_entry: ", ex.Message, "")
        End Try
    End Function

    ''' <summary>
    ''' Folder paths are written relative to the exported node's parent. len_of_parentkey is the
    ''' length of that parent's key.
    ''' </summary>
    Private Function export_fav_entry(ByRef nd As System.Windows.Forms.TreeNode, _
                      ByRef fav As favobj, ByRef len_of_parentkey As Short) As String

        On Error GoTo ErrorHandler

        export_fav_entry = ""

        If fav Is Nothing Then Exit Function
        Dim k As String
        Dim old_folder As String = fav.folder
        Dim old_type As String = fav.entry_type
        ' The favobj held by the tree node is changed only while its line is built; its folder and
        ' type are put back afterwards.
        If nd.ImageKey = "closed" Then
            ' Folder node (top-level folders are children of the root entry)
            k = get_node_key(nd)
            If len_of_parentkey > 0 Then
                ' Mid from length + 2 drops the parent key and the backslash after it. With parent
                ' "db\Jobs" (7 characters), "db\Jobs\Manufacturing" becomes Mid(k, 9) =
                ' "Manufacturing". With the root's "db" (2), "db\Jobs" becomes "Jobs".
                k = Mid(k, len_of_parentkey + 2)
            End If
            fav.entry_type = "node"
            fav.folder = k
        Else
            ' A database object
            fav.entry_type = "obj"
            k = get_node_key(nd.Parent)
            If len_of_parentkey > 0 Then
                k = Mid(k, len_of_parentkey + 2)
            End If
            fav.folder = k
        End If
        export_fav_entry = favourites_to_string(fav)
        fav.folder = old_folder
        fav.entry_type = old_type
        Exit Function

ErrorHandler:
        err_msg_simple("export_fav_entry", Err.Description, "")
        Exit Function

    End Function

    ''' <summary>
    ''' Builds the key from displayed text, not from node Name. The root's text (the database label)
    ''' is replaced by "db". For example, FullPath "Sales - prod\Jobs" becomes "db\Jobs". Renamed or
    ''' dragged nodes therefore get correct paths when saved, even if their Name is stale.
    ''' </summary>
    Private Function get_node_key(ByRef nd As System.Windows.Forms.TreeNode) As String
        ' Get favorites key for database node
        ' e.g. db
        '      db\Jobs
        '      db\Jobs\Manufacturing

        Dim s As String
        Dim k As Short

        Try
            s = nd.FullPath
            k = InStr(s, "\")
            If k = 0 Then
                get_node_key = "db"
            Else
                get_node_key = "db" & Mid(s, k)
            End If

        Catch ex As System.Exception
            err_msg_simple("dabfavorg > get_node_key: ", ex.Message, "")
            get_node_key = ""
        End Try
    End Function

    Private Sub show_tree()
        On Error Resume Next
        Dim k As String = ""
        Dim numnotloaded As Integer = 0

        Dim f As favobj
        Dim nd As System.Windows.Forms.TreeNode

        ' The tree is rebuilt from scratch each time. Icons come from the shared image list, so
        ' entry image keys must exist there.
        tv.ImageList = dbamdi.imagetab
        tv.Nodes.Clear()

        k = db.Name
        If dbname <> "" Then k = k & " - " & dbname
        ' The root carries key "db", which every stored path starts from. Its text shows the
        ' connection name and, when set, the database name.
        nd = tv.Nodes.Add("db", k, "fav", "fav")
        nd.EnsureVisible()

        ' Add all children recusively
        For Each f In entries
            If f.entry_type = "node" Then
                add_entry(numnotloaded, f)
            End If
        Next
        For Each f In entries
            If f.entry_type = "obj" Then
                add_entry(numnotloaded, f)
            End If
        Next

        tv.Nodes(0).Expand()
        If Not tv.Nodes(0) Is Nothing Then
            tv.SelectedNode = tv.Nodes(0)
        End If

        ' The warning appears only when two or more folders were placed under the root for lack of
        ' a parent.
        If numnotloaded > 1 Then
            MsgBox("Error loading Favourites - " & numnotloaded & " folders could not be loaded")
        End If

    End Sub
    ''' <summary>
    ''' Searches only the top-level collection and expands the node whose key matches.
    ''' </summary>
    Private Sub show_node(ByRef nodekey As String)
        ' Show and select given node

        On Error GoTo ErrorHandler
        Dim node As System.Windows.Forms.TreeNode
        For Each node In tv.Nodes
            If node.Name = nodekey Then
                node.Expand()
                Exit For
            End If
        Next
        Exit Sub

ErrorHandler:
        err_msg_simple("show_node", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Closes without saving; edits made in the tree are discarded unless saved earlier from the
    ''' menu.
    ''' </summary>
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Close()
    End Sub

    ''' <summary>
    ''' Removes the selected folder or object with its whole subtree. Confirmation is asked only
    ''' when it has descendants. The root cannot be removed.
    ''' </summary>
    Private Sub comdelf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelf.Click
        ' Delete a folder of entries

        Dim res As Short
        Dim k As System.Windows.Forms.TreeNode
        Dim n As System.Windows.Forms.TreeNode
        Dim numentries As Short

        Try
            n = tv.SelectedNode
            If n Is Nothing Then Exit Sub

            If n.Level = 0 Then
                MsgBox("Cannot delete the top-level entry")
                Exit Sub
            End If

            ' Check if there are any entries in this folder
            numentries = get_num_children(n)
            If numentries > 0 Then
                res = MsgBox("Delete this folder and " & format_word("item", numentries, False) & "?", vbQuestion + vbYesNo)
                If res = vbNo Then Exit Sub
            End If

            ' Select a node before deleting current one
            k = n.NextNode
            If k Is Nothing Then
                k = n.PrevNode
            End If
            If k Is Nothing Then
                k = n.Parent
            End If

            n.Remove()
            tv.SelectedNode = k
            Call tv_NodeClick(tv, _
                New System.Windows.Forms.TreeNodeMouseClickEventArgs(k, 0, 0, 0, 0))


            changed_folders = True

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > comdelf: ", ex.Message, "")
        End Try
    End Sub

    Private Sub comnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnew.Click

        On Error GoTo ErrorHandler

        Dim k As String
        Dim f As favobj
        Dim nk As String
        Dim t As System.Windows.Forms.TreeNode
        Dim n As System.Windows.Forms.TreeNode

        ' Find what node is currently highlighted
        n = tv.SelectedNode

        ' If no node selected then default to top-level
        If n Is Nothing Then n = tv.Nodes(0)

        ' New folders can be made only under a folder or the root, which is identified by its
        ' "fav" image.
        If n.ImageKey <> "closed" And n.ImageKey <> "fav" Then Exit Sub

        k = InputBox("Enter new folder name")
        If k = "" Then Exit Sub
        ' Backslash is the key separator, so it is swapped for "/" in the name. Semicolons become
        ' spaces, as they do in rename.
        k = Replace(k, ";", " ")
        k = Replace(k, "\", "/")

        ' For example, "Q1" entered under "db\Jobs" gives key "db\Jobs\Q1". node_exists_net shows
        ' its own message when this key is already in use anywhere in the tree.
        nk = get_node_key(n) & "\" & k
        If node_exists_net(nk) Then Exit Sub

        ' Create the new node in the treeview
        t = tv.Nodes.Find(n.Name, True)(0).Nodes.Add(nk, k, "closed", "closed")
        ' Create a new entry
        f = New favobj
        f.entry_type = "node"
        f.folder = nk
        t.Tag = f
        t.EnsureVisible()

        changed_folders = True

        Exit Sub

ErrorHandler:
        err_msg_simple("Unable to create new folder ", Err.Description, "")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Saves the tree to the file, then closes.
    ''' </summary>
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Try
            save_favourites()
            Close()
        Catch ex As System.Exception
            err_msg_simple("dbafavorg > comok_Click: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Renames the selected folder or object by changing its text and key. The root cannot be
    ''' renamed.
    ''' </summary>
    Private Sub comrenf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrenf.Click

        ' Rename an intermediate node
        On Error GoTo ErrorHandler

        Dim nd As System.Windows.Forms.TreeNode
        Dim new_name As String
        Dim old_name As String

        nd = tv.SelectedNode
        If nd Is Nothing Then Exit Sub
        If nd.Level = 0 Then
            MsgBox("Cannot rename the top-level entry")
            Exit Sub
        End If

        old_name = nd.Text
        new_name = InputBox("Enter new name for folder " & old_name)

        ' Select node again - bug in InputBox
        ' - loses focus on the treeview
        tv.SelectedNode = nd

        If new_name = "" Then Exit Sub
        new_name = Replace(new_name, ";", " ")
        new_name = Replace(new_name, "\", "/")
        If new_name = old_name Or new_name = "" Then Exit Sub

        ' Check whether name has already been used in this branch of the tree
        Dim nk As String
        ' The new key is built from the parent's Name. Only this node's Name changes; its
        ' descendants keep keys based on the old name. Saving rebuilds paths from the displayed
        ' text through get_node_key.
        nk = nd.Parent.Name & "\" & new_name
        If node_exists_net(nk) Then
            Exit Sub
        End If

        ' Do the change
        nd.Text = new_name
        nd.Name = nk

        changed_folders = True

        Exit Sub

ErrorHandler:
        err_msg_simple("Unable to rename folder ", Err.Description, "")
        Exit Sub

    End Sub

    ''' <summary>
    ''' loading stays True across reading, building and first selection, so filling the panel does
    ''' not mark the entry as changed.
    ''' </summary>
    Private Sub dbafavorg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Call initialise_form(Me)
            loading = True
            fav_fname = db.fav_fname
            Me.Text = "Organize Favorites (" & fav_fname & ")"
            ' The shared/per-database checkbox is offered only when the connection reports a
            ' system owner.
            chkdbs.Visible = db.dbsysowner <> ""

            Call read_favs()

            Call show_tree()
            ' Fills the detail panel for the root, since building the tree does not raise a click.
            tv_NodeClick(tv, New System.Windows.Forms.TreeNodeMouseClickEventArgs(tv.Nodes(0), 0, 0, 0, 0))
            loading = False

        Catch ex As Exception
            err_msg_simple("dbafavorg > dbafavorg_Load: ", ex.Message, "")
        End Try

    End Sub


    ''' <summary>
    ''' Same as Cancel: closes without saving.
    ''' </summary>
    Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        comcan_Click(comcan, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Writes the selected folder and its subtree to a text file, with paths relative to the
    ''' selected folder's parent, so the file can be imported under another folder.
    ''' </summary>
    Public Sub menexport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexport.Click
        Dim fname As String

        ' Export the list of objects and folders
        Dim len_of_parentkey As Short

        Try
            ' See if requesting top-level or a specific node
            fname = opt.defdir.value & "\favexport_" & db.basename & ".txt"
            fname = get_save_file_name(fname, "Text Files (*.txt)|*.txt|All Files (*.*)|*.*", 1, "", "", True)
            If fname = "" Then Exit Sub

            If tv.SelectedNode Is Nothing Then tv.SelectedNode = tv.Nodes(0)
            ' The root has no parent, so the length of "db" (2) is used. That strips "db\" from
            ' every exported path.
            If tv.SelectedNode.Parent Is Nothing Then
                len_of_parentkey = 2
            Else
                len_of_parentkey = Len(get_node_key(tv.SelectedNode.Parent))
            End If
            save_file(fname, export_favs(tv.SelectedNode, True, len_of_parentkey), False, True, False, False, False, False)

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > menexport_Click: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' startkey is the selected folder's key, or the folder of a selected object, so imported
    ''' entries land in that folder.
    ''' </summary>
    Public Sub menimport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menimport.Click

        ' Import exported favorite entries. Entries will be imported into the current open database

        On Error GoTo ErrorHandler

        Dim startkey As String
        Dim fname As String
        Dim nodetype As String
        fname = opt.defdir.value & "\favexport_" & db.basename & ".txt"
        fname = get_open_file_name(fname, "Text Files (*.txt)|*.txt|All Files (*.*)|*.*", 1, "", Nothing, "")
        If fname = "" Then Exit Sub

        If tv.SelectedNode Is Nothing Then tv.SelectedNode = tv.Nodes(0)
        nodetype = GetNodeType(tv.SelectedNode.Tag)
        If nodetype = "node" Then
            startkey = get_node_key(tv.SelectedNode)
        Else
            startkey = get_node_key(tv.SelectedNode.Parent)
        End If
        Call import_favs(fname, startkey)
        ' Set even when the import was aborted part way, since earlier lines may already have been
        ' added.
        changed_folders = True

        Exit Sub

ErrorHandler:
        err_msg_simple("menimport", Err.Description, "")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Saves without closing the form.
    ''' </summary>
    Public Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        Try
            save_favourites()
            MsgBox("Favorites saved to " & Me.fav_fname)

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > mensave_Click: ", ex.Message, "")
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Drops a dragged node into a folder. ItemDrag offers only Move, so a drop normally moves the
    ''' node rather than copying it.
    ''' </summary>
    Private Sub tv_DragDrop1(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles tv.DragDrop

        Dim msg As String
        Dim TargetPoint As Point
        Dim TargetNode As TreeNode
        Dim FromNode As TreeNode

        Try
            ' Drag from tree view in child node to parent.
            If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False)) Then

                ' Find the target node as the item is dropped.
                TargetPoint = CType(sender, TreeView).PointToClient _
                    (New Point(e.X, e.Y))
                TargetNode = CType(sender, TreeView).GetNodeAt _
                    (TargetPoint)

                ' If the drag is drag/drop is not on a valid Node
                ' then exit.
                If TargetNode Is Nothing Then
                    Return
                Else
                    ' If the target is not of node type folder, then
                    ' it is an object and cannot have children, so exit.
                    Select Case GetNodeType(TargetNode.Tag)
                        ' Objects cannot hold children. The root has no favobj and counts as a
                        ' folder, so it accepts drops.
                        Case Is <> "node"
                            Return
                    End Select
                End If

                FromNode = CType(e.Data.GetData( _
                    "System.Windows.Forms.TreeNode"), TreeNode)

                ' Cannot drop top-level entry onto itself, or into a node of the same name
                If TargetNode.Level <> 0 Then
                    ' Refuses a drop into a folder whose parent has the same text as the dragged
                    ' node.
                    If TargetNode.Parent.Text = FromNode.Text Then Exit Sub
                End If

                ' Walks up from the target. If the dragged node is among its ancestors, the drop
                ' would put a node inside its own subtree, so it is refused.
                Dim anc As TreeNode = TargetNode.Parent
                Do Until anc Is Nothing
                    If anc.Equals(FromNode) Then Exit Sub
                    anc = anc.Parent
                Loop

                If Not TargetNode.Equals(FromNode) Then

                    ' A clone of the dragged subtree is added to the target. With a Move the
                    ' original is then removed, so the node appears only once. Saving rebuilds
                    ' paths from the new position.
                    TargetNode.Nodes.Add(CType(FromNode.Clone, TreeNode))
                    TargetNode.Expand()

                    ' If this is a move, then remove the node from the parent.
                    ' Otherwise, it's a copy and leave it be.
                    If e.Effect = DragDropEffects.Move Then
                        FromNode.Remove()
                    End If

                    changed_folders = True
                End If
            End If

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > tv_DragDrop1: ", ex.Message, "")
        End Try

    End Sub


    Private Sub tv_DragEnter(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles tv.DragEnter

        e.Effect = e.AllowedEffect
    End Sub

    ''' <summary>
    ''' While dragging, the node under the cursor is selected, which also refreshes the panel
    ''' through AfterSelect. Nothing happens while the root is selected. A null selection raises and
    ''' is reported.
    ''' </summary>
    Private Sub tv_DragOver1(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles tv.DragOver
        Dim TargetPoint As Point
        Dim TargetNode As TreeNode

        Try
            ' Retrieve the client coordinates of the drop location.
            If tv.SelectedNode.Level = 0 Then Exit Sub
            TargetPoint = tv.PointToClient(Cursor.Position)

            ' Select the node at the mouse position.
            TargetNode = tv.GetNodeAt(TargetPoint)
            If TargetNode Is Nothing Then Exit Sub

            If Not TargetNode Is Nothing Then
                tv.SelectedNode = TargetNode
            End If

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > tv_DragOver1: ", ex.Message, "")
        End Try

    End Sub

    Private Sub tv_ItemDrag(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ItemDragEventArgs) _
            Handles tv.ItemDrag

        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub


    ''' <summary>
    ''' A mouse click and AfterSelect both lead to SelectNode. Load and folder deletion call this
    ''' handler directly to refresh the panel.
    ''' </summary>
    Private Sub tv_NodeClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        SelectNode(eventArgs.Node)
    End Sub

    ''' <summary>
    ''' Fills the detail panel and enables the buttons for the node. loading is held True so that
    ''' the change handlers ignore these writes.
    ''' </summary>
    Private Sub SelectNode(ByVal node As TreeNode)


        Dim nodetype As String
        Dim f As favobj
        Dim disable_folder_buttons As Boolean
        Dim desc As String

        loading = True

        Try
            ' Get the expanded properties of the selected node
            If Not node.Tag Is Nothing And TypeOf (node.Tag) Is favobj Then
                f = node.Tag
            Else
                f = Nothing
            End If

            nodetype = GetNodeType(node.Tag)

            ' Disable deletion if cursor is located on 'Favorites' entry (the node with tv.Nodes(0))
            comdelf.Enabled = node.Index >= 1 Or node.Level >= 1

            ' Cannot move a node to the top or bottom
            btnMoveUp.Enabled = node.PrevNode Is Nothing = False
            btnMoveDown.Enabled = node.NextNode Is Nothing = False

            Select Case nodetype

                Case "node"
                    ' Folder
                    txtname.Text = ""
                    txtdesc.Text = ""
                    txttype.Text = ""
                    txtquery.Text = ""
                    comdelf.Text = "Delete Folder"
                    ' Despite its name, this flag being True enables new, rename and export. This
                    ' happens for folders and the root; it is False for objects.
                    disable_folder_buttons = True

                Case "obj"

                    ' Object
                    If Not f Is Nothing Then

                        txtname.Text = ""
                        txtdesc.Text = ""

                        txtname.Text = f.ObjName
                        txtdesc.Text = f.Desc

                        ' Three object types have fixed labels. Every other type is described
                        ' through the database group.
                        If f.objtype = "query" Then
                            desc = "Query"
                        ElseIf f.objtype = "grd" Then
                            desc = "Saved Results"
                        ElseIf f.objtype = "xcf" Then
                            desc = "Chart"
                        Else
                            desc = get_objdesc_from_type(db.db_group, f.objtype)

                        End If

                        txttype.Text = desc

                        ' For queries and saved results, show the table name
                        txtquery.Text = ""
                        If f.objtype = "query" Or f.objtype = "grd" Then
                            txtquery.Text = f.tname_id
                        End If

                        chkschema.Checked = f.IsSchemaEntry
                        txtq.Text = f.queryno
                        ' Schema entries cannot have their description edited.
                        txtdesc.Enabled = Not f.IsSchemaEntry

                        If chkdbs.Visible Then
                            ' Checked means the entry is shared, so its database field is empty.
                            chkdbs.Checked = f.database = ""
                        End If

                    End If
                    comdelf.Text = "Delete Entry"
                    disable_folder_buttons = False

            End Select

            comnew.Enabled = disable_folder_buttons
            comrenf.Enabled = disable_folder_buttons
            menexport.Enabled = disable_folder_buttons

            loading = False

        Catch ex As System.Exception
            err_msg_simple("dbafavorg > SelectNode: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the typed description straight into the selected entry's favobj, with semicolons
    ''' removed. Changes made while loading are ignored.
    ''' </summary>
    Private Sub txtdesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdesc.TextChanged
        Dim f As favobj

        Try
            If loading Then Exit Sub
            If Not tv.SelectedNode Is Nothing And TypeOf (tv.SelectedNode.Tag) Is favobj Then
                f = tv.SelectedNode.Tag
                f.Desc = Replace(txtdesc.Text, ";", "")
                changed_folders = True
            End If
        Catch ex As Exception
            err_msg_simple("dbafavorg > txtdesc_TextChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected node above its previous sibling. With siblings A (0) and B (1) and B
    ''' selected: B is removed, then inserted at A's index 0, giving B, A. The root cannot be moved.
    ''' </summary>
    Private Sub _comup_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim name As String
        Dim ni As System.Windows.Forms.TreeNode
        Dim nn As System.Windows.Forms.TreeNode


        Try
            ni = tv.SelectedNode
            name = ni.Name

            ' Cannot move a node past the top-level entry
            If ni.Level = 0 Then Exit Sub

            If Not ni Is Nothing Then
                ' Get the node above
                nn = ni.PrevNode
                If Not nn Is Nothing Then
                    ' Move the node above down one, then move up the tree
                    ni.Remove()
                    If Not nn.Parent Is Nothing Then
                        nn.Parent.Nodes.Insert(nn.Index, ni)
                    Else
                        tv.Nodes.Insert(nn.Index, ni)
                    End If
                    tv.SelectedNode = ni
                    tv.Focus()

                Else
                    tv.Focus()
                End If
            End If
        Catch ex As System.Exception
            err_msg_simple("dbafavorg > _comup_0: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected node down by taking the next sibling out and reinserting it at the
    ''' selected node's index. With A (0) selected and B (1) next: B goes to index 0, giving B, A.
    ''' </summary>
    Private Sub _comup_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Dim name As String
        Dim ni As System.Windows.Forms.TreeNode
        Dim nn As System.Windows.Forms.TreeNode

        Try
            ni = tv.SelectedNode
            name = ni.Name

            ' Do not move the top-level node
            If ni.Level = 0 Then Exit Sub

            If Not ni Is Nothing Then
                ' Get the node below
                nn = ni.NextNode
                If Not nn Is Nothing Then
                    ' Move the node below up one, so the selected node moves down
                    nn.Remove()
                    If Not ni.Parent Is Nothing Then
                        ni.Parent.Nodes.Insert(ni.Index, nn)
                    Else
                        tv.Nodes.Insert(ni.Index, nn)
                    End If
                    ' Selection is set again so the moved node stays highlighted and the move
                    ' buttons update through SelectNode.
                    tv.SelectedNode = ni
                    tv.Focus()
                Else
                    tv.Focus()
                End If
            End If
        Catch ex As System.Exception
            err_msg_simple("dbafavorg > _comup_1_Click: ", ex.Message, "")
        End Try

    End Sub

    Private Sub tv_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        If Not tv.SelectedNode Is Nothing Then
            SelectNode(tv.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Checked clears the entry's database so it is shared across databases. Unchecked ties it to
    ''' the current dbname. For folders, save_fav_entry sets the database to dbname on save anyway.
    ''' </summary>
    Private Sub chkdbs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdbs.CheckedChanged
        Dim f As favobj

        Try
            If loading Then Exit Sub
            If Not tv.SelectedNode Is Nothing And TypeOf (tv.SelectedNode.Tag) Is favobj Then
                f = tv.SelectedNode.Tag
                If chkdbs.Checked Then
                    f.database = ""
                Else
                    f.database = dbname
                End If
                changed_folders = True
            End If
        Catch ex As Exception
            err_msg_simple("dbafavorg > chkdbs: ", ex.Message, "")
        End Try
    End Sub
End Class
