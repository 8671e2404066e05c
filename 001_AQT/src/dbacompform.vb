' Lets the user pick another open dbadata MDI child form, listed by its toolbar button text. The
' shared dbacompform_f holds the current form on entry, is then cleared, and holds the chosen form
' only after OK with a selection, so callers set it before showing this dialog and read it after
' it closes.
Option Strict Off
Option Explicit On
Partial Friend Class dbacompform
	Inherits System.Windows.Forms.Form
    Dim form_array() As System.Windows.Forms.Form
    Public f As dbadata
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Close()
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        If lstform.SelectedIndex >= 0 Then
            dbacompform_f = CType(form_array(lstform.SelectedIndex), dbadata)
        End If
        Close()
    End Sub

    Private Sub dbacompform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim index As Short
        Dim my_form As System.Windows.Forms.Form
        initialise_form((Me))
        lstform.Items.Clear()
        index = 0
        For Each my_form In dbamdi.MdiChildren
            index = index + 1
        Next my_form
        ' Sized from the count of all MDI children, so every list index fits.
        ReDim Me.form_array(index)
        For Each my_form In dbamdi.MdiChildren
            If my_form.Name = "dbadata" Then
                If my_form.Handle.ToInt32 <> dbacompform_f.Handle.ToInt32 Then
                    Dim obj As System.Windows.Forms.ToolStripItem = dbamdi.GetButtonFromForm(my_form)
                    If obj Is Nothing = False Then
                        lstform.Items.Add((obj.Text))
                        ' The array slot matches the list position just added, which comok_Click
                        ' relies on.
                        Me.form_array(lstform.Items.Count - 1) = my_form
                    End If
                End If
            End If
        Next my_form
        ' Stays Nothing unless OK picks a form.
        dbacompform_f = Nothing
    End Sub

    Private Sub lstform_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstform.SelectedIndexChanged
        comok.Enabled = True
    End Sub
End Class
