' Collects values and descriptions for a query's numbered parameters, which live in shared module
' arrays (parms_value, parms_type, parms_desc, parms_dropdown, parms_len and others), with
' parameter 0 skipped. On load, xgload_text builds one row of controls per parameter inside
' Panel1: a description box, a value textbox or combo, a type label and a "..." button whose
' cominfo Tag tells comparm_Click which picker to open. OK copies every value textbox and
' description box back into the arrays, checks any "<aqtfile>" file references, then sets
' parms_done and gotparms. Cancel only sets parms_done. A second, grid-based path uses xg rows
' (row index plus one is the parameter number) with cell editor buttons and password masking held
' in cell Tags.
Option Strict Off
Option Explicit On

Imports Xceed.Grid
Imports System.ComponentModel
Imports Xceed.Editors
Imports Xceed.Grid.Viewers
Imports Xceed.Grid.Editors

Friend Class dbaparms
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the caller before the form loads; it supplies date and time formats for the status
    ''' hints, SQL for dropdowns, driver capabilities and the type checks for large values.
    ''' </summary>
    Public db As AQTDatabase
    ''' <summary>
    ''' When True, dropdown definitions are ignored, the type label follows
    ''' supports_SQLDescribeParam, and LOB or long parameters get a "Load from File" button.
    ''' </summary>
    Public called_from_dosql As Boolean
    ''' <summary>
    ''' -1 means no password cell is waiting to be masked; CellEditorManager_ActivatingControl sets
    ''' it and MaskPassword resets it.
    ''' </summary>
    Dim passwordRowNum As Integer = -1 ' rownum of current_cell, if pwd
    Dim password As String ' value for current_cell if pwd
    ''' <summary>
    ''' While True, xg_CurrentCellChanged returns at once, so building rows does not rewrite the
    ''' status hint.
    ''' </summary>
    Dim loadGrid As Boolean = False ' flag to ignore currentcell_changed events
    ''' <summary>
    ''' Filled in parameter order by xgload_text; each TextBox's Tag holds its parameter number,
    ''' which comok_Click uses to write back into parms_value.
    ''' </summary>
    Dim textboxes As Collection ' array of textboxes added to form load to enter parameters
    ''' <summary>
    ''' Same layout as textboxes but for descriptions, written back into parms_desc on OK.
    ''' </summary>
    Dim parmdescboxes As Collection ' array of textboxes added to form load to enter parm descriptions

    ''' <summary>
    ''' Configures xg with four columns. ParmValue (column 1) is painted white as the edit column,
    ''' while ParmType (column 2) is read-only and shares the form's back colour with ParmDesc. The
    ''' editor activation handlers are hooked on the ParmDesc column editor; per-cell editors in the
    ''' grid-based loader add their own.
    ''' </summary>
    Private Sub grid_Setup()
        Try
            grid_setup_xg(xg, True, True, "simple")
            grid_setcols_xg(xg, "ParmDesc, ParmValue, ParmType, Select", "150,300,100,200", False, "s,s,s,s", "t,t,t,f", "f,f,f,f", _
            True, "Parameter Description,Parameter Value, Type, Select", False, "")

            AddHandler xg.Columns("ParmDesc").CellEditorManager.ActivatingControl, AddressOf Me.CellEditorManager_ActivatingControl
            AddHandler xg.Columns("ParmDesc").CellEditorManager.DeactivatingControl, AddressOf Me.CellEditorManager_DeactivatingControl

            With xg
                .SingleClickEdit = True
                .Columns(0).BackColor = Me.BackColor
                .Columns(1).BackColor = Color.White
                .Columns(2).BackColor = Me.BackColor
                .Columns(2).ReadOnly = True
                .DataRowTemplate.MinHeight = 20
            End With
        Catch ex As Exception
            err_msg_simple("dabparms > grid_Setup(): ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when the ParmValue column is active. It wires each button inside the WinTextBox
    ''' editor by its Name: "Date" opens the date picker, "Blob" opens a file chooser, and any other
    ''' name opens the text detail editor. For password rows it swaps the real value in from the
    ''' cell Tag for editing. It then hooks TextChanged and Leave so that typing keeps the Tag
    ''' current and leaving re-masks the cell.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)


        Try
            If xg.CurrentColumn.Index <> 1 Then Return

            If TypeOf e.Control Is Xceed.Editors.WinTextBox Then ' combo datetime editor

                Dim editor As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)

                Dim control As Control
                For Each control In CType(editor, Control).Controls
                    If TypeOf control Is Button Then
                        If control.Name = "Date" Then
                            AddHandler control.Click, AddressOf DateButtonClick
                        ElseIf control.Name = "Blob" Then
                            AddHandler control.Click, AddressOf BlobButtonClick
                        Else
                            AddHandler control.Click, AddressOf DetailButtonClick
                        End If
                    End If
                Next control

                ' Cells(2) is the ParmType column, and "pwd" marks a password parameter.
                If xg.DataRows(xg.DataRows.IndexOf(xg.CurrentRow)).Cells(2).Value = "pwd" Then ' parmtype from datarows
                    xg.CurrentCell.Value = xg.CurrentCell.Tag ' pwd always stored in Celltag
                    ' Remembers which row to mask when the editor loses focus.
                    passwordRowNum = xg.DataRows.IndexOf(xg.CurrentRow)
                    AddHandler editor.TextBoxArea.TextChanged, AddressOf editor_TextChanged ' have to use textboxarea to overload readEditonly logic
                    AddHandler editor.TextBoxArea.Leave, AddressOf editor_leave
                End If


            End If
        Catch ex As Exception
            err_msg_simple("dabparms > CellEditorManager_ActivatingControl: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each keystroke's full text into the cell Tag. This way the real password survives
    ''' after MaskPassword replaces the visible Value with stars.
    ''' </summary>
    Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If xg.CurrentColumn.Index = 1 Then ' can't edit readonly, so if I get here it must be parmvalue col
            If xg.DataRows(xg.DataRows.IndexOf(xg.CurrentRow)).Cells(2).Value = "pwd" Then ' parmtype from datarows
                xg.CurrentCell.Tag = CType(sender, Xceed.Editors.TextBoxArea).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Masks only when an activation has recorded a password row; otherwise passwordRowNum is -1
    ''' and nothing changes.
    ''' </summary>
    Private Sub editor_leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If passwordRowNum >= 0 Then MaskPassword()
    End Sub
    ''' <summary>
    ''' Handler for editors whose only job is date selection. It attaches DateButtonClick to the
    ''' first button found in the editor and stops, whatever column is current.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControlDate(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

        Try

            If TypeOf e.Control Is Xceed.Editors.WinTextBox Then ' combo datetime editor

                Dim editor As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
                Dim control As Control
                For Each control In CType(editor, Control).Controls
                    If TypeOf control Is Button Then
                        AddHandler control.Click, AddressOf DateButtonClick
                        Exit Sub
                    End If
                Next control

            End If
        Catch ex As Exception
            err_msg_simple("dabparms > CellEditorManager_ActivatingControl: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Detaches the password TextChanged hook when ParmValue editing ends, so the Tag stops
    ''' following that editor's text.
    ''' </summary>
    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

        Try
            If xg.CurrentColumn.Index <> 1 Then Return
            If TypeOf e.Control Is Xceed.Editors.WinTextBox Then ' combo datetime editor

                Dim editor As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
                RemoveHandler editor.TextBoxArea.TextChanged, AddressOf editor_TextChanged

                Return
            End If
        Catch ex As Exception
            err_msg_simple("dabparms > CellEditorManager_DeactivatingControl: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False when the file is empty, or when it is larger than parms_len(parmnum) and the
    ''' user answers No; otherwise it returns True. For example, with parms_len(3)=100 and a
    ''' 250-byte file the user is asked, and No gives False. Passing checklen False skips the size
    ''' question. The result is set True before FileSize runs, so an error there is reported and the
    ''' function still returns True.
    ''' </summary>
    Private Function check_file(ByRef parmnum As Short, ByRef f As String, Optional ByRef checklen As Boolean = True) As Boolean
        On Error GoTo bye
        check_file = True
        Dim leng As Integer = FileSize(f)
        If leng = 0 Then
            MsgBox("File " & f & " is empty - cannot be used")
            check_file = False
            Return False
        End If

        If (leng > parms_len(parmnum)) And checklen Then
            If MsgBox("File " & f & " (" & leng & " bytes) is larger than your parameter (" & parms_len(parmnum) & " bytes) - do you want to proceed?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                check_file = False
                Return False
            End If
        End If

        Exit Function

bye:
        err_msg_simple("check_file", Err.Description)

    End Function
    ''' <summary>
    ''' Fills a standard ComboBox from a dropdown definition. A definition starting with "select"
    ''' (any case) is run as SQL through get_data_cmb. Anything else is read entry by entry with
    ''' get_line on commas until it signals done, with double quotes removed from each entry. ddown
    ''' is ByRef, so the caller's string is replaced by its trimmed form with removebrak applied.
    ''' </summary>
    Private Sub do_dropdown(ByRef db As AQTDatabase, ByRef cmb As System.Windows.Forms.ComboBox, ByRef ddown As String)

        On Error GoTo bye

        cmb.Items.Clear()
        ddown = Trim(removebrak(ddown))
        If LCase(strLeft(ddown, 6)) = "select" Then ' its an sql statement which returns values
            get_data_cmb(db, cmb, ddown, Nothing, tsl, True, Nothing)
        Else

            Dim done As Boolean = False
            Dim line As String
            Dim i As Integer = 1
            ' i and done are passed through get_line, which advances through ddown and sets done
            ' at the end.
            Do Until done

                line = get_line(ddown, ",", i, done, False, True, False, "", False)

                cmb.Items.Add(removechar(line, """", False))

            Loop

        End If
        Exit Sub
bye:
        err_msg_simple("do_dropdown", Err.Description)


    End Sub
    ''' <summary>
    ''' Same logic as the ComboBox overload, for an Xceed WinComboBox.
    ''' </summary>
    Private Sub do_dropdown(ByRef db As AQTDatabase, ByRef cmb As Xceed.Editors.WinComboBox, ByRef ddown As String)

        On Error GoTo bye

        cmb.Items.Clear()
        ddown = Trim(removebrak(ddown))
        If LCase(strLeft(ddown, 6)) = "select" Then ' its an sql statement which returns values
            get_data_Wincmb(db, cmb, ddown, Nothing, tsl, True, Nothing)
        Else
            Dim done As Boolean = False
            Dim line As String
            Dim i As Integer = 1
            Do Until done

                line = get_line(ddown, ",", i, done, False, True, False, "", False)

                ' Each item is added as a one-element object array, one value per combo column.
                cmb.Items.Add(New Object() {removechar(line, """", False)})

            Loop

        End If
        Exit Sub
bye:
        err_msg_simple("do_dropdown", Err.Description)


    End Sub
    ''' <summary>
    ''' Builds the text-based parameter panel. Each parameter gets its own description box, value
    ''' textbox, hidden combo, type label and button, placed on a row whose top is the running
    ''' height. The row's parameter type and dropdown definition decide which value control is
    ''' visible and what the button does. Each trimmed value is loaded into its control, and
    ''' numparms comes from Module1.
    ''' </summary>
    Private Sub xgload_text()

        On Error GoTo bye

        Dim ds As String = ""

        On Error GoTo bye

        Dim i As Short
        Dim numparms As Short = Module1.numparms ' ignore parm0
        Dim height As Integer
        Dim formheight As Integer
        Dim parmtype As String
        Dim dropdown As Boolean
        Dim str As String
        Dim commandtype As String = ""
        Dim flag As Boolean
        loadGrid = True ' to turn off currentcell change logic
        ' Clearing first means a reload does not stack new rows under old ones; the two
        ' collections are recreated for the same reason.
        Panel1.Controls.Clear() ' forget any parms already there
        textboxes = New Collection
        parmdescboxes = New Collection

        ' Running top for the next row: it starts at 10 and grows by one textbox height plus 5 per
        ' parameter.
        height = 10
        For i = 1 To numparms
            Dim txtDesc As New TextBox
            Dim txt2 As TextBox
            txt2 = New TextBox
            ' The name "txt1" lets the focus loop after the rows pick the first parameter's
            ' textbox.
            txt2.Name = "txt" & i.ToString

            Dim lbl As System.Windows.Forms.Label
            lbl = New System.Windows.Forms.Label
            Dim btn As Button
            btn = New Button
            Dim cmb As New ComboBox

            textboxes.Add(txt2)
            txt2.Tag = i
            AddHandler txt2.GotFocus, AddressOf txtvalue_GotFocus
            AddHandler txt2.LostFocus, AddressOf txtvalue_LostFocus
            AddHandler txt2.DoubleClick, AddressOf txtvalue_DoubleClick
            AddHandler cmb.TextChanged, AddressOf cmbvalue_TextChanged
            ' The combo keeps its textbox in Tag, so cmbvalue_TextChanged can mirror the chosen
            ' value there. comok_Click reads only textboxes.
            cmb.Tag = txt2

            parmdescboxes.Add(txtDesc)
            txtDesc.Tag = i
            ' One cominfo per button carries the target textbox and picker mode to comparm_Click;
            ' an empty commandtype means the plain text detail editor.
            Dim cominfoX As New dbaparms.cominfo
            cominfoX.txt = txt2
            cominfoX.commandtype = ""
            btn.Tag = cominfoX
            btn.Width = 30
            btn.Text = "..."
            btn.Height = txt2.Height
            AddHandler btn.Click, AddressOf comparm_Click
            txtDesc.BackColor = Panel1.BackColor
            txtDesc.BorderStyle = BorderStyle.None
            txtDesc.TabStop = False

            txtDesc.Parent = Panel1
            txt2.Parent = Panel1
            lbl.Parent = Panel1
            btn.Parent = Panel1
            cmb.Parent = Panel1

            txt2.Top = height
            txtDesc.Top = height
            btn.Top = height
            lbl.Top = height
            cmb.Top = height

            ' Columns in panel coordinates: description at 15, value controls at 200, button at
            ' 405, type label at 520. set_widths finds value controls by Left = 200, so that
            ' offset must stay in step.
            txtDesc.Left = 15
            txtDesc.Width = 180
            txt2.Left = 200
            txt2.Width = 200
            cmb.Left = 200
            cmb.Width = 200
            btn.Left = 405
            btn.TabStop = False
            lbl.Left = 520
            lbl.Width = 100
            cmb.Visible = False

            height = height + txt2.Height + 5


            ' A parameter gets a dropdown only when parms_dropdown has an entry and the form was
            ' not opened from dosql.
            dropdown = parms_dropdown(i) <> "" And Not called_from_dosql

            If dropdown Then
                flag = False
                str = UCase(parms_dropdown(i))
                Dim cmb2 As New Xceed.Editors.WinComboBox
                ' DATE, TIME, TIMESTAMP, FILEOPEN and FILESAVE are picker keywords rather than
                ' list contents. They set flag so the row keeps a textbox plus picker button. Any
                ' other definition fills the combo and hides the button.
                Select Case str
                    Case "DATE"
                        btn.Text = "Select Date"
                        flag = True
                        commandtype = "d"
                    Case "TIME"
                        btn.Text = "Select Time"
                        flag = True
                        commandtype = "t"
                    Case "TIMESTAMP"
                        btn.Text = "Select Timestamp"
                        flag = True
                        commandtype = "s"
                    Case "FILEOPEN", "FILESAVE"
                        btn.Text = "Select File"
                        flag = True
                        ' File modes keep the upper-cased keyword as commandtype, which
                        ' comparm_Click matches as "FILEOPEN" or "FILESAVE", and carry the start
                        ' directory and filter.
                        commandtype = str
                        cominfoX.filedir = parms_filedir(i)
                        cominfoX.filetype = parms_filetype(i)
                    Case Else
                        do_dropdown(db, cmb, parms_dropdown(i))
                        btn.Visible = False
                End Select
                btn.Width = 110
                cominfoX.commandtype = commandtype
                If flag Then dropdown = False
            Else
                Dim txt As New WinTextBox(Xceed.Editors.EnhancedBorderStyle.None)
                Dim btn2 As New Button
                ' Password parameters get no picker button and show their text as asterisks.
                If parms_type(i) = "pwd" Then
                    btn2.Visible = False
                    btn.Visible = False
                    txt2.PasswordChar = "*"
                End If
            End If
            txt2.Visible = Not dropdown
            cmb.Visible = dropdown

            ' The type label stays visible only if the driver can describe parameter types, since
            ' otherwise the type shown may be meaningless.
            If Not db Is Nothing And called_from_dosql Then lbl.Visible = db.supports_SQLDescribeParam
            txtDesc.Text = clean_text(Trim(parms_desc(i)), 200)
            ' With runtime parameters in use, the label shows the type. DATE, TIME and TIMESTAMP
            ' rows get a picker button with commandtype d, t or s, which comparm_Click sends to
            ' dbadate.
            If opt.useparms(db) = True Then
                ' paramvalue told driver the type
                lbl.Text = Module1.parms_type(i)
                If parms_type(i).ToUpper = "DATE" Or parms_type(i).ToUpper = "TIME" Or parms_type(i).ToUpper = "TIMESTAMP" Then
                    parmtype = parms_type(i).ToUpper
                    Select Case parmtype
                        Case "DATE"
                            btn.Text = "Select Date"
                            commandtype = "d"
                        Case "TIME"
                            btn.Text = "Select Time"
                            commandtype = "t"
                        Case "TIMESTAMP"
                            btn.Text = "Select Timestamp"
                            commandtype = "s"
                        Case "FILEOPEN", "FILESAVE"
                            btn.Text = "Select File"
                            flag = True
                            commandtype = str
                            cominfoX.filedir = parms_filedir(i)
                            cominfoX.filetype = parms_filetype(i)
                    End Select
                    btn.Visible = True
                    btn.Width = 110
                    cominfoX.commandtype = commandtype
                End If
                If called_from_dosql Then
                    ' For dosql, LOB types or lengths of 1000 or more switch the button to "Load
                    ' from File" (commandtype "f"). This overrides any date picker set just above.
                    If islobtype(db, parms_type(i), parms_len(i)) Or parms_len(i) >= 1000 Then
                        btn.Visible = True
                        btn.Text = "Load from File"
                        btn.Width = 110
                        cominfoX.commandtype = "f"
                    End If
                End If
            End If
            ' The trimmed value goes into whichever control is visible and is stored back, so
            ' parms_value holds the trimmed text even if the user cancels.
            ds = Trim(parms_value(i))
            If dropdown Then
                cmb.Text = ds
            Else
                txt2.Text = ds
            End If
            parms_value(i) = ds

        Next i
        loadGrid = False
        ' Fits the form to its rows, capped at 2000. For example, with Panel1.Top 40, three
        ' 20-pixel rows (height 10+3*25 = 85) and a 25-pixel OK button, the form is 40+85+10+25+80
        ' = 240.
        formheight = Panel1.Top + height + 10 + comok.Height + 80
        If formheight < 2000 Then
            Me.Height = formheight
        Else
            Me.Height = 2000
        End If

        ' Puts the cursor in the first parameter's value box when the form opens.
        For Each control As Control In Panel1.Controls
            If control.Name = "txt1" Then ' focus on first parameter
                CType(control, TextBox).Focus()
                CType(control, TextBox).Select()
                Exit For
            End If
        Next

        Exit Sub
bye:
        err_msg_simple("dbaparms > xgload_text", Err.Description)

    End Sub
    ''' <summary>
    ''' Grid-based loader: adds one xg DataRow per parameter, and row i holds parameter i+1.
    ''' ParmValue gets a combo editor for dropdowns. Otherwise it gets a WinTextBox with an unnamed
    ''' "..." button, which the activation handler routes to DetailButtonClick. Date types and large
    ''' dosql values add a named button in the Select column. The first row's value cell is then put
    ''' into edit mode.
    ''' </summary>
    Private Sub unused_xgload_text_xg()

        On Error GoTo bye
        Dim i As Short
        On Error GoTo bye
        Dim numparms As Short = Module1.numparms ' ignore parm0
        Dim height As Integer
        Dim parmval As String
        Dim parmtype As String
        Dim dropdown As Boolean
        Dim str As String
        Dim commandtype As String = ""
        Dim flag As Boolean
        loadGrid = True ' to turn off currentcell change logic
        Panel1.Controls.Clear() ' forget any parms already there

        ' stick the 2nd column (paramvalue) on the appropriate type of controls, validate/format/parse output of each
        height = 5

        Dim datarow As DataRow
        For i = 0 To numparms - 1

            datarow = xg.DataRows.AddNew

            dropdown = parms_dropdown(i + 1) <> "" And Not called_from_dosql
            If dropdown Then
                flag = False
                str = UCase(parms_dropdown(i + 1))
                Dim cmb2 As New Xceed.Editors.WinComboBox
                do_dropdown(db, cmb2, parms_dropdown(i + 1))
                datarow.Cells("ParmValue").CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(cmb2)
                AddHandler datarow.Cells("ParmValue").CellEditorManager.ActivatingControl, AddressOf Me.CellEditorManager_ActivatingControl
                AddHandler datarow.Cells("ParmValue").CellEditorManager.DeactivatingControl, AddressOf Me.CellEditorManager_DeactivatingControl
                If flag Then dropdown = False
            Else
                Dim txt As New WinTextBox(Xceed.Editors.EnhancedBorderStyle.None)
                Dim btn As New Button
                btn.Visible = True
                btn.Text = "..."
                btn.Width = 20
                btn.BackColor = Color.LightGray
                ' The button lives inside the editor control, which is how
                ' CellEditorManager_ActivatingControl finds it by walking editor.Controls.
                txt.Controls.Add(btn)

                datarow.Cells("ParmValue").CellEditorManager = New Xceed.Grid.Editors.TextEditor(txt)
                AddHandler datarow.Cells("ParmValue").CellEditorManager.ActivatingControl, AddressOf Me.CellEditorManager_ActivatingControl
                AddHandler datarow.Cells("ParmValue").CellEditorManager.DeactivatingControl, AddressOf Me.CellEditorManager_DeactivatingControl
                If parms_type(i + 1) = "pwd" Then

                    btn.Visible = False
                    ' Password rows mask the editor's inner TextBox directly.
                    CType(txt.TextBoxArea, TextBox).PasswordChar = "*"
                End If
                datarow.Cells("ParmValue").CellViewerManager = New Xceed.Grid.Viewers.TextViewer(txt)

            End If
            datarow.Cells("ParmDesc").Visible = True

            If Not db Is Nothing And called_from_dosql Then datarow.Cells("ParmType").Visible = db.supports_SQLDescribeParam
            datarow.Cells("ParmDesc").Value = clean_text(Trim(parms_desc(i + 1)), 200)

            If opt.useparms(db) = True Then
                ' Display the appropriate 3rd column entry depending on whether there are runtime parameters
                datarow.Cells("ParmType").Value = parms_type(i + 1)
                If parms_type(i + 1).ToUpper = "DATE" Or parms_type(i + 1).ToUpper = "TIME" Or parms_type(i + 1).ToUpper = "TIMESTAMP" Then
                    Dim txt As New WinTextBox(Xceed.Editors.EnhancedBorderStyle.None)
                    Dim btn As New Button
                    xg.Columns("Select").Visible = True
                    btn.Visible = True
                    btn.Width = xg.Columns("Select").Width
                    btn.BackColor = Color.LightGray
                    ' The "Date" name routes this button to DateButtonClick, and its Tag (d, t or
                    ' s) becomes dbadate.datatype.
                    btn.Name = "Date"
                    parmtype = parms_type(i + 1).ToUpper
                    Select Case parmtype
                        Case "DATE"
                            btn.Text = "Select Date"
                            commandtype = "d"
                        Case "TIME"
                            btn.Text = "Select Time"
                            commandtype = "t"
                        Case "TIMESTAMP"
                            btn.Text = "Select Timestamp"
                            commandtype = "s"
                    End Select
                    btn.Tag = commandtype
                    txt.Controls.Add(btn)
                    datarow.Cells("Select").CellEditorManager = New Xceed.Grid.Editors.TextEditor(txt)
                    AddHandler datarow.Cells("Select").CellEditorManager.ActivatingControl, AddressOf Me.CellEditorManager_ActivatingControl
                    AddHandler datarow.Cells("Select").CellEditorManager.DeactivatingControl, AddressOf Me.CellEditorManager_DeactivatingControl
                    datarow.Cells("Select").CellViewerManager = New Xceed.Grid.Viewers.TextViewer(txt)
                End If

                If called_from_dosql Then
                    If islobtype(db, parms_type(i + 1), parms_len(i + 1)) Or parms_len(i + 1) >= 1000 Then
                        ' need to be able to load from file
                        Dim txt As New WinTextBox(Xceed.Editors.EnhancedBorderStyle.None)
                        Dim btn As New Button
                        xg.Columns("Select").Visible = True
                        btn.Visible = True
                        btn.Width = xg.Columns("Select").Width
                        btn.BackColor = Color.LightGray
                        ' The "Blob" name routes this button to BlobButtonClick.
                        btn.Name = "Blob"
                        btn.Text = "Load from File"
                        txt.Controls.Add(btn)
                        datarow.Cells("Select").CellEditorManager = New Xceed.Grid.Editors.TextEditor(txt)
                        AddHandler datarow.Cells("Select").CellEditorManager.ActivatingControl, AddressOf Me.CellEditorManager_ActivatingControl
                        AddHandler datarow.Cells("Select").CellEditorManager.DeactivatingControl, AddressOf Me.CellEditorManager_DeactivatingControl
                        datarow.Cells("Select").CellViewerManager = New Xceed.Grid.Viewers.TextViewer(txt)
                    End If
                End If
            End If

            parmval = Trim(parms_value(i + 1))
            datarow.Cells("ParmValue").Value = parmval
            parms_value(i + 1) = parmval
            ' Commits the row so the values set above are kept in the grid.
            datarow.EndEdit()

        Next i

        loadGrid = False

        If xg.DataRows.Count > 0 Then
            xg.CurrentCell = xg.DataRows(0).Cells(1)
            xg.CurrentCell.EnterEdit()
        End If

        Exit Sub
bye:
        err_msg_simple("dbaparms > xgload_text", Err.Description)

    End Sub
    ''' <summary>
    ''' Opens dbadate with the button's d, t or s Tag. A non-empty result goes into the current
    ''' row's ParmValue cell and into parms_value at row index + 1. An empty result leaves both
    ''' unchanged.
    ''' </summary>
    Private Sub DateButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


        Try
            dbadate.datatype = CType(eventSender, Button).Tag
            dbadate.ShowDialog()

            If dbadate_result <> "" Then
                ' Send the new date back to the cell control
                xg.CurrentCell = xg.DataRows(xg.DataRows.IndexOf(xg.CurrentRow)).Cells("ParmValue")
                xg.CurrentCell.Value = dbadate_result
                parms_value(xg.DataRows.IndexOf(xg.CurrentRow) + 1) = dbadate_result
            End If
        Catch ex As Exception
            err_msg_simple("dbaparms > DateButtonClick: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick any file and stores its path behind the "&lt;aqtfile&gt;" marker.
    ''' comok_Click and comparm_Click recognise that prefix with isaqtfile and strip its 9
    ''' characters to get the path back.
    ''' </summary>
    Private Sub BlobButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Try
            Dim res As String = ""
            res = get_open_file_name(res, "All Files (*.*)|*.*", 1, "Select File", Nothing, "")
            If res = "" Then Exit Sub

            xg.CurrentCell = xg.DataRows(xg.DataRows.IndexOf(xg.CurrentRow)).Cells("ParmValue")
            xg.CurrentCell.Value = "<aqtfile>" & res
            parms_value(xg.DataRows.IndexOf(xg.CurrentRow) + 1) = "<aqtfile>" & res
        Catch ex As Exception
            err_msg_simple("dbaparms > BlobButtonClick: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Edits the current cell's text in the detail dialog through the shared txtdetail variable.
    ''' The dialog's result is always written back, changed or not.
    ''' </summary>
    Private Sub DetailButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Try

            If xg.CurrentCell Is Nothing Then Exit Sub

            ' there is -probably- bug in xg in that if we just show a small blob under certain conditions, we
            ' start to get odd routine not found/ system cannot execute error
            ' To get around this, leave edit on currentcell

            If xg.CurrentCell.IsBeingEdited Then xg.CurrentCell.LeaveEdit(True)

            txtdetail = xg.CurrentCell.Value.ToString
            dbatxtdetail.ShowDialog()
            xg.CurrentCell.Value = txtdetail
        Catch ex As Exception
            err_msg_simple("dbaparms > DetailButtonClick: ", ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' parms_done "c" tells the caller the parameters were cancelled; nothing is copied from the
    ''' controls.
    ''' </summary>
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click

        Me.Close()
        parms_done = "c"

    End Sub

    ''' <summary>
    ''' Writes each value textbox into parms_value, then each description box into parms_desc. It
    ''' then closes, with parms_done "y" and gotparms True. A file reference that fails check_file
    ''' stops the save and leaves the form open, unless db.aqt_type is "O". Values copied before the
    ''' failing one stay updated.
    ''' </summary>
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click

        Dim parmnum As Short
        Dim ds As String
        Try

            ' check the values and put them into the array

            For Each txt As TextBox In textboxes

                parmnum = txt.Tag
                parms_value(parmnum) = txt.Text
                ds = txt.Text
                ' The length guard keeps Substring(9) from failing on short text. For example,
                ' "<aqtfile>data.bin" gives f = "data.bin".
                If ds.Length >= 9 Then
                    If isaqtfile(ds) Then
                        Dim f As String = ds.Substring(9, ds.Length - 9)
                        ' And does not short-circuit, so check_file still runs, and may prompt,
                        ' when aqt_type is "O"; its result just does not block the save.
                        If Not check_file(parmnum, f) And db.aqt_type <> "O" Then Exit Sub
                    End If
                End If
            Next
            For Each txt As TextBox In parmdescboxes

                parmnum = txt.Tag
                parms_desc(parmnum) = txt.Text

            Next
            Me.Close()
            parms_done = "y"
            gotparms = True
        Catch ex As Exception
            err_msg_simple("dbaparms > comok_click: ", ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Opens the picker that matches the button's cominfo. Text already holding an
    ''' "&lt;aqtfile&gt;" reference forces file mode and seeds the dialog with the stored path (Mid
    ''' from 10 skips the 9-character prefix). The case match is upper-cased, so "f" matches "F". d,
    ''' t and s fall to the date dialog, and an empty mode opens the text detail editor.
    ''' </summary>
    Private Sub comparm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim cominfoX As cominfo
        cominfoX = CType(CType(eventSender, Button).Tag, cominfo)
        Dim txt As TextBox = cominfoX.txt
        Dim commandtype As String = cominfoX.commandtype
        Dim res As String
        If isaqtfile(txt.Text) Then
            commandtype = "f"
            res = Mid(txt.Text, 10)
        Else
            res = ""
        End If
        Select Case commandtype.ToUpper
            Case "F" ' open file
                res = get_open_file_name(res, "All Files (*.*)|*.*", 1, "Select File", Nothing, "")
                If res <> "" Then
                    txt.Text = "<aqtfile>" & res
                End If

            Case "FILEOPEN" ' open file
                Dim opendir As String
                res = txt.Text
                ' The configured start directory is used only for an empty field; otherwise the
                ' existing path seeds the dialog.
                If res = "" Then
                    opendir = cominfoX.filedir
                Else
                    opendir = ""
                End If
                res = get_open_file_name(res, cominfoX.filetype, 1, "Select File", Nothing, opendir)
                If res <> "" Then

                    txt.Text = res
                End If

            Case "FILESAVE" ' save file
                Dim savedir As String
                res = txt.Text
                If res = "" Then
                    savedir = cominfoX.filedir
                Else
                    savedir = ""
                End If
                res = get_save_file_name(res, cominfoX.filetype, 1, "Select File", savedir, True)
                If res <> "" Then
                    txt.Text = res
                End If

            Case ""
                txtdetail = txt.Text
                dbatxtdetail.ShowDialog()
                txt.Text = txtdetail
            Case Else

                ' Date, time and timestamp picking. The mode is read from cominfoX rather than the
                ' local copy, and an empty result leaves the text unchanged.
                dbadate.db = db
                dbadate.colprecision = 26
                dbadate.datatype = cominfoX.commandtype
                dbadate.indate = txt.Text
                dbadate.ShowDialog()

                If dbadate_result = "" Then Exit Sub

                txt.Text = dbadate_result
        End Select


    End Sub

    Private Sub dbaparms_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Order matters: the form is initialised, the grid is configured, and then the parameter rows
    ''' are built. db must already be set, because loading reads it for dropdown SQL and type
    ''' checks.
    ''' </summary>
    Private Sub dbaparms_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            initialise_form(Me)

            grid_Setup()

            xgload_text()
            If Not db Is Nothing And called_from_dosql Then
                ' called from dosql
                If Not db.supports_SQLDescribeParam Then tsl.Text = "Note: your database does not report on the Type of your parameters. This could give unpredictable results."
            End If

        Catch ex As Exception
            err_msg_simple("dbaparms > dbaparms_Load: ", ex.Message)
        End Try

    End Sub
    Private Sub menexit_Click()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Status notes can be long; clicking a note over 30 characters shows the whole text in a
    ''' message box.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsl.Click
        Try
            If Len(tsl.Text) > 30 Then
                Dim msg As String = tsl.Text
                msg_box(msg, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
            End If

        Catch ex As Exception
            err_msg_simple("dbaparms > ToolStripStatusLabel1_Click: ", ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Sets a hint when the current grid cell changes, and does nothing while loadGrid is set. A
    ''' description cell explains that descriptions are saved with the query. A value cell shows the
    ''' date, time or timestamp literal format from db, or a note about quotes. The type is looked
    ''' up with row index + 1, and the comparison is case-sensitive against the upper-case names.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.CurrentCellChanged
        Try
            If loadGrid Then Exit Sub
            If Not xg.CurrentCell Is Nothing Then
                If xg.CurrentColumn.Index = 0 Then
                    tsl.Text = "If you set a description of your parameters, it will be saved with your query."
                End If
                If xg.CurrentColumn.Index = 1 Then
                    If TypeOf (xg.CurrentCell.CellEditorControl) Is Xceed.Editors.WinTextBox Then
                        Dim str As String = parms_type(xg.DataRows.IndexOf(xg.CurrentRow) + 1) ' get the parmtype of the cell that just got focus

                        If str = "TIME" Then
                            tsl.Text = "Note: format of a Time literal is " & db.tformat
                        ElseIf str = "DATE" Then
                            tsl.Text = "Note: format of a Date literal is " & db.dformat
                        ElseIf str = "TIMESTAMP" Then
                            tsl.Text = "Note: format of a Timestamp literal is " & db.dformat & db.tsdelim & db.tformat
                        Else
                            tsl.Text = "Quotes are not needed when entering character parameters."
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            err_msg_simple("dbaparms > xg_CurrentCellChanged: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the visible password with one star per character of the real value kept in the cell
    ''' Tag; for example, a Tag of "abc12" shows "*****". It then clears passwordRowNum so masking
    ''' waits for the next activation.
    ''' </summary>
    Private Sub MaskPassword()
        Dim maskstar As String
        Dim count As Integer = 0
        Try
            maskstar = ""
            If passwordRowNum >= 0 Then
                ' get length of current pwd value
                For count = 1 To xg.DataRows(passwordRowNum).Cells(1).Tag.ToString.Length ' this is just the actual pwd
                    maskstar = maskstar + "*"
                Next

                xg.DataRows(passwordRowNum).Cells(1).Value = maskstar
                passwordRowNum = -1 ' turn off pwd masking until currentcell.enteredit
            End If
        Catch ex As Exception
            err_msg_simple("dbaparms > MaskPassword: ", ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Double-clicking a value box opens the larger text detail editor on its contents and writes
    ''' the result back.
    ''' </summary>
    Private Sub txtvalue_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim txt As TextBox

        txt = CType(eventSender, TextBox)
        txtdetail = txt.Text
        dbatxtdetail.ShowDialog()

        txt.Text = txtdetail


    End Sub
    ''' <summary>
    ''' Shows the literal-format hint for the focused parameter, found through the parameter number
    ''' kept in the textbox Tag. Only exact upper-case DATE, TIME or TIMESTAMP get a format; any
    ''' other type gets the quotes note.
    ''' </summary>
    Private Sub txtvalue_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo bye
        Dim txt As TextBox
        Dim i As Short

        txt = CType(eventSender, TextBox)
        i = txt.Tag

        Dim str As String = parms_type(i) ' get the parmtype of the cell that just got focus

        If str = "TIME" Then
            tsl.Text = "Note: format of a Time literal is " & db.tformat
        ElseIf str = "DATE" Then
            tsl.Text = "Note: format of a Date literal is " & db.dformat
        ElseIf str = "TIMESTAMP" Then
            tsl.Text = "Note: format of a Timestamp literal is " & db.dformat & db.tsdelim & db.tformat
        Else
            tsl.Text = "Quotes are not needed when entering character parameters."
        End If

        Exit Sub
bye:
        err_msg_simple("txtfocus", Err, "")

    End Sub
    ''' <summary>
    ''' Clears the hint so it never refers to a box that no longer has focus.
    ''' </summary>
    Private Sub txtvalue_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        tsl.Text = ""
    End Sub
    ''' <summary>
    ''' Per-button data for comparm_Click: txt is the value box to fill, and commandtype is "", d,
    ''' t, s, f, FILEOPEN or FILESAVE. filedir and filetype are set only for the file modes.
    ''' </summary>
    Friend Class cominfo
        Public txt As TextBox
        Public commandtype As String
        Public filedir As String
        Public filetype As String
    End Class
    ''' <summary>
    ''' Keeps the hidden value textbox equal to the combo text, because comok_Click reads only the
    ''' textboxes; any error here is ignored.
    ''' </summary>
    Private Sub cmbvalue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' the id of the combobox control is used to find the tag which is the id of the parmvalue textbox where the current value is set
        Dim cmb As ComboBox
        Dim txt As TextBox
        Try
            cmb = CType(eventSender, ComboBox)
            txt = cmb.Tag
            txt.Text = cmb.Text
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Stretches the value controls to the panel width. twidth1 (panel width - 120) is where type
    ''' labels go, and btnwidth is the widest panel button with a floor of 50. Value width is
    ''' twidth1 - Label3.Left - btnwidth; for example, a 700-wide panel with Label3.Left 15 and
    ''' 110-wide buttons gives 580 - 15 - 110 = 455. Below 20 the layout is left unchanged. Value
    ''' controls keep Left 200, so repeated calls find them again.
    ''' </summary>
    Public Sub set_widths()

        Dim twidth As Integer
        Dim twidth1 As Integer
        Dim twidth2 As Integer
        Dim btnwidth As Integer
        Try
            twidth2 = Panel1.Width
            twidth1 = twidth2 - 120

            btnwidth = 50

            For Each control As Control In Panel1.Controls
                If TypeOf control Is Button Then
                    btnwidth = maxI(btnwidth, control.Width)
                End If
            Next
            twidth = twidth1 - Label3.Left - btnwidth
            If twidth < 20 Then Exit Sub

            ' Moves Label4 to the type-label position, adding Panel1.Left to convert from panel to
            ' form coordinates.
            Label4.Left = twidth1 + Panel1.Left

            For Each control As Control In Panel1.Controls
                If control.Left = 200 Then control.Width = twidth
                If TypeOf control Is Label Then control.Left = twidth1
                If TypeOf control Is Button Then control.Left = 200 + twidth + 10

            Next

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Re-runs the width layout whenever the panel is resized, so the value boxes follow the form
    ''' size.
    ''' </summary>
    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize
        set_widths()
    End Sub
End Class
