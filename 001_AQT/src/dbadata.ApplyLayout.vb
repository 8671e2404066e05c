' Applies a saved grid layout file to the data grid, sums a column's visible numeric cells for a
' totals row, works out where layout files live, and rebuilds the join list in cmbrel.
' apply_layout reads the file and treats it as a v9 layout only if the text contains "**aqtv9**".
' It then passes the text and the grid state variables to ModGrid.grid_set_state_net before
' reapplying the filter row, group calculations, cell highlights and expand buttons.
' get_layout_filename builds the v9 path from the query or table name and hands back the older
' .txt path through v8layoutfile.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports Microsoft
Imports Xceed.Grid
Imports System.Drawing.Printing
Imports System.Management
Imports System.Data.Odbc
Imports AQTAddin

Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form
    Public WithEvents aq As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mencalc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menoptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents z As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    ''' <summary>
    ''' V8 is ByRef and is overwritten with the detected format. setvis hides the grid while it is
    ''' formatted and shows it again at ExitSub.
    ''' </summary>
    Sub apply_layout(ByRef fname As String, Optional ByRef msg_if_file_not_exist As Boolean = False, Optional ByRef V8 As Boolean = False, Optional ByVal setvis As Boolean = False, Optional ByVal do_not_chg_layoutfile As Boolean = False)
		Dim dosearch As Boolean ' search when applying layout (disabled)
		Dim txt As String ' text of file
		Dim findfield As Boolean ' true for finding search first field

        On Error GoTo err_Renamed

        ' With do_not_chg_layoutfile set, the file is applied but layout_file and layout_fileV8
        ' keep their current values.
        If Not do_not_chg_layoutfile Then
            layout_file = fname
            layout_fileV8 = ""
        End If
        txt = ModFile.read_file(fname, 0, False, True, False, True, True, "")
		' A missing file and an empty file both give empty text, and the user is only told when
		' msg_if_file_not_exist is set.
		If txt = "" Then
			If msg_if_file_not_exist Then
				MsgBox("File " & fname & " does not exist or is empty")
			End If
			Exit Sub
		Else
			If txt.Contains("**aqtv9**") Then
				V8 = False
			Else
				V8 = True
			End If
		End If
		On Error Resume Next
		On Error GoTo err_Renamed

        ' These are reset before the grid state call so that they reflect only this file.
        ' findfield and cellhighlights are read after that call.
        groupcals = New Collection
		findfield = False
		m_showGridFilter = False

        If setvis Then xgData.Visible = False

        lblmsg.Text = "Formatting data - please wait"

        ModGrid.grid_set_state_net(xgData, txt, GroupByRow1, groupcals, groupcalsText, groupcalsTxtRow, findfield, m_showGridFilter, stylesheet, False, grid_varh, db, V8, True, groupcalsShowWhenCollapsed, cellhighlights, cellhighlight_onlyshow)

        gridsel.SetCellHigh(cellhighlights)
        FilterRow()

		If findfield Then
			show_totals(True, True)
		End If

		ApplyGroupCalc()
		'Highlight cells if we have any
        If Not cellhighlights Is Nothing Then
            ModGrid.GridHighlightCells(xgData, cellhighlights, cellhighlight_onlyshow)
        End If

        Application.DoEvents()
		set_checked()
		show_expand_buttons()
        have_applied_layout = True
        If dosearch Then 'Search when applying layout has been disabled
            If datasearch_style = 0 Then
                findit(1, 1, False, False)
            Else
                findit2(1, 1, datasearch_style)
            End If
            set_find_buttons()
        End If
        If V8 Then
            ToolStripStatusLabel1.Text = "Warning: you are using a V8 layout file - some parts of your layout may not have been applied. It is recommended that you redo your layout and save it with View > Save Layout."
        End If
' Both the normal path and the error handler end here, so a grid hidden by setvis is always made
' visible again.
ExitSub:
        If setvis Then xgData.Visible = True
        Exit Sub
err_Renamed:
        err_msg_simple("apply_layout", Err.Description, "")
        GoTo ExitSub
        Resume Next
    End Sub

    ''' <summary>
    ''' Sums the non-empty cells of visible rows in column colno. Cells that are Nothing or empty
    ''' are skipped. Column 1 keeps the label "(total)" when no value is found.
    ''' </summary>
    Private Function calc_col_tot(ByRef colno As Short) As String
        Dim total_text As String
        Dim valu As Double
        Dim s As String

        'Calculate totals aling with repeated column header
        Dim dr As Xceed.Grid.DataRow
        Dim c As Xceed.Grid.Cell
        Dim col As Column
        Dim haval As Boolean
        Dim ret As String

        If colno = 1 Then
            total_text = "(total)"
        Else
            total_text = ""
        End If
        valu = 0
        haval = False

        For Each dr In xgData.DataRows
            If dr.Visible Then
                If Not (dr.Cells(colno).Value Is Nothing) Then
                    s = dr.Cells(colno).Value.ToString
                    If Not isnullstring(s) Then
                        If IsNumeric(s) Then
                            ' Commas become periods because Val only reads a period as the decimal
                            ' separator, so "1,5" becomes "1.5" and adds 1.5.
                            s = Replace(s, ",", ".")
                            valu = valu + Val(s)
                            haval = True
                        Else
                            ' The first non-numeric cell ends the sum and returns the label or
                            ' blank, even if numbers were already added.
                            GoTo calc_col_totexit
                        End If
                    End If
                End If
            End If
        Next

        ' With no value found the result stays "(total)" or "" and is never "0". For example,
        ' visible cells "2" and "3.5" give "5.5".
        If haval Then
            total_text = CStr(valu)
        End If
calc_col_totexit:
        Return total_text
    End Function

    'get the layout file name
    Private Function get_layout_filename(ByVal fname As String, ByRef default_layout As Boolean, ByRef v8layoutfile As String) As String
        Dim file1 As String
        Dim q0 As String
        Dim cstruct As Short
        Dim basename As String
        Dim tab As String

        Get_layout_filename = ""
        v8layoutfile = ""
        Try
            q0 = ""
            file1 = ""
            cstruct = 0

            basename = "layout"
            default_layout = False
            If Not qinfo_Renamed Is Nothing Then
                tab = qinfo_Renamed.tab1
            Else
                tab = ""
            End If
            q0 = Module1.opt.LayoutDirectory.value
            ' A layout directory equal to the query directory counts as unset, so the layout is
            ' stored beside the query instead.
            If (q0 = Module1.opt.querydir.value) Then q0 = ""

            If queryname <> "" Then
                If q0 = "" Then q0 = file_dir(queryname)
                ' Because cstruct is 0, Mid starts at character 1 and keeps the whole file name,
                ' giving "layout_sales" for a query file named sales.
                file1 = basename & "_" & Mid(file_name(file_fname(queryname)), cstruct + 1)
            ElseIf tab <> "" Then
                If q0 = "" Then q0 = Module1.opt.querydir.value
                ' A table "My Tab.x" gives "layout_my_tab_x".
                file1 = LCase(Replace(qinfo_Renamed.tab1, " ", "_"))
                file1 = basename & "_" & Replace(file1, ".", "_")
            Else
                If q0 = "" Then q0 = Module1.opt.querydir.value

                file1 = basename
                default_layout = True
                ' Leaves the function with the "" set at the start.
                GoTo Get_layout_filenameexit
            End If

            If fname <> "" Then
                If InStr(fname, "\") > 0 Then
                    get_layout_filename = fname
                    GoTo Get_layout_filenameexit
                Else
                    file1 = fname
                End If
            End If

            ' Removing the trailing backslash prevents a doubled separator, so "qdir\" with file1
            ' "layout_sales" gives "qdir\layout_sales_v9.txt" and "qdir\layout_sales.txt".
            q0 = remove_last_char(q0, "\")
            get_layout_filename = q0 & "\" & file1 & "_v9.txt"
            v8layoutfile = q0 & "\" & file1 & ".txt"


        Catch ex As Exception
            err_msg_debug("get_layout_filename", ex.Message, "")
        End Try
Get_layout_filenameexit:

    End Function

    ''' <summary>
    ''' Returns the query's directory when a query is loaded, otherwise the table name.
    ''' </summary>
    Function GetTableNamexx() As String
        If queryname <> "" Then
            Return file_dir(queryname)
        Else
            If qinfo_Renamed.tab1 <> "" Then
                Return qinfo_Renamed.tab1
            Else
                Return ""
            End If
        End If
    End Function
    ''' <summary>
    ''' Lists only joins that have at least one join column and preselects the one whose rel_tabname
    ''' equals Tname, or the first one if none matches.
    ''' </summary>
    Private Sub load_cmbrel(ByRef Tname As String)
        Dim i As Short
        Dim col As QTabJoin
        i = 0
        cmbrel.Items.Clear()
        For Each col In tab.TabJoins
            If col.JoinCols.Count > 0 Then
                cmbrel.Items.Add(col)
                If Tname = col.rel_tabname Then
                    ' Read right after Add, the count minus one is the index of the join just
                    ' added.
                    i = cmbrel.Items.Count - 1
                End If
            End If
        Next col
        If cmbrel.Items.Count > 0 Then
            cmbrel.SelectedIndex = i
        End If
    End Sub
    Private Sub redo_udrs()

        If Not tab Is Nothing Then
            Dim Tname As String
            ' The current selection is saved before the joins are reloaded, so load_cmbrel can
            ' select it again.
            Tname = cmbrel.Text
            tab.GetAllJoinsForTable()
            load_cmbrel(Tname)
        End If
    End Sub
    Private Sub unused_save_grid_info(ByRef numcols As Short, ByVal haslobfiles As Boolean)

    End Sub
    Private Sub do_selection_msg()

        Dim msg As String
        Dim showmsg As Boolean
        msg = "Selection: "
        If showmsg Then
            ToolStripStatusLabel1.Text = msg
        End If
    End Sub 'DO_SELECTION_MSG
End Class
