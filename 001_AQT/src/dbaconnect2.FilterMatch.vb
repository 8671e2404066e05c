' Decides whether a string passes a user filter text, where a leading "-" inverts the result and a
' leading "." requires the match at the start, ignoring case; an empty filter or any error counts
' as a pass. It also refreshes the status strip colour whenever its label text changes.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System.Web.Services.Protocols
Imports Xceed.Grid

Partial Friend Class dbaconnect2
	Inherits System.Windows.Forms.Form

    Private Function do_filter_one(ByVal instring As String, ByVal filter As String) As Boolean
        'return true if the input string passes the input filter
        Dim idx As Short
        Dim do_inverse_filter, do_leading_filter As Boolean
        Dim ret_val As Boolean

        Try
            If filter = "" Then
                do_filter_one = True
                Exit Function
            End If

            filter = filter.Trim()

            ' The "-" prefix is stripped before "." is checked, so "-.ab" means "does not start
            ' with ab".
            If filter.StartsWith("-") Then
                ' filter user wants to find places WITHOUT the following text
                do_inverse_filter = True
                filter = VB.Right(filter, Len(filter) - 1)
            Else
                do_inverse_filter = False
            End If

            If filter.StartsWith(".") Then
                ' filter user wants to find strings that start with the following text
                do_leading_filter = True
                filter = VB.Right(filter, Len(filter) - 1)
            Else
                do_leading_filter = False
            End If

            ret_val = True
            ' A filter that was only "-" or "." leaves nothing to match, so the result stays True
            ' even when inverted.
            If Len(filter) > 0 Then
                idx = InStr(1, instring, filter, VB.CompareMethod.Text)
                ' For example, ".ab" against "xab" gives idx 2, which fails the leading test.
                ret_val = (((idx = 1) And do_leading_filter) Or ((Not do_leading_filter) And (idx > 0)))
                If do_inverse_filter Then ret_val = Not ret_val
            End If

            do_filter_one = ret_val

        Catch ex As Exception
            do_filter_one = True
            Exit Function
        End Try

    End Function


    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        ModMenuToolBar.set_toolstrip_color(ToolStripStatusLabel1)
    End Sub


End Class
