Imports System.Net.Sockets

Partial Friend Class dbamdi
    Inherits System.Windows.Forms.Form

#Region " = TOOL ="
    'PURPOSE Perform other tasks 
    Public Sub ContactLicenseServer()
        Const mod_name As String = "ContactServer"
        Dim use_this_code As Short = 2
        Dim server_ans_coll As Collection
        Dim license_server As String
        Dim opt_response As String
        Dim ans_code, msg As String
        Dim tcp_client As TcpClient = Nothing
        Try
            license_server = opt.LicenseServer.value
            opt_response = opt.LicenseEnforcement.value
            If opt_response = "" Then opt_response = "YY"
            If dbug Then mod_trace(mod_name, license_server, "", "", "", "", "", "", "")
        Catch ex As Exception
            opt_response = "EE"
        End Try
        Dim send_data() As Byte
        Dim stream As NetworkStream
        Dim str, k_str As String
        Dim server_response As String
        Dim line_no As Short
        Try
            Dim sAddress As String = ""
            Dim nPort As String = ""
            split_two(opt.LicenseServer.value, ":", sAddress, nPort, True)

            If sAddress = "" Or nPort = "" Then
                If dbug Then mod_trace(mod_name, "Invalid address or port", "", "", "", "", "", "", "")
                GoTo show_result
            End If

            tcp_client = New TcpClient
            tcp_client.Connect(sAddress, CInt(nPort))
            stream = tcp_client.GetStream()

            If stream.CanWrite Then
                str = "Evaluation"
                If regtype = "R" Then str = "Standard"
                If regtype = "X" Then str = "Extended"
                k_str = get_host_name() & ";" & regname & ";" & reghash & ";" & AQT_version() & ";" _
                    & str & ";" & realuser & ";"
                send_data = System.Text.Encoding.ASCII.GetBytes(k_str)
                stream.Write(send_data, 0, send_data.Length)
                If dbug Then mod_trace(mod_name, "Message sent successfully", "", "", "", "", "", "", "")
            Else
                If dbug Then mod_trace(mod_name, "Cannot write to the network", "", "", "", "", "", "", "")
                GoTo show_result
            End If
            If opt_response <> "YY" Then
                If stream.CanRead Then
                    Dim readbuffer(tcp_client.ReceiveBufferSize) As Byte
                    stream.Read(readbuffer, 0, tcp_client.ReceiveBufferSize)
                    server_response = System.Text.Encoding.ASCII.GetString(readbuffer)
                    server_response = text_before(server_response, Chr(0))
                    server_ans_coll = splitup_line_coll(server_response, ";", True, False, False, "", False, False, False, False)
                    line_no = 0
                    For Each ktyp_str As String In server_ans_coll
                        line_no += 1
                        If line_no = 1 Then
                            If ktyp_str = "OK" Then
                                use_this_code = 0
                            Else
                                use_this_code = 1
                            End If
                        End If
                        If ktyp_str.StartsWith("options") Then
                            ktyp_str = Mid(ktyp_str, 8)
                            Dim server_opt_coll As Collection = splitup_line_coll(ktyp_str, ",", True, False, False, "", False, False, False, False)
                            For Each opt_str As String In server_opt_coll
                                'License giving its 2 cents worth at start up
                                Dim lname As String = ""
                                Dim lvalue As String = ""
                                split_two(opt_str, "=", lname, lvalue, True)
                                Dim opt_item As AQTOptionBase = opt.get_option_from_name(lname)
                                If Not opt_item Is Nothing Then
                                    opt_item.valueS = lvalue
                                    opt_item.SaveValue("Options")
                                End If
                            Next
                        End If
                    Next
                    If dbug Then mod_trace(mod_name, "Server returned: " & server_response, "", "", "", "", "", "", "")
                Else
                    If dbug Then mod_trace(mod_name, "Cannot read from the network", "", "", "", "", "", "", "")
                    Exit Try
                End If
            End If
        Catch ex As System.Net.Sockets.SocketException
            If dbug Then mod_trace(mod_name, ex.Message, "", "", "", "", "", "", "")
        Catch ex As Exception
            If dbug Then mod_trace(mod_name, ex.Message, "", "", "", "", "", "", "")
        End Try
        Try
            If Not tcp_client Is Nothing Then
                If tcp_client.Connected Then tcp_client.Close()
            End If
        Catch ex As Exception
            '-- Try to close and ignore any errors
        End Try
show_result:
        msg = ""
        If use_this_code = 0 Then
            '--- Success
            ans_code = "Y"
        Else
            msg = "License Server "
            ans_code = Mid(opt_response, use_this_code, 1)
            If use_this_code = 1 Then
                msg = msg & "rejected your activation"
            Else
                msg = msg & "could not be contacted"
            End If
        End If
        Select Case ans_code
            Case "Y"
            Case "W"
                msg = msg & ". AQT will continue to function normally"
                MsgBox(msg)
            Case "E"
                msg = msg & ". AQT will be placed into Evaluation mode"
                MsgBox(msg)
                regtype = "E"
            Case Else
                msg = msg & ". AQT will be terminated"
                MsgBox(msg)
                End
        End Select

    End Sub

    Public Function GetDataForms() As Collection
        'PURPOSE    : Return a collection object of mdichildren that are data forms
        'NOTE       :   (DATABASE VIEWS)
        'PARAMETERS : none
        'NOTES      : Used in Window menu option, Module1.set_window_menu
        Dim col As New Collection
        Dim kf As Form
        Dim kd As dbadata
        For Each kf In Me.MdiChildren
            If TypeOf kf Is dbadata Then
                kd = kf
                col.Add(kd)
            End If
        Next
        Return col
    End Function
    Public Function GetSQLForms() As Collection
        'PURPOSE    : Return a collection object of mdichildren that are sql forms
        'NOTE       :   (SQL TABS)   
        'PARAMETERS : none
        'NOTES      : Used in Window menu option, Module1.set_window_menu
        Dim col As New Collection
        Dim kf As Form
        Dim kd As dbasql
        For Each kf In Me.MdiChildren
            If TypeOf kf Is dbasql Then
                kd = kf
                col.Add(kd)
            End If
        Next
        Return col
    End Function

    Public Function GetDBExplorerForms() As Collection
        'PURPOSE    : Return a collection object of mdichildren that are SQL Tabs
        '           Only AS Views
        'NOTE       :   (SQL TABS)
        'PARAMETERS : none
        'NOTES      : Used in Window menu option, Module1.set_window_menu
        Dim col As New Collection
        Dim kf As Form
        Dim kd As dbasql
        For Each kf In Me.MdiChildren
            If TypeOf kf Is dbatab Then
                kd = kf
                col.Add(kd)
            End If
        Next
        Return col
    End Function
    Public Function GetLastDBExplorerForm() As dbatab
        'PURPOSE    : Return the last mdichild that is a DBExplorer form
        'NOTE       :   (SQL TABS)
        'PARAMETERS : none
        'NOTES      : Used in Window menu option, Module1.set_window_menu
        Dim kf As Form
        Dim kd As dbatab = Nothing
        For Each kf In Me.MdiChildren
            If TypeOf kf Is dbatab Then
                kd = kf
            End If
        Next
        Return kd
    End Function



    Public Function GetFormsForDatabase(ByVal db As AQTDatabase) As Collection
        'PURPOSE    : Return a collection object of forms that are linked to a specified database
        'PARAMETERS : db
        Dim col As New Collection

        Return col
    End Function


    Private Sub menselclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menselclose.Click
        'PURPOSE     Close current selected form if it is a sql select form
        'PARAMETERS: Nil
        'ASSUMES     Called from the Menu bar
        'RETURNS:    Nil
        Call menclose_Click(Nothing, Nothing)
    End Sub

#End Region

#Region " = WINDOWS AND BUTTONS"


#Region " Some useful subroutines "
    Private Sub set_button_widths()
        'PURPOSE        : Set the width of each button
        'NOTES          : This routine will only work for a specific toolstrip item
        'PARAMETERS     : none
        Dim w As Short = If(optmdisize = 0, 40, 20)
        If ts.Dock = DockStyle.Top Or ts.Dock = DockStyle.Bottom Then
            '-- Fixed width buttons
            For Each it As ToolStripItem In ts.Items
                If it.Visible Then
                    it.Width = CType(it.Tag, buttontag).GetSize(optmdisize = 0)
                    it.Height = w
                End If
            Next

        Else
            '-- Set all buttons to be the width of the widest
            Dim wid As Short = 0
            For Each it As ToolStripItem In ts.Items
                'Set the width of the button, as it is displayed.
                If it.Visible Then
                    Dim wit As Short = CType(it.Tag, buttontag).GetSize(optmdisize = 0)
                    If wit > wid Then wid = wit
                End If
            Next
            If wid > 0 Then
                For Each it As ToolStripItem In ts.Items
                    'Set the width of the button, as it is displayed.
                    If it.Visible Then
                        it.Width = wid
                        If it.Width <> wid Then
                            Debug.Print(it.Text & " actual=" & it.Width & " set=" & wid)
                        End If
                    End If
                    it.Height = w
                Next
            End If
        End If
    End Sub

#End Region

#Region " Windows toolbar close & restore buttons"
    Private Sub menbut_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles menbut.CheckStateChanged
        'PURPOSE     Set to enable buttons
        'PARAMETERS: Nil
        'ASSUMES     Called from the Menu bar
        'RETURNS:    Nil

        'Service         B38860
        'Symptom         Option to display closing X & Restore buttons in toolbar
        'Resolution      Add a new toolbar item to left of toolbar list to display
        '                X & restore buttons in toolbar

        'First time running this routine, ignore
        If menbut.Checked = opt.WindowListBarCloseButton.value() Then
            Exit Sub
        End If
        opt.WindowListBarCloseButton.value = menbut.Checked
        opt.WindowListBarCloseButton.SaveValue("Options")

        'Display buttons, or not
        redraw_buttons()

    End Sub

    Private Sub menoptx_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles menoptx.DropDownOpening
        'PURPOSE     Set checkmark & visibility for option to enable close buttons
        'PARAMETERS: Nil
        'ASSUMES     Called from the Menu bar
        'RETURNS:    Nil

        'Service         B38860
        'Symptom         Option to display closing X & Restore buttons in toolbar
        'Resolution      Add a new toolbar item to left of toolbar list to display
        '                X & restore buttons in toolbar

        menbut.Visible = True
        menbutD.Visible = True
        'bugfix : 2011-08-19 :  moved from middle of subroutine, to allow it to redraw. {for, default settings - close buttons not shown.
        menbut.Checked = opt.WindowListBarCloseButton.value()

    End Sub

#End Region

#Region "MDI Form Resize"

    Private Sub Panel1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Service     B34811, Incorrect scrolling on the query for main view table
        'Symptom     Toolbar scroll issue
        'Resolution  Standardize autoscroll using AutoScroll property
    End Sub

    Private Sub Resize_Signon_Window()
        For Each vf As Control In Me.Controls
            If TypeOf (vf) Is dbaconnect2 Then
                Signon_Size(vf)
            End If
        Next
    End Sub


    Private Sub Signon_Size(ByVal f As Form)
        Try
            Dim wx As Integer = (Me.Width - f.Width) / 2
            Dim wy As Integer = (Me.Height - f.Height) / 2 - 20
            If wx > 10 Then f.Left = wx
            If wy > 10 Then f.Top = wy
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region
End Class
