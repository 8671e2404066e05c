Option Strict Off
Option Explicit On
Imports Xceed.Grid
''' <summary>
''' Handlers for the options window's buttons, menus and boxes that had none: colours, fonts,
''' directories, file associations, option export, help and the database profile grids.
''' </summary>
Partial Friend Class dbaoptions
    Inherits System.Windows.Forms.Form

    Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        ' The number of the panel on show (set by nodeclick) is the help topic for that page.
        show_help(CInt(current_opt))
    End Sub

    Private Sub menexp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexp.Click, menexpall.Click
        On Error GoTo err_menexp
        Dim s, fname, msg As String
        ' The file is written in the name=value form that Import options reads back.
        fname = get_save_file_name(opt.defdir.value & "\aqtoptions.txt", "Text Files (*.txt)|*.txt", 1, "Export AQT Options", "", False)
        If fname = "" Then Exit Sub
        If eventSender Is menexpall Then
            s = opt.ExportAllOptions()
        Else
            s = opt.ExportOptions()
        End If
        msg = save_file(fname, s)
        If msg <> "" Then MsgBox(msg) Else MsgBox("Options exported to " & fname, MsgBoxStyle.Information)
        Exit Sub
err_menexp:
        err_msg_simple("menexp", Err.Description)
    End Sub

    '----- directories

    Private Function DirIndex(ByVal btn As Object) As Short
        ' The directory number is the last character of the button's name (comdirc4 -> 4).
        Return CShort(Val(Strings.Right(CType(btn, Control).Name, 1)))
    End Function

    Private Sub comdefdir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdefdir0.Click, comdefdir1.Click, comdefdir2.Click, comdefdir3.Click, comdefdir4.Click, comdefdir5.Click
        SetDefaultDirectory(DirIndex(eventSender))
    End Sub

    Private Sub comdirc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdirc0.Click, comdirc1.Click, comdirc2.Click, comdirc3.Click, comdirc4.Click, comdirc5.Click, comdirc6.Click
        SelectDirectory(DirIndex(eventSender), False)
    End Sub

    ''' <summary>The text box that holds directory Index, numbered as in SelectDirectory.</summary>
    Private Function GetDirTextBox(ByVal Index As Integer) As TextBox
        Select Case Index
            Case 0 : Return txtdefdir
            Case 1 : Return txtcfgdir
            Case 2 : Return txtquerydir
            Case 3 : Return txthistdir
            Case 4 : Return txtlayoutdir
            Case 5 : Return txtstyledir
            Case Else : Return txtcachedir
        End Select
    End Function

    Private Sub btngotolayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngotolayout.Click
        ' A blank layout directory means the Queries directory.
        If txtlayoutdir.Text = "" Then OpenDirectoryInExplorer(txtquerydir.Text) Else OpenDirectoryInExplorer(txtlayoutdir.Text)
    End Sub

    Private Sub btngotostyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngotostyle.Click
        ' A blank style directory means AQT's own ReportStyles directory.
        If txtstyledir.Text = "" Then OpenDirectoryInExplorer(file_dir(Application.ExecutablePath) & "ReportStyles") Else OpenDirectoryInExplorer(txtstyledir.Text)
    End Sub

    Private Sub btndldir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndldir.Click
        Dim gdir As String = get_directory("Local Directory", txtdldir.Text, False)
        If gdir <> "" Then txtdldir.Text = gdir
    End Sub

    Private Sub comdldef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comdldef.Click
        txtdlprof.Text = opt.DLProfileName.defaultval
        txtdldir.Text = opt.DLLocalDir.defaultval
        txtdlmode.Text = opt.DLDefaultMode.defaultval
        chkldlprompt.Checked = is_yes(opt.DLPromptImportOptions.defaultval)
        chkdlbox.Checked = is_yes(opt.DLShowImportProgressBox.defaultval)
        flash_caption(comdldef)
    End Sub

    Private Sub btndebug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndebug.Click
        On Error GoTo err_btndebug
        dlgSave.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        dlgSave.FileName = txtdbug.Text
        If dlgSave.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        opt.DebugFileName.value = dlgSave.FileName
        set_debug_file()
        txtdbug.Text = dbugfile
        If dbug Then dbenv.setDebug(dbug, dbugfile)
        Exit Sub
err_btndebug:
        err_msg_simple("btndebug", Err.Description)
    End Sub

    '----- colours and fonts

    ''' <summary>Lets the user pick the back (or fore) colour of a sample box; False on Cancel.</summary>
    Private Function pick_color(ByVal txt As TextBox, ByVal fore As Boolean) As Boolean
        dlgColor.Color = IIf(fore, txt.ForeColor, txt.BackColor)
        If dlgColor.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
        If fore Then txt.ForeColor = dlgColor.Color Else txt.BackColor = dlgColor.Color
        Return True
    End Function

    Private Sub btncfback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncfback.Click
        pick_color(txtcolorf, False)
    End Sub

    Private Sub btncfdef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncfdef.Click
        txtcolorf.BackColor = opt.grid_fixedcols_back.DefaultColor
    End Sub

    Private Sub btncolorh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncolorh.Click
        pick_color(txtcolorh, False)
    End Sub

    Private Sub btndefh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndefh.Click
        txtcolorh.BackColor = opt.grid_highlighted_row_color.DefaultColor
    End Sub

    Private Sub btnselback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnselback.Click
        pick_color(txtsel, False)
    End Sub

    Private Sub btnselfore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnselfore.Click
        pick_color(txtsel, True)
    End Sub

    Private Sub btnseldef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnseldef.Click
        txtsel.BackColor = opt.grid_selection_back.DefaultColor
        txtsel.ForeColor = opt.grid_selection_fore.DefaultColor
    End Sub

    Private Sub btnhighcolor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnhighcolor.Click
        pick_color(txthicolor, False)
    End Sub

    Private Sub comheader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comheader.Click
        pick_color(txtheader, False)
    End Sub

    Private Sub comheaderF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comheaderF.Click
        pick_color(txtheader, True)
    End Sub

    Private Sub btnfont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfont.Click
        On Error GoTo err_btnfont
        dlgFont.Font = New Font(txtfont.Text, CSng(Val(txtfontS.Text)), FontStyle.Regular, GraphicsUnit.Point, CByte(Val(txtfontscript.Text)))
        If dlgFont.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        txtfont.Text = dlgFont.Font.Name
        txtfontS.Text = dlgFont.Font.Size
        txtfontscript.Text = dlgFont.Font.GdiCharSet
        Exit Sub
err_btnfont:
        err_msg_simple("btnfont", Err.Description)
    End Sub

    Private Sub btnfontdef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfontdef.Click
        txtfont.Text = opt.dbadata_fontname.defaultval
        txtfontS.Text = opt.dbadata_fontsize.defaultval
        txtfontscript.Text = opt.dbadata_fontscript.defaultval
    End Sub

    Private Sub opt_back_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_back.CheckedChanged
        Dim Index As Short = opt_back.GetIndex(eventSender)
        ' Only the button being switched on counts; during load the saved colour is kept.
        If formload Or Not opt_back(Index).Checked Then Exit Sub
        Select Case Index
            Case 0
                newbackcolor = opt.backcolor.DefaultColor
            Case 1
                newbackcolor = System.Drawing.SystemColors.Control
            Case 2
                dlgColor.Color = IIf(newbackcolor.IsEmpty, opt.backcolor.value, newbackcolor)
                If dlgColor.ShowDialog() = System.Windows.Forms.DialogResult.OK Then newbackcolor = dlgColor.Color
        End Select
    End Sub

    '----- styles

    Private Sub comstylef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comstylef.Click, comstylel2.Click, comstylel3.Click
        On Error GoTo err_comstylef
        Dim cmb As ComboBox = cmbstyle
        If sender Is comstylel2 Then cmb = cmbstyleX
        If sender Is comstylel3 Then cmb = cmbstyleXR
        Dim fname As String = get_open_file_name(opt.defdir.value & "\style.xml", "Stylesheet Files (style_*.xml)|style_*.xml|All Styles (*.xml)|*.xml", 1, "", Nothing, "")
        If fname = "" Then Exit Sub
        ' A style file in the default directory is named as the style lists name it, "<file>name".
        If StrComp(remove_last_char(file_dir(fname), "\"), opt.defdir.value, CompareMethod.Text) = 0 Then
            cmb.Text = "<file>" & file_fname(fname)
        Else
            cmb.Text = fname
        End If
        Exit Sub
err_comstylef:
        err_msg_simple("comstylef", Err.Description)
    End Sub

    Private Sub comstylee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comstylee.Click, comstyle2.Click
        Dim cmb As ComboBox = IIf(sender Is comstyle2, cmbstyleX, cmbstyle)
        Dim s As String = cmb.Text
        Dim f As New dbastyle
        f.init_style = s
        f.ShowDialog(Me)
        ' Styles saved in the editor join the lists; the choices made here are kept.
        Dim s1 As String = cmbstyle.Text, s2 As String = cmbstyleX.Text, s3 As String = cmbstyleXR.Text
        load_style_boxes()
        cmbstyle.Text = s1
        cmbstyleX.Text = s2
        cmbstyleXR.Text = s3
    End Sub

    '----- checkboxes and option buttons

    Private Sub chkenabledl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkenabledl.CheckedChanged
        If formload Then Exit Sub
        ' The Document Locator page is in the tree only while the interface is enabled.
        build_tv(chkenabledl.Checked)
        Dim n() As TreeNode = tvopt.Nodes.Find("gen", True)
        ' Selecting the General page shows it (tvopt_AfterSelect).
        If n.Length > 0 Then tvopt.SelectedNode = n(0)
    End Sub

    Private Sub chkgridformat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkgridformat.CheckedChanged
        ' Dates shown as character only apply when grid columns get their data types.
        chkgridformatD.Enabled = chkgridformat.Checked And Not opt.grid_format_date.locked
    End Sub

    Private Sub chklobs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklobs.CheckedChanged
        fplobs.Enabled = chklobs.Checked
        lobopt_changed = True
    End Sub

    Private Sub chkmultenab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkmultenab.CheckedChanged
        ' The Sybase / SQL Server option only applies while multiple result-sets are enabled.
        chkmultresult.Enabled = chkmultenab.Checked And Not opt.mult_result_sets.locked
    End Sub

    Private Sub chknative_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chknative.CheckedChanged
        ' When every column is bound as a string, the timestamp option has nothing left to do.
        chkbindts.Enabled = Not chknative.Checked And Not opt.bind_to_char_timestamp.locked
    End Sub

    Private Sub chkodbcon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkodbcon.CheckedChanged
        If formload Then Exit Sub
        dbenv.SetODBCTrace(chkodbcon.Checked)
    End Sub

    Private Sub chkteradata_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkteradatasample.CheckedChanged, chkteradatatop.CheckedChanged
        ' A SAMPLE clause and a TOP clause are alternatives: checking one clears the other.
        If Not CType(sender, CheckBox).Checked Then Exit Sub
        If sender Is chkteradatasample Then chkteradatatop.Checked = False Else chkteradatasample.Checked = False
    End Sub

    Private Sub optcat_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcat.CheckedChanged
        If formload Or havedoneodbcmsg Then Exit Sub
        If Not CType(eventSender, RadioButton).Checked Then Exit Sub
        havedoneodbcmsg = True
        signon_msg()
    End Sub

    Private Sub optenline_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optenline.CheckedChanged
        optedit_changed = True
    End Sub

    Private Sub tvopt_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvopt.AfterSelect
        ' Choosing a page in the tree shows its panel.
        nodeclick(e.Node)
    End Sub

    Private Sub txtdateformat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdateformat.Leave
        Dim Index As Short = txtdateformat.GetIndex(eventSender)
        ' As for the OPTIONS script command: month tokens become .NET letters, where lowercase mm
        ' means minutes ("dd-mmm-yyyy" gives "dd-MMM-yyyy").
        txtdateformat(Index).Text = Replace(Replace(txtdateformat(Index).Text, "mmm", "MMM"), "mm", "MM")
    End Sub

    Private Sub txttimeformat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttimeformat.Leave
        Dim Index As Short = txttimeformat.GetIndex(eventSender)
        ' The minutes token nn becomes the .NET letters mm ("hh:nn:ss" gives "hh:mm:ss").
        txttimeformat(Index).Text = Replace(txttimeformat(Index).Text, "nn", "mm")
    End Sub

    Private Sub txtaudrow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtaudrow.TextChanged, txtaudcols.TextChanged
        ' The audit limits are numbers: "1a" leaves "1", and an empty box shows "0".
        Dim txt As TextBox = CType(eventSender, TextBox)
        If txt.Text <> CStr(Val(txt.Text)) Then txt.Text = CStr(Val(txt.Text))
    End Sub

    Private Sub txthistname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txthistname.TextChanged
        opthist_changed = True
    End Sub

    Private Sub cmbrows_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbrows.TextChanged
        ' As the copy options' boxes do: a change made by the user, not by load_options, is marked.
        If Not formload Then txtmaxtab_changed = True
    End Sub

    Private Sub cmbcols_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcols.SelectedIndexChanged
        If Not formload Then txtmaxcol_changed = True
    End Sub

    Private Sub cmbstyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstyle.SelectedIndexChanged
        ' As the style editor's list does: a chosen style file that gives no style sheet is
        ' reported (the window's own loading and the style buttons also set the box).
        If Not cmbstyle.Focused Then Exit Sub
        If GridStyleSheet(cmbstyle.Text, "AQT1") Is Nothing Then MsgBox("This file is not a valid stylesheet.", MsgBoxStyle.Exclamation)
    End Sub

    Private Sub optcan_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcan.CheckedChanged
        ' The driver's asynchronous mode needs drivers that offer it (dbsasync, found at sign-on).
        If formload Or Not (eventSender Is optcan(1) And optcan(1).Checked) Then Exit Sub
        Dim s As String = ""
        For Each d As AQTDatabase In Databases.Databases
            If d.Name <> "" And Not d.dbsasync Then s = s & vbCrLf & d.Name
        Next
        If s <> "" Then MsgBox("The ODBC driver of these databases does not support asynchronous execution:" & s, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub TabPage1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Click
        ' The page's panel is shown as every page is: by selecting its node (tvopt_AfterSelect).
        Dim n() As TreeNode = tvopt.Nodes.Find(CStr(pict30.Tag), True)
        If n.Length > 0 Then tvopt.SelectedNode = n(0)
    End Sub

    '----- file associations

    Private Sub chkassqry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkassqry.CheckedChanged
        set_file_association("qry", chkassqry.Checked, "-e")
        show_file_associations()
    End Sub

    Private Sub chkassxcf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkassxcf.Click
        set_file_association("xcf", chkassxcf.Checked, "")
        show_file_associations()
    End Sub

    Private Sub chkdefdbf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefdbf.Click
        DefaultAss("dbf", chkdefdbf.Checked)
    End Sub

    Private Sub chkdefmdb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefmdb.Click
        DefaultAss("mdb", chkdefmdb.Checked)
        DefaultAss("accdb", chkdefmdb.Checked)
    End Sub

    Private Sub chkdefxcf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefxcf.Click
        DefaultAss("xcf", chkdefxcf.Checked)
    End Sub

    Private Sub chkdefxls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefxls.Click
        DefaultAss("xls", chkdefxls.Checked)
        DefaultAss("xlsx", chkdefxls.Checked)
    End Sub

    Private Sub chkdefqry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkdefqry.Click
        DefaultAss("qry", chkdefqry.Checked)
    End Sub

    Private Sub btnassrem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnassrem.Click
        For Each ft As String In New String() {"sql", "ddl", "mdb", "accdb", "dbf", "xls", "xlsx", "xcf", "qry"}
            remove_file_association(ft)
        Next
        show_file_associations()
    End Sub

    Private Sub btnass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnass.Click
        Dim s As String = ""
        For Each a As System.Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Try
                s = s & a.GetName().Name & " " & a.GetName().Version.ToString() & "  " & a.Location & vbCrLf
            Catch ex As Exception
                s = s & a.FullName & vbCrLf
            End Try
        Next
        msg_box(s, Me, "Assemblies", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub

    '----- IDMS explain tables

    Private Sub comexpcr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comexpcr1.Click, comexpcr2.Click
        ' Create beside the ACCESS_PLAN (comexpcr1) or ACCESS_CODE (comexpcr2) table name.
        Dim tabtype As String = IIf(sender Is comexpcr1, "ACCESS_PLAN", "ACCESS_CODE")
        Dim tabname As String = Trim(IIf(sender Is comexpcr1, txtidmsplan.Text, txtidmscode.Text))
        If tabname = "" Then
            MsgBox("Enter the QUALIFIED name of the " & tabtype & " table first (eg. JDOE." & tabtype & ")")
            Exit Sub
        End If
        ' AQT holds no definition of the IDMS explain tables, so it cannot create them itself.
        MsgBox("AQT does not hold the IDMS definition of the " & tabtype & " table. Create " & tabname & " with the " & tabtype & " definition from your IDMS explain documentation" & IIf(sender Is comexpcr2, ", and load its data", "") & "; Explain uses the table once it exists.", MsgBoxStyle.Information)
    End Sub

    '----- config file grid

    Private Sub comup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comup.Click, comdown.Click
        If grid_move_row(xgconfig, IIf(eventSender Is comup, -1, 1)) Then changed_config = True
    End Sub

    Private Sub xgconfig_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgconfig.CurrentCellChanged
        ' Up and Down are offered only where the current row can move that way.
        Dim r As DataRow = TryCast(xgconfig.CurrentRow, DataRow)
        Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList = xgconfig.GetSortedDataRows(False)
        Dim i As Integer = -1
        If r IsNot Nothing Then i = rows.IndexOf(r)
        comup.Enabled = i > 0
        comdown.Enabled = i >= 0 And i < rows.Count - 1
    End Sub

    ''' <summary>
    ''' Swaps the current data row's values and Tag with its neighbour (-1 up, 1 down) and makes
    ''' that neighbour current. False when there is no current row or no neighbour.
    ''' </summary>
    Private Function grid_move_row(ByVal xg As GridControl, ByVal direction As Integer) As Boolean
        Dim r As DataRow = TryCast(xg.CurrentRow, DataRow)
        If r Is Nothing Then Return False
        Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList = xg.GetSortedDataRows(False)
        Dim i As Integer = rows.IndexOf(r) + direction
        If i < 0 Or i >= rows.Count Or i - direction < 0 Then Return False
        Dim r2 As DataRow = rows(i)
        Dim v As Object
        For c As Integer = 0 To xg.Columns.Count - 1
            v = r.Cells(c).Value
            r.Cells(c).Value = r2.Cells(c).Value
            r2.Cells(c).Value = v
        Next
        v = r.Tag
        r.Tag = r2.Tag
        r2.Tag = v
        xg.CurrentRow = r2
        Return True
    End Function

    '----- database profiles
    ' A profile is a value "Profile<n>" = "name;DSN;type;database;user;privilege;" under the
    ' Profiles key, in the order the profiles are tried; its options are the values of the
    ' subkey named after the profile (see LoadOptionProfiles and AQTOptionProfile).

    Private Function profile_key(Optional ByVal profname As String = "") As String
        profile_key = CurrentUserRegName & "\Profiles"
        If profname <> "" Then profile_key = profile_key & "\" & profname
    End Function

    Private Function profiles_locked() As Boolean
        If OptionProfiles_Locked Then MsgBox("These options are locked and cannot be changed", MsgBoxStyle.Exclamation)
        Return OptionProfiles_Locked
    End Function

    Private Sub add_grid_columns(ByVal xg As GridControl, ByVal titles As String)
        If xg.Columns.Count > 0 Then Exit Sub
        For Each t As String In Split(titles, ",")
            Dim c As New Column(t, GetType(String))
            c.Title = t
            xg.Columns.Add(c)
        Next
    End Sub

    ''' <summary>Fills the profile grid and the profile list from OptionProfiles.</summary>
    Private Sub load_profiles_grid()
        loading_prof = True
        Try
            add_grid_columns(xgprof, "Profile,DSN,DB Type,Database,User Id,Oracle Privilege")
            xgprof.DataRows.Clear()
            cmbprof.Items.Clear()
            For Each p As AQTOptionProfile In OptionProfiles
                Dim r As DataRow = xgprof.DataRows.AddNew()
                Dim vals() As String = {p.ProfileName, p.DSN, p.DBType, p.Database, p.UserId, p.OraclePriv}
                For c As Integer = 0 To 5
                    r.Cells(c).Value = vals(c)
                Next
                r.EndEdit()
                If p.ProfileName <> "" Then cmbprof.Items.Add(p.ProfileName)
            Next
            comprofsave.Enabled = False
            lblprof.Visible = OptionProfiles_Locked
        Catch ex As Exception
            err_msg_simple("load_profiles_grid", ex.Message, "")
        End Try
        loading_prof = False
    End Sub

    ''' <summary>
    ''' Fills the profile-options grid with the options of the profile chosen in cmbprof: option
    ''' name, the general value, and the value for this profile. Each row's Tag is its option.
    ''' </summary>
    Private Sub load_profile_options_grid()
        loading_profopt = True
        Try
            add_grid_columns(xgprofopt, "Option,General Value,Profile Value")
            xgprofopt.DataRows.Clear()
            prevcell = Nothing
            For Each p As AQTOptionProfile In OptionProfiles
                If p.ProfileName = cmbprof.Text Then
                    p.LoadProfileOptions()
                    For Each pv As AQTOptionProfValue In p.OptionList
                        Dim o As AQTOptionBase = opt.get_option_from_name(pv.OptionName)
                        Dim r As DataRow = xgprofopt.DataRows.AddNew()
                        r.Cells(0).Value = pv.OptionName
                        r.Tag = o
                        If o IsNot Nothing Then r.Cells(1).Value = o.valueS
                        r.Cells(2).Value = pv.OptionValue
                        ' Colour options are shown, and picked with Select Color, as the cell colour.
                        If TypeOf o Is AQTOptionColor Then r.Cells(2).BackColor = option_color(pv.OptionValue)
                        r.EndEdit()
                    Next
                End If
            Next
            composave.Enabled = False
            lblprofopt.Visible = OptionProfiles_Locked
        Catch ex As Exception
            err_msg_simple("load_profile_options_grid", ex.Message, "")
        End Try
        loading_profopt = False
        set_profopt_celleditormanager()
    End Sub

    ''' <summary>A colour stored as an option string (a name or an ARGB number).</summary>
    Private Function option_color(ByVal s As String) As Color
        Dim c As New AQTOptionColor("", Color.White, False, True)
        c.valueS = s
        Return c.value
    End Function

    Private Sub comprofreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comprofreset.Click
        LoadOptionProfiles()
        load_profiles_grid()
    End Sub

    Private Sub comprofsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comprofsave.Click
        If profiles_locked() Then Exit Sub
        Try
            DeleteOptionProfiles()
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(profile_key())
            Dim n As Integer = 0
            For Each r As DataRow In xgprof.GetSortedDataRows(False)
                If Trim(CStr(r.Cells(0).Value)) <> "" Then
                    Dim s As String = ""
                    For c As Integer = 0 To 5
                        s = s & Trim(CStr(r.Cells(c).Value)) & ";"
                    Next
                    n = n + 1
                    regKey.SetValue("Profile" & Format(n, "000"), s)
                End If
            Next
            regKey.Close()
            LoadOptionProfiles()
            ' Open databases pick their profile again, by name, from the saved list.
            For Each d As AQTDatabase In Databases.Databases
                If d.OptProfile IsNot Nothing Then
                    Dim name As String = d.OptProfile.ProfileName
                    d.OptProfile = Nothing
                    For Each p As AQTOptionProfile In OptionProfiles
                        If p.ProfileName = name Then d.OptProfile = p
                    Next
                End If
            Next
            profiles_changed = True
            load_profiles_grid()
            flash_caption(comprofsave)
        Catch ex As Exception
            err_msg_simple("comprofsave", ex.Message, "")
        End Try
    End Sub

    Private Sub comprofdel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comprofdel.Click
        Dim r As DataRow = TryCast(xgprof.CurrentRow, DataRow)
        If r Is Nothing Then Exit Sub
        If MsgBox("Delete profile " & CStr(r.Cells(0).Value) & "? (it is removed when you click on Save)", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        xgprof.DataRows.Remove(r)
    End Sub

    Private Sub comprofup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comprofup.Click, comprofdown.Click
        ' Profiles are tried in order, so moving one changes which profile a connection gets.
        If grid_move_row(xgprof, IIf(sender Is comprofup, -1, 1)) Then xgprof_DataRowsChanged(xgprof, e)
    End Sub

    Private Sub drtp_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drtp.CellValueChanged
        ' An edited profile counts as a change to save, as an added or removed one does.
        xgprof_DataRowsChanged(sender, e)
    End Sub

    Private Sub drtO_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drtO.CellValueChanged
        xgprofopt_DataRowsChanged(sender, e)
    End Sub

    Private Sub cmbprof_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbprof.SelectedIndexChanged
        load_profile_options_grid()
    End Sub

    Private Sub comporef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comporef.Click
        load_profile_options_grid()
    End Sub

    Private Sub compodel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles compodel.Click
        Dim r As DataRow = TryCast(xgprofopt.CurrentRow, DataRow)
        If r Is Nothing Then Exit Sub
        prevcell = Nothing
        xgprofopt.DataRows.Remove(r)
    End Sub

    Private Sub composave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles composave.Click
        If profiles_locked() Then Exit Sub
        If cmbprof.Text = "" Then
            MsgBox("Select a Profile first")
            Exit Sub
        End If
        Try
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(profile_key(cmbprof.Text), False)
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(profile_key(cmbprof.Text))
            For Each r As DataRow In xgprofopt.GetSortedDataRows(False)
                Dim o As AQTOptionBase = opt.get_option_from_name(Trim(CStr(r.Cells(0).Value)))
                If o Is Nothing Then Continue For
                Dim v As String = CStr(r.Cells(2).Value)
                If TypeOf o Is AQTOptionColor Then v = New AQTOptionColor("", r.Cells(2).BackColor, False, True).defaultval
                ' The option's own name, as LoadOptions and valueS(db) know it.
                regKey.SetValue(o.name, v)
            Next
            regKey.Close()
            ' Databases using this profile see its new options straight away.
            For Each p As AQTOptionProfile In OptionProfiles
                If p.ProfileName = cmbprof.Text Then p.LoadProfileOptions()
            Next
            For Each d As AQTDatabase In Databases.Databases
                If d.OptProfile IsNot Nothing AndAlso d.OptProfile.ProfileName = cmbprof.Text Then d.OptProfile.LoadProfileOptions()
            Next
            profiles_changed = True
            load_profile_options_grid()
            flash_caption(composave)
        Catch ex As Exception
            err_msg_simple("composave", ex.Message, "")
        End Try
    End Sub

    Private Sub xgprofopt_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgprofopt.CurrentCellChanged
        If loading_profopt Then Exit Sub
        Try
            ' The option named in the first cell of the row just left becomes that row's option,
            ' so its value gets the right editor and general value.
            If prevcell IsNot Nothing Then
                Dim r As CellRow = prevcell.ParentRow
                If r IsNot Nothing Then
                    Dim o As AQTOptionBase = opt.get_option_from_name(Trim(CStr(r.Cells(0).Value)))
                    r.Tag = o
                    If o IsNot Nothing Then r.Cells(1).Value = o.valueS
                End If
            End If
            prevcell = xgprofopt.CurrentCell
            set_profopt_celleditormanager()
        Catch ex As Exception
        End Try
    End Sub

End Class
