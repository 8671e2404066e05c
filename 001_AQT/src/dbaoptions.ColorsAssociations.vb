' Handles the options form's profile-option grid editors, colour and font pickers, syntax-colour
' reset and apply, folder shortcuts, options import and export, and Windows file associations
' under HKEY_CLASSES_ROOT. For file associations, a checkbox handler calls set_file_association.
' That method either writes an "AQT" shell verb under the extension's ProgID or calls
' remove_file_association, which first reverts default settings through DefaultAss. The handler
' then calls show_file_associations, which re-reads the registry and resets every checkbox. The
' shared flags load_file_assoc and formload stop registry writes while checkboxes are being set by
' code, so the refresh does not start another write. get_reg_value reads a key's default value and
' returns "" when the key is missing.
Imports Microsoft.Win32
Imports System.IO
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Editors
Partial Friend Class dbaoptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the editor for the value cell of the current profile-option row from the AQTOptionBase
    ''' held in the row's Tag. "s" gives a styles combo and "b" gives a fixed True/False combo. "f"
    ''' and "c" show the font and colour buttons instead. Any other code keeps the grid's default
    ''' editor. Exceptions are swallowed.
    ''' </summary>
    Public Sub set_profopt_celleditormanager()
        Try
            Dim drow As DataRow
            Dim cbo As WinComboBox
            Dim aqtoption As AQTOptionBase
            Dim drop As String
            drow = xgprofopt.CurrentRow
            ' Both buttons are hidden before the null-row exit, so with no current row, or after a
            ' row change, no stale button stays visible.
            comfont.Visible = False
            comcolor.Visible = False
            If drow Is Nothing Then Exit Sub
            aqtoption = drow.Tag
            If aqtoption IsNot Nothing Then
                drop = aqtoption.DropDownType
                If drop = "s" Then
                    cbo = New Xceed.Editors.WinComboBox
                    ' Cells(2) is the value column. A new editor is attached each time the row
                    ' becomes current, so the editor always matches that row's option type.
                    CType(drow, CellRow).Cells(2).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(cbo)
                    load_styles(Nothing, cbo)
                ElseIf drop = "f" Then
                    'show button to bring up font dialog
                    comfont.Visible = True
                ElseIf drop = "b" Then
                    cbo = New Xceed.Editors.WinComboBox
                    CType(drow, CellRow).Cells(2).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(cbo)
                    cbo.Items.Add("True")
                    cbo.Items.Add("False")
                    ' Turning off free text limits the cell to the two items just added.
                    cbo.AllowFreeText = False
                ElseIf drop = "c" Then
                    'show colors dialog
                    comcolor.Visible = True
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the cell editor and the font and colour buttons in step as the user moves between
    ''' rows.
    ''' </summary>
    Private Sub xgprofopt_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgprofopt.CurrentRowChanged
        set_profopt_celleditormanager()
    End Sub

    Private Sub comcolor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comcolor.Click
        If xgprofopt.CurrentRow Is Nothing Then Exit Sub

        Try
            Dim drow As DataRow = xgprofopt.CurrentRow
            ' Seeds the dialog with the cell's current back colour; cancelling exits before the
            ' write-back, so the colour is unchanged.
            dlgColor.Color = CType(drow, CellRow).Cells(2).BackColor
            If dlgColor.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            CType(drow, CellRow).Cells(2).BackColor = dlgColor.Color
        Catch ex As Exception

        End Try
    End Sub

    Private Sub comfont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comfont.Click
        If xgprofopt.CurrentRow Is Nothing Then Exit Sub

        Try
            Dim drow As DataRow = xgprofopt.CurrentRow
            ' The cell value is treated as a font family name. The size of 8 only seeds the
            ' dialog, and only the chosen name is written back, so size and style picks are
            ' dropped.
            Dim fntname As String = CType(drow, CellRow).Cells(2).Value
            dlgFont.Font = New Font(fntname, CType(8, Single))
            If dlgFont.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            CType(drow, CellRow).Cells(2).Value = dlgFont.Font.Name

        Catch ex As Exception

        End Try
    End Sub

    Private Sub mennames_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mennames.Click
        ' Only controls directly on the form are passed to set_control_name; the message below
        ' notes that some options don't show their name.
        For Each ctrl As Control In Me.Controls
            set_control_name(ctrl)
        Next
        MsgBox("As you mouse-over each option you will see the internal option name (there are a few options this doesn't work for)")
    End Sub

    Private Sub xgprof_DataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgprof.DataRowsChanged
        ' loading_prof is raised while the grid is filled by code, so only user edits enable save
        ' and show the changed label.
        If loading_prof Then Exit Sub
        comprofsave.Enabled = True
        lblprof.Visible = True
    End Sub

    Private Sub xgprofopt_DataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgprofopt.DataRowsChanged
        ' Same dirty-marking rule as the profile grid, guarded by loading_profopt.
        If loading_profopt Then Exit Sub
        composave.Enabled = True
        lblprofopt.Visible = True
    End Sub

    Private Sub comeditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comeditor.Click
        ' The current editor path seeds the file dialog, and the returned name replaces the text
        ' box.
        txteditor.Text = get_open_file_name(txteditor.Text, "Executables (*.exe)|*.exe", 1, "Select Editor Program", Nothing, "")
    End Sub

    Private Sub ComEditor2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComEditor2.Click
        ' Resets to Notepad in the Windows directory and clears any arguments meant for the old
        ' editor.
        txteditor.Text = GetWinDir() & "\notepad.exe"
        txteditorargs.Text = ""
    End Sub

    ''' <summary>
    ''' Restores default colours for one syntax category, or all eight when resetall is True.
    ''' Without resetall, only the category whose name equals lstsyntc.Text is reset. For example,
    ''' Text = "Comment" resets and saves only the four SQL_Comment options. loading_syntax_colors
    ''' stays True for the whole reset.
    ''' </summary>
    Private Sub set_default_colors(ByVal resetall As Boolean)
        Dim sytype As String
        sytype = lstsyntc.Text
        loading_syntax_colors = True
        If sytype = "Text" Or resetall Then
            ' Each category passes its fore colour, back colour, bold and italic options. The name
            ' given to save_syntax_changes is the same string the list item is compared with.
            default_colors(opt.SQL_Text_ForeColor, opt.SQL_Text_BackColor, opt.SQL_Text_Bold, opt.SQL_Text_Italic)
            save_syntax_changes("Text")
        End If
        If sytype = "KeyWord" Or resetall Then
            default_colors(opt.SQL_Keyword_ForeColor, opt.SQL_Keyword_BackColor, opt.SQL_Keyword_Bold, opt.SQL_Keyword_Italic)
            save_syntax_changes("KeyWord")
        End If
        If sytype = "Comment" Or resetall Then
            default_colors(opt.SQL_Comment_ForeColor, opt.SQL_Comment_BackColor, opt.SQL_Comment_Bold, opt.SQL_Comment_Italic)
            save_syntax_changes("Comment")
        End If
        If sytype = "String" Or resetall Then
            default_colors(opt.SQL_String_ForeColor, opt.SQL_String_BackColor, opt.SQL_String_Bold, opt.SQL_String_Italic)
            save_syntax_changes("String")
        End If
        If sytype = "Number" Or resetall Then
            default_colors(opt.SQL_Number_ForeColor, opt.SQL_Number_BackColor, opt.SQL_Number_Bold, opt.SQL_Number_Italic)
            save_syntax_changes("Number")
        End If
        If sytype = "Operator" Or resetall Then
            default_colors(opt.SQL_Operator_ForeColor, opt.SQL_Operator_BackColor, opt.SQL_Operator_Bold, opt.SQL_Operator_Italic)
            save_syntax_changes("Operator")
        End If
        If sytype = "Column" Or resetall Then
            default_colors(opt.SQL_Col_ForeColor, opt.SQL_Col_BackColor, opt.SQL_Col_Bold, opt.SQL_Col_Italic)
            save_syntax_changes("Column")
        End If
        If sytype = "Table" Or resetall Then
            default_colors(opt.SQL_Tab_ForeColor, opt.SQL_Tab_BackColor, opt.SQL_Tab_Bold, opt.SQL_Tab_Italic)
            save_syntax_changes("Table")
        End If
        loading_syntax_colors = False
    End Sub

    Private Sub apply_colors()
        Dim frm As Form
        ' Only MDI children that are dbasql windows get the new syntax colours; other child forms
        ' are skipped.
        For Each frm In dbamdi.MdiChildren
            If TypeOf frm Is dbasql Then
                Dim frmsql As dbasql
                frmsql = frm
                frmsql.apply_syntax_colors()
            End If
        Next
    End Sub

    Private Sub comsynap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comsynap.Click
        apply_colors()
    End Sub

    Private Sub btngodef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngodef.Click
        OpenDirectoryInExplorer(txtdefdir.Text)
    End Sub

    Private Sub btngosaved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngosaved.Click
        OpenDirectoryInExplorer(txtquerydir.Text)
    End Sub

    Private Sub btngohist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngohist.Click
        ' An empty history directory falls back to the default directory.
        Dim hist_dir As String = txthistdir.Text
        If hist_dir = "" Then
            hist_dir = txtdefdir.Text
        End If
        OpenDirectoryInExplorer(hist_dir)
    End Sub

    Private Sub comsynreset2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comsynreset2.Click
        set_default_colors(True)
        ' The selection handler is called with Nothing arguments so the controls redisplay the
        ' current category's freshly reset colours.
        lstsyntc_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub comtracclr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comtracclr.Click
        ' If Kill fails, for example because the file is missing or locked, control jumps to bye
        ' and reports Err.Description. flash_caption runs only after a successful delete.
        On Error GoTo bye
        Kill(txtotrc.Text)
        flash_caption(comtracclr)
        Exit Sub
bye:
        MsgBox("Unable to clear file " & txtotrc.Text & vbCrLf & Err.Description)

    End Sub

    Private Sub chkodbc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkodbc.CheckedChanged
        ' comallowc(4) is usable only while the ODBC box is checked.
        Me.comallowc(4).Enabled = (chkodbc.CheckState = CheckState.Checked)
    End Sub

    Private Sub menimp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menimp.Click
        Dim fname As String
        fname = get_open_file_name(opt.defdir.value & "\" & "aqtoptions.txt", "Text Files (*.txt)|*.txt", 1, "Import AQT Options", Nothing, "")
        If fname = "" Then Exit Sub
        ' 36 is vbYesNo plus vbQuestion. Yes resets to defaults so the file is loaded over a clean
        ' set; No merges the file into the existing options.
        If MsgBox("Do you want to clear all your existing options before loading this?", 36) = MsgBoxResult.Yes Then
            opt.ResetOptions()
        End If

        opt.LoadOptionsFromFile(fname)

        ' Reloads the form's controls from opt so the imported values are shown.
        Call load_options()

    End Sub

    Private Sub menexpoptV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menexpoptV.Click
        Dim s As String
        ' The string from ExportOptions is shown read-only in msg_box.
        s = opt.ExportOptions()
        msg_box(s, Me, "Non-Default Options", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub

    Private Sub _comsyned_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comsyned_0.Click
        edit_file(keywords1_file)
    End Sub

    Private Sub drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drt.CellValueChanged
        changed_config = True
    End Sub


    Private Sub _comdbfont_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comdbfont_2.Click
        Try
            ' GetFont builds the start font from the name, size and script boxes. Cancel leaves
            ' them unchanged. On OK, size and GdiCharSet are written back as text.
            dlgFont.Font = GetFont(txtdbfont.Text, txtdbfsize.Text, txtdbscript.Text, False)
            If dlgFont.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            txtdbfont.Text = dlgFont.Font.Name
            txtdbfsize.Text = dlgFont.Font.Size
            txtdbscript.Text = dlgFont.Font.GdiCharSet
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub btnerrs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnerrs.Click
        ' Len also returns 0 when global_errors is Nothing, so both cases show the plain message.
        If Len(global_errors) = 0 Then
            MsgBox("No errors have been encountered")
        Else
            msg_box(global_errors, Me, "System Errors", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub


    Private Sub btnsqlbc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsqlbc.Click
        Try
            ' The dialog result is not checked, but Cancel returns the seeded colour, so the back
            ' colour stays the same.
            dlgColor.Color = txtbcolor.BackColor
            dlgColor.ShowDialog()
            txtbcolor.BackColor = dlgColor.Color
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkSpecialChars_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not formload Then ed_options_changed = True
    End Sub

    Private Sub chksynttab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chksynttab.CheckedChanged
        ' The tab-stop and syntax-tab boxes are mutually exclusive: checking chksynttab switches
        ' from the fixed tab stop to txtsynts.
        txttabstop.Enabled = Not chksynttab.Checked
        txtsynts.Enabled = chksynttab.Checked
    End Sub

    ''' <summary>
    ''' Sets each association checkbox from the registry. The Access and Excel boxes are checked
    ''' only when both of their extensions are associated. Each "default" box is enabled only while
    ''' its association box is checked. load_file_assoc is raised so the CheckedChanged events fired
    ''' here exit early. It is cleared after the Try, so it is reset even after an error.
    ''' </summary>
    Private Sub show_file_associations()
        load_file_assoc = True
        Try
            Me.chkasssql.Checked = has_file_assoc("sql")
            Me.chkassddl.Checked = has_file_assoc("ddl")
            Me.chkassacc.Checked = (has_file_assoc("mdb") And has_file_assoc("accdb"))
            Me.chkassdbf.Checked = has_file_assoc("dbf")
            Me.chkassxl.Checked = (has_file_assoc("xls") And has_file_assoc("xlsx"))
            Me.chkassxcf.Checked = has_file_assoc("xcf")
            Me.chkassqry.Checked = has_file_assoc("qry")

            Me.chkdefsql.Checked = has_default_assoc("sql")
            Me.chkdefddl.Checked = has_default_assoc("ddl")
            Me.chkdefmdb.Checked = (has_default_assoc("mdb") And has_default_assoc("accdb"))
            Me.chkdefdbf.Checked = has_default_assoc("dbf")
            Me.chkdefxls.Checked = (has_default_assoc("xls") And has_default_assoc("xlsx"))
            Me.chkdefxcf.Checked = has_default_assoc("xcf")
            Me.chkdefqry.Checked = has_default_assoc("qry")

            Me.chkdefsql.Enabled = Me.chkasssql.Checked
            Me.chkdefddl.Enabled = Me.chkassddl.Checked
            Me.chkdefmdb.Enabled = Me.chkassacc.Checked
            Me.chkdefdbf.Enabled = Me.chkassdbf.Checked
            Me.chkdefxls.Enabled = Me.chkassxl.Checked
            Me.chkdefxcf.Enabled = Me.chkassxcf.Checked
            Me.chkdefqry.Enabled = Me.chkassqry.Checked

        Catch ex As Exception
            err_msg_simple("dbaoptions > show_file_associations: ", ex.Message, "")
        End Try
        load_file_assoc = False

    End Sub

    Private Sub chkasssql_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkasssql.CheckedChanged

        ' sql and ddl register with the "-e" flag; the other types pass an empty flag.
        set_file_association("sql", Me.chkasssql.Checked, "-e")
        ' Re-reading the registry makes the checkbox show the real state, so a failed write shows
        ' up as the box reverting.
        show_file_associations()

    End Sub

    ''' <summary>
    ''' Adds an "Open with AQT" verb to the ProgID named by the extension key's default value. If
    ''' the extension has no ProgID, one named after the bare type is created; for example ".dbf" is
    ''' pointed to "dbf". Unchecking hands over to remove_file_association.
    ''' </summary>
    Private Sub set_file_association(ByVal filetype As String, ByVal setassoc As Boolean, ByVal flag As String)
        If load_file_assoc Or formload Then Exit Sub
        Try
            If Not setassoc Then
                remove_file_association(filetype)
                Exit Sub
            End If

            Dim fileext As String = "." & filetype
            Dim ft_name As String = get_reg_value(fileext)
            If ft_name = "" Then
                My.Computer.Registry.ClassesRoot.CreateSubKey(fileext).SetValue("", filetype)
                ft_name = filetype
            End If

            Dim has_ft_name As Boolean = (My.Computer.Registry.ClassesRoot.OpenSubKey(ft_name & "\shell\open") IsNot Nothing)

            ' The verb key name "AQT" is what has_file_assoc searches for and what DefaultAss
            ' writes as the default verb.
            My.Computer.Registry.ClassesRoot.CreateSubKey(ft_name & "\shell\AQT").SetValue("", "Open with AQT")
            ' The registry command becomes the quoted executable path, the flag, then the quoted
            ' file, e.g. `"...\aqt.exe" -e "%1" `. With an empty flag there are two spaces before
            ' the quote.
            My.Computer.Registry.ClassesRoot.CreateSubKey(ft_name & "\shell\AQT\command").SetValue("", """" & Application.ExecutablePath & """ " & flag & " ""%1"" ", Microsoft.Win32.RegistryValueKind.String)

        Catch ex As Exception
            err_msg_simple("dbaoptions > set_file_association: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Undoes set_file_association. DefaultAss(False) runs first so an AQT default verb, icon or
    ''' description is reverted before the verb is deleted. If the ProgID's shell key is then empty,
    ''' the ProgID and extension keys are deleted outright. That happens, for example, when both
    ''' keys were created here and held only the AQT verb.
    ''' </summary>
    Private Sub remove_file_association(ByVal filetype As String)
        If load_file_assoc Or formload Then Exit Sub
        Try
            Dim fileext As String = "." & filetype
            Dim ft_name As String = ""
            ft_name = get_reg_value(fileext)
            If ft_name = "" Then Exit Sub

            Call DefaultAss(filetype, False, ft_name)

            If My.Computer.Registry.ClassesRoot.OpenSubKey(ft_name & "\shell\AQT") IsNot Nothing Then _
             My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(ft_name & "\shell\AQT")

            ' SubKeyCount is read after the AQT verb tree is gone, so only verbs from other
            ' programs keep the keys alive.
            Dim reg_shell As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(ft_name & "\shell")
            If reg_shell IsNot Nothing Then
                If reg_shell.SubKeyCount = 0 Then
                    My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(ft_name)
                    My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(fileext)
                End If
            End If

        Catch ex As Exception
            err_msg_simple("dbaoptions > remove_file_association: ", ex.Message, "")
        End Try

    End Sub

    Private Sub chkassacc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkassacc.CheckedChanged

        ' One checkbox controls both Access extensions, matching the paired check in
        ' show_file_associations.
        set_file_association("mdb", chkassacc.Checked, "")
        set_file_association("accdb", chkassacc.Checked, "")
        show_file_associations()

    End Sub


    Private Sub chkassddl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkassddl.CheckedChanged

        set_file_association("ddl", chkassddl.Checked, "-e")
        show_file_associations()

    End Sub

    Private Sub chkassdbf_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkassdbf.CheckedChanged

        set_file_association("dbf", chkassdbf.Checked, "")
        show_file_associations()

    End Sub

    Private Sub chkassxl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkassxl.CheckedChanged

        set_file_association("xls", chkassxl.Checked, "")
        set_file_association("xlsx", chkassxl.Checked, "")
        show_file_associations()

    End Sub

    ''' <summary>
    ''' True only when the extension's ProgID has a shell subkey named AQT in any letter case, using
    ''' StrComp Text compare. A missing ProgID, a missing shell key, no verbs or any exception
    ''' returns False.
    ''' </summary>
    Private Function has_file_assoc(ByVal filetype As String) As Boolean
        Try
            Dim key_name As String = get_reg_value("." & filetype)
            If key_name = "" Then Return False
            Dim reg_shell As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(key_name & "\shell")

            If reg_shell Is Nothing Then : Return False
            ElseIf reg_shell.GetSubKeyNames.Length = 0 Then : Return False
            ElseIf Array.Exists(reg_shell.GetSubKeyNames, Function(k) StrComp(k, "AQT", CompareMethod.Text) = 0) Then : Return True
            Else : Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The default value of a ProgID's shell key names the verb run on double-click. AQT is the
    ''' default only when that value is "aqt" in any case. get_reg_value returns "" for a missing
    ''' key, so ToString does not fail on Nothing.
    ''' </summary>
    Private Function has_default_assoc(ByVal filetype As String) As Boolean
        Try
            Dim key_name As String = get_reg_value("." & filetype)
            If key_name = "" Then Return False

            Return (get_reg_value(key_name & "\shell").ToString.ToLower = "aqt")

        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnassoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnassoc.Click
        Dim s As String
        Try
            ' Builds one report section per extension; each section ends with a blank line, and a
            ' failing extension adds an empty section.
            s = show_file_association("sql")
            s = s & show_file_association("ddl")
            s = s & show_file_association("mdb")
            s = s & show_file_association("accdb")
            s = s & show_file_association("dbf")
            s = s & show_file_association("xls")
            s = s & show_file_association("xlsx")
            s = s & show_file_association("xcf")

            msg_box(s, Me, "File Assocations", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lists each verb except "open" under filetype &amp; "\shell" as its display text, or the key
    ''' name when there is none, then " - " and its command. For example, `Open with AQT -
    ''' "...\aqt.exe" -e "%1"`. Returns "" if an error occurs.
    ''' </summary>
    Private Function show_file_association(ByVal filetype As String) As String
        Dim s As String = ""
        Dim all_s As String = ""
        Try
            all_s = "File association for " & filetype & ":" & vbCrLf

            If My.Computer.Registry.ClassesRoot.OpenSubKey(filetype & "\shell") IsNot Nothing Then
                Dim subs() As String = My.Computer.Registry.ClassesRoot.OpenSubKey(filetype & "\shell").GetSubKeyNames
                For Each subkey As String In subs
                    If subkey <> "open" Then
                        If My.Computer.Registry.ClassesRoot.OpenSubKey(filetype & "\shell\" & subkey).GetValue("") IsNot Nothing Then
                            s = s & My.Computer.Registry.ClassesRoot.OpenSubKey(filetype & "\shell\" & subkey).GetValue("") & " - "
                        Else
                            s = s & subkey & " - "
                        End If

                        If My.Computer.Registry.ClassesRoot.OpenSubKey(filetype & "\shell\" & subkey & "\command") IsNot Nothing Then
                            s = s & My.Computer.Registry.ClassesRoot.OpenSubKey(filetype & "\shell\" & subkey & "\command").GetValue("").ToString & vbCrLf
                        End If
                    End If
                Next

                ' TrimEnd removes the trailing space and CRLF left by the last command, and the
                ' check below then drops a final comma.
                s = s.TrimEnd
                If s.Length > 0 Then
                    If s.LastIndexOf(",") = s.Length - 1 Then s = s.Remove(s.Length - 1, 1)
                End If
                all_s = all_s & s
            End If
            all_s = all_s & vbCrLf & vbCrLf

            show_file_association = all_s
        Catch ex As Exception
            err_msg_simple("dbaoption > show_file_association: ", ex.Message, "")
            show_file_association = ""
        End Try
    End Function


    Private Sub chkdefsql_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefsql.CheckedChanged
        ' Makes AQT the double-click action for .sql, or reverts it; DefaultAss ignores calls made
        ' while the checkboxes are being set by code.
        DefaultAss("sql", chkdefsql.Checked)
    End Sub

    ''' <summary>
    ''' With setAss, makes "AQT" the ProgID's default verb and sets its icon. That is a separate
    ''' xcf.ico beside the executable for xcf, or icon 0 of the executable for other types. For xcf
    ''' it also sets the ProgID description. Without setAss, only values that point at AQT are
    ''' reverted, so another program's defaults are left alone. fileTypeName can be passed in to
    ''' skip the extension lookup.
    ''' </summary>
    Private Sub DefaultAss(ByVal fileType As String, ByVal setAss As Boolean, Optional ByVal fileTypeName As String = "")
        Try
            If load_file_assoc Or formload Then Exit Sub
            If fileTypeName = "" Then fileTypeName = get_reg_value("." & fileType)
            If fileTypeName = "" Then Exit Sub

            Dim iconLocation As String, chkIP As String
            If setAss Then
                My.Computer.Registry.ClassesRoot.CreateSubKey(fileTypeName & "\shell").SetValue("", "AQT")
                If fileType = "xcf" Then
                    iconLocation = file_dir(System.Windows.Forms.Application.ExecutablePath) & fileType & ".ico"
                Else
                    iconLocation = Windows.Forms.Application.ExecutablePath & ",0"
                End If
                My.Computer.Registry.ClassesRoot.CreateSubKey(fileTypeName & "\DefaultIcon").SetValue("", iconLocation)
                If fileType = "xcf" Then My.Computer.Registry.ClassesRoot.CreateSubKey(fileTypeName).SetValue("", "AQT Chart File")

            Else
                'only reset if it is set to aqt
                chkIP = get_reg_value(fileTypeName & "\shell").ToString.ToLower
                ' The shell default is set to empty instead of deleting the key, so the shell key
                ' and any other verbs stay.
                If chkIP = "aqt" Then My.Computer.Registry.ClassesRoot.CreateSubKey(fileTypeName & "\shell").SetValue("", "")

                chkIP = get_reg_value(fileTypeName & "\DefaultIcon").ToString.ToLower
                ' The icon counts as AQT's if its path contains "aqt" or "<type>.ico", the two
                ' forms written above; DeleteSubKey with False does not throw when the key is
                ' missing.
                If chkIP.Contains("aqt") Or chkIP.Contains(fileType & ".ico") Then
                    My.Computer.Registry.ClassesRoot.DeleteSubKey(fileTypeName & "\DefaultIcon", False)
                End If

                chkIP = get_reg_value(fileTypeName).ToString.ToLower
                If chkIP.Contains("aqt") Then
                    My.Computer.Registry.ClassesRoot.CreateSubKey(fileTypeName).SetValue("", "")
                End If

            End If
        Catch ex As Exception
            err_msg_simple("dbaoptions > DefaultAss: ", ex.Message, "")
        End Try
    End Sub

    Public Function get_reg_value(ByVal registry_key As String) As String
        Dim reg As Microsoft.Win32.RegistryKey
        Try
            reg = My.Computer.Registry.ClassesRoot.OpenSubKey(registry_key)
            ' A missing key leaves reg as Nothing, so GetValue throws and the Catch returns "". A
            ' key without a default value returns "" through the second argument.
            get_reg_value = reg.GetValue("", "")
        Catch ex As Exception
            get_reg_value = ""
        End Try
    End Function

    Private Sub chkdefddl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefddl.CheckedChanged
        ' Same default-verb toggle for .ddl files.
        DefaultAss("ddl", chkdefddl.Checked)
    End Sub


End Class
