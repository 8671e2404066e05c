' Prepares SQL script text, saves and restores tree views, keeps most-recent-first lists, reads
' query files, and stores settings in the Windows registry. tidy_sql removes "--" comments but
' keeps directive lines, and for database type "O" it also removes lines that begin with "rem ".
' tv_export writes each node before its children, so tv_import can rebuild the tree one line at a
' time: tv_import_node finds each parent by FullPath among the nodes already added. set_list_value
' keeps a capped, most-recent-first collection, and set_save_history and the query readers use it
' for history. The settings routines write per-user values under HKEY_CURRENT_USER and machine
' values under HKEY_LOCAL_MACHINE, and Get_Registration_Key chooses between them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports System.Data.OleDb
Imports System.Xml
Partial Module Module2

    ''' <summary>
    ''' Returns sqlline with "--" comments removed. A line starting with "--aqt" is kept unless its
    ''' type is QUERYINFO, and it is ended with ";" and joined to the next line. numaqt is increased
    ''' for each OUTPUT, PARMS or USE directive found. abort is a shared flag, reset here and tested
    ''' on every pass, so the scan can be cancelled while DoEvents runs.
    ''' </summary>
    Public Function tidy_sql(ByVal sqlline As String, ByRef delim As String, ByRef db As AQTDatabase, ByRef numaqt As Short) As String
        'strip out the comments, keeping the --aqt command lines
        Dim i As Integer
        Dim output_line, aqt_type As String
        Dim j, k, lenj As Integer
        Dim isstartaqt, isaqt As Boolean
        Dim waitt As Boolean
        Dim cstart, cend As Integer
        j = 1
        abort = False
        While j > 0 And Not (abort)

            j = findstring(sqlline, j, outlen, "--", False, "", False, "", False, False)

            If j > 0 Then
                i = InStr(j, sqlline, Chr(10))
                lenj = lenj + 1
                ' The comparison is case-insensitive, so "--AQT" and "--aqt" both count as
                ' directives.
                isstartaqt = (StrComp(Mid(sqlline, j, 5), "--aqt", CompareMethod.Text) = 0)
                If isstartaqt Then
                    ' The type is the text between "--aqt" and the next comma. For example, "--aqt
                    ' parms, x" gives Mid(" parms") and then "PARMS" after trimming and UCase. If
                    ' there is no comma, the type is empty.
                    k = InStr(j, sqlline, ",")
                    If k > 0 Then
                        aqt_type = UCase(Trim(Mid(sqlline, j + 5, k - j - 5)))
                    Else
                        aqt_type = ""
                    End If
                    If (aqt_type = "QUERYINFO") Then isstartaqt = False

                End If
                If (isstartaqt) Then
                    isaqt = aqt_type = "OUTPUT" Or aqt_type = "PARMS" Or aqt_type = "USE"
                    If isaqt Then numaqt += 1
                    ' i is the line feed that ends the directive. When it is found, the directive
                    ' text is kept so that later messages can show it.
                    If i > 0 Then
                        'keeps the line intact in case a message is output
                        output_line = Mid(sqlline, j, i - j)
                        ' The trailing CR and ";" are dropped and one ";" is then appended in
                        ' place of the line break. For example, "--aqt output,x;" CR LF "select"
                        ' becomes "--aqt output,x;select". j then moves to that ";", so the next
                        ' search starts after the directive.
                        output_line = Trim(remove_last_char(output_line, vbCr))
                        output_line = Trim(remove_last_char(output_line, ";"))
                        sqlline = Left(sqlline, j - 1) & output_line & ";" & Mid$(sqlline, i + 1)
                        j = j + Len(output_line)
                    Else
                        ' With no line feed after it, the directive is the last line. The search
                        ' just moves past "--aqt" and leaves the text unchanged.
                        j = j + 5
                    End If
                Else
                    'check for multi-line comments
                    cstart = InStrRev(sqlline, "/*", j)
                    cend = InStrRev(sqlline, "*/", j)
                    If cstart > 0 And (cstart > cend Or cend = 0) Then
                        j = i
                    Else
                        ' The comment and its line feed are cut out. j is not advanced because the
                        ' following text has shifted down to position j.
                        If i = 0 Then
                            sqlline = Left(sqlline, j - 1)
                        Else
                            sqlline = Left(sqlline, j - 1) + Mid(sqlline, i + 1)
                        End If
                    End If
                End If
                ' UI events are processed once every ten "--" matches, which keeps long scripts
                ' responsive without yielding on every match.
                If lenj Mod 10 = 0 Then System.Windows.Forms.Application.DoEvents()
            End If
        End While
        ' For type "O", "rem " (any case) is removed only at the start of the text or right after
        ' a line feed. The whole line goes with it.
        If Not db Is Nothing Then
            'Strip out remarks.
            If db.aqt_type = "O" Then
                j = 1
                Do While j > 0 And Not (abort)
                    j = InStr(j, sqlline, "rem ", CompareMethod.Text)
                    If j > 0 Then
                        waitt = (j = 1)
                        If Not waitt Then
                            If Mid(sqlline, j - 1, 1) = Chr(10) Then waitt = True
                        End If
                        If waitt Then
                            i = InStr(j, sqlline, Chr(10))
                            ' A remark on the last line truncates the text there, and j = 0 stops
                            ' the loop.
                            If i = 0 Then
                                sqlline = Left(sqlline, j - 1)
                                j = 0
                            Else
                                ' j stays the same because the next line has moved into position j
                                ' and may itself be a remark.
                                sqlline = Left(sqlline, j - 1) + Mid(sqlline, i + 1)
                            End If
                        Else
                            ' A "rem " in the middle of a line is not a remark, so the search
                            ' steps past it.
                            j = j + 1
                        End If
                    End If
                Loop
            End If
        End If
        Return sqlline
    End Function
    ''' <summary>
    ''' Writes the node's line first and then recurses into its children in order. Parents therefore
    ''' always come before their descendants in the file, which tv_import_node needs when it looks
    ''' up parents.
    ''' </summary>
    Public Sub tv_export(ByVal nd As System.Windows.Forms.TreeNode, ByVal fw As StreamWriter)
        Dim nd2 As System.Windows.Forms.TreeNode
        Dim outline As String
        outline = tv_export_node(nd)
        fw.WriteLine(outline)
        For Each nd2 In nd.Nodes
            tv_export(nd2, fw)
        Next
    End Sub
    ''' <summary>
    ''' Produces "FullPath;ImageKey;tagdata;". An aqt_objtree tag gives three fields,
    ''' creator;creatorid;nodefilter. Any other tag gives its ToString, and a missing tag gives
    ''' nothing. For example, "DB\Tables" with image "tab" and no tag gives "DB\Tables;tab;;".
    ''' </summary>
    Public Function tv_export_node(ByVal nd As System.Windows.Forms.TreeNode) As String
        Dim tsep, outline As String
        Dim theTag As aqt_objtree

        outline = ""
        If Not nd.Tag Is Nothing Then
            If TypeOf nd.Tag Is aqt_objtree Then
                theTag = nd.Tag
                outline = theTag.creator & ";" & theTag.creatorid & ";" & theTag.nodefilter
            Else
                outline = nd.Tag.ToString
            End If
        End If
        tsep = ";"
        tv_export_node = nd.FullPath & tsep & nd.ImageKey & tsep & outline & tsep

    End Function
    ''' <summary>
    ''' Clears the tree and adds one node per file line. Any exception, such as a missing file or an
    ''' empty file where Nodes(0) does not exist, ends the import without a message and keeps
    ''' whatever nodes were added. Only the first root node is expanded. The reader is closed after
    ''' the Try block so that it is also closed on failure.
    ''' </summary>
    Public Sub tv_import(ByVal tv As System.Windows.Forms.TreeView, ByVal filename As String)
        'Fill in a treeview with objects exported to a disk file
        Dim fr As StreamReader = Nothing
        Dim inline As String
        Try
            fr = New StreamReader(filename)
            tv.Nodes.Clear()
            While Not fr.EndOfStream

                inline = fr.ReadLine
                tv_import_node(tv, inline)

            End While
            tv.Nodes(0).ExpandAll()
        Catch ex As Exception
        End Try
        If fr Is Nothing = False Then fr.Close()
    End Sub

    ''' <summary>
    ''' The first field is split at the last path separator. For example, "DB\Tables\EMP" with "\"
    ''' gives the text "EMP" under the parent path "DB\Tables". If no existing node has that
    ''' FullPath, the new node becomes a root node.
    ''' </summary>
    Public Sub tv_import_node(ByVal tv As System.Windows.Forms.TreeView, ByVal import_line As String)
        'Parses a line of imported object node information and adds it to the MDI treeview - fills in the correct parent node
        Dim words(10) As String
        Dim parent_node, new_nodef As System.Windows.Forms.TreeNode
        Dim pos As Short
        Dim new_text, new_path As String
        Dim found As Boolean

        new_nodef = Nothing
        'Splits up a line of normally ";" seperated information into an array
        splitup_line_simple(import_line, ";", 10, words, True, True, True, False, "", False, False, False)

        pos = InStrRev(words(1), tv.PathSeparator)
        If pos > 0 Then
            new_text = Mid(words(1), pos + 1)
            new_path = Left(words(1), pos - 1)
        Else
            new_text = words(1)
            new_path = ""
        End If
        found = False
        For Each parent_node In get_all_nodes(tv)
            If parent_node.FullPath = new_path Then
                found = True
                Exit For
            End If
        Next
        new_nodef = New System.Windows.Forms.TreeNode
        ' A tag is built only when the third field has text. A tag that was exported through
        ' ToString therefore comes back as an aqt_objtree whose creator is that string.
        If words(3) <> "" Then
            Dim theTag As New aqt_objtree
            theTag.creator = words(3)
            theTag.creatorid = words(4)
            theTag.nodefilter = words(5)
            new_nodef.Tag = theTag
        End If
        new_nodef.Text = new_text
        new_nodef.ImageKey = words(2)
        new_nodef.SelectedImageKey = words(2)
        ' parent_node holds the matching node only when found is True, because Exit For stops the
        ' loop on the match.
        Select Case found
            Case True
                parent_node.Nodes.Add(new_nodef)

            Case Else
                tv.Nodes.Add(new_nodef)
        End Select
    End Sub

    ''' <summary>
    ''' t is split on ";" into the shared words array, and each entry fills the matching sendto
    ''' slot. The expected form is "descr,type,prog", and a trailing "+" on the type marks the
    ''' default. For example, "Sheet,xls+,calc.exe" gives descr "Sheet", fType "xls", default True
    ''' and prog "calc.exe". The ten slots are cleared first. An entry with no comma, or with a
    ''' comma in first place, leaves its slot blank. On Error Resume Next keeps going after a
    ''' failing entry.
    ''' </summary>
    Public Sub sendto_build(ByRef t As String)
        'Build up sendto types and descriptions
        Dim i As Short
        Dim j, k As Short
        Dim desc As String
        On Error Resume Next
        splitup_line(t, ";", True, True)
        For i = 1 To 10
            sendto(i).descr = ""
            sendto(i).fType = ""
            sendto(i).prog = ""
            sendto(i).default_Renamed = False
        Next
        For i = 1 To words_count
            j = InStr(words(i), ",")
            If j > 1 Then
                sendto(i).descr = Left(words(i), j - 1)
                k = InStr(j + 1, words(i), ",")
                ' When there is no second comma, the rest of the entry is the type and prog stays
                ' empty.
                If k > j + 1 Then
                    desc = Mid(words(i), j + 1, (k - j) - 1)
                    sendto(i).prog = Mid(words(i), k + 1)
                Else
                    desc = Mid(words(i), j + 1)
                End If
                If Microsoft.VisualBasic.Right(desc, 1) = "+" Then
                    desc = VB.Left(desc, Len(desc) - 1)
                    sendto(i).default_Renamed = True
                End If
                sendto(i).fType = desc
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves t to slot 1 of a fixed 1-based array by shifting the entries above its old position
    ''' down one place. For example, with [a,b,c] and size 3, t = "c" gives [c,a,b]. When t is
    ''' absent, the last entry drops off, so t = "d" gives [d,a,b].
    ''' </summary>
    Public Sub set_list_value_unused(ByRef t As String, ByRef listarray() As String, ByRef arraysize As Short)
        Dim oldest, j As Short
        'sort of similar to set_list_value of multiple list values - except that we'd take things out and put them in at the top.
        If t = listarray(1) Then
            'quick do-nothing case - t is already right
        Else
            'check for list value
            oldest = arraysize
            For j = arraysize To 1 Step -1
                If listarray(j) = t Then
                    'find the last value in the list that is like t
                    oldest = j
                    Exit For
                End If
            Next

            'Put this one on top. If there is a dup, get rid of it.
            For j = oldest To 2 Step -1
                listarray(j) = listarray(j - 1)
            Next
            listarray(1) = t

        End If

    End Sub

    ''' <summary>
    ''' Collection version of the same most-recent-first list. An empty t is ignored, and if t is
    ''' already first nothing changes. Otherwise any existing copy is removed, t is inserted at the
    ''' front, and the list is trimmed. For example, with [a,b,c] and collsize 3, t = "d" gives
    ''' [d,a,b,c] and then [d,a,b]. oldest stays 0 when t is not found.
    ''' </summary>
    Public Sub set_list_value(ByRef t As String, ByRef listcoll As Collection, Optional ByRef collsize As Short = 10)
        'Same as set_list_value_unused except that we are using a collection.
        Dim i, oldest As Short
        Try
            If t <> "" Then
                'Checks for list value.
                For i = 1 To listcoll.Count
                    If listcoll(i) = t Then
                        'find the first value in the list that is like t
                        oldest = i
                        Exit For
                    End If
                Next
                If oldest = 1 Then Exit Sub
                'Put this one on top. If there is a dup, get rid of it.
                If oldest > 0 Then listcoll.Remove(oldest)
                ' Inserting Before position 1 needs an existing item, so an empty collection takes
                ' a plain Add.
                If listcoll.Count = 0 Then listcoll.Add(t) Else listcoll.Add(t, , 1) 'put on the top
                ' Only one item is removed per call. A list that is already longer than collsize
                ' shrinks by one each time.
                If listcoll.Count > collsize Then
                    oldest = listcoll.Count
                    listcoll.Remove(oldest)
                End If
            End If
        Catch ex As Exception
            If dbug Then Call mod_trace("Set_list_value", ex.Message, "", "", "", "", "", "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Records fdir, with a backslash appended if needed, in savedirs and then adds fnamef to the
    ''' query history. Directories are not recorded for DL files. An empty fdir becomes "\" and
    ''' exits before the file history is updated.
    ''' </summary>
    Public Sub set_save_history(ByVal fdir As String, Optional ByRef fnamef As String = "")
        Dim fname As String
        Dim ontop As Boolean
        If Microsoft.VisualBasic.Right(fdir, 1) <> "\" Then fdir = fdir & "\"
        If IsDLFile(fnamef) Then
        ElseIf fdir = "\" Then
            Exit Sub
        Else
            Call set_list_value(fdir, savedirs, 10)
            ontop = False
            If savedirs.Count > 0 Then
                If fdir = savedirs.Item(1) Then ontop = True
            End If
            ' If set_list_value did not leave fdir at the top, it is added there directly, again
            ' capped at ten entries.
            If Not ontop Then
                If savedirs.Count = 0 Then savedirs.Add(fdir) Else savedirs.Add(fdir, , 1)
                If savedirs.Count > 10 Then savedirs.Remove(savedirs.Count)
            End If
        End If
        fname = fnamef
        query_history(fname)

    End Sub

    Public Sub query_read(ByRef fname As String, Optional ByRef trunc32 As Boolean = False, Optional ByRef retrieved_text As String = "", Optional ByRef retrieve_status As Boolean = False, Optional ByRef checklargefile As Boolean = False, Optional ByVal DLinfo As DLdata = Nothing)
        On Error GoTo err_jump
        'put all common code in here
        Dim filelen As Integer
        If checklargefile And Not IsDLFile(fname) Then
            filelen = FileSize(fname)
            If filelen > 100000 Then
                If MsgBox("This is a very large file (" & CType(filelen, String) & " bytes). Do you wish to use Run from File instead?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    retrieved_text = "<file>" & fname & " <startline>1"
                    GoTo checkit
                End If
            End If
            If filelen = 0 Then
                If fileexists(fname, True) = False Then
                    retrieve_status = False
                    MsgBox("File " & fname & " does not exist", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        End If
        ' After the file is read, .qry content is converted to SQL. get_query_parms then fills the
        ' shared numparms, parms_desc and parms_value.
        retrieved_text = read_file(fname, 0, False, True, False, True, True, "") 'read current version of the file from disk
        If IsQryFile(fname) Then 'process qry file to get SQL
            retrieved_text = read_qry_file(retrieved_text)
        End If
        retrieved_text = get_query_parms(retrieved_text, numparms, parms_desc, parms_value)
checkit:
        retrieve_status = True
        query_history(fname)
        Exit Sub
' On an error, retrieve_status keeps the value the caller passed in, and the cursor is reset to
' the default.
err_jump:
        MsgBox("Error reading file " & fname & Chr(13) & Chr(10) & Err.Description)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Concatenates the files named in the shared words(1..numfiles) with line breaks between them.
    ''' Retrieved_text and retrieved_text are the same parameter, because VB names are
    ''' case-insensitive.
    ''' </summary>
    Public Sub query_read_mult(ByRef numfiles As Short, ByRef dorunfromfile As Boolean, ByRef db As AQTDatabase, ByRef retrieved_text As String, ByRef retrieve_status As Boolean)
        Dim qstring, filestring, reststring As String
        Dim filelen As Integer
        Dim i As Short
        On Error GoTo err_jump
        Retrieved_text = ""
        If dorunfromfile Then GoTo dofromfile
        ' Each file whose cleaned ending does not already match the database's statement
        ' terminator gets the terminator appended, so the scripts stay separated once joined. For
        ' example, a ";" terminator turns "select 1" into "select 1;".
        reststring = put_semidelim(db)
        For i = 1 To numfiles
            filelen = FileSize(words(i))
            If filelen > 100000 Then
                ' Answering Yes for any one large file switches the whole batch to file markers
                ' and throws away the text already read.
                If MsgBox("File " & file_fname(words(i)) & " is very large (" & CType(filelen, String) & " bytes). Do you wish to use Run from File instead?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then GoTo dofromfile
            End If
            filestring = read_file(words(i), 0, False, True, False, True, True, "")

            filestring = get_query_parms(filestring, numparms, parms_desc, parms_value)
            If Len(reststring) > 0 Then
                qstring = Microsoft.VisualBasic.Right(clean_text_end(filestring), Len(reststring))
                If qstring <> reststring Then filestring = filestring & reststring
            End If
            retrieved_text = concat(retrieved_text, filestring, vbNewLine)
        Next
        retrieve_status = True
        Exit Sub
dofromfile:
        Retrieved_text = ""
        For i = 1 To numfiles
            Retrieved_text = concat(Retrieved_text, "<file>" & words(i) & " <startline>1", vbNewLine)
        Next
        retrieve_status = True
        Exit Sub
err_jump:
        Call err_msg_simple("query_read_mult", Err().Description, "")
    End Sub
    ''' <summary>
    ''' Replaces up to five ":" tokens in cfunc, left to right, with cname. For example, "SUM(:)"
    ''' with "t.x" gives "SUM(t.x)". An empty cfunc just returns cname.
    ''' </summary>
    Public Function replace_colon(ByVal cfunc As String, ByRef cname As String) As String
        'replace any special colon tokens in a functional column name.
        Dim pos As Short
        Dim i As Short

        If Len(cfunc) > 0 Then
            For i = 1 To 5
                pos = findstring(cfunc, 1, outlen, ":", False, "", False, "", False, False)
                If pos > 0 Then cfunc = Left(cfunc, pos - 1) & cname & Mid(cfunc, pos + 1)
            Next
            replace_colon = cfunc
        Else
            replace_colon = cname
        End If
    End Function

    ''' <summary>
    ''' Writes the value under a fixed HKEY_LOCAL_MACHINE path and returns 0 on success or -1 on
    ''' failure. save_settingerrmsg limits the debug trace to the first failure.
    ''' </summary>
    Public Function Save_Setting_reg(ByRef sys2 As String, ByRef key As String, ByRef v As String) As Short
        Dim err_flag As Short
        Dim keysys2 As String = "Software\Zalvitra\AQT\" & sys2
        'Rewrote to use Registry class
        Dim cmd As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Zalvitra\AQT\" & sys2
        Try
            My.Computer.Registry.SetValue(cmd, key, v)
            err_flag = 0
        Catch ex As Exception
            If save_settingerrmsg = False Then
                If dbug Then Call mod_trace("Unable to save reg keys to HKEY_LOCAL_MACHINE\" & keysys2 & ". key=" & key, "", "", "", "", "", "", "", "")
                save_settingerrmsg = True
            End If
            err_flag = -1
        End Try

        Return err_flag
    End Function
    ''' <summary>
    ''' Clears any machine-level value first so that Get_Registration_Key cannot prefer the old
    ''' machine value over the new user value.
    ''' </summary>
    Public Sub Save_Registration_Key(ByVal KeyName As String, ByVal KeyValue As String)
        'Remove any machine-level registration of this KeyName, then save it for the user
        Dim s As String
        s = Get_Setting_reg("Register", KeyName)
        If s <> "" And s IsNot Nothing Then
            Call Delete_Setting_reg("Register", KeyName)
        End If
        Call Save_Setting("Register", KeyName, KeyValue, False, False, False)
    End Sub
    ''' <summary>
    ''' Checks sources in priority order. First comes an entry in aqtlic_coll, matched by name
    ''' without regard to case. Next is the machine value, unless it is "Evaluation" or starts with
    ''' "TEMP-" while a user value exists. Last is the user value. For example, machine "TEMP-1"
    ''' with user "ABC" returns "ABC". On an error it returns "".
    ''' </summary>
    Public Function Get_Registration_Key(ByVal KeyName As String) As String
        On Error GoTo err_jump

        Dim tmp As String = ""
        'first check XML reg
        If aqtlic_coll IsNot Nothing Then
            For Each var As aqtlic_parm In aqtlic_coll
                If StrComp(var.parmname, KeyName, CompareMethod.Text) = 0 Then
                    Return var.parmval
                End If
            Next
        End If

        Dim user_key As String = Get_Setting("Register", KeyName, "", False, False)
        Dim machine_key As String = Get_Setting_reg("Register", KeyName)
        If machine_key Is Nothing Then machine_key = ""

        If user_key <> "" And machine_key <> "" And user_key <> machine_key Then
            If dbug Then Call mod_trace("Get_Reg_key", KeyName, "user=" & user_key, "mach=" & machine_key, "", "", "", "", "")
        End If
        If (machine_key = "Evaluation" Or machine_key.StartsWith("TEMP-")) And user_key <> "" Then
            Return user_key
        End If
        If machine_key <> "" Then
            Return machine_key
        Else
            Return user_key
        End If

err_jump:
        Call err_msg_simple("Get_Reg_Key", Err.Description, "")
        Get_Registration_Key = tmp
    End Function

    ''' <summary>
    ''' When machine_key is set, the value is written under HKEY_LOCAL_MACHINE first and
    ''' deleted_syskey reports whether that succeeded. With machine_key_only set, that result (0 or
    ''' -1) is returned and no per-user write happens.
    ''' </summary>
    Public Function Save_Setting(ByRef sys As String, ByRef key As String, ByRef v As String, Optional ByRef machine_key As Boolean = False, Optional ByRef machine_key_only As Boolean = False, Optional ByRef deleted_syskey As Boolean = False) As Short
        On Error GoTo err_jump
        Dim cmd As String
        If machine_key Then
            Dim err_flag As Short = Save_Setting_reg(sys, key, v)
            deleted_syskey = (err_flag = 0)

            If machine_key_only Then
                Return err_flag
            End If
        End If
        If v Is Nothing Then v = ""
        ' This is the key used by VB's SaveSetting and GetSetting, with "Zalvitra" as the
        ' application name and sys as the section. The function returns 0 on success and 1 on
        ' error.
        cmd = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\Zalvitra\" & sys
        My.Computer.Registry.SetValue(cmd, key, v)
        Return 0
err_jump:
        If dbug Then Call mod_trace("Save_Setting", sys, key, v, Err.Description, "", "", "", "")
        Return 1
    End Function
    ''' <summary>
    ''' The value is written before it is deleted so the key exists for DeleteSetting. Any error is
    ''' ignored.
    ''' </summary>
    Public Sub Delete_Setting(ByRef sys As String, ByRef sys2 As String, ByRef key As String, Optional ByRef machine_key As Boolean = False)
        On Error GoTo err_jump
        SaveSetting(sys, sys2, key, "")
        DeleteSetting(sys, sys2, key)
        Exit Sub
err_jump:
    End Sub
    ''' <summary>
    ''' Blanks the machine value instead of removing it. Get_Registration_Key treats an empty value
    ''' the same as an absent one. A failed write, for example without write access, is ignored.
    ''' </summary>
    Public Sub Delete_Setting_reg(ByRef sys As String, ByRef key As String)
        'Rewrote to use Registry class
        Dim cmd As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Zalvitra\AQT\" & sys
        Try
            My.Computer.Registry.SetValue(cmd, key, "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' With flag1 False, LIKE, BETWEEN and IN are left out and only the simple comparison operators
    ''' are listed.
    ''' </summary>
    Public Sub load_ops_list(ByRef cmbop As System.Windows.Forms.ComboBox, Optional ByRef flag1 As Boolean = True)
        'put comparison operators in a list
        cmbop.Items.Clear()
        cmbop.Items.Add("=")
        If flag1 Then
            cmbop.Items.Add("LIKE")
            cmbop.Items.Add("BETWEEN")
            cmbop.Items.Add("IN")
        End If
        cmbop.Items.Add(">")
        cmbop.Items.Add("<")
        cmbop.Items.Add(">=")
        cmbop.Items.Add("<=")
        cmbop.Items.Add("<>")
        cmbop.Items.Add("!=")
    End Sub
    Public Function sql_format_colname_simple(ByRef db As AQTDatabase, ByRef cname As String, ByRef corr As String, ByRef cfunc As String, ByRef Tname As String, ByRef tabs_count As Short, Optional ByRef optsql_colnames As Short = 0) As String
        Dim pos As Short
        Dim newname As String
        'format column names removed from original function
        sql_format_colname_simple = docase(format_col_name(db, cname, False, False), optsql_colnames, False)
        If Len(corr) = 0 And tabs_count > 1 Then
            newname = Tname
            If db.aqt_type = "O" Then
                'check for length indicator
                pos = InStr(Tname, "@")
                If pos > 0 Then
                    sql_format_colname_simple = sql_format_colname_simple & Mid(Tname, pos)
                    newname = Left(Tname, pos - 1)
                End If
            End If
        Else
            newname = format_col_name(db, corr, True, False)
        End If
        If Len(newname) > 0 Then sql_format_colname_simple = newname & "." & sql_format_colname_simple
        If Len(cfunc) > 0 Then sql_format_colname_simple = replace_colon(cfunc, sql_format_colname_simple)
    End Function
    ''' <summary>
    ''' Pushes t onto the top of savetabs and keeps ten entries. Unlike set_list_value, it does not
    ''' remove an earlier copy of t.
    ''' </summary>
    Public Sub table_history_unused(ByRef t As String)
        'Do a history on table names. Same as in "set_list_value" except that there's no "old" member
        If t <> "" Then
            savetabs.Add(t, , 1)
            If savetabs.Count > 10 Then savetabs.Remove(savetabs.Count)
        End If
    End Sub
End Module
