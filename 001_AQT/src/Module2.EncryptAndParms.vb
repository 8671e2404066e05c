Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Module Module2

	''' <summary>
	''' Decodes a password stored by do_enc, or an older format when the first character is not one
	''' of the four prefix marks. Returns "" for empty input. If a runtime error occurs, it returns
	''' the error description instead.
	''' </summary>
	Function do_dec(ByVal s As String) As String
		On Error GoTo L0
		
		Dim strout, errmsg As String
		Dim e As Short
		
		Dim temp, temp1, key As String
		
		Dim yr As String
		Dim mo, da, ya, i As Short
		
		Dim hr, mi As Short
		
		Dim roundno, charact As Short
		Dim numt As Short
		Dim num(6) As String
		Dim l, s1, s3 As String
		Dim seed(4) As Short
		
		Dim z, hell As Short
		Dim temp_usercode As String
		
		Dim org_password As String
		Dim reset_locale As Boolean
		
		temp_usercode = ""
		errmsg = ""
		reset_locale = False
		
		
		' Each string is a permutation of the digits 1 to 9. In the older format, the character at
		' position roundno is moved to the position named by digit roundno of the chosen string.
		num(1) = "371854926"
		num(2) = "135798642" '1,3,5,7,9,8,6,4,2 (no)
		num(3) = "214365879" '2,1,4,3,6,5,8,7,9 (no)
		num(4) = "321689754" '3,2,1,6,8,9,7,5,4 (no)
		num(5) = "546793218" '5,4,6,7,9,3,2,1,8 (no)
		num(6) = "482531976" '4,8,2,5,3,1,9,7,6 (no)
		
		do_dec = ""
		If s = "" Then Exit Function
		Dim decrypt_new As Boolean
        ' These prefixes match the ones do_enc writes. "$", "@" and "#" select get_usercode_new
        ' types 0, 1 and 2, so the same key is rebuilt. "*" instead keys on realuser followed by
        ' get_usercode(True).
        If Left(s, 1) = "*" Or Left(s, 1) = "@" Or Left(s, 1) = "$" Or Left(s, 1) = "#" Then
			Dim type As String
			type = Left(s, 1)
            If type = "*" Then
                temp_usercode = realuser + get_usercode(True)
            ElseIf type = "#" Then
                temp_usercode = get_usercode_new(2)
            ElseIf type = "@" Then
                temp_usercode = get_usercode_new(1)
            ElseIf type = "$" Then
                temp_usercode = get_usercode_new(0)
            End If
			' If the input is only the prefix, the text to decode is empty.
			If s.Length < 2 Then
				s = ""
			Else
				s = Mid(s, 2)
				' do_enc moved the first two characters to the end, so this moves the last two
				' back to the front. For example, "CDEAB" becomes "ABCDE". This has to happen
				' before the "#" test, because the hex marker was rotated along with the rest.
				s = Right(s, 2) & Left(s, s.Length - 2)
			End If
			'--Reverse
			If Left(s, 1) = "#" Then
				'hex encoded
				s = Mid(s, 2)
				temp = HexToStr(s)
			Else
				' When the current culture name contains "TR", CultureSet runs before the Base64
				' decode and CultureReset runs after it. reset_locale lets the error handler
				' restore the culture if the decode fails.
				If CultureGet.Contains("TR") Then
					reset_locale = True
					CultureSet()
				End If
				temp = Base64Decode(s)
				If reset_locale Then CultureReset()
			End If
			Dim dusercode As Boolean
            dusercode = False
            ' encrypt applies RC4 with the same key do_enc used, and RC4 undoes itself, so this
            ' call returns the padded plain text.
            temp = encrypt(temp, temp_usercode, errmsg, dusercode)
			If errmsg <> vbNullString Then
				errmsg = "Password decryption failed with " & errmsg
				If batchmode = False Then MsgBox(errmsg)
				err_msg_debug("do_dec", errmsg, "")
				Exit Function
			End If
			' do_enc appended Chr(0), two timer characters and padding to the password. Keeping
			' only the text before the first Chr(0) drops all of that. For example, "pw" & Chr(0)
			' & "37" & padding gives "pw".
			do_dec = text_before(temp, Chr(0))
			Exit Function
		End If
		
		Dim Yr_Renamed As String
        Yr_Renamed = ""
		On Error GoTo L0
		i = Len(s)
		
		' In the older format each pair of characters makes one character code. The second
		' character minus 97 gives the leading digits, formatted as two digits. The first
		' character minus 65 gives the last digit. For example, "Fd" gives "03" & "5", which is
		' 35, which is Chr(35).
		For e = 1 To i / 2
			l = Mid(s, (e * 2) - 1, 1)
			s1 = Mid(s, e * 2, 1)
			
			charact = VB6.Format((Asc(s1) - 97), "00") & VB6.Format(Asc(l) - 65, "0")
			Yr_Renamed = Yr_Renamed & Chr(Val(charact))
		Next e
		
		Dim map As Short
		s = Yr_Renamed
		
		' Clears all four seeds to 0. A zero seed is skipped by the permutation loop below.
		For e = 1 To 4
			seed(e) = False
		Next e
		' The last decoded character selects the mode. "A" (0) or "K" (10) builds four seeds from
		' the user code. Any value above 10 returns "". Other values are used directly as a single
		' table number in seed(1).
		map = Asc(Microsoft.VisualBasic.Right(s, 1)) - 65
		If map > 10 Then
			Exit Function
		End If
		If map = 0 Or map = 10 Then
			If map = 0 Then
				temp_usercode = get_usercode(False)
			End If
			If map = 10 Then
				temp_usercode = get_usercode(True)
			End If
			'init seed
			For e = 1 To 4
				' Each of the first four user-code digits becomes a table number from 1 to 6.
				' Digits 6 to 9 wrap by subtracting 6, then 1 is added. For example, 7 gives 2 and
				' 3 gives 4. A non-digit gives Val 0, so its seed is 1.
				hell = Val(Mid(temp_usercode, e, 1))
				If hell >= 6 Then
					hell = hell - 6
				End If
				seed(e) = CShort(hell + 1)
			Next e
		Else
			seed(1) = map
		End If
		' Tables are applied from seed(4) down to seed(1). Each pass permutes only the first nine
		' characters, and its result is the input to the next pass.
		For e = 4 To 1 Step -1
			If seed(e) > 0 Then
				temp1 = num(seed(e))
				Yr_Renamed = s
				For roundno = 1 To 9
					numt = Val(Mid(temp1, roundno, 1))
					Mid(Yr_Renamed, numt, 1) = Mid(s, roundno, 1)
				Next roundno
				s = Yr_Renamed
			End If
		Next e
		Yr_Renamed = Yr_Renamed & Mid(s, 10)
		' The result is cut at the first Chr(1). If there is no Chr(1), the whole built string is
		' returned.
		z = InStr(Yr_Renamed, Chr(1))
		If z > 0 Then
			Yr_Renamed = Microsoft.VisualBasic.Left(Yr_Renamed, z - 1)
		End If
		do_dec = Yr_Renamed
		Exit Function
L0: 
		' The locale is also restored here, because an error inside the Base64 branch jumps past
		' the normal CultureReset.
		do_dec = Err.Description
        If reset_locale Then CultureReset()
	End Function
	
	''' <summary>
	''' Returns the key text for a password type. Type 0 is fixed. Type 1 is read from the
	''' "Register" setting, which uses the True flags, and is cached in syscode. Type 2 is read from
	''' the "Options" setting and cached in usercode. If a setting is missing, the last four digits
	''' of the current HHmmss time are saved and used. For example, 14:05:37 gives "0537". Any other
	''' type returns "".
	''' </summary>
	Function get_usercode_new(ByRef password_type As Short) As String
        'returns 0000 on error
        Dim temp2 As String
        Dim e As Exception

        get_usercode_new = ""
        Try
            If password_type = 0 Then
                get_usercode_new = "8150"
            ElseIf password_type = 1 Then
                ' Once syscode is filled, later calls reuse it and do not touch the setting again.
                If syscode = "" Then
                    syscode = Get_Setting("Register", "RegDate", "", True, True)
                    If syscode = "" Then
                        syscode = Microsoft.VisualBasic.Right(Now.ToString("HHmmss"), 4)
                        Save_Setting("Register", "RegDate", syscode, True, True, False)
                    End If
                    ' The value is read back to confirm the save worked. If it is still empty, the
                    ' user is told and "" is returned, so no password is encrypted under a key
                    ' that cannot be found later.
                    syscode = Get_Setting("Register", "RegDate", "", True, True)
                    If syscode = "" Then
                        temp2 = "Unable to store encryption key in the registry. You may need admin rights on you machine to run this function"
                        If batchmode = False Then MsgBox(temp2)
                        err_msg_debug("get_usercode", temp2, "")
                        Exit Function
                    End If
                End If
                get_usercode_new = syscode
            ElseIf password_type = 2 Then
                ' Unlike type 1, a failed save is not re-checked here, so the new value is used
                ' even if it was not stored.
                If usercode = "" Then
                    usercode = Get_Setting("Options", "MaxWidth", "", False, False)
                    If usercode = "" Then
                        usercode = Microsoft.VisualBasic.Right(Now.ToString("HHmmss"), 4)
                        Save_Setting("Options", "MaxWidth", usercode, False, False, False)
                    End If
                End If
                get_usercode_new = usercode
            End If
        Catch e
            get_usercode_new = "0000"
        End Try
    End Function

    ''' <summary>
    ''' Encrypts s with the key for ptype and returns the prefix for ptype followed by the encoded
    ''' text. do_dec reverses each step in the opposite order.
    ''' </summary>
    Function do_enc(ByVal s As String, ByRef ptype As Short) As String
        On Error GoTo L0
        Dim strout, errmsg As String
        Dim key, startkey As String

        Dim num(6) As String
        Dim drow, dcol As Short
        Dim seed(4) As Short
        Dim temp, next_str As String
        Dim roundno, charact As Short
        Dim map, i As Short
        Dim l, s1, s3 As String

        Dim org_password, prefix As String

        do_enc = ""

        key = get_usercode_new(ptype)
        If ptype = 0 Then
            prefix = "$"
        ElseIf ptype = 1 Then
            prefix = "@"
        ElseIf ptype = 2 Then
            prefix = "#"
        End If

        ' The Chr(0) marks where the password ends for do_dec. The last two characters of the
        ' timer value make repeated encryptions of the same password differ.
        s = s & Chr(0) & Microsoft.VisualBasic.Right(VB6.Format(DateAndTime.Timer), 2)
        ' Short input is padded to 15 characters. For example, "abc" plus Chr(0) plus two timer
        ' characters is 6 characters, so 9 padding characters are added.
        If Len(s) < 15 Then
            '$password needs padding
            s = s & Left("thesecretkey", 15 - Len(s))
        End If


        Dim stemp As String
        errmsg = ""
        ' If encrypt fails, the function returns "" and shows a message only when not in batch
        ' mode.
        stemp = encrypt(s, key, errmsg, True)

        If errmsg <> vbNullString Then
            If batchmode = False Then MsgBox("Password encryption failed with " & errmsg)
            Exit Function
        End If

        ' The leading "#" tells do_dec to decode hex instead of Base64.
        If opt.UseAlternateEncryption.value Then
            stemp = "#" & StringToHex(stemp)
        Else
            stemp = Base64Encode(stemp)
        End If

        ' Moves the first two characters to the end. For example, "ABCDE" becomes "CDEAB". do_dec
        ' moves them back.
        stemp = Mid(stemp, 3) & Left(stemp, 2)
        do_enc = prefix & stemp
        Exit Function
L0: 
        ' As in do_dec, the error text becomes the return value, so callers receive it in place of
        ' an encrypted string.
        do_enc = Err.Description
        If dbug Then mod_trace("do_enc ", Err.Description, ptype.ToString, "", "", "", "", "", "")

    End Function


    Function encrypt(ByVal instring As String, ByRef startkey As String, ByRef emsg As String, ByRef doencrypt As Boolean) As String
        'Note, most error checking is done heavily to facilite later changes so any mistakes can be caught
        'fairly easily by simple debugging.
        'Note dwFlags in CryptAcquireContext is set to zero since we want to use the Microsoft Base
        'Cryptographic Provider. If you wanted to use the Microsoft Enhanced Cryptographic Provider
        'dwFlags would be set to CRYPT_NEWKEYSET to create a new keyset. This is similar to the "keyset
        'does not exist" error that occurs with some incorrectly written Microsoft based cryptography code

        '@ Begin specific info based error checking & programming
        'It is important to understand most checks are done based on whether a particular crypto call
        'succeeds, comparing this result to zero, or substituting it into an error message.

        On Error GoTo L1
        emsg = ""

        Dim hProv As Integer
        Dim hHash As Integer
        Dim hKey As Integer
        Dim lAlg As Integer
        Dim EntryPoint As Integer
        Dim i As Integer
        Dim Num As Integer
        Dim plaintext As String
        Dim ProvName As String
        Dim PP As String = vbNullChar
        ProvName = "Microsoft Base Cryptographic Provider v1.0" & Chr(0)
        encrypt = "" 'initialise, for extra caution

        ' The Base Cryptographic Provider's RC4 with the key CryptDeriveKey makes from the MD5 hash
        ' of startkey (40 bits: the hash's first 5 bytes, then 11 zero bytes of salt), done in .NET:
        ' advapi32's Crypt* calls are not on this machine. The text goes in and out as ANSI bytes,
        ' as the calls took it. RC4 is its own inverse, so doencrypt needs no branch.
        Dim ansi As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
        Dim k(15), sbox(255), b As Byte, j As Integer
        ' k has 16 bytes. Only the first 5 take MD5 bytes, and the remaining 11 stay zero.
        Array.Copy(System.Security.Cryptography.MD5.Create().ComputeHash(ansi.GetBytes(startkey)), k, 5)
        Dim data() As Byte = ansi.GetBytes(instring)
        For i = 0 To 255 : sbox(i) = i : Next
        ' This is the RC4 key schedule. The key bytes repeat every 16 positions across the
        ' 256-entry table.
        For i = 0 To 255
            j = (j + sbox(i) + k(i Mod 16)) And 255
            b = sbox(i) : sbox(i) = sbox(j) : sbox(j) = b
        Next
        i = 0 : j = 0
        ' Each byte is XORed with the next keystream byte. The table keeps changing as it goes, so
        ' the output depends on the byte's position.
        For Num = 0 To data.Length - 1
            i = (i + 1) And 255
            j = (j + sbox(i)) And 255
            b = sbox(i) : sbox(i) = sbox(j) : sbox(j) = b
            data(Num) = data(Num) Xor sbox((CInt(sbox(i)) + sbox(j)) And 255)
        Next
        encrypt = ansi.GetString(data)
' All four handles stay 0 in the code above, so each If test is false and no Crypt* call runs.
Finish:
        If hKey Then i = CryptDestroyKey(hKey)
        If lAlg Then CryptDestroyKey(lAlg)
        If hHash Then CryptDestroyHash(hHash)
        If hProv Then i = CryptReleaseContext(hProv, 0)
        Exit Function
L1: 
        emsg = "ErrEncrypt " & Err.Description
        Resume Finish
        Exit Function

    End Function

    Function encrypt_new(ByVal instring As String, ByRef startkey As String, ByRef emsg As String, ByRef doencrypt As Boolean) As String
        On Error GoTo L0

        encrypt_new = "" 'initialise, for extra caution
        Exit Function
L0: 
        emsg = "ErrEncrypt " & Err.Description
        Resume
        Exit Function

    End Function

    ''' <summary>
    ''' Reads query-parameter entries in order, where each parmnum selects a field. An entry with
    ''' code 1 finds or adds the named batch parameter and makes it current, and later codes fill in
    ''' that parameter. The named parameters are copied into the parms_* arrays, shown in the
    ''' dbaparms dialog, and the edited values and descriptions are copied back. Returns "" on
    ''' success, or a message.
    ''' </summary>
    Function interpret_aqtcomm_queryparm(ByRef db As AQTDatabase, ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        Dim dummy As Microsoft.VisualBasic.Collection
        Dim parms As aqt_batch_parms
        Dim i As Short
        Dim result, temp As String
        Dim parm_no As Short
        Dim valid_var As Boolean

        dummy = New Microsoft.VisualBasic.Collection

        On Error GoTo L7
        result = ""
        If opt_enable_parms = False And batchmode = False Then
            interpret_aqtcomm_queryparm = "Parameters have not been enabled. Click on Tools > Parameters (in the Run SQL window) to do this"
            Exit Function
        End If
        ' Any field entries that come before the first name go to this unlisted object and are
        ' lost.
        parms = New aqt_batch_parms
        ' numentries is the last index used, not a count, so index numentries is included.
        For i = 0 To numentries
            Select Case parmnum(i)

                Case 1 'name
                    parm_no = 1
                    For Each parms In batch_parms  'has it already been defined?
                        If parms.Name = parmvalue(i) Then
                            GoTo got_param_array
                        End If
                        parm_no = parm_no + 1
                    Next parms
                    'add it to list (if not in there)
                    batch_parms_changed = True
                    parms = New aqt_batch_parms
                    ' A new parameter's description starts as its name, until a later code 2 entry
                    ' replaces it.
                    parms.Desc = parmvalue(i)
                    batch_parms.Add(parms)
got_param_array:
                    parms.Name = parmvalue(i)
                    parms.dropdown = ""
                    ' Each name entry adds one row to the dialog. A name given twice appears
                    ' twice.
                    dummy.Add(parms)

                Case 2 'description
                    If Not (parms Is Nothing) Then parms.Desc = parmvalue(i)

                Case 3 'hidden
                    If Not (parms Is Nothing) Then parms.pwd = (StrComp(Left(parmvalue(i), 1), "y", CompareMethod.Text) = 0)

                Case 4 'dropdown
                    If Not (parms Is Nothing) Then parms.dropdown = parmvalue(i)
                    ' "file" in any case sets default values for the folder and an all-files
                    ' filter. Codes 6 and 7, if they come later, override these defaults.
                    If parmvalue(i).ToLower = "file" Then
                        parms.filedir = opt.querydir.value
                        parms.filetype = "All Files (*.*)|*.*"
                    End If

                Case 5 'default value
                    If Not (parms Is Nothing) Then
                        temp = ""
                        'interpret parmvalue
                        parms.Value = interpret_aqtcomm_parmvalue(db, parmvalue(i), valid_var, temp)
                        ' A non-empty temp means interpretation failed. The remaining entries are
                        ' skipped and the dialog is not shown.
                        If temp <> "" Then
                            err_msg(temp)
                            interpret_aqtcomm_queryparm = "Error running query: " & temp
                            Exit Function
                        End If
                        If batchmode And valid_var Then batch_message("Parameter " & parms.Name & " set to: " & clean_text(parms.Value, 50), "")
                    End If

                Case 6  'filedir
                    parms.filedir = parmvalue(i)

                Case 7  'filetype
                    parms.filetype = parmvalue(i)

            End Select
        Next i
        ' The parms_* arrays are filled from index 1 up to the number of names.
        numparms = dummy.Count
        For i = 1 To dummy.Count
            parms = dummy.Item(i)
            parms_desc(i) = parms.Desc
            parms_value(i) = parms.Value
            parms_dropdown(i) = parms.dropdown
            If parms.pwd Then parms_type(i) = "pwd" Else parms_type(i) = ""
            parms_len(i) = 0
            parms_filedir(i) = parms.filedir
            parms_filetype(i) = parms.filetype
        Next i
        dbaparms.db = db
        dbaparms.called_from_dosql = False
        dbaparms.ShowDialog()
        ' parms_done is "c" when the dialog was cancelled. In that case none of the entered values
        ' are copied back.
        If parms_done = "c" Then
            interpret_aqtcomm_queryparm = "Cancel was selected on parameter query"
            Exit Function
        End If
        gotparms = True

        For i = 1 To dummy.Count
            parms = dummy.Item(i)
            ' The objects in dummy are the same ones held in batch_parms, so these assignments
            ' update the stored parameters.
            parms.Value = parms_value(i)
            parms.Desc = parms_desc(i)
        Next i

        'end getparms

        interpret_aqtcomm_queryparm = result
        Exit Function
L7: 
        interpret_aqtcomm_queryparm = "Processing error: " & Err.Description
    End Function

    ''' <summary>
    ''' Sets batch parameter values. Code 1 finds or adds the named parameter, and code 2 interprets
    ''' a value and stores it in that parameter. A code 2 entry before any name has no parameter
    ''' object, so the error handler returns a processing error.
    ''' </summary>
    Function interpret_aqtcomm_setparm(ByRef db As AQTDatabase, ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        Dim parms As aqt_batch_parms
        Dim i As Short
        Dim result As String
        Dim valid_var As Boolean

        On Error GoTo L3
        result = ""
        parms = Nothing
        If opt_enable_parms = False And batchmode = False Then
            interpret_aqtcomm_setparm = "Parameters have not been enabled. Click on Tools > Parameters (in the Run SQL window) to do this"
            Exit Function
        End If
        For i = 0 To numentries
            Select Case parmnum(i)

                Case 1 'name
                    For Each parms In batch_parms  'has it already been defined?
                        If parms.Name = parmvalue(i) Then GoTo got_param_array
                    Next parms
                    'add it to list (if not in there)
                    parms = New aqt_batch_parms
                    batch_parms_changed = True
                    batch_parms.Add(parms)
got_param_array:
                    parms.Name = parmvalue(i)

                Case 2 'Setparm value
                    parms.Value = parmvalue(i)
                    result = ""
                    'interpret parmvalue
                    parms.Value = interpret_aqtcomm_parmvalue(db, parms.Value, valid_var, result)
                    If result <> "" Then
                        err_msg(result)
                        interpret_aqtcomm_setparm = "Error running query: " & result
                        Exit Function
                    End If
                    If batchmode And valid_var Then batch_message("Parameter " & parms.Name & " set to: " & clean_text(parms.Value, 50), "")

            End Select
        Next i
        interpret_aqtcomm_setparm = result
        Exit Function
L3: 
        interpret_aqtcomm_setparm = "Processing error: " & Err.Description
    End Function

    ''' <summary>
    ''' Removes every batch parameter whose name matches a Like pattern, so wildcards can delete
    ''' several at once.
    ''' </summary>
    Function interpret_aqtcomm_delparm(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        Dim parms As aqt_batch_parms
        Dim i As Short
        Dim result As String
        Dim fieldcounter, parmcounter As Short

        On Error GoTo L0
        result = ""

        For i = 0 To numentries
            Select Case parmnum(i)

                Case 1 'name
                    ' The loop counts down so that removing an item does not shift the positions
                    ' still to be checked.
                    For parmcounter = batch_parms.Count To 1 Step -1
                        parms = batch_parms(parmcounter)
                        If parms.Name Like parmvalue(i) Then
                            batch_parms_changed = True
                            batch_parms.Remove(parmcounter)
                        End If
                    Next parmcounter

            End Select
        Next i

        interpret_aqtcomm_delparm = result
        Exit Function
L0: 
        interpret_aqtcomm_delparm = "Processing error: " & Err.Description
    End Function

    ''' <summary>
    ''' Code 1 sets a number of seconds to wait, and code 2 sets a time of day to wait for. If both
    ''' are given, the later entry wins. The wait only happens in batch mode.
    ''' </summary>
    Function interpret_aqtcomm_sleep(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        Dim i As Short
        Dim result, s As String
        Dim parm_sec, seconds, secsnow As Integer
        Dim tempdate As Date

        On Error GoTo L2
        result = ""
        For i = 0 To numentries
            Select Case parmnum(i)

                Case 1 'secs
                    If IsNumeric(parmvalue(i)) Then
                        parm_sec = parmvalue(i)
                    Else
                        interpret_aqtcomm_sleep = "Sleep FOR not numeric"
                        Exit Function
                    End If

                Case 2 'until
                    If IsDate(parmvalue(i)) Then
                        tempdate = parmvalue(i)
                        seconds = tempdate.Hour * 3600 + tempdate.Minute * 60 + tempdate.Second
                        tempdate = Now
                        secsnow = tempdate.Hour * 3600 + tempdate.Minute * 60 + tempdate.Second
                        parm_sec = seconds - secsnow
                        ' A time earlier than now means tomorrow. For example, at 23:00:00 a
                        ' target of 01:00:00 gives 3600 - 82800 = -79200, plus 86400, which is
                        ' 7200 seconds.
                        If parm_sec < 0 Then parm_sec = parm_sec + (3600 * 24)
                    Else
                        interpret_aqtcomm_sleep = "Sleep FOR not a valid time"
                        Exit Function
                    End If

            End Select
        Next i
        'do pause
        s = "Sleeping for " & parm_sec & " secs (until " & DateAdd(DateInterval.Second, parm_sec, Now).ToString("HH:mm:ss") & ")"
        If batchmode Then
            batch_message(s, "")
            ' The value is converted to milliseconds before it is passed to Sleep.
            parm_sec = parm_sec * 1000
            Sleep(parm_sec)
            interpret_aqtcomm_sleep = result
        Else
            interpret_aqtcomm_sleep = "Command not available in online AQT"
            result = ""
        End If


        Exit Function
L2: 
        interpret_aqtcomm_sleep = "Processing error: " & Err.Description

    End Function

    ''' <summary>
    ''' Turns transaction mode on or off through db_trans. An invalid mode sets errmsg but does not
    ''' stop the loop, and errmsg is returned at the end.
    ''' </summary>
    Function interpret_aqtcomm_tran(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String, ByRef db As AQTDatabase) As String
        Dim i, done As Short
        Dim errmsg, modes As String
        Dim result As String

        result = ""

        On Error GoTo L2
        errmsg = ""
        For i = 0 To numentries
            Select Case parmnum(i)

                Case 1 'Tran ON/OFF
                    modes = "ON,OFF"
                    ' find_parm returns the 1-based position of the value in modes, so ON gives 1
                    ' and OFF gives 2. Any other value gives 0, which makes the Select below do
                    ' nothing.
                    done = find_parm(modes, parmvalue(i))
                    If done = 0 Then
                        errmsg = "Tran mode " & UCase(parmvalue(i)) & " invalid. Specify one of: " & modes
                    End If
                    'call appropriate subroutine
                    Select Case done
                        Case 1
                            result = db_trans(db, True, True)
                        Case 2
                            result = db_trans(db, False, True)
                    End Select
                    ' A non-empty result from db_trans means it failed. That ends processing with
                    ' db_trans's message.
                    If result <> "" Then GoTo L3
            End Select
        Next i
        interpret_aqtcomm_tran = errmsg
        Exit Function
L2: 
        interpret_aqtcomm_tran = "Processing error: " & Err.Description
        Exit Function
L3: 
        interpret_aqtcomm_tran = "Error setting tran mode: " & result
    End Function

End Module
