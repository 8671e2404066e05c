' Handles the editor menu commands of a SQL query window and a few helpers: wrapping the SQL text
' to a configured width, building and reading explain-plan parameters, refreshing or reverting
' result grids, and toggling editor display options such as whitespace markers and column guides.
' Result grids sit on tab pages of tcgrid, and each grid's Tag holds an aqtsqlgridinfo with its
' SQL, database name and selection, which the refresh, revert and selection-colour code read back.
' do_expl_parm adds explain parameters to a Collection in parameter-number order, and get_expl_rc
' later reads that collection by the same numbers. The wrap loop yields with DoEvents and stops
' when the shared abort flag is set.
Option Strict Off
Option Explicit On

Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Imports aqtdbinterface

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Measuring font for column guides, kept so the previous instance can be disposed once a new
    ''' one replaces it.
    ''' </summary>
    Private ec_colguide_font As Font


    ''' <summary>
    ''' Takes the current SQL text plus the text before and after it, wraps each line, and writes
    ''' before, wrapped text and after back into the editor.
    ''' </summary>
    Private Sub menwrap60_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menwrap60.Click
        Dim SQLtext, PreSQL, PostSQL As String
        Dim lines As String()
        Dim linecount As Integer
        Dim numlines As Long
        Dim addstr, newsql As String
        Dim mwrapto As Integer
        Dim trailer As String
        newsql = ""
        trailer = ""

        linecount = 0
        PreSQL = ""
        PostSQL = ""
        addstr = ""
        SQLtext = ""
        statsql.Text = "Parsing SQL - please wait"
        abort = False

        ' Val of a non-numeric setting gives 0, which is out of range and becomes 60; a stored
        ' "15" also becomes 60, while "80" is kept.
        mwrapto = CInt(Val(Get_Setting("Zalvitra", "Options", "wrapsize", "60", False)))
        If mwrapto < 20 Or mwrapto > 1000 Then
            mwrapto = 60
        End If
        ' The menu caption always shows the width actually used.
        menwrap60.Text = "Wrap to " & CStr(mwrapto) & " chars"

        SQLtext = GetSQLText_Net(ec, get_sql_text_partial, 5, 0)
        GetTextBeforeAfter_Net(ec, PreSQL, PostSQL)

        ' The line count is the LF count plus one, and it is passed on as a Short via CShort, so
        ' it is capped below the Short maximum of 32767.
        numlines = count_char_long(SQLtext, vbLf) + 1
        If numlines > 32760 Then
            MsgBox("SQL text too large for this function")
            Exit Sub
        End If
        ReDim lines(numlines)
        linecount = splitup_line_simple(SQLtext, vbCrLf, CShort(numlines), lines, False, False, False, False, "", False, False, False)
        ' When the text yields no lines, the editor and status are left as they are and comabort
        ' is never enabled.
        If linecount = 0 Then
            Exit Sub
        End If
        comabort.Enabled = True
        Dim linenum As Integer
        Dim pos As Long
        statsql.Text = "Wrapping SQL - please wait"
        newsql = ""
        ' pos starts at 1 and is passed with newsql to addstring; afterwards only the first pos-1
        ' characters are kept, so pos must end one past the last character written.
        pos = 1
        For linenum = 1 To linecount
            ' Trailing blanks are stripped from each line before it is wrapped and given a CRLF.
            lines(linenum) = RTrim(lines(linenum))
            addstr = wrapline(lines(linenum), mwrapto) & vbCrLf
            addstring(newsql, addstr, pos)
            ' An abort jumps past the editor update, so ec keeps its original text and only
            ' comabort is disabled.
            If abort = True Then
                statsql.Text = "Wrap aborted"
                GoTo wrap_done
            End If
            ' Lets pending UI events, such as the abort click, run between lines.
            DoEvents()
        Next
        If pos > 1 Then
            newsql = Microsoft.VisualBasic.Left(newsql, CInt(pos - 1))
        Else
            newsql = ""
        End If

        ' Only the extracted SQL portion is replaced; the text before and after it is restored
        ' unchanged.
        ec.Text = PreSQL & newsql & PostSQL
        ec.MoveToBeginning()

        If trailer <> "" Then
            statsql.Text = trailer
        Else
            statsql.Text = "SQL Wrapped"
        End If
wrap_done:
        comabort.Enabled = False


    End Sub

    ''' <summary>
    ''' Reads the parmno-th explain parameter description, a comma-separated "direction,type,value"
    ''' entry, and appends one aqtparminfo to queryparms; an empty description adds nothing. For
    ''' "out,integer,0" the parameter becomes output, sql_gotparms(parmno) is set, col_type_full_rev
    ''' fills type, precision and scale from "integer", and "0" passes through do_expl_replace as
    ''' the value. get_expl_rc reads the collection by position, so the parameters must be added in
    ''' number order with no gaps.
    ''' </summary>
    Private Sub do_expl_parm(ByVal dbg As AQTDBGroup, ByVal parmno As Integer, ByVal sql As String, ByVal explainid As String, ByVal explain_tab As String, ByVal queryparms As Collection)

        Dim parmdesc As String
        Dim parms(3) As String
        Dim parm As aqtdbinterface.aqtparminfo
        parmdesc = dbg.explain_sql_parms(parmno)
        If parmdesc = "" Then
            Exit Sub
        End If

        splitup_line_simple(parmdesc, ",", 3, parms, True, True, True, False, "", False, False, False)
        parm = New aqtdbinterface.aqtparminfo

        ' The direction is matched case-insensitively; anything other than out or inout, including
        ' an empty field, becomes an input parameter.
        Select Case LCase(parms(1))
            Case "out"
                parm.parmptype = SQL_PARAM_OUTPUT ' out
                sql_gotparms(parmno) = True
            Case "inout"
                parm.parmptype = SQL_PARAM_INPUT_OUTPUT ' inout
            Case Else
                parm.parmptype = SQL_PARAM_INPUT ' input
        End Select
        col_type_full_rev(dbg, parms(2), parm.parmtype, parm.parmprec, parm.parmscale)
        parm.parmvalue = do_expl_replace(parms(3), sql, explainid, explain_tab)
        queryparms.Add(parm)

    End Sub

    ''' <summary>
    ''' Walks the explain parameter descriptions 1 to 20, stopping at the first empty one, and
    ''' checks each description's fourth field. "&lt;rc&gt;" turns that parameter's returned value
    ''' into rc through Val, so non-numeric text gives 0, and "&lt;errtext&gt;" copies the value
    ''' into sqlerr. When no description carries these markers, rc stays 0 and sqlerr stays empty.
    ''' </summary>
    Private Sub get_expl_rc(ByVal dbg As AQTDBGroup, ByRef rc As Integer, ByRef sqlerr As String, ByVal queryparms As Collection)
        Dim parmdesc As String
        Dim parms(4) As String
        Dim parmcheck As String
        Dim parm As aqtdbinterface.aqtparminfo
        rc = 0
        sqlerr = ""

        For parmno As Short = 1 To 20
            parmdesc = dbg.explain_sql_parms(parmno)
            If parmdesc = "" Then Exit For

            splitup_line_simple(parmdesc, ",", 4, parms, True, True, True, False, "", False, False, False)
            ' Collection items are 1-based, so item parmno is the parameter built for description
            ' parmno.
            parm = CType(queryparms.Item(parmno), aqtdbinterface.aqtparminfo)
            ' Lowercased first, so "<RC>" or "<ErrText>" also match.
            parmcheck = LCase(parms(4))
            If parmcheck = "<rc>" Then
                rc = CInt(Val(parm.parmvalue))
            ElseIf parmcheck = "<errtext>" Then
                sqlerr = parm.parmvalue
            End If

        Next parmno
    End Sub

    ''' <summary>
    ''' Substitutes the placeholders in an explain template one after another. For example, "EXPLAIN
    ''' PLAN SET QUERYNO=&lt;queryno&gt; FOR &lt;sql&gt;" with explainid 12 becomes "EXPLAIN PLAN
    ''' SET QUERYNO=12 FOR " followed by the query. Because &lt;sql&gt; is inserted first, any
    ''' placeholder text inside the user's SQL is replaced by the later steps too. Replace is
    ''' case-sensitive here, so "&lt;SQL&gt;" is left as it is.
    ''' </summary>
    Private Function do_expl_replace(ByVal explainsql As String, ByVal sql As String, ByVal explainid As String, ByVal explain_tab As String) As String
        Dim sqltext As String
        sqltext = explainsql

        sqltext = Replace(sqltext, "<sql>", sql)
        sqltext = Replace(sqltext, "<id>", explainid)
        sqltext = Replace(sqltext, "<plantab>", explain_tab)
        sqltext = Replace(sqltext, "<queryno>", explainid)
        ' User and schema come from the form's db connection, not from any AQTDBGroup passed to
        ' the callers.
        sqltext = Replace(sqltext, "<user>", db.dbms_user)
        sqltext = Replace(sqltext, "<schema>", get_db2390_explain_schema(db, opt.db2explain_schema(db)))

        Return sqltext


    End Function
    ''' <summary>
    ''' True only when a connection exists and its aqt_type is "D" or "3".
    ''' </summary>
    Private Function db2_button_visible() As Boolean
        If db IsNot Nothing Then
            Return db.aqt_type = "D" Or db.aqt_type = "3"
        Else
            Return False
        End If

    End Function


    Private Sub menshowhex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menshowhex.Click
        show_hex_value = menshowhex.Checked
        If show_hex_value Then
            MsgBox("This will show the ascii value of the current character in the status-box at the bottom right", MsgBoxStyle.Information)
        End If
        ' Called at once so the status box reflects the new setting without the cursor having to
        ' move.
        CursorPositionChanged(ec, statcol4, show_hex_value)
    End Sub

    Private Sub RenameTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrename.Click
        Dim tpg As TabPage
        Try
            If tcgrid.SelectedTab Is Nothing Then Exit Sub
            tpg = tcgrid.SelectedTab
            ' A trailing "x" is removed from the tab caption and the rest trimmed before it seeds
            ' the rename dialog; the dialog's result is then formatted through
            ' set_tabcontrol_button_name.
            dbarename_file = remove_last_char(tpg.Text, "x").Trim
            dbarename.Text = "Rename Tab"
            dbarename.ShowDialog()
            tcgrid.SelectedTab.Text = set_tabcontrol_button_name(dbarename_file)
        Catch ex As Exception
            err_msg_simple("dbasql > RenameTab: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Clears the current grid selection when a column's display position changes, so a selection
    ''' made under the old column order is dropped.
    ''' </summary>
    Private Sub ColVisibleIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If current_grdSel IsNot Nothing Then
            current_grdSel.ResetSelection()
        End If
    End Sub

    Private Sub DisplayMultipeGridsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayMultipeGridsToolStripMenuItem.Click
        Try
            showMultipleGrids = Not showMultipleGrids
            DisplayMultipeGridsToolStripMenuItem.Checked = showMultipleGrids
            ' Stored as a Y/N value through set_yn; any failure is swallowed, leaving the toggle
            ' in memory even if it was not saved.
            Save_Setting("Options", "RunSQLMultGrids", set_yn(showMultipleGrids, False), False, False, False)
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Loads the grid's stored SQL into the editor first, then re-selects the grid's database in
    ''' the toolbar list if it is still among the listed connections. The editor text is already
    ''' replaced even when the "no longer connected" message is shown.
    ''' </summary>
    Private Sub RevertToThisSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrevert.Click
        Try
            If current_xg Is Nothing Then
                Exit Sub
            End If
            Dim dbchk As Boolean = False
            Dim grdinfo As aqtsqlgridinfo = CType(current_xg.Tag, aqtsqlgridinfo)

            ec.Text = grdinfo.grid_sql
            If ts.Items("dbslist") IsNot Nothing And grdinfo.grid_queryinfo.db.Name IsNot Nothing Then
                If grdinfo.grid_queryinfo.db.Name = "" Then
                    MsgBox("You are no longer connected to this DB")
                    Exit Sub
                End If
                For Each dbs As ListItemObj In CType(ts.Items("dbslist"), ToolStripComboBox).Items
                    If dbs.Value = grdinfo.grid_queryinfo.db.Name Then
                        dbchk = True
                        Exit For
                    End If
                Next
                If dbchk Then
                    If ts.Items("dbslist") IsNot Nothing Then
                        ts.Items("dbslist").Text = grdinfo.grid_queryinfo.db.Name
                    End If

                Else
                    MsgBox("You are no longer connected to this DB")
                End If

            End If
        Catch ex As Exception
            err_msg_simple("dbasql > RevertToThisSQL: ", ex.Message, "")
        End Try
    End Sub

    Private Sub menfilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfilter.Click
        filter_table()
    End Sub

    ''' <summary>
    ''' The pages are copied to a list before Clear so that disposing them does not change the
    ''' collection being enumerated.
    ''' </summary>
    Private Sub menClearGrids(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllGridsToolStripMenuItem.Click
        Try
            Dim pages As New System.Collections.Generic.List(Of TabPage)
            For Each tp As TabPage In tcgrid.TabPages
                pages.Add(tp)
            Next
            tcgrid.TabPages.Clear()
            For Each tp As TabPage In pages
                tp.Dispose()
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub menSpecial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menSpecial.Click
        Try
            ' One flag drives the whitespace display and all three indicator kinds together.
            specialCharacter = Not specialCharacter

            ec.ShowWhitespaces = specialCharacter
            ec.WhiteSpaceIndicators.ShowSpaces = specialCharacter
            ec.WhiteSpaceIndicators.ShowTabs = specialCharacter
            ec.WhiteSpaceIndicators.ShowNewLines = specialCharacter
            menSpecial.Checked = specialCharacter
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menref_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menref.Click
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Reruns the current grid's stored SQL into that same grid, against the database looked up by
    ''' the grid's saved name. Nothing happens while a query is running, when no grid is current, or
    ''' when showdata is off; totals are redrawn afterwards if the totals menu is checked.
    ''' </summary>
    Private Sub RefreshGrid()

        Try
            If runningquery Then
                Exit Sub
            End If
            If current_xg Is Nothing Then
                Exit Sub
            End If
            If showdata = False Then Exit Sub
            ' This local db hides the form's db field, so the rerun uses the grid's own database
            ' rather than the one currently selected.
            Dim db As AQTDatabase
            Dim chk As Boolean = False

            Dim grdinfo As aqtsqlgridinfo = CType(current_xg.Tag, aqtsqlgridinfo)
            db = get_db(grdinfo.grid_dbname)

            If db Is Nothing Then
                MsgBox("You are no longer connected to " & grdinfo.grid_dbname)
                Exit Sub
            End If
            do_sql(grdinfo.grid_sql, "S", grdinfo.grid_queryname, grdinfo.grid_querytime, True, True, "", current_xg, db)
            If mentotals.Checked Then
                grid_show_totals(current_xg, True)
            End If

        Catch updateex As Exception
            err_msg_simple("dbasql.menref", updateex.Message, "")
        End Try
    End Sub

    Private Sub menrefg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrefg.Click
        RefreshGrid()
    End Sub
    ''' <summary>
    ''' Lists one level of drop-down menu items under each top-level item of the collection and
    ''' shows every item that has a shortcut display string in a message box, one "text shortcut"
    ''' per line.
    ''' </summary>
    Private Sub menuItems(ByVal collection As ToolStripItemCollection)
        Dim n As String = ""
        Dim stid As String = ""
        Dim shortcutlist As String = ""
        Dim txt As String
        For Each tmenu As ToolStripMenuItem In collection
            n = tmenu.Name
            txt = tmenu.Text
            For j As Integer = 0 To tmenu.DropDownItems.Count - 1
                If TypeOf tmenu.DropDownItems(j) Is ToolStripMenuItem Then
                    Dim tsxtc As ToolStripMenuItem = CType(tmenu.DropDownItems(j), ToolStripMenuItem)
                    n = tsxtc.Name
                    txt = tsxtc.Text
                    Dim myKey As Keys = tsxtc.ShortcutKeys
                    Dim myPanKeysConverter As New KeysConverter()
                    stid = myPanKeysConverter.ConvertToString(myKey)
                    Dim dispkey As String = tsxtc.ShortcutKeyDisplayString
                    ' Items with ShortcutKeys but no display string are left out of the list.
                    If dispkey <> "" Then
                        shortcutlist = shortcutlist & tsxtc.Text & " " & dispkey & vbCrLf
                    End If
                End If
            Next
        Next
        MsgBox(shortcutlist)

    End Sub

    Private Sub mencolg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mencolg.Click
        Try
            ' Guides can only be shown once guide positions have been configured; otherwise the
            ' checked state is left unchanged.
            If opt.SQL_ColumnGuides.value = "" Then
                MsgBox("You must first set the positions of the Column Guides with Options > Syntax Highlighting", MsgBoxStyle.Information)

                Exit Sub
            End If
            mencolg.Checked = Not mencolg.Checked
            If mencolg.Checked Then
                ec_apply_column_guides(ec)
                Dim oldguidefont As Font = ec_colguide_font
                ' The new measuring font copies the editor's current font and is assigned before
                ' the old one is disposed, so the editor never holds a disposed font.
                ec_colguide_font = New Font(ec.Font.Name, ec.Font.Size, ec.Font.Style)
                ec.ColumnGuidesMeasuringFont = ec_colguide_font
                If oldguidefont IsNot Nothing Then oldguidefont.Dispose()

            Else
                ' Turning the option off only hides the guides and keeps the current measuring
                ' font.
                ec.ShowColumnGuides = False
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Shortcut(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshortcut.Click
        Try
            Dim f1 As New dbaShortcutKeys
            f1.menuname = windowname
            ' The dialog gets the parent window's main menu items; a parent of another type fails
            ' the cast and ends in the error message.
            f1.tsCol = CType(MdiParent, dbamdi).MainMenu1.Items


            f1.ShowDialog(MdiParent)

        Catch ex As Exception
            err_msg_simple("dbasql > Shortcut: ", ex.Message, "")
        End Try
    End Sub

    Function check_database() As Boolean
        If db Is Nothing Then
            MsgBox("No database connection", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function
    Function check_dbasql_tab() As Boolean

        If dbasql_tab Is Nothing Then
            MsgBox("Could not find a table in your query. Hit F2 to scan your SQL for this.", MsgBoxStyle.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Toggles the checked state and applies it to the current grid; failures are ignored.
    ''' </summary>
    Private Sub mentotals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mentotals.Click
        Try
            mentotals.Checked = Not mentotals.Checked
            grid_show_totals(current_xg, mentotals.Checked)


        Catch ex As Exception

        End Try
    End Sub

    Private Sub mensqlmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mensqlmp.Click
        Dim sqltext As String = GetSQLText_Net(ec, get_sql_text_partial, 5, 0)
        ' Runs the extracted SQL in "MP" mode with no target grid and no explicit database.
        do_sql(sqltext, "MP", "", "", False, True, "", Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Returns the character just before the cursor on its line. At CurrentColumn 5 this is
    ''' Mid(line, 4, 1); column 0 or any error gives "".
    ''' </summary>
    Private Function get_previous_char() As String
        Try
            Dim fullline As String = ec.GetLineText(ec.CurrentLine)
            If ec.CurrentColumn = 0 Then
                Return ""
            End If
            Return Mid(fullline, ec.CurrentColumn - 1, 1)
        Catch
            Return ""
        End Try

    End Function
    Private Function get_previous_nonblank_char() As String
        Try
            Dim fullline As String = ec.GetLineText(ec.CurrentLine)
            If ec.CurrentColumn = 0 Then
                Return ""
            End If
            ' findnb scans backwards (direction -1) from CurrentColumn - 1; a positive position
            ' returns that character, and anything else gives "".
            Dim foundpos As Integer = findnb(fullline, ec.CurrentColumn - 1, -1, False)
            If foundpos > 0 Then
                Return Mid(fullline, foundpos, 1)
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' An empty image name is replaced by "blank", which AddContextImage registers first; if adding
    ''' with an image fails, the item is added as text only.
    ''' </summary>
    Sub add_context_item(ByVal controller As IContextChoiceController, ByVal itemtext As String, ByVal imagename As String)


        Try
            If imagename = "" Then
                imagename = "blank"
                AddContextImage(imagename)
            End If
            controller.Items.Add(itemtext, controller.Images(imagename))
        Catch ex As Exception
            controller.Items.Add(itemtext)
        End Try

    End Sub

    ''' <summary>
    ''' While the left button is held and drag-select is enabled, extends the current selection to
    ''' the cell under the mouse and refreshes the selection info for that cell's grid.
    ''' </summary>
    Private Sub xg_Cell_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If opt.enable_drag_select.value Then

                If TypeOf sender Is Xceed.Grid.Cell Then
                    Dim cell As Xceed.Grid.Cell = CType(sender, Xceed.Grid.Cell)
                    Dim xg As Xceed.Grid.GridControl = cell.GridControl

                    current_grdSel.EndSelection(cell)
                    ShowSelectionInfo(xg, current_grdSel)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reapplies selection colours on every grid tab; each page's Tag holds the grid and the grid's
    ''' Tag holds its aqtsqlgridinfo. An error stops the loop silently, so later tabs keep their old
    ''' colours.
    ''' </summary>
    Sub SetSelectionColor()
        Try
            For Each page As TabPage In tcgrid.TabPages
                If page.Tag IsNot Nothing Then
                    If TypeOf page.Tag Is Xceed.Grid.GridControl Then
                        Dim grdinfo As aqtsqlgridinfo = CType(CType(page.Tag, Xceed.Grid.GridControl).Tag, aqtsqlgridinfo)
                        Dim grdSel As GridSelection = grdinfo.grdsel
                        grdSel.SetSelectionColors(True)
                    End If
                End If
            Next
        Catch
        End Try
    End Sub

End Class
