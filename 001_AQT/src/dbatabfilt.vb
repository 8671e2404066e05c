' Edits the filter string held in dbatabfilt_value. Load splits that string into a negation
' checkbox, one of four mode options and the filter text. OK joins them back in the same order,
' and Cancel closes without changing the value.
Option Strict Off
Option Explicit On
Friend Class dbatabfilt
    Inherits System.Windows.Forms.Form
    Public dbatabfilt_title As String 'set by parent form

    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Dim mstrmode As String
        ' Plain mode or empty text adds no mode prefix, so the value is just the text, or a lone
        ' "-" if negated.
        If optmode0.Checked = True Or txtfilt.Text = "" Then
            mstrmode = ""

        ElseIf optmode1.Checked Then
            mstrmode = "."
        ElseIf optmode2.Checked Then
            mstrmode = "+"
        Else 'optmode3 checked
            mstrmode = "*"
        End If
        dbatabfilt_value = mstrmode & txtfilt.Text
        ' The "-" goes before the mode prefix, matching Load, which strips "-" first.
        If chknot.CheckState = System.Windows.Forms.CheckState.Checked Then
            dbatabfilt_value = "-" & dbatabfilt_value
        End If
        Me.Close()
    End Sub
    Private Sub dbatabfilt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        On Error GoTo eh
        Dim strfilt As String

        initialise_form(Me)
        ' Titles containing a space are shown in double quotes.
        If InStr(dbatabfilt_title, " ") > 0 Then
            dbatabfilt_title = """" & dbatabfilt_title & """"
        End If
        Label1.Text = "The display of " & dbatabfilt_title & " will be restricted to entries containing this text."
        strfilt = dbatabfilt_value
        'negative filter
        If Microsoft.VisualBasic.Left(strfilt, 1) = "-" Then
            chknot.Checked = True
            strfilt = Mid(strfilt, 2)
        End If
        'check first character
        Select Case Microsoft.VisualBasic.Left(strfilt, 1)
            Case "."
                optmode1.Checked = True
                strfilt = Mid(strfilt, 2)
            Case "+"
                optmode2.Checked = True
                strfilt = Mid(strfilt, 2)
            Case "*"
                optmode3.Checked = True
                strfilt = Mid(strfilt, 2)
            Case Else
                optmode0.Checked = True
        End Select
        txtfilt.Text = strfilt
        Exit Sub
eh:
        err_msg_simple("Form_Load", Err.Description, "")
    End Sub
End Class
