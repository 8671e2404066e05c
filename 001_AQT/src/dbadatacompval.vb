''' <summary>
''' A form that shows two text values side by side and reports the first position where they differ.
''' Values must be put in the unival boxes by setvars before the form is activated, because
''' Activated runs compare_gridvals on whatever text the boxes hold. setvars can load a value from a
''' file, and it swaps x'00' for x'01' and records this in haschar0. compare_gridvals passes
''' compare_case to compare_vals, highlights the differing character in each box, and writes both
''' lengths and the result to statmsg. Closing the form clears both boxes and saves the window
''' position.
''' </summary>
Friend Class dbadatacompval
	Inherits System.Windows.Forms.Form
	Public compare_case As Boolean
	Public haschar0 As Boolean

	Public Sub compare_gridvals()
        Dim rtn As Integer
        Dim msg As String
        Dim oneval As String
        Dim twoval As String
        oneval = unival(0).Text
        twoval = unival(1).Text
        rtn = compare_vals(oneval, twoval, compare_case)
        If rtn = 0 Then
            msg = "Values are the same"
        Else
            ' rtn is a 1-based position, and 0 means no difference. If rtn lies past the end of
            ' the shorter value, Mid returns an empty string for that side.
            msg = "First byte where the values are different is: " & CStr(rtn) & " (value1 has '" & Mid(oneval, rtn, 1) & "' value2 has '" & Mid(twoval, rtn, 1) & "')"
            ' The length checks keep the selection inside each box's text. TextBox positions are
            ' 0-based, so an rtn of 3 selects the third character.
            If rtn <= Len(oneval) Then
                unival(0).SelectionStart = rtn - 1
                unival(0).SelectionLength = 1
            End If
            If rtn <= Len(twoval) Then
                unival(1).SelectionStart = rtn - 1
                unival(1).SelectionLength = 1
            End If
        End If
        statmsg.Items(0).Text = "Value1=" & format_word("byte", Len(oneval), False) & ", value2=" & format_word("byte", Len(twoval), False) & ". " & msg
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Close()
    End Sub

    Private Sub dbadatacompval_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        compare_gridvals()
        ' The note appears only while msgflag(8) is true. Clearing the flag stops the note from
        ' repeating on later activations.
        If haschar0 Then
            If msgflag(8) Then
                msgflag(8) = False
                MsgBox("Note: in order to display your data, x'00' values have been replaced with x'01'")
            End If
        End If
    End Sub

    Private Sub dbadatacompval_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        initialise_form(Me)
        window_setpos_simple(Me, 3, 27, "CompareValue", False, False, 0, 0, 0, 0, False)
    End Sub

    Private Sub dbadatacompval_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Any error in the layout steps is ignored, so the remaining assignments still run.
        On Error Resume Next
        Dim wid As Integer
        Dim hite As Integer
        ' Each box gets half the form width less 20, and only if the result exceeds 200. For
        ' example, a width of 600 gives 280-wide boxes, with the second placed 10 to the right of
        ' the first.
        wid = Me.Width / 2 - 20
        If wid > 200 Then
            unival(0).Width = wid
            unival(1).Width = wid
            unival(1).Left = unival(0).Left + wid + 10
            comok.Left = (Me.Width - comok.Width) / 2
        End If
        hite = Me.Height - comok.Height - 80
        If hite > 200 Then
            unival(0).Height = hite
            unival(1).Height = hite
            comok.Top = unival(0).Top + hite + 10
        End If
    End Sub

    Private Sub dbadatacompval_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Emptying the boxes on close drops the values held by the form.
        unival(0).Text = ""
        unival(1).Text = ""
        window_savepos_simple(Me, 3, 27, False, 0, 0)
    End Sub

    Private Sub unival_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles unival.Click
        Dim index As Short = unival.GetIndex(eventSender)
        ' The caret position is shown 1-based, matching the position in the compare message.
        statmsg.Items(1).Text = "Pos=" & (unival(index).SelectionStart + 1)
    End Sub

    Private Sub unival_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles unival.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim index As Short = unival.GetIndex(eventSender)
        statmsg.Items(1).Text = "Pos=" & (unival(index).SelectionStart + 1)
    End Sub

    Public Sub setvars(ByVal val1 As String, ByVal val2 As String)
        If isaqtfile(val1) Then
            val1 = read_file(get_aqtfile(val1), 0, False, True, False, True, True, "")
        End If
        If isaqtfile(val2) Then
            val2 = read_file(get_aqtfile(val2), 0, False, True, False, True, True, "")
        End If
        ' If either value contains x'00', both values are rewritten, so the comparison runs on the
        ' replaced text. haschar0 is only ever set here, never cleared.
        If InStr(val1, Chr(&H0)) > 0 Or InStr(val2, Chr(&H0)) > 0 Then
            haschar0 = True
            val2 = Replace(val2, Chr(&H0), Chr(&H1))
            val1 = Replace(val1, Chr(&H0), Chr(&H1))
        End If
        unival(0).Text = val1
        unival(1).Text = val2
    End Sub
End Class
