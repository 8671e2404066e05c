' Event handlers for the export-options form copy each control's value into the shared
' export_options and output_html_options records as soon as the user edits it, and several
' handlers enable or disable related controls to match. Option-button arrays are turned into a
' position with GetIndex, and that position is mapped to a delimiter or a style. Numeric text
' boxes are parsed with Val, so input that is not a number becomes 0. The setting_up,
' doing_nodeclick and setExcelTypeOnLoad flags let the form be filled from code without these
' handlers overwriting state or moving focus. build_tv fills the format tree, whose node clicks
' pass the node key on to nodeclick.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class dbaoutput
    Inherits System.Windows.Forms.Form

    Private Sub optdelim_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optdelim.CheckedChanged
        Dim Index As Short
        ' eventSender is an Object, so with Option Strict Off the Checked property is resolved at
        ' run time. CheckedChanged fires both for the button being unchecked and for the one being
        ' checked, and only the newly checked one acts.
        Dim bChecked As Boolean = eventSender.Checked
        If bChecked Then
            ' GetIndex gives the button's position in the array: 0 is comma, 1 is tab, 2 is
            ' custom.
            Index = optdelim.GetIndex(eventSender)

            If Index = 2 Then
                txtdelim.Enabled = True
            Else
                txtdelim.Enabled = False
            End If

            Select Case Index
                Case 0 'comma
                    export_options.delim = ","
                Case 1 'tab
                    export_options.delim = vbTab
                Case 2 'custom
                    ' While setting_up is true the form is being loaded, so the custom text is not
                    ' copied and focus is not moved.
                    If Not setting_up Then
                        export_options.delim = txtdelim.Text
                        txtdelim.Focus()
                    End If
            End Select

            ' This is set for any newly checked button, including during setup.
            changedsomething = True

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from scratch: a root keyed "opt" with six format children. Their keys
    ''' ("del", "fixed", "html", "insert", "excel", "xml") are what tvopt_NodeClick hands to
    ''' nodeclick.
    ''' </summary>
    Friend Sub build_tv()
        tvopt.Nodes.Clear()

        Dim nde As TreeNode

        nde = tvopt.Nodes.Add("opt", "Export format")
        nde.EnsureVisible()

        ' Find searches every level by key, so element 0 is the root that was just added. nde ends
        ' up holding the last child but is not read afterwards.
        nde = tvopt.Nodes.Find("opt", True)(0).Nodes.Add("del", "Delimited File")
        nde = tvopt.Nodes.Find("opt", True)(0).Nodes.Add("fixed", "Fixed Format")
        nde = tvopt.Nodes.Find("opt", True)(0).Nodes.Add("html", "HTML")
        nde = tvopt.Nodes.Find("opt", True)(0).Nodes.Add("insert", "Insert Statements")
        nde = tvopt.Nodes.Find("opt", True)(0).Nodes.Add("excel", "Excel")
        nde = tvopt.Nodes.Find("opt", True)(0).Nodes.Add("xml", "XML")


        ' Nodes.Item looks the root up by key and expands it so every format shows.
        tvopt.Nodes.Item("opt").Expand()

    End Sub


    Private Sub optstyle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optstyle.CheckedChanged
        If eventSender.Checked Then
            Dim setit As Boolean
            Dim Index As Short = optstyle.GetIndex(eventSender)
            setit = (Index > 0)
            txthstyle.Enabled = setit
            comhstyle.Enabled = setit
            frmhstyle.Enabled = (Index <> 2)
            output_html_options.styletype = Index
        End If
    End Sub

    Private Sub tvopt_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvopt.NodeMouseClick
        ' The node's Name, which is its key, is passed on rather than its display text.
        nodeclick(eventArgs.Node.Name)


    End Sub

    Private Sub txtafter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtafter.TextChanged
        export_options.end_text = txtafter.Text

    End Sub

    Private Sub txtafter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtafter.DoubleClick
        ' txtdetail carries the text into and out of the dbatxtdetail editor. Because the form is
        ' shown modally, the read-back on the next line only runs after the editor closes.
        ' Assigning txtafter.Text then raises TextChanged, which updates end_text.
        txtdetail = txtafter.Text
        VB6.ShowForm(dbatxtdetail, VB6.FormShowConstants.Modal, Me)
        txtafter.Text = txtdetail
    End Sub

    Private Sub txtbefore_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbefore.TextChanged
        export_options.start_text = txtbefore.Text

    End Sub

    Private Sub txtbefore_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbefore.DoubleClick
        ' The same modal round trip as txtafter, ending in txtbefore_TextChanged updating
        ' start_text.
        txtdetail = txtbefore.Text
        VB6.ShowForm(dbatxtdetail, VB6.FormShowConstants.Modal, Me)
        txtbefore.Text = txtdetail

    End Sub

    Private Sub txtblob_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtblob.TextChanged
        export_options.lob_filetype = txtblob.Text
        changedsomething = True
    End Sub

    Private Sub txtctl_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtctl.TextChanged
        export_options.ctlfile_name = txtctl.Text

    End Sub

    Private Sub txtdelim_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdelim.TextChanged
        ' Every change to txtdelim.Text, including changes made from code, writes delim regardless
        ' of which delimiter option is selected.
        export_options.delim = txtdelim.Text
    End Sub

    Private Sub txtdelim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdelim.Leave
        ' A blank or whitespace-only custom delimiter, including a single space, falls back to a
        ' comma when focus leaves. The assignment also pushes "," into delim through TextChanged.
        If Len(Trim(txtdelim.Text)) = 0 Then
            txtdelim.Text = ","
        End If
    End Sub


    Private Sub txtfile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub txthborder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txthborder.TextChanged
        ' Val reads the leading number, so "3px" gives 3 and "" gives 0. The same applies to the
        ' padding, spacing, start-column and start-row boxes.
        output_html_options.cellborder = Val(txthborder.Text)

    End Sub

    Private Sub txthpadding_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txthpadding.TextChanged
        output_html_options.cellpadding = Val(txthpadding.Text)
    End Sub

    Private Sub txthspacing_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txthspacing.TextChanged
        output_html_options.cellspacing = Val(txthspacing.Text)
    End Sub

    Private Sub txtlimit_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtlimit.Leave
        ' On leaving the box, the parsed value is written back so the box shows what is stored;
        ' for example, "50abc" becomes 50.
        export_options.maxrows = Val(txtlimit.Text)
        txtlimit.Text = export_options.maxrows

    End Sub

    Private Sub txtlobdir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtlobdir.TextChanged
        export_options.lob_subdir = txtlobdir.Text
        changedsomething = True

    End Sub

    Private Sub txtlobprefix_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtlobprefix.TextChanged
        export_options.lob_prefix = txtlobprefix.Text
        changedsomething = True

    End Sub

    Private Sub txtmaxlen_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmaxlen.TextChanged
        ' Setting Text inside its own TextChanged raises the event once more. The second pass sees
        ' text that is already normalised and unchanged, so there is no further recursion. For
        ' example, "12a" becomes "12", and "" becomes "0".
        txtmaxlen.Text = Val(txtmaxlen.Text)
        export_options.insert_maxlen = Val(txtmaxlen.Text)
        ' The text box can show a value below 10, such as 5, while insert_maxlen is held at 10.
        If export_options.insert_maxlen < 10 Then export_options.insert_maxlen = 10

    End Sub

    Private Sub txtsheet_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsheet.TextChanged
        export_options.sheetname = txtsheet.Text
        ' Skipped during setup so that loading a saved sheet name does not call
        ' set_filemode_enabled.
        If Not setting_up Then
            set_filemode_enabled("xls")
        End If
    End Sub

    Private Sub txtstartcol_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtstartcol.TextChanged
        export_options.startcol = Val(txtstartcol.Text)
    End Sub

    Private Sub txtstartrow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtstartrow.TextChanged
        export_options.startrow = Val(txtstartrow.Text)
    End Sub

    Private Sub txtstring_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtstring.TextChanged
        export_options.stringdelimval = txtstring.Text
    End Sub

    Private Sub txtstring_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtstring.Leave
        ' The same blank-to-comma fallback as txtdelim, applied to the string delimiter.
        If Len(Trim(txtstring.Text)) = 0 Then txtstring.Text = ","
    End Sub


    Private Sub txttitle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttitle.TextChanged
        output_html_options.title = txttitle.Text

    End Sub

    Private Sub txttname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttname.TextChanged
        ' Typing in the combo raises TextChanged rather than SelectedIndexChanged, so both events
        ' share one path that stores the text.
        txttname_SelectedIndexChanged(txttname, New System.EventArgs())

    End Sub

    Private Sub txttname_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttname.SelectedIndexChanged
        export_options.insert_tabname = txttname.Text
    End Sub

    Private Sub txtxdtd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtxdtd.TextChanged
        export_options.xml_dtd_filename = txtxdtd.Text

    End Sub


    Private Sub chktunicode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktunicode.CheckedChanged
        If chktunicode.Checked Then
            export_options.write_as_unicode = True
        Else
            export_options.write_as_unicode = False
        End If
    End Sub

    Private Sub chknew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chknew.CheckedChanged
        export_options.newfile = chknew.Checked
        If export_options.newfile Then
            ' Checking "new file" clears the replace and file-mode boxes, and each uncheck runs
            ' that box's own handler. Unchecking "new file" leaves the other boxes as they are.
            chkreplace.Checked = False 'kill this
            chkfilemode.Checked = False 'and this.
        End If
    End Sub

    Private Sub txtxlpwd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtxlpwd.TextChanged
        export_options.worksheet_password = txtxlpwd.Text
        ' The open-with-password option can only be used once a password is entered. Clearing the
        ' password disables the box but does not uncheck it.
        chkxlpwdo.Enabled = (txtxlpwd.Text <> "")
    End Sub

    Private Sub chkxlnative_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkxlnative.CheckedChanged

        Try
            ' Native export turns off fast mode and the macro box and turns on the Excel version
            ' list. Any exception here is swallowed.
            export_options.xl_native_export = chkxlnative.Checked
            chkfastmode.Enabled = Not chkxlnative.Checked
            cmbxl.Enabled = chkxlnative.Checked
            txtmacro.Enabled = Not chkxlnative.Checked
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmbxl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbxl.SelectedIndexChanged
        Try
            ' Set while the version list is being filled, so loading does not rewrite the file
            ' type or the file name.
            If setExcelTypeOnLoad Then Exit Sub
            Dim strFileType As String = ""
            ' The first four characters of the item are read as a year. An item starting with
            ' "1997" maps to type "2003", and anything else that is unmatched, including no
            ' selection, maps to "2007". An item shorter than four characters throws, and the
            ' error is reported by the Catch block.
            If cmbxl.SelectedItem <> "" Then
                strFileType = cmbxl.SelectedItem.ToString().Substring(0, 4)
            End If

            Select Case strFileType
                Case "2013"
                    export_options.xl_native_filetype = "2013"
                Case "2010"
                    export_options.xl_native_filetype = "2010"
                Case "1997"
                    export_options.xl_native_filetype = "2003"
                Case Else
                    export_options.xl_native_filetype = "2007"
            End Select
            ' Only when delim holds "X", which cmbfile_TextChanged also treats as the Excel case,
            ' is the file extension adjusted.
            If export_options.delim = "X" Then
                If cmbfile.Text <> "" Then
                    ' A name without .xls or .xlsx first gets ".xls" appended. For example, "out"
                    ' with type 2007 becomes "out.xls" and then "out.xlsx", while "out.xlsx" with
                    ' type 2003 loses its last character and becomes "out.xls". Each assignment to
                    ' cmbfile.Text re-runs cmbfile_TextChanged.
                    If Not cmbfile.Text.Trim.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) And Not cmbfile.Text.Trim.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                        cmbfile.Text = cmbfile.Text.Trim + ".xls"
                    End If
                    If export_options.xl_native_filetype = "2003" And cmbfile.Text.Trim.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                        cmbfile.Text = cmbfile.Text.Remove(cmbfile.Text.Trim.Length - 1, 1)
                    ElseIf export_options.xl_native_filetype <> "2003" And cmbfile.Text.Trim.EndsWith("xls", StringComparison.OrdinalIgnoreCase) Then
                        cmbfile.Text = cmbfile.Text.Trim + "x"
                    End If
                End If
            End If

        Catch ex As Exception
            Call err_msg_simple("cmbxl_SelectedIndexChanged", ex.Message, "")
        End Try
    End Sub

    Private Sub chkhex00_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhex00.CheckedChanged
        export_options.replace_x00 = chkhex00.Checked
    End Sub


    Private Sub comgoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comgoto.Click
        ' Opens the folder part of the current file name.
        OpenDirectory(file_dir(cmbfile.Text))
    End Sub

    Private Sub chkprompt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkprompt.CheckedChanged
        export_options.prompt = chkprompt.Checked
    End Sub

    Private Sub chklobqual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklobqual.CheckedChanged
        export_options.lob_use_qualified_filenames = chklobqual.Checked
    End Sub

    Private Sub chkxlpwdo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkxlpwdo.CheckedChanged
        export_options.open_with_worksheet_password = chkxlpwdo.Checked
    End Sub

    Private Sub txtmacro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmacro.TextChanged
        export_options.run_macro = txtmacro.Text
    End Sub

    Private Sub chkspace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkspace.CheckedChanged
        export_options.export_nulls_as_space = chkspace.Checked
    End Sub

    Private Sub txtDLdesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDLdesc.TextChanged
        ' The DL text boxes and the DL mode list copy their text straight across, and any
        ' exception is swallowed.
        Try
            export_options.DL_desc = txtDLdesc.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDLprof_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDLprof.TextChanged
        Try
            export_options.DL_profile = txtDLprof.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDLkey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDLkey.TextChanged
        Try
            export_options.DL_keywords = txtDLkey.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDLprop_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDLprop.TextChanged
        Try
            export_options.DL_properties = txtDLprop.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbDLmode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDLmode.SelectedIndexChanged
        Try
            export_options.DL_mode = cmbDLmode.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbfile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbfile.TextChanged
        export_options.filename = cmbfile.Text
        ' With a start of -1, InStrRev searches from the end and returns the 1-based position of
        ' the last ".", or 0 if there is none. The check s > 1 excludes names with no dot and
        ' names that start with one. For example, "C:\out\data.csv" gives s = 12, so the control
        ' file becomes "C:\out\data_ctl.csv".
        Dim s As Short = InStrRev(export_options.filename, ".", -1, CompareMethod.Binary)
        Dim file_ext As String
        If s > 1 Then
            txtctl.Text = Strings.Left(export_options.filename, s - 1) & "_ctl" & Mid(export_options.filename, s)
        End If
        ' Overwrites any DTD name typed earlier every time the file name changes, and
        ' txtxdtd_TextChanged then stores it.
        txtxdtd.Text = file_name(file_fname(cmbfile.Text)) & ".dtd" 'reset this to be filename default + dtd


        ' When nodeclick is switching formats and sets the name itself, that name is not
        ' remembered. Otherwise Excel names go to filename_excel and all other formats go to
        ' default_filename.
        If Not doing_nodeclick Then
            file_ext = file_fname(cmbfile.Text)
            If export_options.delim = "X" Then
                export_options.filename_excel = file_ext
            Else
                default_filename = file_ext
            End If
        End If


        ' The DL group's visibility is only updated while the DL interface option is on.
        If opt.DLEnableInterface.value Then
            grpDL.Visible = IsDLFile(cmbfile.Text)
        End If
    End Sub

    ''' <summary>
    ''' The typed text is saved before Items.Clear and restored afterwards so the current name
    ''' survives the refill. Restoring it raises cmbfile_TextChanged, which re-derives the
    ''' control-file and DTD names. Any error is swallowed, which can leave the list only partly
    ''' filled.
    ''' </summary>
    Private Sub load_cmbfile(ByVal inlist As Collection)
        Try
            Dim s As String = cmbfile.Text
            Dim itm As String


            cmbfile.Items.Clear()
            For Each itm In inlist
                cmbfile.Items.Add(itm)
            Next
            cmbfile.Text = s

        Catch ex As Exception

        End Try
    End Sub


End Class
