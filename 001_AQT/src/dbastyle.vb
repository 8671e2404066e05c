' A form for choosing, editing, previewing and saving Xceed grid stylesheets. A built-in or
' file-based style picked in cmbstyle is loaded into the shared ss, and load_stylesheet_info
' copies its colours, fonts and gradients into swatch text boxes and check boxes. Each colour
' button or check box then calls set_stylesheet_info, which rebuilds ss from those controls and
' applies it to the sample grid xg. The loading_info flag keeps the two directions apart while
' controls are being filled, and the save buttons write ss to an XML file.
Imports Xceed
Imports Xceed.Utils
Imports Xceed.Grid

Friend Class dbastyle

    Private stylesheetname As String  'name of the stylesheet from the combobox
    ''' <summary>
    ''' Shared by every handler: load_stylesheet_info reads it into the controls,
    ''' set_stylesheet_info writes the controls back into it, and comsave and comsaveas write it to
    ''' disk.
    ''' </summary>
    Public ss As Xceed.Grid.StyleSheet 'current stylesheet
    Private filename As String  'current stylesheet filename (if user saved as)
    ''' <summary>
    ''' Set by the caller before the form loads; an empty value makes the form select the first
    ''' combobox entry instead.
    ''' </summary>
    Public init_style As String 'initial stylesheet picked
    ''' <summary>
    ''' True only while load_stylesheet_info fills the controls, so that their CheckedChanged events
    ''' don't call set_stylesheet_info and rebuild ss from half-loaded values.
    ''' </summary>
    Private loading_info As Boolean 'stop unintended event handling

    Private Sub comcan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The sample grid is built before a style is selected, because the selection handler applies
    ''' the sheet straight to xg.
    ''' </summary>
    Private Sub dbastyle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call initialise_form(Me)
        Call set_backcolor(Me, Nothing)
        Call load_sample_grid()

        'load comboboxes
        Call load_styles(cmbstyle, Nothing)
        ' Either assignment changes the selected entry, which runs cmbstyle_SelectedIndexChanged
        ' to load, show and apply that style.
        If init_style <> "" Then
            cmbstyle.Text = init_style
        Else
            cmbstyle.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Loads the chosen style into ss, applies it to the preview, fills the editing controls, and
    ''' works out whether it can be saved back to a file.
    ''' </summary>
    Private Sub cmbstyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstyle.SelectedIndexChanged
        Dim is_file_style As Boolean

        On Error GoTo err_handler

        stylesheetname = cmbstyle.SelectedItem
        ss = New Xceed.Grid.StyleSheet

        ' A Nothing result is taken to mean the chosen name didn't give a usable stylesheet, and
        ' the form's state is left as it was.
        ss = GridStyleSheet(stylesheetname, "simple")
        If ss Is Nothing Then
            MsgBox("This file is not a valid stylesheet.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        xg.ApplyStyleSheet(ss)

        Call load_stylesheet_info(ss)
        is_file_style = strLeft(stylesheetname, 1) = "<"
        Label11.Visible = Not is_file_style
        comsave.Enabled = is_file_style

        If is_file_style Then
            filename = Mid(stylesheetname, 7)
            ' A bare file name is taken as relative to the default directory, so 'style_blue.xml'
            ' becomes opt.defdir.value & '\style_blue.xml'.
            If InStr(filename, "\") = 0 Then
                filename = opt.defdir.value & "\" & filename
            End If
        Else
            filename = ""
        End If

        Exit Sub

err_handler:
        Call err_msg_simple("cmbstyle", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Builds a read-only three-column grid with five identical rows, so that style changes have
    ''' rows, headers and a row selector to show on.
    ''' </summary>
    Private Sub load_sample_grid()
        Dim i As Int16

        'grid options
        Call grid_setup_xg(xg, True, True, "simple")
        'columns
        Call grid_setcols_xg(xg, "Col1,Col2,Col3", "", False, "", "", "", True, "", False, "")
        xg.ReadOnly = True
        With xg
            .ReadOnly = True
            .RowSelectorPane.Visible = True
        End With
        gbr.Visible = True
        cmr.Visible = True

        'load dummy data
        For i = 1 To 5
            ' Each call adds one committed row holding the literal texts Col1, Col2 and Col3.
            Call xgaddrow("Col1", "Col2", "Col3")
        Next
    End Sub

    ''' <summary>
    ''' Copies a stylesheet into ss and into the swatch boxes, where each text box's BackColor and
    ''' ForeColor stand for an element's background and text colour.
    ''' </summary>
    Overloads Sub load_stylesheet_info(ByVal stylesheet As Xceed.Grid.StyleSheet)
        Dim gm As GradientMap
        Dim eqcolor As Boolean

        Try
            ' Every control change below would otherwise fire set_stylesheet_info and overwrite ss
            ' while it is still being read.
            loading_info = True
            ss = stylesheet

            'font
            If Not ss.Grid.Font Is Nothing Then
                txtfont.Text = ss.Grid.Font.Name
                txtfonts.Text = ss.Grid.Font.Size.ToString
            Else
                txtfont.Text = ""
                txtfonts.Text = ""
            End If

            'DataRows
            If ss.DataRows.Count > 0 Then
                ' Reading BackColor is wrapped so that a failure there leaves the swatch unchanged
                ' and loading carries on with the next value.
                Try
                    txtcolor1.BackColor = ss.DataRows(0).BackColor
                Catch ex As Exception
                End Try
                txtcolor1.ForeColor = ss.DataRows(0).ForeColor
            End If
            ' The second data-row swatch only counts when the sheet has at least two DataRows
            ' styles; with none, both swatches keep their earlier colours.
            chktwo.Checked = ss.DataRows.Count > 1
            If ss.DataRows.Count > 1 Then
                Try
                    txtcolor2.BackColor = ss.DataRows(1).BackColor
                Catch ex As Exception
                End Try
                txtcolor2.ForeColor = ss.DataRows(1).ForeColor
            End If

            'ColumnManagerRow - use as "header"
            txtheadb.ForeColor = ss.ColumnManagerRow.ForeColor
            ' txtheadb carries both the header text colour and its flat or first gradient colour,
            ' and txthead mirrors that background.
            gm = ss.ColumnManagerRow.GradientMap
            Try
                txtheadb.BackColor = ss.ColumnManagerRow.BackColor
            Catch ex As Exception
            End Try
            txthead.BackColor = txtheadb.BackColor
            chkgradh.Checked = False
            If Not ss.ColumnManagerRow.Font Is Nothing Then
                chkhead.Checked = ss.ColumnManagerRow.Font.Bold
            Else
                chkhead.Checked = False
            End If
            ' Only a map with at least two stops counts as a gradient; its first two stops fill
            ' the two swatches and its mode sets the vertical box. A map with fewer stops leaves
            ' the flat colour shown.
            If Not gm Is Nothing Then
                If gm.GradientStops.Count > 1 Then
                    chkgradh.Checked = True
                    txtheadb.BackColor = gm.GradientStops.Item(0).Color
                    txtheadg.BackColor = gm.GradientStops.Item(1).Color
                    txthead.BackColor = txtheadb.BackColor
                    chkhv.Checked = gm.GradientMode = Xceed.UI.GradientMode.Vertical
                End If
            End If

            'Grid
            eqcolor = ss.Grid.GridLineColor.Name = "Transparent"
            If eqcolor Then
                txtline.BackColor = Color.White
            Else
                txtline.BackColor = ss.Grid.GridLineColor
            End If
            ' Starts from the flat back colour, which the first gradient stop replaces when the
            ' grid has a two-stop gradient.
            txtback.BackColor = ss.Grid.BackColor
            gm = ss.Grid.GradientMap
            chkgradb.Checked = False
            txtback.BackColor = ss.Grid.BackColor
            If Not gm Is Nothing Then
                If gm.GradientStops.Count > 1 Then
                    chkgradb.Checked = True
                    txtback.BackColor = gm.GradientStops.Item(0).Color
                    txtback2.BackColor = gm.GradientStops.Item(1).Color
                    chkbv.Checked = gm.GradientMode = Xceed.UI.GradientMode.Vertical
                End If
            End If

            'RowSelectorPane
            txtrowsel.BackColor = ss.RowSelectorPane.BackColor
            gm = ss.RowSelectorPane.GradientMap
            ' Unlike the header and grid, chkgrdr isn't cleared first, so without a two-stop map
            ' it keeps its previous state.
            If Not gm Is Nothing Then
                If gm.GradientStops.Count > 1 Then
                    chkgrdr.Checked = True
                    txtrowsel.BackColor = gm.GradientStops.Item(0).Color
                    txtrowsel2.BackColor = gm.GradientStops.Item(1).Color
                    ' The final checked state depends on whether the two stop colours differ by
                    ' name, so a gradient with two equal colours loads as unchecked.
                    chkgrdr.Checked = gm.GradientStops.Item(0).Color.Name <> gm.GradientStops.Item(1).Color.Name
                    chkrv.Checked = gm.GradientMode = Xceed.UI.GradientMode.Vertical
                End If
            End If

            'GroupManagerRow - use as "GroupHeader"
            Try
                txtgb.BackColor = ss.GroupManagerRow.BackColor
            Catch ex As Exception
            End Try
            txtgb.ForeColor = ss.GroupManagerRow.ForeColor

            'InsertionRow
            Try
                txtib.BackColor = ss.InsertionRow.BackColor
            Catch ex As Exception
            End Try
            txtib.ForeColor = ss.InsertionRow.ForeColor

            loading_info = False
        Catch ex As Exception
            Call err_msg_simple("load_stylesheet_info", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every edited part of ss from the swatches and check boxes, then reapplies it to the
    ''' preview; every colour button and check box handler calls it last.
    ''' </summary>
    Private Sub set_stylesheet_info()
        Dim gm As GradientMap
        Dim gs As GradientStop
        Dim gs2 As GradientStop

        On Error GoTo err_handler

        'only change stylesheet info if we're not loading current info!
        If loading_info Then Exit Sub

        'font 
        If txtfont.Text <> "" Then
            ' If the size box isn't a number, CSng raises and the handler reports it before any
            ' other part is rebuilt.
            ss.Grid.Font = New Font(txtfont.Text, CSng(txtfonts.Text))
            ss.ColumnManagerRow.Font = New Font(ss.Grid.Font, IIf(chkhead.Checked, FontStyle.Bold, FontStyle.Regular))
        End If

        'DataRows
        ss.DataRows.Clear()
        ss.DataRows.Add(New VisualGridElementStyle())
        ss.DataRows(0).BackColor = txtcolor1.BackColor
        ss.DataRows(0).ForeColor = txtcolor1.ForeColor
        If chktwo.Checked Then
            ss.DataRows.Add(New VisualGridElementStyle())
            ss.DataRows(1).BackColor = txtcolor2.BackColor
            ss.DataRows(1).ForeColor = txtcolor2.ForeColor
        End If


        'header
        ss.ColumnManagerRow.ForeColor = txtheadb.ForeColor
        ' A gradient runs from the first swatch colour at offset 0 to the second at offset 1,
        ' which spans the whole element, in the direction given by the vertical check box.
        If chkgradh.Checked Then
            gm = New Xceed.Grid.GradientMap 'instantiate gm object
            gs = New Xceed.Grid.GradientStop 'instantiate object 1
            gs2 = New Xceed.Grid.GradientStop 'instantiate object 2

            gs.Color = txtheadb.BackColor 'set colors
            gs2.Color = txtheadg.BackColor

            gs.Offset = 0 'set starting point
            gs2.Offset = 1 'set starting point

            If chkhv.Checked Then
                gm.GradientMode = Xceed.UI.GradientMode.Vertical
            Else
                gm.GradientMode = Xceed.UI.GradientMode.Horizontal
            End If

            gm.GradientStops.Add(gs) 'add gradient stops
            gm.GradientStops.Add(gs2)

            ss.ColumnManagerRow.GradientMap = gm 'set gradient object
        Else
            ' Turning the gradient off clears the stops of any existing map and falls back to the
            ' flat back colour.
            If Not ss.ColumnManagerRow.GradientMap Is Nothing Then
                ss.ColumnManagerRow.GradientMap.GradientStops.Clear()
            End If
            ss.ColumnManagerRow.BackColor = txtheadb.BackColor
        End If
        ' Set together with the header colours and gradient chosen above so they are used on the
        ' header row.
        ss.ColumnManagerRow.OverrideUIStyle = True

        'grid
        ss.Grid.GridLineColor = txtline.BackColor
        If chkgradb.Checked Then
            gm = New Xceed.Grid.GradientMap 'instantiate gm object
            gs = New Xceed.Grid.GradientStop 'instantiate object 1
            gs2 = New Xceed.Grid.GradientStop 'instantiate object 2

            gs.Color = txtback.BackColor 'set colors
            gs2.Color = txtback2.BackColor

            gs.Offset = 0 'set starting point
            gs2.Offset = 1 'set starting point

            If chkbv.Checked Then
                gm.GradientMode = Xceed.UI.GradientMode.Vertical
            Else
                gm.GradientMode = Xceed.UI.GradientMode.Horizontal
            End If

            gm.GradientStops.Add(gs) 'add gradient stops
            gm.GradientStops.Add(gs2)

            ss.Grid.GradientMap = gm 'set gradient object
        Else
            If Not ss.Grid.GradientMap Is Nothing Then
                ss.Grid.GradientMap.GradientStops.Clear()
            End If
            ss.Grid.BackColor = txtback.BackColor
        End If

        'GroupManagerRow ("group heading")
        ss.GroupManagerRow.BackColor = txtgb.BackColor
        ss.GroupManagerRow.ForeColor = txtgb.ForeColor

        'InsertionRow
        ss.InsertionRow.BackColor = txtib.BackColor
        ss.InsertionRow.ForeColor = txtib.ForeColor

        'RowSelectorPane
        If chkgrdr.Checked Then
            gm = New Xceed.Grid.GradientMap 'instantiate gm object
            gs = New Xceed.Grid.GradientStop 'instantiate object 1
            gs2 = New Xceed.Grid.GradientStop 'instantiate object 2

            gs.Color = txtrowsel.BackColor 'set colors
            gs2.Color = txtrowsel2.BackColor

            gs.Offset = 0 'set starting point
            gs2.Offset = 1 'set starting point

            gm.GradientStops.Add(gs) 'add gradient stops
            gm.GradientStops.Add(gs2)
            If chkrv.Checked Then
                gm.GradientMode = Xceed.UI.GradientMode.Vertical
            Else
                gm.GradientMode = Xceed.UI.GradientMode.Horizontal
            End If

            ss.RowSelectorPane.GradientMap = gm
        Else
            ss.RowSelectorPane.BackColor = txtrowsel.BackColor
            If Not ss.RowSelectorPane.GradientMap Is Nothing Then
                ss.RowSelectorPane.GradientMap.GradientStops.Clear()
            End If
        End If
        ss.RowSelectorPane.OverrideUIStyle = True

        xg.ApplyStyleSheet(ss)

        Exit Sub

err_handler:
        Call err_msg_simple("set_stylesheet_info", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Adds one row to xg and fills its first three cells, and EndEdit commits the row so that it
    ''' shows in the preview.
    ''' </summary>
    Private Sub xgaddrow(ByVal col1 As String, ByVal col2 As String, ByVal col3 As String)
        Dim dr As Xceed.Grid.DataRow

        dr = xg.DataRows.AddNew()
        dr.Cells.Item(0).Value = col1
        dr.Cells.Item(1).Value = col2
        dr.Cells.Item(2).Value = col3
        dr.EndEdit()
        dr = Nothing
    End Sub


    ''' <summary>
    ''' The dialog starts from the current grid font, so it is reapplied unchanged when no other
    ''' font is picked; the header parts get a bold copy.
    ''' </summary>
    Private Sub comfont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comfont.Click
        On Error GoTo err_handler

        If Not ss.Grid Is Nothing AndAlso Not ss.Grid.Font Is Nothing Then
            fd.Font = ss.Grid.Font
        End If

        fd.ShowDialog()

        ss.Grid.Font = fd.Font
        ss.ColumnManagerRow.Font = New Font(fd.Font, FontStyle.Bold)
        ss.FixedFooter.Font = fd.Font
        ss.FixedHeader.Font = New Font(fd.Font, FontStyle.Bold)
        ss.GridHeader.Font = New Font(fd.Font, FontStyle.Bold)

        ' Reloading refreshes the font name and size boxes and the other controls from ss before
        ' the sheet is applied again.
        Call load_stylesheet_info(ss)
        xg.ApplyStyleSheet(ss)
        Call GridSetColWidth(xg, opt.maxwidth.value, False, -1)
        Exit Sub

err_handler:
        Call err_msg_simple("comfont", Err.Description, "")
    End Sub

    Private Sub comcolor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcolor1.Click
        set_colorf(txtcolor1)
        set_stylesheet_info()
    End Sub
    Private Sub comcolor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcolor2.Click
        set_colorf(txtcolor2)
        set_stylesheet_info()
    End Sub
    ''' <summary>
    ''' Opens the colour dialog on the swatch's background. Because cd.Color starts at the current
    ''' colour, the swatch keeps that colour when no new one is picked.
    ''' </summary>
    Private Sub set_colorb(ByVal txt As TextBox)
        cd.Color = txt.BackColor
        cd.ShowDialog()
        txt.BackColor = cd.Color
    End Sub
    ''' <summary>
    ''' Same as set_colorb but for the swatch's text colour, used for elements whose foreground is
    ''' edited.
    ''' </summary>
    Private Sub set_colorf(ByVal txt As TextBox)
        cd.Color = txt.ForeColor
        cd.ShowDialog()
        txt.ForeColor = cd.Color
    End Sub

    Private Sub chktwo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktwo.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comrf2.Click
        Call set_colorb(txtcolor2)
        Call set_stylesheet_info()
    End Sub

    Private Sub comhf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comhf.Click
        set_colorf(txtheadb)
        Call set_stylesheet_info()
    End Sub

    Private Sub comhb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comhb.Click
        Call set_colorb(txtheadb)
        ' Keeps the txthead display swatch in step with txtheadb, as load_stylesheet_info does.
        txthead.BackColor = txtheadb.BackColor
        Call set_stylesheet_info()
    End Sub

    Private Sub comhf_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comhf.ContextMenuChanged

    End Sub

    Private Sub comrf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comrf.Click
        Call set_colorb(txtcolor1)
        Call set_stylesheet_info()
    End Sub

    Private Sub comline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comline.Click
        Call set_colorb(txtline)
        Call set_stylesheet_info()
    End Sub

    ''' <summary>
    ''' Opens a stylesheet file, shows it in the combobox and makes it the current sheet, with Save
    ''' enabled.
    ''' </summary>
    Private Sub comsel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsel.Click
        Dim fname As String
        Dim s As String = ""

        On Error GoTo err_handler

        'get filename
        fname = opt.defdir.value & "\style.xml"
        fname = get_open_file_name(fname, "Stylesheet Files (style_*.xml)|style_*.xml|All Styles (*.xml)|*.xml", 1, "", Nothing, "")
        ' An empty name means no file was chosen, and the current sheet is kept.
        If fname = "" Then Exit Sub

        'Load stylesheet and display
        filename = fname
        s = file_dir(fname)
        If StrComp(remove_last_char(s, "\"), opt.defdir.value, CompareMethod.Text) = 0 Then
            s = "<file>" & file_fname(fname)
            cmbstyle.Text = s
        Else
            cmbstyle.Text = fname
        End If
        Me.comsave.Enabled = True
        ' The sheet is loaded straight from the chosen file after the combobox text is set, so ss
        ' ends up holding the opened file.
        ss = Xceed.Grid.StyleSheet.Load(filename)
        Call load_stylesheet_info(ss)
        xg.ApplyStyleSheet(ss)
        Exit Sub

err_handler:
        Call err_msg_simple("Save_Stylesheet", Err.Description, "")
    End Sub


    ''' <summary>
    ''' Saves ss under a new name, adding a 'style_' prefix when the first filter is in use and an
    ''' '.xml' extension when the name doesn't end in it.
    ''' </summary>
    Private Sub comsaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsaveas.Click
        Dim i As Int16
        Dim fname As String
        Dim pointindex As Integer
        ' i starts on the first filter, Stylesheet Files, and is tested after the dialog to decide
        ' whether the prefix rule applies.
        i = 1

        On Error GoTo err_handler

        'get filename for saving
        fname = ""
        fname = get_save_file_name(fname, "Stylesheet Files (style_*.xml)|style_*.xml|All Styles (*.xml)|*.xml", i, "", opt.defdir.value, True)
        If fname = "" Then Exit Sub
        'prepend style_ if the file name doesn't start with style_
        If i = 1 Then
            ' The prefix is inserted just after the last backslash, so 'C:\d\blue.xml' becomes
            ' 'C:\d\style_blue.xml'. When that backslash is before index 13 the prefix is inserted
            ' without checking the name.
            pointindex = fname.LastIndexOf("\")
            If pointindex < 13 Then
                fname = fname.Insert(pointindex + 1, "style_")
            Else
                If fname.Substring(pointindex + 1, 6) <> "style_" Then fname = fname.Insert(pointindex + 1, "style_")
            End If
        End If

        'Save stylesheet as xml -- the dodgy bit is this. 
        '- if the last four letters of fname are not .xml, then add it

        If fname.TrimEnd.Substring(fname.Length - 4, 4) <> ".xml" Then
            fname = fname.TrimEnd & ".xml"
        End If
        ' The sheet is written to the new name, and filename and the combobox stay as they were.
        Call ss.Save(fname, True)
        Call flash_caption(comsave)
        Exit Sub

err_handler:
        Call err_msg_simple("Save_Stylesheet", Err.Description, "")
    End Sub

    Private Sub comsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsave.Click
        ss.Save(filename, True)
        Call flash_caption(comsave)
    End Sub

    Private Sub comback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comback.Click
        Call set_colorb(txtback)
        Call set_stylesheet_info()
    End Sub

    Private Sub comback2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comback2.Click
        Call set_colorb(txtback2)
        Call set_stylesheet_info()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Sets the header's second gradient colour, which is used only while chkgradh is checked.
        Call set_colorb(txtheadg)
        Call set_stylesheet_info()
    End Sub

    Private Sub comrowsel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comrowsel.Click
        Call set_colorb(txtrowsel)
        Call set_stylesheet_info()
    End Sub

    Private Sub chkhv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhv.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub chkgradh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkgradh.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub chkbv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbv.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub chkgradb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkgradb.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub comgb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comgb.Click
        Call set_colorb(txtgb)
        Call set_stylesheet_info()
    End Sub

    Private Sub comgf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comgf.Click
        Call set_colorf(txtgb)
        Call set_stylesheet_info()
    End Sub

    Private Sub comib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comib.Click
        Call set_colorb(txtib)
        Call set_stylesheet_info()
    End Sub

    Private Sub comif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comif.Click
        Call set_colorf(txtib)
        Call set_stylesheet_info()
    End Sub

    Private Sub comrowsel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comrowsel2.Click
        Call set_colorb(txtrowsel2)
        Call set_stylesheet_info()
    End Sub

    Private Sub chkgrdr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkgrdr.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub chkrv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkrv.CheckedChanged
        Call set_stylesheet_info()
    End Sub

    Private Sub chkhead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhead.CheckedChanged
        Call set_stylesheet_info()
    End Sub
End Class
