' Lists the environment variables of one scope (machine, user or process, picked by three radio
' buttons) in a sorted Xceed grid, and lets the user set or delete a variable in that scope. Load
' runs setup_grid and then load_grid, and any change of radio button reloads the grid. Selecting a
' row copies its name and value into txtname and txtval. The set and delete buttons both go
' through UpdateEnvironmentVariable, which writes the value and then reloads the grid.
Imports Xceed.Grid

Partial Public Class dbaenv
    Private Sub dbaenv_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        window_savepos_simple(Me, 3, 40, False, 0, 0)
    End Sub
    Private Sub dbaenv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initialise_form(Me)
            sc.Panel2Collapsed = True
            ' The position is restored with the same leading arguments (3, 40) that FormClosing
            ' uses to save it, so these must change together.
            window_setpos_simple(Me, 3, 40, "EnvVars", False, False, 0, 0, 0, 0, False)
            setup_grid()
            load_grid()
        Catch ex As Exception
        End Try
    End Sub
    Sub setup_grid()
        Try
            Dim cmr As ColumnManagerRow = grid_get_column_manager_row(xg)
            ' When the grid has no column manager row, one is created and added as a fixed header.
            ' This lets the Visible and AllowSort settings below always apply to a row.
            If cmr Is Nothing Then
                cmr = New ColumnManagerRow
                xg.FixedHeaderRows.Add(cmr)
            End If
            grid_setup_xg(xg, True, True, "simple")
            grid_setcols_xg(xg, "Variable,Value (double click to show full value)", "150,5000", False, "s,s", "t,t", "t,t", True, "", False, "")
            xg.RowSelectorPane.Visible = True
            If Not cmr Is Nothing Then
                cmr.Visible = True
                cmr.AllowSort = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub load_grid()
        Try
            Dim c As New Collection
            Dim de As DictionaryEntry
            Dim mt As EnvironmentVariableTarget
            ' rb1 maps to Machine, rb2 to User, and anything else to Process.
            ' UpdateEnvironmentVariable repeats this mapping, so the two must be kept in step.
            If rb1.Checked Then
                mt = EnvironmentVariableTarget.Machine
            ElseIf rb2.Checked Then
                mt = EnvironmentVariableTarget.User
            Else
                mt = EnvironmentVariableTarget.Process
            End If
            For Each de In Environment.GetEnvironmentVariables(mt)
                Dim ev As New env_var
                ev.envname = CStr(de.Key)
                ev.envvalue = CType(de.Value, String)
                c.Add(ev)
            Next
            c = collection_sort2(c, True)
            xg.DataRows.Clear()
            For Each ev As env_var In c
                Dim row As Xceed.Grid.DataRow = xg.DataRows.AddNew
                row.Cells(0).Value = ev.envname
                ' Each semicolon gets a line break after it, so path-like lists show one entry per
                ' line. For example, "C:\a;C:\b" displays as "C:\a;" followed by "C:\b" on the
                ' next line.
                Dim s As String = Replace(ev.envvalue, ";", Chr(0))
                s = Replace(s, Chr(0), ";" & vbCrLf)
                row.Cells(1).Value = s
                row.EndEdit()
            Next
            GridSetColWidth(xg, 2000, False, -1)
            grid_resize_lastcol(xg)
            grid_set_rowheights_xg(xg, True, 20, 200)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Me.Close()
    End Sub
    Private Sub xg_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xg.MouseDoubleClick
        On Error GoTo gerr
        Dim c As Xceed.Grid.Cell = xg.CurrentCell
        If xg.DataRows.Count < 1 Then Exit Sub
        If c Is Nothing Then Exit Sub
        ' Double clicks on header rows or an empty grid are ignored, so only data cells open the
        ' detail box.
        If Not TypeOf (xg.CurrentRow) Is Xceed.Grid.DataRow Then Exit Sub
        msg_box(c.GetDisplayText, Me, "Detail of Data Value", True, True, False, True, xg)
        Exit Sub
gerr: err_msg_simple("grid_dclick", Err.Description, "")
    End Sub
    Private Sub dbaenv_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the OK button by offsetting it by 100 from the form width.
        btnok.Left = (Me.Width - 100) / 2
        grid_resize_lastcol(xg)
    End Sub
    Private Sub rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged, rb2.CheckedChanged, rb3.CheckedChanged
        load_grid()
    End Sub
    Private Sub xg_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        Try
            ' The cast throws when the current row is not a data row, and the empty Catch then
            ' leaves both text boxes unchanged.
            Dim row As Xceed.Grid.DataRow = CType(xg.CurrentRow, Xceed.Grid.DataRow)
            txtname.Text = row.Cells(0).Value
            txtval.Text = row.Cells(1).Value
        Catch ex As Exception
        End Try
    End Sub
    Private Sub bntsetval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntsetval.Click
        UpdateEnvironmentVariable(txtval.Text)
    End Sub

    Public Sub UpdateEnvironmentVariable(ByVal txt As String)
        Try
            Dim m_evtarget As EnvironmentVariableTarget
            If rb1.Checked Then
                m_evtarget = EnvironmentVariableTarget.Machine
            ElseIf rb2.Checked Then
                m_evtarget = EnvironmentVariableTarget.User
            Else
                m_evtarget = EnvironmentVariableTarget.Process
            End If
            ' Removes the line breaks that load_grid added for display, so "C:\a;" plus a new line
            ' plus "C:\b" is written back as "C:\a;C:\b".
            Dim s As String = Replace(txt, vbCrLf, "")
            ' An empty value deletes the variable, which is how btndel works. Errors, such as a
            ' denied write to Machine scope, reach the MsgBox instead, and the flash and reload
            ' are skipped.
            Environment.SetEnvironmentVariable(txtname.Text, s, m_evtarget)
            flash_caption(bntsetval)
            load_grid()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkup.CheckedChanged
        ' The edit panel starts collapsed on load and is shown only while chkup is checked.
        sc.Panel2Collapsed = Not chkup.Checked
    End Sub
    Private Sub btndel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndel.Click
        UpdateEnvironmentVariable("")
    End Sub
End Class
