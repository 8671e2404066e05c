' Copies the focused grid's selection through Module1.do_copy_new_xg, and clears a grid's
' selection object when its column manager gets a mouse press; every handler discards exceptions
' in an empty Catch.
Option Explicit On

Partial Friend Class admmon
    Inherits System.Windows.Forms.Form

#Region "Copy To Clipboard handlers region"

    ''' <summary>
    ''' Shared by the Click events of conc1 and conCopy, so both controls copy the same way.
    ''' </summary>
    Private Sub conc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conc1.Click, conCopy.Click
        Try
            ' If the focused grid has no selection object there is nothing to copy, so the call is
            ' skipped.
            If IsNothing(gridsel_withfocus) Then Exit Sub
            Module1.do_copy_new_xg(gridwithfocus, ToolStripStatusLabel1, dbamdi, False, gridsel_withfocus, False, False, False, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub xgmon_colmgr_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' reset the selection array when removing column or hiding. let's face it it's the best solution
            Me.xgmon_sorting = True
            If Not (xgmon_gridsel Is Nothing) Then xgmon_gridsel.ResetSelection()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub xgdet_colmgr_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If Not (xgdet_gridsel Is Nothing) Then xgdet_gridsel.ResetSelection()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub xgbot_colmgr_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If Not (xgbot_gridsel Is Nothing) Then xgbot_gridsel.ResetSelection()
        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
