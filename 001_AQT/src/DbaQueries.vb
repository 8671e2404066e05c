' Lists every query held by each connection in dbenv into a read-only grid, one row per query, and
' lets the user ask the selected query to abort. Loading the form sets up the grid columns before
' the first fill, and Refresh clears the grid and fills it again. Each row keeps its query object
' in its Tag, which the Cancel handler reads back. Cancel stays disabled after a fill until the
' current row changes.
Imports System.Threading
Imports Xceed.Grid

Friend Class dbaqueries
    <System.Runtime.InteropServices.DllImport("kernel32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function TerminateThread(ByVal hThread As Integer, ByVal lExitCode As Integer) As Long
    End Function

    Private Sub comref_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comref.Click

        get_data()

    End Sub

    Private Sub setup_grid()


        grid_setup_xg(xg, True, True, "simple")

        ' The column order here fixes the cell indices 0 to 6 that get_data writes, so adding or
        ' moving a column means changing those indices too.
        grid_setcols_xg(xg, "Elapsed,Database,SQL Text,Status,Rows Read,Executions,Thread State", "", False, "s,s,s,s,s")

        With xg
            .[ReadOnly] = True
            .RowSelectorPane.Visible = True
            ' Column 2 holds the SQL text, which can be long, so it is cut off with an ellipsis.
            .Columns(2).Trimming = StringTrimming.EllipsisCharacter

        End With


    End Sub

    Private Sub get_data()

        Dim db As aqtdbinterface.aqtdb
        Dim qry As aqtdbinterface.aqtquery
        Dim r As DataRow
        Dim td As Thread

        ' Any error while listing ends the fill with a message, leaving only the rows added so far and
        ' the Cancel button disabled.
        On Error GoTo L0
        xg.DataRows.Clear()
        comcan.Enabled = False

        For Each db In dbenv.Connections
            For Each qry In db.Queries

                r = xg.DataRows.AddNew

                r.Cells(0).Value = qry.GetQueryTime.ToString
                r.Cells(1).Value = db.Properties.Name


                r.Cells(2).Value = qry.sql
                r.Cells(3).Value = qry.GetStatus
                r.Cells(4).Value = qry.GetNumFetches.ToString
                r.Cells(5).Value = qry.GetNumExecs.ToString

                td = qry.GetThread()

                ' A query with no thread gets an empty Thread State cell, since reading
                ' ThreadState on Nothing would raise an error and end the fill.
                If td Is Nothing Then
                    r.Cells(6).Value = ""
                Else
                    r.Cells(6).Value = td.ThreadState.ToString
                End If

                ' comcan_Click casts this Tag back to the query in order to abort it.
                r.Tag = qry
                r.EndEdit()

                ' Column widths are refit after each added row, using the opt.maxwidthSys value.
                GridSetColWidth(xg, opt.maxwidthSys.value)

            Next
        Next


        Exit Sub
L0:
        MsgBox("Error listing queries: " & Err.Description)

    End Sub

    Private Sub dbaqueries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        initialise_form(Me)
        set_backcolor(Me)
        setup_grid()
        get_data()

    End Sub

    Private Sub comclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comclose.Click

        Me.Close()

    End Sub

    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged

        ' a row has changed
        comcan.Enabled = True

    End Sub

    Private Sub comcan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcan.Click


        'Try to abort the query
        If xg.CurrentRow Is Nothing Then

        ElseIf TypeOf xg.CurrentRow.Tag Is aqtdbinterface.aqtquery Then

            ' This only issues the cancel and does not refill the grid, so the row's status
            ' changes only after Refresh.
            CType(xg.CurrentRow.Tag, aqtdbinterface.aqtquery).AbortQuery()
            MsgBox("Cancel command for query has been issued. The query may take a while to cancel")
        End If

    End Sub

    Private Sub comkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comkt.Click


    End Sub

End Class
