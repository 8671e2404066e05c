' Serves the resync side of the compare form: picking, viewing and running a resync script,
' choosing which of the three resync options applies, bulk checking the compare list and writing
' the compare settings out as delimited text. The three resync option handlers drive
' SetResyncButtons and SetResyncDesc, so the button layout and the description label follow the
' chosen option. Running a script hands the generated file to the dbalog form against one of the
' two connections in db.
Option Strict Off
Option Explicit On
Partial Friend Class admcompare
    Inherits System.Windows.Forms.Form

    Private h As Short

    Public WithEvents btnrscript As System.Windows.Forms.Button
    Public WithEvents btnvscript As System.Windows.Forms.Button

    ''' <summary>
    ''' Builds one entry per list row, for example with parmdelim ";" and entrydelim "|" a checked
    ''' row titled T with one compared parameter P set to "n" gives "T=y;P=n;|".
    ''' compare_objects_list is read from index 1 while the checked state comes from lstcomp at
    ''' index rr_key - 1, so the two must hold the same rows in the same order.
    ''' </summary>
    Private Function SaveCompareDetails(ByVal parmdelim As String, ByVal entrydelim As String) As String
        Dim r As String = ""
        Dim rrr As Integer = 1
        Dim pcount As Short
        Dim rr_key As Short
        Dim rr As compare_obj_type
        Dim c As admobj
        Dim p As admparm

        pcount = lstcomp.Items.Count

        For rr_key = rrr To pcount
            rr = compare_objects_list.Item(rr_key)
            c = rr.obj
            r = r & rr.title & "=" & IIf(lstcomp.GetItemChecked(rr_key - 1), "y", "n") & parmdelim

            For Each p In c.Parameters
                ' Parameters whose Do_Compare is "h", or that have no compare_to_parmno, are left
                ' out of the entry.
                If p.Do_Compare <> "h" And p.compare_to_parmno > 0 Then
                    r = r & p.parmname & "=" & p.Do_Compare & parmdelim
                End If
            Next p

            r = r & entrydelim
        Next rr_key
        Return r
    End Function

    Private Sub menfile_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles menfile.DropDownOpening
        Dim temp As Boolean
        temp = Get_Setting("Options", "AllowObjcompBatch", "", False, False) = "Y"
        temp = (ralmevel Or temp) And schemamode

        menbatch.Visible = True
    End Sub

    Private Sub btnselresync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselresync.Click
        Dim fname As String
        Try
            fname = get_save_file_name(txtresync.Text, "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*", 1, "Select Resync Script File", "", True)
            ' A cancelled dialog gives an empty name, which leaves the current path as it is.
            If fname <> "" Then txtresync.Text = fname
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnviewresync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnviewresync.Click
        edit_file(txtresync.Text)
    End Sub

    Private Sub optresync1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optresync1.CheckedChanged
        Try
            SetResyncButtons(optresync1.Checked)
            SetResyncDesc()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first resync option hides both script buttons and moves the close button to 365. The
    ''' others show the buttons at 600, but every change of option leaves them disabled.
    ''' </summary>
    Private Sub SetResyncButtons(ByVal b As Boolean)
        btnvscript.Visible = Not b
        btnrscript.Visible = Not b
        btnvscript.Enabled = False
        btnrscript.Enabled = False

        If b Then
            comclose.Left = 365
        Else
            comclose.Left = 600
        End If
    End Sub

    Private Sub btnvscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnvscript.Click
        edit_file(txtresync.Text)
    End Sub

    Private Sub btnrscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrscript.Click
        Dim aqtdb As AQTDatabase
        Try
            ' Nothing runs unless a resync script was generated and its actual file name is known.
            If objcomp.gen_resync = False Then Exit Sub

            ' resync_schema1 picks the first connection as the target of the script; otherwise the
            ' second one is used.
            If objcomp.resync_schema1 Then
                aqtdb = db(0)
            Else
                aqtdb = db(1)
            End If

            If objcomp.resync_file_actual = "" Then Exit Sub
            ' The dbalog settings are all assigned before loadgrid_xg reads the script with the
            ' resync delimiter, and the form is then shown modally, owned by dbamdi.
            dbalog_fname = objcomp.resync_file_actual
            fd_start = 1
            dbalog_file = True
            dbalog_run = False
            dbalog.dbasql_called = Nothing
            dbalog.syntaxonly = False
            dbalog.smode = "S"
            dbalog.db = aqtdb
            dbalog.loadgrid_xg(objcomp.resync_delim, False, False)
            dbalog.ShowDialog(dbamdi)

        Catch ex As Exception
            err_msg_simple("admcomnpare > btnrscript_Click", ex.Message, "")
        End Try
    End Sub

    Private Sub btnall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnall.Click
        SelectList(True)
    End Sub

    ''' <summary>
    ''' On an empty list the loop does not run, and any error while setting a row is ignored.
    ''' </summary>
    Private Sub SelectList(ByVal selectall As Boolean)
        Dim r As Short
        Try
            For r = 0 To lstcomp.Items.Count - 1
                lstcomp.SetItemCheckState(r, IIf(selectall, CheckState.Checked, CheckState.Unchecked))
            Next r
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnnone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnone.Click
        SelectList(False)
    End Sub

    ''' <summary>
    ''' Maps the resync options to 0, 1 or 2, with 2 as the fallback when neither of the first two
    ''' is checked. The description also depends on the first compare option and on both object,
    ''' schema and database texts.
    ''' </summary>
    Private Sub SetResyncDesc()
        Dim c As Short
        If optresync1.Checked Then
            c = 0
        ElseIf optresync2.Checked Then
            c = 1
        Else
            c = 2
        End If

        lblchg.Text = adm_CompareResyncDesc(optcomp(0).Checked, c, _
                                           txtobj(0).Text, txtobj(1).Text, _
                                           txtschema(0).Text, txtschema(1).Text, _
                                           txtdbs0.Text, cmbdbs.Text)

    End Sub

    Private Sub optresync2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optresync3.CheckedChanged, optresync2.CheckedChanged
        SetResyncDesc()
    End Sub

    Private Sub btnpause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpause.Click
        ' Only raises the shared pause flag; nothing in this file clears it.
        pause = True
    End Sub

    Private Sub btngoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngoto.Click
        ' Opens the folder that holds the compare output file named in txtfname.
        OpenDirectory(file_dir(txtfname.Text))
    End Sub

    Private Sub btngotoR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngotoR.Click
        OpenDirectory(file_dir(txtresync.Text))
    End Sub

End Class
