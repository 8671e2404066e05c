' Error dialog that shows a message in lbltext, with buttons to close it, copy the text, view it
' with a stack trace, and open or enable debug output. The shared dbug flag sets at load which of
' btndbug and chkdbug is visible, and also picks the button layout in dbaerr_Resize.
#Region "Imports"
Imports syncfusion.windows.forms
Imports Xceed.Grid
Imports System.Windows.Forms
#End Region 'Imports

Public Class dbaerr


    Private Sub comok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comok.Click
        Me.Close()
    End Sub

    Private Sub btncopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncopy.Click

        clipboard_copy(lbltext.Text)
        flash_caption(btncopy)
        ' The resize handler ignores its arguments, so passing Nothing just re-runs the button
        ' placement.
        dbaerr_Resize(Nothing, Nothing)

    End Sub

    Private Sub comview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comview.Click

        msg_box(lbltext.Text & vbCrLf & Environment.StackTrace, Me, "Stack Trace", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)

    End Sub

    Private Sub dbaerr_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged

    End Sub

    Private Sub dbaerr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        initialise_form(Me)
        ' Only one debug control shows: the button when debugging is on, the checkbox otherwise.
        btndbug.Visible = dbug
        chkdbug.Visible = Not dbug
        dbaerr_Resize(sender, e)
    End Sub

    Private Sub dbaerr_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Try
            'problem with vertical resize when buttons are off screen, added code to compensate with error handling added to this procedure
            btncopy.Top = comok.Top

            If dbug Then
                'spread all buttons evenly displayed
                Dim spacing As Integer = comview.Left - comok.Left - comok.Width - btncopy.Width - btndbug.Width
                If spacing > 0 Then
                    'add the spacing to each button between the ok button and more button left edge
                    spacing = spacing / 3
                    btncopy.Left = comok.Left + comok.Width + spacing
                    btndbug.Left = btncopy.Left + btncopy.Width + spacing
                End If
            Else
                ' Puts btncopy's left edge midway between the left edges of the outer buttons,
                ' e.g. 10+390/2=205.
                btncopy.Left = comok.Left + (comview.Left - comok.Left) / 2
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btndbug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndbug.Click

        show_debug_file()

    End Sub

    Private Sub chkdbug_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdbug.CheckedChanged
        ' Unchecking does nothing, so debugging stays on once enabled.
        If chkdbug.Checked Then
            dbug = True
            init_dbug()
            dbenv.SetDebug(dbug, dbugfile)
        End If


    End Sub
End Class
