''' <summary>
''' Checks with a remote service whether a newer release of the application exists and reports the
''' outcome on this form. Loading the form starts a looping progress bar and a timer, then launches
''' checkver on a background thread. That thread builds the request, applies any configured proxy,
''' and stores either the reply in dataout or an error text in vercheckmsg. Timer1_Tick polls the
''' thread and, once it has ended, reads those shared fields, compares versions with check_version
''' and shows the result. EndCheck closes both the finished and the cancelled path.
''' </summary>
Public Class dbaver
    Private aqtserv As New aqtservice.aqtserv
    Private objThreadQuery As System.Threading.Thread
    Private dataout As aqtservice.versionout
    Private vercheckmsg As String

    Private Sub dbaver_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initialise_form(Me)
            set_backcolor(Me, Nothing)

            pg.Style = ProgressBarStyle.Blocks
            vercheckmsg = ""
            btnok.Enabled = False
            btncan.Enabled = True

            txtver.Text = "AQT v" & My.Application.Info.Version.Major & "." _
            & My.Application.Info.Version.Minor & "." _
            & My.Application.Info.Version.Build

            txtcurr.Text = ""
            lblmsg.Text = "AQT is checking to see if a newer version is available" _
            & " - please wait"

            ' The bar only shows activity: Timer1_Tick counts it up to 200 and wraps it back to
            ' the minimum until the check ends.
            pg.Maximum = 200
            pg.Visible = True
            Me.Show()
            ' The timer may tick before the thread exists, because Timer1_Tick does nothing while
            ' objThreadQuery is Nothing.
            Timer1.Start()


            CheckVerRunThread()


        Catch wex As Net.WebException
            lblmsg.Text = "Unable to contact the Zalvitra website. Please try later."
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the running version is the same as or newer than latest_version, comparing
    ''' major, then minor, then build, and stopping at the first part that differs. For example,
    ''' running 3.2.5 against "3.2.7" has equal major and minor parts, then 7 &gt; 5, so it returns
    ''' False. Against "2.9.9" it returns True at the major part.
    ''' </summary>
    Function check_version(ByVal latest_version As String) As Boolean
        Dim vercoll_bits As Collection = splitup_line_coll(latest_version, ".", True, False, False, "", False, False, False, False)

        ' A version string with fewer than three dot-separated parts returns False, which
        ' Timer1_Tick reports the same way as a newer release.
        If vercoll_bits.Count < 3 Then
            Return False
        End If

        Dim ver_build, ver_minor, ver_major As Integer
        ' Val turns a non-numeric part into 0, so that part compares as lower than any positive
        ' local part.
        ver_major = Val(vercoll_bits(1))
        ver_minor = Val(vercoll_bits(2))
        ver_build = Val(vercoll_bits(3))

        If ver_major > My.Application.Info.Version.Major Then
            Return False
        ElseIf ver_major < My.Application.Info.Version.Major Then
            Return True
        End If

        If ver_minor > My.Application.Info.Version.Minor Then
            Return False
        ElseIf ver_minor < My.Application.Info.Version.Minor Then
            Return True
        End If

        If ver_build > My.Application.Info.Version.Build Then
            Return False
        ElseIf ver_build < My.Application.Info.Version.Build Then
            Return True
        End If

        Return True
    End Function
    Private Sub lbldown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldown.Click
        go_home("D")
    End Sub

    Private Sub lbldown_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldown.MouseEnter
    End Sub

    Private Sub lbldown_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldown.MouseHover
        LabeLHover(lbldown, True)
    End Sub

    Private Sub lbldown_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldown.MouseLeave
        LabeLHover(lbldown, False)
    End Sub
    Public Sub LabeLHover(ByVal l As Label, ByVal is_hovering As Boolean)
        Try
            l.BackColor = IIf(is_hovering, Color.LightSkyBlue, Me.BackColor)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnok.Click
        Me.Close()
    End Sub

    Sub ProcessResponse(ByVal sender As Object, ByVal completed As aqtservice.checkCurrentVersionCompletedEventArgs)

    End Sub

    Private Sub btncan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncan.Click
        Try
            ' Aborting the worker and then calling EndCheck stops the timer, so Timer1_Tick never
            ' reads the results of a cancelled request.
            If Not objThreadQuery Is Nothing Then
                objThreadQuery.Abort()
                lblmsg.Text = "Request cancelled"
                EndCheck()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shared ending for success, failure and cancel: it stops polling, hides the progress bar and
    ''' leaves only OK enabled to close the form.
    ''' </summary>
    Sub EndCheck()
        Timer1.Stop()
        pg.Visible = False
        btncan.Enabled = False
        btnok.Enabled = True
    End Sub

    Private Sub lblnew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblnew.MouseEnter
        LabeLHover(lblnew, True)
    End Sub

    Private Sub lblnew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblnew.MouseLeave
        LabeLHover(lblnew, False)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Wraps before incrementing so the value never passes pg.Maximum.
            If pg.Value = pg.Maximum Then pg.Value = pg.Minimum
            pg.Value += 1
            If Not objThreadQuery Is Nothing Then
                ' Results are read only after the worker thread has ended, because checkver writes
                ' dataout and vercheckmsg from that thread.
                If Not objThreadQuery.IsAlive Then
                    pg.Visible = False
                    ' dataout stays Nothing when the service call threw, and vercheckmsg then
                    ' holds the exception message set in checkver.
                    If dataout Is Nothing Then
                        lblmsg.Text = "Unable to contact the Zalvitra website. " & vercheckmsg & vbCrLf & _
                        "Please try later."
                    Else
                        ' A reply counts as valid only with an empty response_text and a non-empty
                        ' currentversion. Any other reply is treated as a processing error, and
                        ' its response_text is traced when dbug is set.
                        If dataout.response_text = "" And Not dataout.currentversion = "" Then
                            txtcurr.Text = "AQT v" & dataout.currentversion
                            If check_version(dataout.currentversion) Then
                                lblmsg.Text = "Your version of AQT is up to date"
                            Else
                                lblmsg.Text = "A newer version of AQT is available. Click on What's New to see what is new in this release, or Download to go our Download page."
                                lbldown.Visible = True
                                lblnew.Visible = True

                            End If

                        Else
                            lblmsg.Text = "Processing error. Please try later."
                            If dbug Then mod_trace("VersionCheck", dataout.response_text, "", "", "", "", "", "", "")
                        End If

                    End If
                    EndCheck()
                End If
            End If

        Catch ex As Exception
            ' Any failure while showing the result still runs EndCheck, so the timer does not keep
            ' firing.
            lblmsg.Text = "Processing error. Please try later."
            If dbug Then mod_trace("Timer1_Tick", ex.Message, "", "", "", "", "", "", "")
            EndCheck()
        End Try
    End Sub
    Private Sub CheckVerRunThread()
        Try

            objThreadQuery = New System.Threading.Thread(AddressOf checkver)
            objThreadQuery.IsBackground = True

            objThreadQuery.Start()

        Catch ex As Exception
            err_msg_simple("CheckVerRunThread", Err.Description, "")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the background thread started by CheckVerRunThread. It never touches controls and
    ''' passes everything back through dataout and vercheckmsg.
    ''' </summary>
    Sub checkver()
        Try
            Dim vin As New aqtservice.versionin
            vercheckmsg = ""
            vin.userkey = reg_get_user_uniqueid()
            vin.regname = regname
            vin.regkey = reghash
            vin.machinename = get_host_name()
            vin.aqtversion = AQT_Version()
            ' This timeout applies to the blocking checkCurrentVersion call below.
            aqtserv.Timeout = 20000
            ' Cleared first so that a stale reply cannot be mistaken for the result of this call.
            dataout = Nothing

            If Not opt.activation_proxy.value = "" Then
                Dim wProxy As New System.Net.WebProxy(opt.activation_proxy.value, False)

                If Not opt.activation_proxy_credentials.value = "" Then

                    Dim proxy_user, proxy_password, proxy_domain As String
                    proxy_user = ""
                    proxy_password = ""
                    proxy_domain = ""

                    ' Credentials are read as user;password;domain. Any part that is not present
                    ' stays an empty string.
                    Dim vercoll As Collection = splitup_line_coll(opt.activation_proxy_credentials.value, _
                    ";", True, False, False, "", False, False, False, False)

                    If vercoll.Count > 0 Then
                        proxy_user = vercoll(1)
                    End If

                    If vercoll.Count > 1 Then
                        proxy_password = vercoll(2)
                        ' A password that starts with *, @, $ or # is passed to do_dec first. Any
                        ' other password is used as written.
                        If Strings.Left(proxy_password, 1) = "*" Or _
                        Strings.Left(proxy_password, 1) = "@" Or _
                        Strings.Left(proxy_password, 1) = "$" Or _
                        Strings.Left(proxy_password, 1) = "#" Then
                            proxy_password = do_dec(vercoll(2))
                        End If
                    End If

                    If vercoll.Count > 2 Then
                        proxy_domain = vercoll(3)
                    End If

                    wProxy.Credentials = New System.Net.NetworkCredential(proxy_user, proxy_password, proxy_domain)

                End If

                ' A proxy is set only when activation_proxy has a value. Otherwise the client
                ' keeps its default proxy settings.
                aqtserv.Proxy = wProxy
            End If
            dataout = aqtserv.checkCurrentVersion(vin)

        Catch ex As Exception
            dataout = Nothing
            vercheckmsg = ex.Message
        End Try

    End Sub

    Private Sub lblnew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblnew.Click
        go_home("W")
    End Sub
End Class
