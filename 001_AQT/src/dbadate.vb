' A dialog for picking a date, a time and an optional fraction, which turns them into a formatted
' value for a database column. The caller sets datatype, db, colprecision and indate before
' showing it. Load parses indate into the calendar and time picker, sets the check boxes from the
' column type and database kind, then formats once. Each handled control change reruns
' format_datetime, which rewrites txtdate. OK copies txtdate into dbadate_result and Exit clears
' it.
Option Strict Off
Option Explicit On

Friend Class dbadate
	Inherits System.Windows.Forms.Form
    Public datatype As String 'Data type as specified in table structure
    Public db As AQTDatabase 'Database object
    Public colprecision As Integer 'precision of date column
    Public indate As String 'Date sting to be formatted

    ''' <summary>
    ''' Builds date, time and timestamp parts from the calendar selection and time picker, then
    ''' writes the result to txtdate. Any error, such as non-numeric fraction text failing CInt, is
    ''' passed to err_msg_simple.
    ''' </summary>
    Public Sub format_datetime()

        On Error GoTo err

        Dim d As New Database.date_type
        Dim t As New Database.time_type
        Dim ts As New Database.timestamp_type
        Dim lfraction As Short
        Dim dfrac As Boolean

        d.yy = CShort(Me.mc.SelectionStart.Year)
        d.mm = CShort(Me.mc.SelectionStart.Month)
        d.dd = CShort(Me.mc.SelectionStart.Day)

        t.hh = CShort(Me.dtp.Value.Hour)
        t.nn = CShort(Me.dtp.Value.Minute)
        t.ss = CShort(Me.dtp.Value.Second)

        ts.yy = CShort(Me.mc.SelectionStart.Year)
        ts.mm = CShort(Me.mc.SelectionStart.Month)
        ts.dd = CShort(Me.mc.SelectionStart.Day)

        ' The time fields are copied into the timestamp only when the time box is checked.
        If chktime.CheckState = System.Windows.Forms.CheckState.Checked Then
            ts.hh = t.hh
            ts.nn = t.nn
            ts.ss = t.ss
        End If

        If chkfrac.CheckState = System.Windows.Forms.CheckState.Checked And txtfrac.Text <> "" Then
            ts.fraction = CInt(Strings.Left(Me.txtfrac.Text, 10))
            lfraction = CShort(Strings.Len(Me.txtfrac.Text))
        Else
            lfraction = 0
        End If

        lfraction = 0

        ' The fraction counts only when its box is checked and its text is non-empty.
        dfrac = (chkfrac.CheckState = System.Windows.Forms.CheckState.Checked And txtfrac.Text <> "")

        ' Only "s", "t" and "d" produce output; any other datatype leaves txtdate as it was.
        Select Case Strings.LCase(datatype)
            Case "s"
                txtdate.Text = ODBCCode.format_timestamp(ts, True, colprecision, lfraction, 0, db, dfrac)
            Case "t"
                txtdate.Text = ODBCCode.format_time(t, True, db)
            Case "d"
                txtdate.Text = ODBCCode.format_date(d, True, db)
        End Select

        ' The raw fraction text is appended after a dot, whatever the datatype.
        If dfrac Then txtdate.Text = txtdate.Text & "." & txtfrac.Text

        Exit Sub

err:
        Call err_msg_simple("format_datetime", Err.Description, "")
    End Sub

    Private Sub chkdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdate.CheckStateChanged
        format_datetime()
    End Sub


    Private Sub chkfrac_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkfrac.CheckStateChanged
        format_datetime()
    End Sub


    Private Sub chktime_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chktime.CheckStateChanged
        ' Unchecking time also unchecks fraction, which fires that box's handler and formats once
        ' more.
        If chktime.CheckState = System.Windows.Forms.CheckState.Unchecked Then chkfrac.CheckState = System.Windows.Forms.CheckState.Unchecked

        format_datetime()
    End Sub

    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        ' An empty result tells the caller the dialog was cancelled.
        dbadate_result = ""
        Me.Close()
    End Sub


    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        dbadate_result = Me.txtdate.Text
        Me.Close()
    End Sub


    Private Sub dbadate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo err

        Call initialise_form(Me)
        Dim dt As Date
        Dim ip As Short
        Dim pdt As Boolean

        With Me
            ' The default fraction stays only for timestamps longer than 19 characters that have
            ' no dot.
            .txtfrac.Text = "000000"

            Select Case Strings.LCase(datatype)
                Case "s"
                    ' For "yyyy-mm-dd hh:nn:ss.123456" (26 characters), the text after the last
                    ' dot, "123456", goes to txtfrac and indate is cut to its first 19 characters.
                    If Strings.Len(indate) > 19 Then
                        'extract fraction
                        ip = Strings.InStrRev(indate, ".")
                        If ip > 0 Then
                            .txtfrac.Text = Strings.Mid(indate, ip + 1)
                            indate = strLeft(indate, ip - 1)
                        End If
                    Else
                        .txtfrac.Text = ""
                    End If
                    ' With a "-" delimiter, the 11th character, which separates date from time,
                    ' becomes a space so IsDate can read the value.
                    If db.tsdelim = "-" And Strings.Len(indate) > 11 Then Mid(indate, 11, 1) = " "
            End Select

            If Strings.LCase(datatype) = "s" Or Strings.LCase(datatype) = "t" Then
                ' Dots become colons so a time written as "hh.nn.ss" parses.
                indate = Replace(indate, ".", ":")
            End If

            ' Text that does not parse falls back to the current moment.
            If IsDate(indate) Then
                dt = CDate(indate)
            Else
                dt = Now
            End If

            .mc.SetDate(dt)

            If Strings.LCase(datatype) = "t" Then
                On Error Resume Next 'incase time is invalid
                ' Today's date is put in front of the time text. If that fails, dt keeps the value
                ' set above and its time is used.
                dt = CDate(Now.ToString("yyyy-MM-dd ") & indate)
                .dtp.Value = Date.Parse(dt.ToLongTimeString)

                On Error GoTo err
            Else
                .dtp.Value = dt
            End If

            'Set temporary precision flag
            Select Case db.aqt_type
                ' pdt picks the fraction box's starting state for timestamps: never checked for
                ' "A", checked for "O" only when colprecision is over 19, and always checked
                ' otherwise.
                Case "A"
                    pdt = False
                Case "O"
                    pdt = (colprecision > 19)
                Case Else
                    pdt = True
            End Select

            Select Case Strings.LCase(datatype)
                ' Full type names are accepted here, but format_datetime formats only the
                ' one-letter codes.
                Case "s", "timestamp", "datetime"
                    .chkdate.Checked = True
                    .chktime.Checked = True
                    .chkfrac.Checked = pdt
                Case "t", "time"
                    .chkdate.Checked = False
                    .chktime.Checked = True
                    .chkfrac.CheckState = System.Windows.Forms.CheckState.Unchecked
                Case "d", "date"
                    .chkdate.Checked = True
                    .chktime.Checked = False
                    .chkfrac.CheckState = System.Windows.Forms.CheckState.Unchecked
            End Select
            ' Each panel is enabled to match its check box.
            Me.fpdate.Enabled = .chkdate.Checked
            Me.fptime.Enabled = .chktime.Checked
            Me.fpfrac.Enabled = .chkfrac.Checked
            ' Mono raises no CheckStateChanged when Checked is set in code, so the result is formatted here.
            format_datetime()
        End With
        Exit Sub
err:
        Call err_msg_simple("dbadate_Load", Err.Description, "")
    End Sub

    Private Sub txtfrac_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfrac.TextChanged
        format_datetime()
    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        format_datetime()
    End Sub

    Private Sub mc_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mc.DateChanged
        format_datetime()
    End Sub
End Class
