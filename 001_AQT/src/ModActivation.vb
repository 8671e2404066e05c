Imports System.Xml

''' <summary>
''' Licence activation: the activation codes of this machine (kept in the "Register" settings,
''' slots 1 to 20 for each key type k, u and v), the calls to the activation web service and the
''' licence file read at start-up.
''' An activation code is only accepted once it is verified for this machine and key, and the
''' means to verify one belong to the activation server, which this program cannot reach: so no
''' code is taken as valid, every activation is refused, and a licence that needs activation stays
''' in Evaluation mode.
''' </summary>
Partial Module Module1

    Public Class aqtlic_parm
        Public parmname As String = ""
        Public parmval As String = ""
    End Class

    Private Const ACT_SECTION As String = "Register"
    Private Const ACT_MAXCODES As Short = 20
    ''' <summary>
    ''' The licence file. It holds registration values as parm elements, for example
    ''' &lt;aqtlicense&gt;&lt;parm name="Name4" value="..."/&gt;&lt;/aqtlicense&gt;. They are read
    ''' before the registry (Get_Registration_Key) and are checked like the registry values.
    ''' </summary>
    Public Const AQT_LICENSE_FILE As String = "aqtlicense.xml"

    ''' <summary>
    ''' Reads the licence file beside the program into aqtlic_coll. With no file, or a file that
    ''' cannot be read, aqtlic_coll is Nothing and the registry is used.
    ''' </summary>
    Public Sub read_license_file()
        Dim fname As String
        aqtlic_coll = Nothing
        Try
            fname = System.IO.Path.Combine(My.Application.Info.DirectoryPath, AQT_LICENSE_FILE)
            If Not System.IO.File.Exists(fname) Then Exit Sub
            Dim doc As New XmlDocument
            doc.Load(fname)
            Dim coll As New Collection
            For Each node As XmlNode In doc.SelectNodes("//parm")
                Dim p As New aqtlic_parm
                If node.Attributes("name") Is Nothing Then Continue For
                p.parmname = node.Attributes("name").Value
                If node.Attributes("value") IsNot Nothing Then
                    p.parmval = node.Attributes("value").Value
                Else
                    p.parmval = node.InnerText
                End If
                coll.Add(p)
            Next
            aqtlic_coll = coll
        Catch ex As Exception
            aqtlic_coll = Nothing
            If dbug Then mod_trace("read_license_file", ex.Message, "", "", "", "", "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The settings name of activation code slot n of key type keytyp (k, u or v).
    ''' </summary>
    Public Function reg_get_regkey(ByVal keytyp As String, ByVal n As Short) As String
        Return "Act" & LCase(keytyp) & CStr(n)
    End Function

    ''' <summary>
    ''' The activation code stored in slot n of key type keytyp, or "".
    ''' </summary>
    Public Function reg_get_activation_code(ByVal keytyp As String, ByVal n As Short) As String
        If n < 1 Or n > ACT_MAXCODES Then Return ""
        Return Get_Registration_Key(reg_get_regkey(keytyp, n))
    End Function

    ''' <summary>
    ''' Removes every activation code of key type keytyp.
    ''' </summary>
    Public Sub reg_del_activation_code_all(ByVal keytyp As String)
        Dim n As Short
        For n = 1 To ACT_MAXCODES
            If reg_get_activation_code(keytyp, n) <> "" Then
                Save_Registration_Key(reg_get_regkey(keytyp, n), "")
            End If
        Next n
    End Sub

    ''' <summary>
    ''' Whether an activation code is valid for this machine and key. Only the activation server
    ''' can tell, so no code is valid here.
    ''' </summary>
    Private Function reg_activation_code_valid(ByVal code As String, ByVal regkey As String, ByVal reghash As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The slot of the valid activation code of this key on this machine, or 0 when the key is not
    ''' activated here.
    ''' </summary>
    Public Function reg_get_activation_code_for_machine(ByVal keytyp As String, ByVal regkey As String, Optional ByVal reghash As String = "") As Short
        Dim n As Short
        Dim code As String
        If regkey = "" Then Return 0
        For n = 1 To ACT_MAXCODES
            code = reg_get_activation_code(keytyp, n)
            If code <> "" AndAlso reg_activation_code_valid(code, regkey, reghash) Then Return n
        Next n
        Return 0
    End Function

    ''' <summary>
    ''' True when the key is activated on this machine.
    ''' </summary>
    Public Function reg_is_activation_key_ok(ByVal regkey As String, ByVal reghash As String, ByVal keytyp As String, ByRef is_extended As Boolean) As Boolean
        Dim keysort As String = LCase(Mid(reghash, 4, 1))
        is_extended = (keysort = "x" Or keysort = "b" Or keysort = "i")
        Return reg_get_activation_code_for_machine(keytyp, regkey, reghash) > 0
    End Function

    ''' <summary>
    ''' A key that is licensed to one machine and must be activated there. Every key with a hash is;
    ''' an evaluation key has none.
    ''' </summary>
    Public Function reg_is_single_key_license(ByVal reghash As String) As Boolean
        Return Trim(reghash) <> ""
    End Function

    ''' <summary>
    ''' A surrendered (withdrawn) licence: its key no longer counts.
    ''' </summary>
    Public Function surrlic(ByVal reghash As String) As Boolean
        Select Case reghash
            Case "lrmxtrdwnt", "ucvsbrcsnt"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' An id for this user on this machine, sent with activation and version requests. It is made
    ''' once and kept in the settings.
    ''' </summary>
    Public Function reg_get_user_uniqueid() As String
        Dim id As String = Get_Setting(ACT_SECTION, "UserId", "", False, False)
        If id = "" Then
            id = Guid.NewGuid().ToString("N").ToUpper()
            Save_Setting(ACT_SECTION, "UserId", id, False, False, False)
        End If
        Return id
    End Function

    ''' <summary>
    ''' Sends an activation (or deactivation) request for the key to the activation server and
    ''' returns its text. dataout is the server's reply; it is Nothing when the call fails (the
    ''' exception reaches the caller).
    ''' </summary>
    Public Function Activation(ByVal do_activate As Boolean, ByVal regname As String, ByVal regkey As String, ByVal keytype As String, ByVal username As String, ByVal comments As String, ByVal aqtserv As aqtservice.aqtserv, ByVal datain As aqtservice.actin, ByRef dataout As aqtservice.actout) As String
        datain.regname = regname
        datain.regkey = regkey
        datain.username = username
        datain.comments = comments
        datain.windowsusername = realuser
        datain.machinename = get_host_name()
        datain.aqtversion = AQT_Version()
        If datain.userkey = "" Then datain.userkey = reg_get_user_uniqueid()
        dataout = Nothing
        If Not opt.activation_proxy.value = "" Then
            aqtserv.Proxy = New System.Net.WebProxy(opt.activation_proxy.value, False)
        End If
        If do_activate Then
            dataout = aqtserv.Activate(datain)
        Else
            dataout = aqtserv.DeActivate(datain)
        End If
        If dataout Is Nothing Then Return ""
        Return dataout.response_text
    End Function

    ''' <summary>
    ''' Checks a reply (from the server, or an activation key pasted by the user). A code is stored
    ''' only when it is verified for this machine and key; otherwise dataout.activated_ok is set
    ''' False and the reason is returned.
    ''' </summary>
    Public Function ActivationResponse(ByVal do_activate As Boolean, ByVal datain As aqtservice.actin, ByVal dataout As aqtservice.actout, ByVal keytype As String, ByVal showmsg As Boolean) As String
        Dim s As String = IIf(do_activate, "A", "Dea")
        If dataout Is Nothing Then Return s & "ctivation Server could not be contacted."
        If Not dataout.activated_ok Then
            Return s & "ctivation failed for reason: " & dataout.response_text
        End If
        If Not reg_activation_code_valid(dataout.activation_key, datain.regkey, "") Then
            dataout.activated_ok = False
            Return s & "ctivation failed: the " & s.ToLower() & "ctivation key is not valid for this license on this computer."
        End If
        Dim n As Short
        If do_activate Then
            For n = 1 To ACT_MAXCODES
                If reg_get_activation_code(keytype, n) = "" Then
                    Save_Registration_Key(reg_get_regkey(keytype, n), dataout.activation_key)
                    Exit For
                End If
            Next n
        Else
            reg_del_activation_code_all(keytype)
        End If
        Return s & "ctivation completed OK"
    End Function

    ''' <summary>
    ''' Offers activation of each loaded key that needs it and is not activated on this machine:
    ''' the activation window, or with silent set a direct request. A main key left unactivated
    ''' puts AQT in Evaluation mode (regtype E).
    ''' </summary>
    Public Sub reg_show_activation_if_required(ByVal username As String, ByVal comments As String, ByVal silent As Boolean, ByVal showui As Boolean, ByVal showmsg As Boolean)
        Dim keytyp As String
        Dim rname, rkey, rhash As String
        Dim msg As String
        For Each keytyp In New String() {"k", "u", "v"}
            Select Case keytyp
                Case "k" : rname = regname : rkey = regkey : rhash = reghash
                Case "u" : rname = regnameU : rkey = regkeyU : rhash = reghashU
                Case Else : rname = regnameV : rkey = regkeyV : rhash = reghashV
            End Select
            If rkey = "" Or rhash = "" Then Continue For
            If Not reg_is_single_key_license(rhash) Then Continue For
            If reg_get_activation_code_for_machine(keytyp, rkey, rhash) > 0 Then Continue For

            If silent Or Not showui Then
                Dim dout As aqtservice.actout = Nothing
                msg = reg_contact_server(True, rname, rkey, keytyp, username, comments, showmsg, dout)
                If batchmode Then
                    batch_message(msg, "")
                ElseIf showmsg And Not (dout IsNot Nothing AndAlso dout.activated_ok) Then
                    MsgBox(msg, MsgBoxStyle.Exclamation)
                End If
            Else
                reg_show_activation_window(True, rname, rkey, keytyp)
            End If

            If keytyp = "k" And reg_get_activation_code_for_machine(keytyp, rkey, rhash) = 0 Then
                If regtype = "R" Or regtype = "X" Then regtype = "E"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deactivates every activated key on this machine (the -deactivate switch and the DEACTIVATE
    ''' batch command). The activation codes are removed only when the server confirms.
    ''' </summary>
    Public Sub reg_deactivate_all(ByVal username As String, ByVal comments As String, ByVal showui As Boolean)
        Dim keytyp As String
        Dim rname, rkey, rhash As String
        Dim msg As String = ""
        Dim found As Boolean = False
        For Each keytyp In New String() {"k", "u", "v"}
            Select Case keytyp
                Case "k" : rname = regname : rkey = regkey : rhash = reghash
                Case "u" : rname = regnameU : rkey = regkeyU : rhash = reghashU
                Case Else : rname = regnameV : rkey = regkeyV : rhash = reghashV
            End Select
            If reg_get_activation_code_for_machine(keytyp, rkey, rhash) = 0 Then Continue For
            found = True
            If showui Then
                reg_show_activation_window(False, rname, rkey, keytyp)
            Else
                msg = reg_contact_server(False, rname, rkey, keytyp, username, comments, False, Nothing)
                If batchmode Then batch_message(msg, "")
            End If
        Next
        If Not found Then
            msg = "No activated license was found on this computer"
            If batchmode Then
                batch_message(msg, "")
            ElseIf showui Then
                MsgBox(msg, MsgBoxStyle.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one key's activation (activate) or deactivation request to the activation server and
    ''' returns the message for the user; dout is the server's answer, Nothing when none came.
    ''' </summary>
    Private Function reg_contact_server(ByVal activate As Boolean, ByVal rname As String, ByVal rkey As String, ByVal keytyp As String, ByVal username As String, ByVal comments As String, ByVal showmsg As Boolean, ByRef dout As aqtservice.actout) As String
        Dim serv As New aqtservice.aqtserv
        Dim din As New aqtservice.actin
        Try
            Activation(activate, rname, rkey, keytyp, IIf(username = "", realuser, username), comments, serv, din, dout)
            Return ActivationResponse(activate, din, dout, keytyp, showmsg)
        Catch ex As Exception
            Return "Activation Server could not be contacted. " & ex.Message
        End Try
    End Function

    ' Shows the activation window for one key, to activate or to deactivate it.
    Private Sub reg_show_activation_window(ByVal activate As Boolean, ByVal rname As String, ByVal rkey As String, ByVal keytyp As String)
        dbaact.actregname = rname
        dbaact.actregkey = rkey
        dbaact.keytype = keytyp
        dbaact.do_activate = activate
        dbaact.ShowDialog()
    End Sub
End Module
