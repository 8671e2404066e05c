' Shows an evaluation notice form that keeps its OK button disabled until a timer countdown runs
' out, so the form cannot be dismissed early. The load handler sets the countdown from the shared
' trial-day count (regtdays) and picks warning text for that day count. Each timer tick lowers the
' countdown and updates the status bar until the button is enabled. Closing while the button is
' disabled is refused and restarts the wait. Loading a registration key that sets regtype to "R"
' or "X" ends the wait at the next tick.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class dbashare

    ''' <summary>
    ''' Counted in timer ticks, not seconds; the tick handler shows half of it as whole seconds.
    ''' </summary>
    Private countdown As Short
    Private regok As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub comcontact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcontact.Click
        Dim stype As String
        stype = "E"
        ' The contact, purchase and visit buttons differ only in the one-letter code they pass to
        ' go_home.
        go_home(stype)
    End Sub

    Private Sub comintro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comintro.Click
        Dim stype As Integer
        stype = 1
        show_help(stype)
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        dbalic.ShowDialog()
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Me.Close()
    End Sub

    Private Sub compayonline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compayonline.Click
        Dim stype As String
        stype = "P"
        go_home(stype)
    End Sub

    Private Sub comregkey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comregkey.Click
        dbareg.ShowDialog()
        ' A zero countdown makes the next tick show the active message and enable OK.
        If regtype = "R" Or regtype = "X" Then
            countdown = 0
        End If
    End Sub

    Private Sub comvisit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comvisit.Click
        Dim stype As String
        stype = "H"
        go_home(stype)
    End Sub

    Private Sub dbashare_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The button stays disabled until the countdown finishes, so that state marks a close
        ' attempt made too early.
        If Me.comok.Enabled = False Then
            e.Cancel = True
            ' Resets rather than extends the wait, so a close attempt always leaves 20 ticks, even
            ' if fewer or more were left.
            countdown = 20
        End If
    End Sub

    Private Sub dbashare_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Any failure here, such as a bad image file, is skipped and the rest of the setup still
        ' runs.
        On Error Resume Next
        initialise_form(Me)

        Dim str As String

        ' load format according to resolution
        If VB6.TwipsPerPixelX() = 12 Then
            str = (My.Application.Info.DirectoryPath & "\" & "evalv10_2.jpg")
        Else
            str = (My.Application.Info.DirectoryPath & "\" & "evalv10.jpg")
        End If
        If fileexists(str, True) Then
            pic.BackgroundImageLayout = ImageLayout.None
            pic.BackgroundImage = Image.FromFile(str)
            lblcap.Visible = False
        Else
            ' The caption label stands in for the picture when the image file is missing.
            lblcap.Visible = True
        End If


        Me.Label5.Text = "Please wait..."
        countdown = 22

        If regtdays > 30 Then
            ' Adds 0.4 tick per day beyond 30. For example, day 50 gives 22 + 8 = 30 ticks, and
            ' day 31 gives 22.4, which is stored in the Short as 22.
            countdown = 22 + ((regtdays - 30) * 0.4)
        End If

        ' The cap is reached from day 130 on, since 22 + 100 × 0.4 = 62.
        If countdown > 62 Then
            countdown = 62
        End If

        Me.comok.Enabled = False

        Me.lbleval.Text = "You may use this evaluation version of AQT for a maximum of 30 days. " & vbCrLf &
            "After that time you must purchase a license or remove AQT from your computer."
        Me.lbllic.Text = "Purchase a Standard or Extended license to activate those features of AQT. " & vbCrLf &
            "Click ""Purchase a License"" to go to our web page that describes the purchase procedure. " & vbCrLf &
            "On payment you will be emailed a registration key. " & vbCrLf &
            "Click ""Enter Registration Key"" and load the key to remove evaluation limitations. " & vbCrLf &
            "You will not receive any physical media or need to install additional software."
        Me.lbllimit.Text = "This evaluation version has the following limitations compared to the full version:" & vbCrLf &
            " - Query results are restricted to 50 rows" & vbCrLf &
            " - Queries cannot be saved" & vbCrLf &
            " - Connects to a maximum of two databases" & vbCrLf &
            " - Query results cannot be printed" & vbCrLf &
            " - Displays maximum of 1000 tables within a schema" & vbCrLf &
            " - Opens only one SQL + one Query Builder window" & vbCrLf &
            " - You get this msg when AQT starts or connects"

        If regtdays = 0 Then
            Me.lbldays.Text = ""
        Else
            ' A day count of 0 leaves this label blank.
            Me.lbldays.Text = "day " & CType(regtdays, String) & " of 30"
        End If

        Dim msg0, msg1, msg2, msg3, msg4 As String

        msg0 = "Your 30-day trial period has expired. You are using AQT illegally. "
        msg1 = "AQT will continue functioning, however at some stage it will cease working without warning. "
        msg2 = "Please purchase an AQT license"
        msg3 = msg2 & " or contact us so we can assist you with your evaluation. "
        msg4 = ". You are using AQT illegally."

        ' dont beat them up msg here cause its not their fault
        If regtdays > 90 Then
            Me.lblmsg.Text = "AQT has exceeded the trial period and has ceased working. " & msg3
            Me.lblmsg.Font = New Drawing.Font(lblmsg.Font, FontStyle.Strikeout + FontStyle.Italic)
            Me.lblmsg.ForeColor = Color.Red
            Me.lblmsg.BackColor = Color.White
            lblmsg.Font = New Drawing.Font(lblmsg.Font, FontStyle.Bold)

        Else

            If regtdays > 80 Then
                Me.lblmsg.Text = "AQT will soon cease working. " & msg3

            Else
                If regtdays > 30 Then
                    Me.lblmsg.Text = msg0 & msg1 & msg3

                End If

            End If

        End If


        ' The wait message and the warning never show together; Label5 appears only when no
        ' warning text is set.
        Me.lblmsg.Visible = (lblmsg.Text <> "")
        Me.Label5.Visible = (lblmsg.Text = "")

    End Sub

    Private Sub dbashare_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed


    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        Dim wholeseconds As Short
        If countdown > 0 Then
            countdown = countdown - 1
        End If

        ' Integer division by two, so a countdown of 21 shows 10 seconds, and 1 or 0 shows none
        ' and enables OK.
        wholeseconds = Int(countdown / 2)

        ' The status bar shows seconds while whole seconds remain. Otherwise it shows the active
        ' message and enables OK.
        If wholeseconds > 0 Then ' seconds only
            ToolStripStatusLabel1.Text = "AQT will be active in " & format_word("sec", wholeseconds, False)
        Else
            ToolStripStatusLabel1.Text = "AQT is now active"
            Me.Label5.Text = "And now it's time to try it out..."
            Me.comok.Enabled = True
        End If

    End Sub
End Class
