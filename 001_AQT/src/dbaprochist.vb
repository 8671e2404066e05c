' Shows past procedure runs from a history text file in the xgHist grid and lets the user pick one
' to hand back, open another file, save a copy or purge old entries. Load builds the grid through
' GridSetup, and each row change or double-click goes through Set_ProcHist, which copies the row's
' cells into the shared ProcHistory fields. ProcHistReturn then sets dbarunproc.prochist_return
' and closes the form. The gridloading flag mutes the selection and text handlers while rows are
' cleared and reloaded. write_history and the purge option both rebuild a file from grid rows
' through history_proc_record_to_string.
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.IO


Friend Class dbaprochist
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' File whose rows are in the grid; Open replaces it, and Save and Purge start from it.
    ''' </summary>
    Dim history_file As String
    ''' <summary>
    ''' True while the grid is rebuilt, so CurrentCellChanged and DisplayText do nothing during the
    ''' load.
    ''' </summary>
    Dim gridloading As Boolean
    Dim gridsel As AQT.GridSelection

    ''' <summary>
    ''' Index overload: out-of-range indexes are ignored, so with 5 rows an index of 5 or -1 changes
    ''' nothing.
    ''' </summary>
    Private Sub Set_ProcHist(ByRef rowno As Integer)
        If rowno < 0 Or rowno >= xgHist.DataRows.Count Then Exit Sub
        Dim dr As Xceed.Grid.DataRow = xgHist.DataRows(rowno)
        Set_ProcHist(dr)
    End Sub
    Private Sub Set_ProcHist(ByRef dr As Xceed.Grid.DataRow)
        ' Any cell that fails to read or convert is skipped, and the ProcHistory field it feeds
        ' keeps its earlier value.
        On Error Resume Next
        If dr Is Nothing Then
            Exit Sub
        End If
        Dim s As String

        ProcHistory.dbs = dr.Cells("Database").Value
        ProcHistory.elapsed = dr.Cells("Elapsed").Value
        ' Result is read by position; index 6 is the "Result (click to expand)" column.
        ProcHistory.result = dr.Cells(6).Value
        ProcHistory.pcreator = dr.Cells("creator").Value
        ProcHistory.pname = dr.Cells("name").Value
        ProcHistory.Parms = dr.Cells("parms").Value
        ProcHistory.pname_id = dr.Cells("nameid").Value
        s = dr.Cells("date").Value
        ' The time is copied only when the date cell parses as a date.
        If IsDate(s) Then ProcHistory.time = s
    End Sub
    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()
    End Sub


    Private Sub comret_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comret.Click
        ProcHistReturn()
    End Sub
    Private Sub ProcHistReturn()
        Dim cr As Xceed.Grid.DataRow = xgHist.CurrentRow

        ' With no current row, nothing is copied and the form stays open.
        If cr Is Nothing Then
            Exit Sub
        End If
        Set_ProcHist(cr)
        ' A row with both creator and name blank is not returned.
        If ProcHistory.pcreator = "" And ProcHistory.pname = "" Then
            Exit Sub
        End If
        dbarunproc.prochist_return = True
        Me.Close()
    End Sub

    Private Sub dbaprochist_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            initialise_form(Me)
            GridSetup()
            init_menubar(MenuStrip1)
            Call set_caption()
        Catch ex As Exception
            err_msg_simple("dbaprochist > dbaprochist_Load: ", ex.Message, "")
        End Try
    End Sub
    Private Sub GridSetup()
        Try
            gridloading = True
            xgHist.DataRows.Clear()
            xgHist.Columns.Clear()
            xgHist.Visible = False
            grid_setup_xg(xgHist, True, True, "simple")

            ' The column list has thirteen names. The third list flags the first seven t and the
            ' last six f, and Set_ProcHist reads the f columns creator, name, parms, date and
            ' nameid by name.
            grid_setcols_xg(xgHist, "Date,Time,Database,Procedure,Parms,Elapsed,Result (click to expand),creator,name,parms,date,seq,nameid", _
                            "80,50,80,180,140,60,200,10", False, "", _
                            "t,t,t,t,t,t,t,f,f,f,f,f,f", "", True, "", False, "")


            ' The default procedure history file is always loaded first; menopen can replace it
            ' later.
            history_file = history_filename_proc_new
            xgHist.RowSelectorPane.Visible = True

            Grid_Add_Numbers(xgHist)
            history_read_proc_xg(history_file, xgHist)

            GridApplyStyle(xgHist, "", "AQT1")
            gridsel = New AQT.GridSelection(False)
            gridsel.SetGrid(xgHist)
            ' Sorts newest first on Date, then Time.
            xgHist.Columns(0).SortDirection = Xceed.Grid.SortDirection.Descending
            xgHist.Columns(1).SortDirection = Xceed.Grid.SortDirection.Descending

            xgHist.Visible = True
            gridloading = False
        Catch ex As Exception
            err_msg_simple("dbaprochist > GridSetup: ", ex.Message, "")
        End Try

    End Sub

    Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    Private Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
        Dim fpath As String

        Try
            ' The dialog offers the default history file, not the one now shown; if that file is
            ' missing, it starts in the history folder when one exists.
            fpath = history_filename_proc_new

            dlgOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            If System.IO.File.Exists(fpath) Then
                dlgOpen.FileName = fpath
            Else
                If System.IO.Directory.Exists(opt.histdir.value) Then
                    dlgOpen.InitialDirectory = opt.histdir.value
                Else
                    dlgOpen.InitialDirectory = ""
                End If
            End If
            dlgOpen.FilterIndex = 1
            If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' dlgSave is kept in step so a later save suggests the file just opened.
                dlgSave.FileName = dlgOpen.FileName
                ' The opened file also becomes the target of Purge.
                history_file = dlgOpen.FileName
                Call set_caption()
                xgHist.Visible = False
                xgHist.DataRows.Clear()
                history_read_proc_xg(history_file, xgHist)
                xgHist.Visible = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaprochist > menopen_Click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub set_caption()
        Me.Text = "Run Procedure History (" & history_file & ")"
    End Sub

    Private Sub menoptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menoptions.Click
        opt_flag = "N" 'Not opened from within Options
        dbaoptions.start_tab = "hist"
        dbaoptions.db = Nothing
        dbaoptions.Show(dbamdi)
    End Sub

    Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        Dim fpath As String
        Try
            fpath = history_file

            dlgSave.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            ' Starts from the file now shown. When neither that file nor the history folder
            ' exists, the save stops with a message.
            If System.IO.File.Exists(fpath) Then
                dlgSave.FileName = fpath
            Else
                If System.IO.Directory.Exists(opt.histdir.value) Then
                    dlgSave.InitialDirectory = opt.histdir.value
                Else
                    MessageBox.Show("Invalid file Path. See Options > File Locations - Location of History Files")
                    Exit Sub
                End If
            End If
            dlgSave.FilterIndex = 1

            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                dlgOpen.FileName = dlgSave.FileName
                fpath = dlgOpen.FileName
                write_history(fpath, xgHist.DataRows.Count, False)
            End If
        Catch ex As Exception
            err_msg_simple("dbaprochist > mensave_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites fname in Unicode with the first numentries grid rows, written from the highest
    ''' index down to 0. With remove_failed_SQL set, rows whose result is not "OK" are left out, but
    ''' the count shown still includes them.
    ''' </summary>
    Private Sub write_history(ByRef fname As String, ByRef numentries As Integer, Optional ByRef remove_failed_SQL As Boolean = False)
        Dim numwritten As Integer
        Dim n As Integer

        Dim outf As IO.StreamWriter
        Dim tpath As String
        On Error GoTo Err_Handler

        numwritten = numentries
        ' The count is capped at the row count: asking for 50 with 30 rows writes 30.
        If numentries > xgHist.DataRows.Count Then
            numwritten = xgHist.DataRows.Count

        End If
        tpath = ""
        outf = My.Computer.FileSystem.OpenTextFileWriter(fname, False, System.Text.Encoding.Unicode)
        For n = numwritten - 1 To 0 Step -1
            ' Loads the row into ProcHistory so that history_proc_record_to_string can format it.
            Set_ProcHist(n)
            If remove_failed_SQL Then
                If ProcHistory.result <> "OK" Then
                    GoTo Skip
                End If
            End If

            outf.WriteLine(history_proc_record_to_string())
Skip:
        Next n
        outf.Close()

        MsgBox(CStr(numwritten) & " entries written to " & fname, MsgBoxStyle.Information)

        Exit Sub

Err_Handler:
        err_msg_simple("write_history", Err.Description, "")

    End Sub

    Private Sub xgHist_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgHist.CurrentCellChanged
        If gridloading Then Exit Sub
        gridsel.StartSel()
    End Sub
    Private Sub Cell_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgHist.DoubleClick
        If xgHist.DataRows.Count < 1 Then Exit Sub
        If xgHist.CurrentCell Is Nothing Then Exit Sub
        ' Only a data row can be returned; double-clicks on other grid rows are ignored.
        If Not TypeOf (xgHist.CurrentRow) Is Xceed.Grid.DataRow Then Exit Sub
        ProcHistReturn()
    End Sub
    Private Sub dataRowTemplate1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.DoubleClick
        ' A double-click on a row template acts like the Return button.
        comret_Click(comret, New System.EventArgs())
    End Sub
    Private Sub xgHist_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgHist.CurrentColumnChanged
        Call DisplayText()
    End Sub
    Private Sub xgHist_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgHist.CurrentRowChanged
        Call DisplayText()
    End Sub
    Private Sub DisplayText()
        Try
            If gridloading Then Exit Sub
            Dim dr As Xceed.Grid.DataRow = xgHist.CurrentRow
            If dr Is Nothing Then Exit Sub
            Set_ProcHist(dr)
            ' The Result column shows its full text below the grid; any other column shows a
            ' summary built from the Date and Time cells and the database.
            If xgHist.CurrentColumn.Index = 6 Then
                text1.Text = xgHist.CurrentCell.Value.ToString
            Else
                text1.Text = "Procedure run on " & dr.Cells(0).Value & " - " & dr.Cells(1).Value & " against database " & ProcHistory.dbs
            End If
        Catch ex As Exception
            err_msg_simple("dbaprochist > xgHist_DataRowsChanged: ", ex.Message, "")
        End Try


    End Sub
    Private Sub menpurge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menpurge.Click
        Dim numwrite As Integer
        Dim s As String
        Try
            ' A blank reply, such as from Cancel, aborts the purge.
            s = InputBox("Enter the number of entries you wish to retain in the Procedure History file " & history_file)
            If s = "" Then
                Exit Sub
            End If
            If Not IsNumeric(s) Then
                MsgBox("You must enter a numeric value")
                Exit Sub
            End If
            ' Text is parsed as Double and then rounded by CInt, so "7.6" keeps 8 entries; a
            ' negative number keeps 0 and empties the file.
            numwrite = CInt(CDbl(s))
            If numwrite < 0 Then
                numwrite = 0
            End If
            ' Keeps the first numwrite grid rows and overwrites the current file with them.
            write_history(history_file, numwrite, False)
            ' The grid is reloaded from the file just purged, which may be one chosen through Open.
            gridloading = True
            xgHist.DataRows.Clear()
            history_read_proc_xg(history_file, xgHist)
            gridloading = False
        Catch ex As Exception
            err_msg_simple("dbaprochist > menpurge_Click: ", ex.Message, "")

        End Try
    End Sub

    Private Sub xgHist_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgHist.MouseDoubleClick
        Dim cc As Xceed.Grid.Cell

        cc = xgHist.CurrentCell
        If xgHist.DataRows.Count < 1 Then Exit Sub
        If cc Is Nothing Then Exit Sub
        If Not TypeOf (xgHist.CurrentRow) Is Xceed.Grid.DataRow Then Exit Sub
        ' Guards on count, current cell and row type keep ProcHistReturn from running without a
        ' data row.
        ProcHistReturn()
    End Sub

End Class
