' Saves the signon form's state when it closes: the recent-database list, the filter and driver
' text, and the window position. The position is saved only when the form is not an MDI subform.
Imports VB = Microsoft.VisualBasic
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Office.Interop

Partial Friend Class dbaconnect2
    Inherits System.Windows.Forms.Form

    Private Sub dbaconnect2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call save_database_list(True)
        Call save_recent(False)
        Call Save_Setting("Signon", "Filter", txtfilter.Text, False, False, False)
        Call Save_Setting("Signon", "Driver", txtfilterD.Text, False, False, False)
        If dbamdi_subform = False Then
            window_savepos_simple(Me, 3, 37, False, 0, 0)
        End If

    End Sub

    Private Sub save_database_list(ByRef purge_extra As Boolean)
        On Error GoTo err_handler
        Dim myreg As DB_list_type
        Dim cnt As Short
        cnt = 0
        For Each myreg In recentdbs
            ' Entries with empty dbs are skipped without using a number, so three entries with the
            ' second empty are saved as dbs1 and dbs2.
            If Len(myreg.dbs) > 0 Then
                cnt = cnt + 1
                Call Save_Setting(recent_signon_entry(), "dbs" & cnt, myreg.ToString(), False, False, False)
            End If
        Next
        If purge_extra Then
            ' The purge receives cnt, the number of entries written (2 in that example).
            Call purge_database_list(cnt)
        End If

        Exit Sub
err_handler:
        ' An error here stops the loop, so no later entries are saved.
        Call err_msg_simple("save_dbs_list", Err.Description, "")
    End Sub

End Class
