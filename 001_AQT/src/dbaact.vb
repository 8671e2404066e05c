' Runs the dialog that activates or deactivates the AQT license for the key and name the caller
' puts in the public fields before showing it. Online, btnAct_Click fills datain and starts a
' background thread that runs DoActivation; Timer1 polls that thread and, once it ends and was not
' cancelled, calls ActResponse on the form's thread to read dataout. The paste path builds dataout
' locally from the pasted key and sends it through the same ActivationResponse check. The email
' path copies the request fields to the clipboard. The steps share dataout, activation_msg,
' cancelled and activated_ok.
Imports System.Threading

Public Class dbaact
    ''' <summary>
    ''' Inputs the caller sets before the form loads: registered name, license key, do_activate
    ''' (True to activate, False to deactivate) and key type, all passed on to the activation
    ''' routines.
    ''' </summary>
    Public actregname As String
    Public actregkey As String
    Public actcode As String
    Public do_activate As Boolean
    Public keytype As String
    Private aqtserv As New aqtservice.aqtserv
    Private datain As New aqtservice.actin
    ''' <summary>
    ''' Result of the last attempt; Nothing means the server gave no answer, and ActResponse reports
    ''' that case as a contact failure.
    ''' </summary>
    Private dataout As aqtservice.actout
    Private objThreadQuery As Thread
    ''' <summary>
    ''' Set by btncan_Click so that Timer1_Tick stops waiting for the aborted thread and never calls
    ''' ActResponse for it.
    ''' </summary>
    Private cancelled As Boolean

    ''' <summary>
    ''' true if activation has been successful
    ''' </summary>
    ''' <remarks></remarks>
    Private activated_ok As Boolean
    ''' <summary>
    ''' Error text that DoActivation leaves for ActResponse when the worker thread fails.
    ''' </summary>
    Private activation_msg As String

    Private Sub dbaact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        set_backcolor(Me)
        activated_ok = False
        rb1.Checked = True

        set_panel_collap(True)
        objThreadQuery = Nothing
        set_run_buttons(False)
        activation_msg = ""

        btnAct.Enabled = True
        ' For example, do_activate True gives "Activate AQT License" and False gives "Deactivate
        ' AQT License".
        Me.Text = IIf(do_activate, "A", "Dea") & "ctivate AQT License"
        dataout = Nothing

        ' The form is shown before get_data so that the Focus call on txtuname lands on a visible
        ' control.
        Me.Show()
        get_data()
        set_buttons()

    End Sub
    Sub get_data()
        ' Only the first 13 characters of the key are shown, followed by "...".
        txtlic.Text = Mid(actregkey, 1, 13) & "..."
        ' hostname is filled only once; btnemail_Click later puts it in the Machine line of the
        ' request.
        If hostname = "" Then hostname = get_host_name()
        txtlicname.Text = actregname
        txtact.Text = ""

        txtuname.Focus()
        Dim s As String = ""
        ' getchars fills s from the key; its 4th character and s together choose the key type
        ' label.
        getchars(actregkey, , s)
        Me.lblkeytype.Text = get_key_name(Mid(s, 4, 1), s)


        statmsg.Text = ""
    End Sub


    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

#Region "Paste"
    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try
            Dim s As String = clipboard_get().Trim()
            ' The length check runs before spaces are removed; after cleaning, the key must be 200
            ' characters or fewer and on one line.
            If Len(s) < 20 Then GoTo MsgIt
            Dim max_length As Int16 = 200
            s = clean_text(s, max_length)
            s = Replace(s, Chr(160), "")          'non-breaking space
            s = Replace(s, " ", "")
            If Len(s) > 200 Or InStr(s, vbCrLf) > 0 Then GoTo MsgIt
            ' The key must have dashes at positions 5 and 10, as in "ABCD-EFGH-IJKL...".
            If Mid(s, 5, 1) <> "-" Or Mid(s, 10, 1) <> "-" Then GoTo MsgIt

            txtact.Text = s

            ' The user key is filled only when datain does not hold one yet.
            If datain.userkey = "" Then datain.userkey = reg_get_user_uniqueid()

            dataout = New aqtservice.actout
            ' The pasted key is wrapped as a successful server reply, so it passes through the
            ' same ActivationResponse check as an online answer.
            dataout.activated_ok = True
            dataout.activation_key = s
            dataout.response_comments = ""


            datain.regname = actregname
            datain.regkey = actregkey
            Dim msg As String = ActivationResponse(do_activate, datain, dataout, keytype, True)
            ' The outcome comes from dataout.activated_ok as read after ActivationResponse, the
            ' same way ActResponse reads it.
            If dataout.activated_ok Then
                activated_ok = True
                btnAct.Enabled = False
                If do_activate Then DeactRequiredMsg()
            Else
                MsgBox(msg, MsgBoxStyle.Exclamation)
                If dbug Then mod_trace("Activation failed", dataout.response_text, dataout.error_text)
            End If
        Catch ex As Exception
            'ignore
        End Try
        ' Keeps a valid paste from falling into the MsgIt block below.
        Exit Sub
MsgIt:
        ' Builds "not an activation key" or "not a deactivation key".
        Dim s1 As String = "n "
        If Not Me.do_activate Then s1 = " de"
        MsgBox("The text you are pasting is not a" & s1 & "activation key")
    End Sub
#End Region
    Private Sub btnAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct.Click

        Try
            If txtuname.Text.Trim = "" Then
                MsgBox("Enter Your Name")
                txtuname.Focus()
                Exit Sub
            End If
            datain.comments = txtcomments.Text
            datain.username = txtuname.Text

            ' Resets the flag left by an earlier cancel so that Timer1_Tick will deliver this
            ' run's result.
            cancelled = False

            ' Cleared before the run so that the result read later comes from this attempt.
            dataout = Nothing

            statmsg.Text = "Contacting the Activation Server ...."
            ' Lets the status text paint before the worker thread starts.
            DoEvents()
            pg.Value = 1
            Timer1.Start()
            set_run_buttons(True)

            ' Returns at once; the result arrives later through Timer1_Tick and ActResponse.
            DoActivationRunThread()
            Exit Sub

        Catch ex1 As Net.WebException
            MsgBox("Unable to contact the Activation Server. " & ex1.Message & vbCrLf & "Please try later or use '" & Me.rb2.Text & "'", MsgBoxStyle.Exclamation)

        Catch ex As Exception
            err_msg_simple("Do_Activation", ex.Message)
        End Try
    End Sub

    Private Sub DoActivationRunThread()
        Try
            objThreadQuery = New Thread(AddressOf DoActivation)
            ' A background thread does not keep the process alive if the form closes during the
            ' call.
            objThreadQuery.IsBackground = True
            objThreadQuery.Start()
            Exit Sub

        Catch ex As Exception
            err_msg_simple("DoActivationRunThread", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and touches no controls; it only stores activation_msg and dataout
    ''' for ActResponse to read.
    ''' </summary>
    Public Sub DoActivation()
        Try
            activation_msg = Activation(Me.do_activate, actregname, actregkey, keytype, datain.username, datain.comments, aqtserv, datain, dataout)
        Catch ex As Exception
            ' Any failure is reported the same way as an unreachable server: dataout is set to
            ' Nothing and the message is kept.
            activation_msg = ex.Message
            dataout = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Called from Timer1_Tick on the form's thread once the worker ends. It restores the buttons,
    ''' reports the outcome, then shows any extra note the server sent back.
    ''' </summary>
    Public Sub ActResponse()
        Dim s As String
        Dim msg As String
        Dim comments As String
        Try
            If do_activate Then s = "A" Else s = "Dea"
            ' set_buttons must follow set_run_buttons, because set_run_buttons(False) re-enables
            ' btnAct and set_buttons then disables it again if activation already succeeded.
            set_run_buttons(False)
            set_buttons()
            If dataout Is Nothing Then
                msg = "Activation Server could not be contacted. " & activation_msg & vbCrLf & " Please try later or click on '" & rb2.Text & "'"
                MsgBox(msg, MsgBoxStyle.Exclamation)
            Else
                msg = ActivationResponse(do_activate, datain, dataout, keytype, True)
                If dataout.activated_ok Then
                    activated_ok = True
                    btnAct.Enabled = False
                    If do_activate Then DeactRequiredMsg()
                Else
                    MsgBox(msg, MsgBoxStyle.Exclamation)
                    If dbug Then mod_trace("Activation failed", dataout.response_text, dataout.error_text)
                End If
            End If
            statmsg.Text = msg
            If dataout.response_comments <> "" Then
                comments = replace_adm_strings(dataout.response_comments)
                MsgBox("Note: " & s & "ctivation returned the following message: " & vbCrLf & vbCrLf & comments, MsgBoxStyle.Information)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ActResponse, except that it builds the failure text itself and calls
    ''' check_activation_code or check_deactivation instead of ActivationResponse.
    ''' </summary>
    Public Sub ActResponse_old()
        Dim s As String
        Dim msg As String
        Dim comments As String
        Try
            If do_activate Then s = "A" Else s = "Dea"
            set_run_buttons(False)
            set_buttons()
            If dataout Is Nothing Then
                msg = "Activation Server could not be contacted. " & activation_msg & vbCrLf & " Please try later or click on '" & rb2.Text & "'"
                MsgBox(msg, MsgBoxStyle.Exclamation)
            Else
                If dataout.activated_ok Then
                    activated_ok = True
                    btnAct.Enabled = False
                    If do_activate Then
                        msg = check_activation_code(dataout.activation_key, keytype)
                    Else
                        msg = check_deactivation(dataout.activation_key, keytype)
                    End If
                Else
                    msg = s & "ctivation failed for reason: " & dataout.response_text & vbCrLf & "Please try later or click on '" & rb2.Text & "'"
                    MsgBox(msg, MsgBoxStyle.Exclamation)
                    If dbug Then mod_trace("Activation failed", dataout.response_text, dataout.error_text)
                End If
            End If
            statmsg.Text = msg
            If dataout.response_comments <> "" Then
                comments = replace_adm_strings(dataout.response_comments)
                MsgBox("Note: " & s & "ctivation returned the following message: " & vbCrLf & vbCrLf & comments, MsgBoxStyle.Information)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function check_activation_code(ByVal s As String, ByVal keytype As String) As String
        Return ""
    End Function

    Public Function check_deactivation(ByVal s As String, ByVal keytype As String) As String
        Dim msg As String = ""
        Dim style As MsgBoxStyle = MsgBoxStyle.Exclamation
        Try
        Catch ex As Exception
            msg = "check_deactivation_code failed with " & ex.Message
        End Try
        If msg <> "" Then MsgBox(msg, style)
        Return msg
    End Function

    Private Sub btnemail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnemail.Click
        Dim s As String
        Dim de As String
        Try
            If txtuname.Text.Trim = "" Then
                MsgBox("Enter Your Name")
                txtuname.Focus()
                Exit Sub
            End If
            ' de is empty when activating, so the subject reads "Request for Activation Code" or
            ' "Request for DeActivation Code".
            If do_activate Then de = "" Else de = "De"
            ' The block begins with To and Subject lines, then the identifying fields, so the user
            ' can paste it as the whole message.
            s = "To: activate@zalvitra.co.nz" & vbCrLf
            s = s & "Subject: Request for " & de & "Activation Code" & vbCrLf
            s = s & "Name: " & actregname & vbCrLf
            s = s & "Key: " & actregkey & vbCrLf
            s = s & "UserCode: " & reg_get_user_uniqueid() & vbCrLf
            s = s & "WinUser: " & realuser & vbCrLf
            s = s & "Machine: " & hostname & vbCrLf
            s = s & "User: " & txtuname.Text & vbCrLf
            s = s & "Comments: " & txtcomments.Text & vbCrLf
            s = s & "AQTVer: " & AQT_Version()
            Clipboard.Clear()
            clipboard_copy(s)
            flash_caption(btnemail)
        Catch ex As Exception
            MsgBox("Unable to copy data " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets every caption from do_activate; for example, "A" becomes "Activation Key" and "Activate
    ''' Online (recommended)", and "Dea" becomes "Deactivation Key" and "Deactivate by Email".
    ''' </summary>
    Public Sub set_buttons()
        Dim s As String
        If do_activate Then
            Label4.Text = "In order to use AQT you need to Activate your license. AQT will remain in Evaluation Mode until this is done. Enter the information below then click on Activate."
            s = "A"
        Else
            Label4.Text = "Before you can cease using AQT on this computer you must Deactivate your license. This will allow your license to be used on another machine."
            s = "Dea"
        End If
        s &= "ctivat"
        ' After a successful activation or deactivation, the three ways of sending a request are
        ' disabled.
        btnAct.Enabled = Not activated_ok
        btnPaste.Enabled = Not activated_ok
        btnemail.Enabled = Not activated_ok
        btnPaste.Visible = True
        Label2.Text = s & "ion Key"
        s &= "e"
        btnAct.Text = s
        rb1.Text = s & " Online (recommended)"
        rb2.Text = s & " by Email"
        rb3.Text = s & " by Web Page"
    End Sub

    ''' <summary>
    ''' While a request runs, only the cancel button is enabled and close and btnAct are locked;
    ''' callers run set_buttons afterwards to restore the state that depends on the result.
    ''' </summary>
    Public Sub set_run_buttons(ByVal running As Boolean)
        btncan.Enabled = running
        btnclose.Enabled = Not running
        btnAct.Enabled = Not running
        pg.Visible = running
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' pg's Value wraps back to Minimum before the increment, so it never goes past Maximum
            ' while waiting.
            If pg.Value = pg.Maximum Then pg.Value = pg.Minimum
            pg.Value = pg.Value + 1
            ' The result is read only when the worker has finished; a cancelled run is never read.
            If objThreadQuery IsNot Nothing And Not cancelled Then
                If Not objThreadQuery.IsAlive Then
                    Timer1.Stop()
                    ActResponse()
                End If
            End If
        Catch ex As Exception
            statmsg.Text = "Processing error. Please try later."
            If dbug Then mod_trace("Timer1_Tick", ex.Message)
        End Try
    End Sub

    Private Sub btncan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncan.Click
        Try
            If objThreadQuery IsNot Nothing Then
                objThreadQuery.Abort()
                ' cancelled is set along with the abort so that a tick already queued cannot call
                ' ActResponse.
                cancelled = True
                statmsg.Text = "Request cancelled"
                Timer1.Stop()
                set_run_buttons(False)
                set_buttons()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged
        set_panel_collap(True)
    End Sub

    Private Sub rb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb2.CheckedChanged
        set_panel_collap(False)
        Panel1.Visible = False
        Label5.Visible = True
        act_msg(True)
    End Sub

    ''' <summary>
    ''' Shows one panel of sc1 and collapses the other, then sizes the form to fit; for example,
    ''' with sc1.Top at 100 the form is 236 high for the online panel and 340 high for the other
    ''' one.
    ''' </summary>
    Public Sub set_panel_collap(ByVal pane1lvis As Boolean)
        sc1.Panel1Collapsed = Not pane1lvis
        sc1.Panel2Collapsed = pane1lvis
        If pane1lvis Then
            sc1.Height = 76
        Else
            sc1.Height = 180
        End If
        Me.Height = sc1.Top + sc1.Height + 60
    End Sub

    Private Sub btnclose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose2.Click
        Me.Close()
    End Sub

    Private Sub bnthelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnthelp.Click
        Dim ctx As Int32 = 1534
        show_help(ctx)
    End Sub

    Private Sub rb3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb3.CheckedChanged
        set_panel_collap(False)
        Panel1.Visible = True
        Label5.Visible = False
        act_msg(False)
    End Sub

    ''' <summary>
    ''' The email choice fills Label5 with steps; the web page choice switches Label8's wording
    ''' between " act" and " deact". That swap gives the same text if run twice, because " deact"
    ''' does not contain " act".
    ''' </summary>
    Private Sub act_msg(ByVal act_by_email As Boolean)
        Dim s As String
        Try
            pnlurl.Visible = Not act_by_email
            If do_activate Then s = "A" Else s = "Dea"
            If act_by_email Then
                Label5.Text = "If you are unable to " & s & "ctivate online, you can " & s.ToLower() & "ctivate your license by email." & vbCrLf & _
                    "a) Click on 'Copy Fields' then paste this into an email to activate@zalvitra.co.nz" & vbCrLf & _
                    "b) Once you receive our reply, copy the " & s & "ctivation Key then click on Paste"
            Else
                If do_activate Then
                    Label8.Text = Replace(Label8.Text, " deact", " act")
                Else
                    Label8.Text = Replace(Label8.Text, " act", " deact")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnurl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnurl.Click
        Dim s As String
        Try
            s = lblurl.Text
            clipboard_copy(s)
            flash_caption(btnurl)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblurl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblurl.Click
        go_home("A")
    End Sub

    Private Sub lblurl_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblurl.MouseEnter
        ' Highlights the link label while the pointer is over it; MouseLeave clears it.
        lblurl.BackColor = Color.Yellow
    End Sub

    Private Sub lblurl_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblurl.MouseLeave
        lblurl.BackColor = Color.Transparent
    End Sub

    Private Sub DeactRequiredMsg()
        ' After a successful activation this reminder is shown unless IsIBMLic returns True.
        If Not IsIBMLic() Then
            Dim s As String = "Your license has been activated on this machine." & vbCrLf & vbCrLf & _
                "Please note that when you no longer need AQT on this machine you MUST deactivate the license. This will free the license for use on another machine." & vbCrLf & vbCrLf & _
                "This must be done prior to deinstalling AQT or re-imaging the machine. Failure to do so may mean that the license cannot be used elsewhere. "
            MsgBox(s, MsgBoxStyle.Information)
        End If
    End Sub
End Class
