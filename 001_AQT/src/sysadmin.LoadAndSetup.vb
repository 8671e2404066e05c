' Loads an admin configuration into a database group's action, query and DDL collections, and
' builds and fills the Xceed grids used to enter action parameters. The configuration comes from a
' file, from a document repository file, or from the in-memory default_ini lines. load_admin_info
' calls load_admin_init to rebuild the collections unless it is reading a user file, then parses
' each semicolon-split line by its first word. adm_setup_grid_mult_xg makes one typed column per
' admparm and uses a position from adm_get_modeindex to decide which columns show. The two
' populate routines then append rows to that grid, skipping names already present.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6

Imports Microsoft.VisualBasic.ControlChars
Imports System.Management

Imports System.IO

Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop

Imports Syncfusion.XlsIO

Imports System.Runtime.Remoting
Imports aqtdbinterface

Partial Module sysadmin

    ''' <summary>
    ''' Parses one configuration source line by line into dbg.actions. A user file appends to the
    ''' existing actions, so action numbers continue from the current count. Any other source first
    ''' rebuilds every collection.
    ''' </summary>
    Sub load_admin_info(ByRef dbg As AQTDBGroup, ByRef fname As String, ByRef db As AQTDatabase, ByRef userfile As Boolean)

        Dim lines As Short
        Dim line As String

        Dim action As admactionobj
        Dim admaction As AQTCfgActions
        Dim query As admqueryobj
        Dim ddl As admddlobj
        Dim dashline As Boolean
        Dim entries As Short
        Dim parm As String
        Dim mon_word As Short
        Dim ddlno As Short
        Dim eof_true As Boolean

        Dim queryno As Short

        Dim actionno As Short
        Dim npos As Integer
        Dim words_array(5) As String
        Dim images As Short
        Dim none_file As Boolean
        Dim i, info_pos As Short

        Dim rec As String
        Dim table_str As String
        Dim eof_info As Boolean


        Dim actiontype As String
        Dim menu As String
        Dim title As String
        Dim limit_to_list As Boolean
        Dim Sql As String

        Dim name As String
        Dim line_number As Short
        Dim input_record As String

        Dim dataname As String
        Dim nsh_call As String
        Dim curr_list_words() As String
        Dim curr_list_count As Short
        Dim lcount As Short
        Dim command_line As String
        Dim tempstr As String
        Dim r As Object

        Dim n As Short
        Dim complete_record As String

        Dim show_command_line As Boolean

        ' On error, the handler closes the file and reports the file name and line number. For
        ' error 53 (file not found) it resumes at the statement after the failure instead. In both
        ' cases it marks loaded_cfg so the configuration counts as loaded.
        On Error GoTo ERROR_LOAD_INFO

        If dbug Then mod_trace("adm_load_info", get_dbname(db), fname, "", "", "", "", "", "")

        dashline = False

        action = Nothing
        admaction = dbg.actions
        ' load_admin_init replaces the three collections with new empty ones, so a default load
        ' replaces any earlier configuration. A user file keeps what is there, and entries starts
        ' at the number of actions already loaded.
        If Not userfile Then
            load_admin_init(dbg)
            entries = 0
            mon_word = 0
            'reinit some values if this is not a user defined file
            admaction.admddls.Clear()
            admaction.admqueries.Clear()
            lines = 0
        Else
            entries = CShort(dbg.actions.admactions.Count)
            lines = 1
        End If

        eof_true = False
        ' An empty fname means the lines come from default_ini. For a file, eof_true is read
        ' before the loop, so an empty file processes no lines at all.
        If fname <> "" Then
            'Need to get the file from document location repository
            If IsDLFile(fname) Then
                tempstr = DLGetFileFromRepository(fname, errmsg, False)
                If errmsg <> "" Then
                    err_msg(errmsg)
                    Return
                End If
            Else
                tempstr = fname
            End If
                'open the file for input if we are doing a user file
            x = FreeFile()
            FileOpen(x, tempstr, OpenMode.Input)
            eof_true = EOF(x)
        End If

        line_number = 0

        Do While Not eof_true

            line_number = line_number + 1

            If Not fname = "" Then
                'note can come from file or from a dictionary 'file'
                line = LineInput(x)

                input_record = line
                eof_true = EOF(x)
            Else
                line = CStr(default_ini(line_number))
                input_record = line
                eof_true = (line_number >= default_ini.Count)
            End If


            ' The apostrophe test runs before the leading tab is stripped and the line is trimmed.
            ' A tab followed by an apostrophe is therefore not treated as a comment.
            If VB.Left(line, 1) = "'" Then GoTo CONTINUE_LINE

            If VB.Left(line, 1) = Tab Then line = VB.Mid(line, 2)
            line = Trim(line)
            If Trim(line) = "" Then GoTo CONTINUE_LINE

            'Split this puppy
            words_count = splitup_line_simple(line, ";", 50, words, True, False, False, False, "", False, False, False)

            ' words(1) selects the record kind. Fields are used from index 1, and words_count
            ' bounds the loops that collect trailing parameters.
            Select Case words(1)
                Case "action" 'could also use controlling, operations, system

                    ' An action line is laid out as object type, title, action type, menu group,
                    ' an optional ShowIf, the image, then free parameters. The new action's
                    ' actionno is its 1-based position in admactions.
                    action = New admactionobj
                    admaction.admactions.Add(action)

                    entries = CShort(admaction.admactions.Count)
                    'set up the action type which would control the menu
                    set_admin_action_objtype(admaction, action, words(2))
                    action.actionno = entries
                    action.title = words(3)
                    action.actiontype = words(4)
                    action.menu_group = words(5)
                    action.user_entry = userfile
                    action.system_entry = Nothing

                    info_pos = 6
                    'see if we want to check if it is shown based on an SI option
                    If InStr(words(6), "=", CompareMethod.Binary) = 0 Then
                        action.ShowIf = words(6)
                        info_pos = 7
                    End If

                    'Now need to deal with the image on the main menu...
                    parm = words(info_pos)
                    ' The "image=" prefix is optional. A bare value is stored unchanged.
                    If VB.Left(parm, 6) = "image=" Then
                        parm = VB.Mid(parm, 7)
                    End If
                    action.image = parm

                    info_pos = info_pos + 1
                    'clear out any parms that were in there before
                    action.ActionParms.Clear()
                    ' Every non-empty field after the image becomes an action parameter; empty
                    ' fields between them are dropped.
                    For queryno = info_pos To words_count
                        If words(queryno) <> "" Then
                            action.ActionParms.Add(words(queryno))
                        End If
                    Next 'queryno

                Case "query"

                    ' Val turns a non-numeric or missing number into 0, so a query line without a
                    ' positive number is ignored.
                    mon_word = CShort(Val(words(2)))
                    If mon_word > 0 Then

                        query = New admqueryobj

                        query.queryno = mon_word
                        query.Sql = words(3)
                        ' The parameter count is the number of "=" characters in the SQL, stored
                        ' as a string.
                        query.numparms = CStr(count_char(words(3), "="))
                        query.userentry = userfile
                        'If this is TEST390 database, replace the SYSIBM with DB2390V6 if needed...
                        If db.Name = "TEST390" And db.aqt_type = "3" Then
                            query.Sql = Replace(query.Sql, "SYSIBM", "DB2390V6", 1, -1, CompareMethod.Text)
                        End If
                        admaction.admqueries.Add(query)
                    End If


                ' define lines are accepted and ignored.
                Case "define"

                Case "ddl"

                    ' DDL lines follow the same rule as queries: only a positive number in field 2
                    ' adds an entry.
                    ddlno = CShort(Val(words(2)))
                    If ddlno > 0 Then

                        ddl = New admddlobj
                        ddl.ddlno = ddlno
                        ddl.Sql = words(3)
                        admaction.admddls.Add(ddl)
                    End If

                Case Else

                    ' Any other first word makes the line a continuation. All of its non-empty
                    ' fields, including the first, are appended to the most recent action's
                    ' parameters. Before the first action line, they are discarded.
                    For i = 1 To words_count
                        If words(i) <> "" Then
                            If Not action Is Nothing Then
                                action.ActionParms.Add(words(i))
                            End If
                        End If
                    Next 'i
            End Select

            If dashline Then GoTo CONTINUE_LINE


        CONTINUE_LINE:
        Loop 'for each record in the file

        'close the input file
        If Not fname = "?" Then FileClose(x)

        ' loaded_cfg is set here and again at the end of the error handler, so a partly read
        ' source still counts as loaded.
        admaction.loaded_cfg = True

        If dbug Then mod_trace("adm_load_info", "lines=" & line_number.ToString, "entries=" & entries.ToString, "queries=" & admaction.admqueries.Count.ToString, "mon=" & admaction.has_monitor.ToString, "", "", "", "")

        Return

ERROR_LOAD_INFO:

        Cursor.Current = Cursors.Default
        If Not fname = "?" Then FileClose(x)
        If Err.Number = 53 Then
            Resume Next
        Else
            err_msg("Error while loading admin info " & "in file " & fname & " line number " & CStr(line_number) & " Desc= " & Err.Description)
        End If

        admaction.loaded_cfg = True
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets the remaining assignments run even if one of them fails.
    ''' </summary>
    Sub load_admin_init(ByRef dbg As AQTDBGroup)

        Dim admaction As AQTCfgActions

        On Error Resume Next
        admaction = dbg.actions
        admaction.admddls = New VB.Collection
        admaction.admqueries = New VB.Collection
        admaction.admactions = New VB.Collection
        admaction.has_monitor = False
    End Sub

    'only run this when a listbox is not allowed for this parameter from a multi parameter type
    'Not sure that we want to ever use the limit_to_list code
    Sub adm_setup_grid_mult_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef adm As admobj, ByRef modeindex As Short, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, Optional ByRef limit_to_list As Boolean = True, Optional ByRef oneval As Boolean = False, Optional ByVal abortbutton As System.Windows.Forms.ToolStripButton = Nothing, Optional ByVal SetTagToAdmparm As Boolean = False, Optional ByVal use_large_numeric_columns As Boolean = False)
         ' p counts the columns built so far. It gives each column its 1-based position for use as
         ' a tag.
         dim p As Short

        Dim curd As admparm
        Dim datatype As String

        Dim dbgrp As AQTDBGroup

        Dim lbEditor As Xceed.Grid.Editors.ComboBoxEditor

        Dim objXceedColumn As Xceed.Grid.Column

        On Error GoTo ERROR_SET_UP_GRID_MULT
        ' With no database or no admobj the grid is left untouched. Otherwise grid_setup_xg resets
        ' it before the columns are added.
        If db Is Nothing Then Return

        dbgrp = db.db_group
        If adm Is Nothing Then Return
        grid_setup_xg(xg, True, False, "simple")
        xg.ReadOnly = False
        xg.RowSelectorPane.Visible = True
        xg.RowSelectorPane.AllowRowResize = True
        ' With oneval and a parameter count other than 2, the grid gets fixed Parameter and Value
        ' columns and the method returns. With exactly two parameters it builds the per-parameter
        ' columns as usual.
        If oneval Then
            If adm.Parameters.Count <> 2 Then
                grid_setcols_xg(xg, "Parameter,Value", "150,40", False, "", "", "", True, "", False, "")
                Return
            End If
        End If

        p = 0
        For Each curd In adm.Parameters
            Dim textstuff As String
            objXceedColumn = New Xceed.Grid.Column
            textstuff = curd.parmname
            ' Column type follows ParmType: "c" becomes a Boolean checkbox and "l" or "lx" a
            ' string combo. Anything else falls to DataType: "n" is Integer (Long if large columns
            ' are requested), "p" is Decimal with a percent format, and the rest are strings.
            If curd.ParmType = "c" Then
                objXceedColumn = New Xceed.Grid.Column(textstuff, GetType(Boolean))
                objXceedColumn.CellEditorManager = New Xceed.Grid.Editors.CheckBoxEditor(New Xceed.Editors.WinCheckBox())

            ElseIf curd.ParmType = "l" Or curd.ParmType = "lx" Then
                objXceedColumn = New Xceed.Grid.Column(textstuff, GetType(String))

                lbEditor = New Xceed.Grid.Editors.ComboBoxEditor
                lbEditor.Items.Clear()


                objXceedColumn.CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor()

                If curd.DataVals <> "" Then
                    ' The combo is only filled when the parameter names a data source in DataVals.
                    ' This call passes the abort button.
                    adm_setup_grid_combo(db, adm, curd, lbEditor, stat, ca, abortbutton)
                End If
            Else
                datatype = curd.DataType
                Select Case datatype
                    Case "n"
                        If use_large_numeric_columns Then
                            objXceedColumn = New Xceed.Grid.Column(textstuff, GetType(Long))
                        Else
                            objXceedColumn = New Xceed.Grid.Column(textstuff, GetType(Integer))
                        End If
                    Case "p"
                        objXceedColumn = New Xceed.Grid.Column(textstuff, GetType(Decimal))
                        objXceedColumn.FormatSpecifier = "p"
                    Case Else
                        objXceedColumn = New Xceed.Grid.Column(textstuff, GetType(String))
                End Select
            End If

            With objXceedColumn

                .Title = curd.parmname
                .ReadOnly = curd.ReadOnly_Renamed
                p = p + 1
                ' The tag is either the admparm itself or its position as a string, so the third
                ' parameter gets "3".
                If SetTagToAdmparm Then
                    .Tag = curd 'We don't want this becoming crossed
                Else
                    .Tag = CStr(p)
                End If
                'Decide if the horizontal ones should show up.

                Dim show As Boolean = True
                ' modeindex picks one character of showparm, and "n" hides the column. For
                ' example, mode "alt" gives index 3, so showparm "yyn" hides it. Special_Type "an"
                ' always hides the column, whatever the mode.
                If modeindex > 0 Then
                    If VB.Mid(curd.showparm, modeindex, 1) = "n" Then
                        show = False
                    End If
                End If
                If curd.Special_Type = "an" Then show = False

                .Visible = show

                'If this is for the horizontal tree, need to make the it so can use a combo box for list items
                'Parameters
                Select Case curd.ParmType
                    Case "l", "lx"
                        ' List columns end up with this second editor, whose drop-down is 30
                        ' pixels narrower than the column and 50 high. It replaces the editor
                        ' assigned above and is filled without an abort button.
                        lbEditor = New Xceed.Grid.Editors.ComboBoxEditor
                        lbEditor.Items.Clear()

                        lbEditor.TemplateControl.DropDownSize = New Size(objXceedColumn.Width - 30, 50)
                        objXceedColumn.CellEditorManager = lbEditor
                        If curd.DataVals <> "" Then
                            adm_setup_grid_combo(db, adm, curd, lbEditor, stat, ca, Nothing)
                        End If
                    Case Else

                End Select
            End With
            xg.Columns.Add(objXceedColumn)

        Next

        Return

ERROR_SET_UP_GRID_MULT:
        err_msg_simple("adm_set_gr_mult", Err.Description, "")

    End Sub


    ''' <summary>
    ''' Maps a mode to its 1-based position in a showparm string. Modes without their own position
    ''' map to 2, the same as "new".
    ''' </summary>
    Function adm_get_modeindex(ByRef Mode As String) As Short

        'this function returns the position of the character in the show
        'string that is associated with the specific mode we generally
        'use the Mode to decide which of the three pictures to show the
        'show variable has the same number of and order of characters as the modes

        '         abcdefghij
        'show = "nnnnnynnnn"

        Dim modeindex As Short

        Select Case Mode
            Case ADM_MODE_PROP
                modeindex = 1
            Case "new"
                modeindex = 2
            Case "alt"
                modeindex = 3
            Case ADM_MODE_REDEF
                modeindex = 4
            Case ADM_MODE_OTHER
                modeindex = 5

            Case Else
                modeindex = 2

        End Select
        adm_get_modeindex = modeindex

    End Function
    '*****************************************************************************
    '*****************************************************************************
    '*****************************************************************************



    '********* populate user lists
    Sub adm_populate_users_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef sql As String, ByRef adm As admobj, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As _
        System.Windows.Forms.Button, Optional ByRef set_readonly As Boolean = False, Optional ByRef filter_Renamed As String = "", Optional ByRef colspec As String = "")
        Dim scale, prectot As Short
        Dim lenout As Integer

        Dim curd As admparm
        Dim rowcount As Short

        Dim [lib], file_Renamed As String
        Dim add As Boolean
        Dim i_row As Short

        Dim nvals(2) As Object
        Dim entries As Integer = 0
        Dim name As String = "adm_populate_users"

        On Error GoTo LocalError
        ' Only rows present when the call starts are checked for duplicates. Two equal names
        ' within one result set are therefore both added.
        Dim recordcount As Integer = xg.DataRows.Count()
        Dim row As Xceed.Grid.DataRow
        Dim tempcol As Collection


        If sql <> "" Then
            ' Each record from disp_colinfo_collection is a collection whose first item is
            ' compared with column 0 of the existing rows. On a match, the record is skipped.
            For Each tempcol In disp_colinfo_collection(db, sql, stat, ca, lenout, scale, add, True, Nothing, "")
                For i_row = 1 To recordcount
                    If xg.DataRows.Item(i_row - 1).Cells(0).Value = tempcol.Item(1) Then GoTo Next_tempcol

                Next i_row
                row = xg.DataRows.AddNew
                row.Cells(0).Value = tempcol.Item(1)
                ' Up to three values from each record fill grid columns 0 to 2.
                If tempcol.Count > 1 Then row.Cells(1).Value = tempcol.Item(2)
                If tempcol.Count > 2 Then row.Cells(2).Value = tempcol.Item(3)
                ' Columns accepted by ParmOK whose parameter has Special_Type "a" start with an
                ' empty value and tag.
                For i_row = 1 To xg.Columns.Count()
                    If adm.ParmOK(i_row - 1) Then
                        curd = adm.Parameters.Item(i_row - 1)

                        If curd.Special_Type = "a" Then
                            row.Cells(i_row - 1).Value = ""
                            row.Cells(i_row - 1).Tag = ""
                        End If
                    End If
                Next

                entries = entries + 1
                row.EndEdit()
Next_tempcol:
            Next
        End If
        ' The status line reports only the rows added by this call.
        stat.Text = format_word("entry", entries, False) & " added to the grid"
        Return

LocalError:
        ' The message shows the SQL and errmsg before the error is logged under this routine's
        ' name.
        MsgBox("Error processing: " & sql & vbCrLf & errmsg, MsgBoxStyle.OkOnly, Nothing)
        err_msg_simple(name, Err.Description, "")


    End Sub

    '********* populate table lists
    Sub adm_populate_tables_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef Schema As String, ByRef tablelist As String, ByRef adm As admobj, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, Optional ByRef set_readonly As Boolean = False, Optional ByRef filter_Renamed As String = "")
        Dim scale, prectot, lenout As Short

        Dim curd As admparm
        Dim rowcount As Short

        Dim [lib], file_Renamed, table As String
        Dim add As Boolean
        Dim i_row As Short
        Dim last_file As String
        Dim pos As Short

        Dim curr_table As String
        Dim nvals(2) As Object
        Dim name As String = "adm_populate_tables"
        Dim recordcount As Integer
        Dim chkschema As Boolean

        On Error GoTo LocalError
        recordcount = xg.DataRows.Count()

        ' The grid is hidden and a wait cursor shown during the load. Both are restored at
        ' Exit_tables, which the error handler also reaches.
        xg.Visible = False
        Cursor.Current = Cursors.WaitCursor
        chkschema = False
        If Len(Schema) > 0 Then chkschema = True

        ' tablelist holds names each followed by Chr(1). Each pass takes the text before the first
        ' Chr(1) and shortens the list, so "A"&Chr(1)&"B"&Chr(1) yields A then B. Text after the
        ' last Chr(1) is not read.
        pos = InStr(tablelist, "" & Chr(1), CompareMethod.Binary)
        While pos <> 0
            curr_table = Microsoft.VisualBasic.Left$(tablelist, pos - 1)
            tablelist = Mid(tablelist, pos + 1)
            For i_row = 1 To recordcount
                ' With a schema, a row is a duplicate only if column 0 matches the schema and
                ' column 1 matches the table. Without one, column 0 alone is compared.
                If chkschema Then
                    If xg.DataRows.Item(i_row - 1).Cells(0).Value = Schema And xg.DataRows.Item(i_row - 1).Cells(1).Value = curr_table Then GoTo Next_table
                Else
                    If xg.DataRows.Item(i_row - 1).Cells(0).Value = curr_table Then GoTo Next_table
                End If
            Next i_row

            'load the newly set up row with appropriate information
            xg.DataRows.AddNew.EndEdit()
            Dim rowstuff As Integer = xg.DataRows.Count()
            If chkschema Then
                CType(xg.DataRows(rowstuff - 1), Xceed.Grid.CellRow).Cells(0).Value = Schema
                CType(xg.DataRows(rowstuff - 1), Xceed.Grid.CellRow).Cells(1).Value = curr_table
            Else
                CType(xg.DataRows(rowstuff - 1), Xceed.Grid.CellRow).Cells(0).Value = curr_table
                CType(xg.DataRows(rowstuff - 1), Xceed.Grid.CellRow).Cells(1).Value = curr_table
            End If

            ' Parameters with Special_Type "a" get an empty value and tag in cell i_row - 1, as in
            ' the users routine.
            For i_row = 1 To xg.Columns.Count
                If adm.ParmOK(i_row) Then
                    curd = adm.Parameters.Item(i_row)

                    If curd.Special_Type = "a" Then
                        CType(xg.DataRows(rowstuff - 1), Xceed.Grid.CellRow).Cells(i_row - 1).Value = ""
                        CType(xg.DataRows(rowstuff - 1), Xceed.Grid.CellRow).Cells(i_row - 1).Tag = ""
                    End If
                End If
            Next

            ' Every 100 rows, DoEvents lets the window process pending messages during long lists.
            If rowstuff Mod 100 = 0 Then
                DoEvents()
            End If
Next_table:
            pos = InStr(tablelist, "" & Chr(1), CompareMethod.Binary)
        End While

Exit_tables:
        xg.Visible = True
        Cursor.Current = Cursors.Default
        Return

LocalError:
        err_msg_simple(name, Err.Description, "")
        GoTo Exit_tables

    End Sub

End Module
