' Lists, adds, removes, activates and deactivates license keys held in three stored slots: the
' edition key ("k"), the edition upgrade ("u") and the version upgrade ("v"). Evaluation keys are
' detected inside those slots and shown with the tag "e". load_grid_xg rebuilds the grid by
' calling loadone for each slot that holds a name. Each row is tagged with its slot letter, and
' that tag later steers comrem_Click, Act_Deact_Key and the activation buttons. comkey_Click
' derives a seed from the typed name and hash, uses checkit's remainder to pick the slot, writes
' through SaveReg and then rebuilds the grid. Results pass through globals declared outside this
' class, such as regname, regkey, reghash, regtype and licensed_for_this_release.
Imports Xceed.Grid
Friend Class dbareg
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Counts rejected entries in comkey_Click; once it exceeds five the form and the main window
    ''' are closed and the program ends.
    ''' </summary>
    Dim num_attempts As Short
    ''' <summary>
    ''' Seed shared with checkit; comkey_Click ends its preamble with this at zero before adding the
    ''' weighted name sum.
    ''' </summary>
    Dim startkey As Double
    ''' <summary>
    ''' Set by load_grid_xg when a valid slot reports a v9 hash.
    ''' </summary>
    Dim licensed_for_v9 As Boolean
    ''' <summary>
    ''' Set by load_grid_xg when a valid slot reports a v10 hash; copied into
    ''' licensed_for_this_release.
    ''' </summary>
    Dim licensed_for_v10 As Boolean


    ''' <summary>
    ''' Gates the key button on at least three non-space name characters and at least 20 key
    ''' characters; e.g. "Al B" becomes "AlB" (3, passes), while a 19-character dashed key such as
    ''' "1234-5678-9012-3456" fails. Called from both TextChanged handlers and on load.
    ''' </summary>
    Private Sub check_enabled()
        Dim temp As String
        temp = Trim(Replace(Me.txtregname.Text, " ", ""))
        Me.comkey.Enabled = (Len(temp) > 2) And (Len(Me.txtregkey.Text) > 19)
    End Sub

    ''' <summary>
    ''' Returns 1 on every early exit: wrong length, non-numeric input or a zero half. Otherwise it
    ''' splits the 20 digits into two 10-digit halves and reduces the first modulo startkey. It
    ''' scales that remainder by the fixed multiplier sq, adds the second half and returns that
    ''' total modulo startkey. part1 and part2 receive the two quotients. Callers read remainders 0,
    ''' 19, 7 and 51 as key classes.
    ''' </summary>
    Private Function checkit(ByRef k As String, ByRef startkey As Double, ByRef part1 As Double, ByRef part2 As Double) As Double
        Dim sum As Double
        Dim p1, p2 As String
        Dim res As Double
        Dim chk As String
        Dim sq As Double
        Dim i As Integer
        '***
        checkit = 1
        chk = Replace(k, "-", "") 'take out the dashes
        sq = 0
        ' Str gives positive numbers a leading space, so Right(...,1) is the last digit; the loop
        ' sums the squares of those digits for 1 to 10000.
        For i = 1 To 10000
            sq = sq + Microsoft.VisualBasic.Right(Str(i), 1) ^ 2
        Next i
        ' sq depends on nothing passed in, so every call uses the same multiplier.
        sq = sq / 2.85
        sq = sq * sq
        ' The length test runs after dash removal, so "12345-67890-12345-67890" counts as 20
        ' characters.
        If Len(chk) <> 20 Then Exit Function
        If Not IsNumeric(chk) Then Exit Function

        ' p1 and p2 are declared String, so the Val results are held as text and converted back to
        ' numbers in the arithmetic below.
        p1 = Val(Microsoft.VisualBasic.Left(chk, 10))
        p2 = Val(Mid(chk, 11))
        If (p1 = 0) Or (p2 = 0) Then Exit Function
        ' Integer quotient and remainder by hand; with startkey 1000 and p1 2500, part1 is 2 and
        ' sum is 500.
        part1 = Int(p1 / startkey)
        sum = p1 - startkey * part1
        res = sum * sq + p2
        part2 = Int(res / startkey)
        checkit = res - startkey * part2
        '***
    End Function

    ''' <summary>
    ''' If charval is non-empty, the tag is its fourth character and the label comes from
    ''' get_key_name, skipping the checksum. Otherwise a name-derived seed is added to startkey and
    ''' checkit's remainder picks the label: 0 for Standard, 19 for Extended, and 0 on a second pass
    ''' for an upgrade. Any other result leaves "Unknown key".
    ''' </summary>
    Private Function get_key_type(ByRef regname As String, ByVal regkey As String, ByRef charval As String, ByRef keytag As String) As String

        Dim ed As String
        Dim part1, part2 As Double
        Dim res As Double
        Dim Nam As String
        Dim i As Integer
        On Error GoTo cgt_err
        ed = "Edition"

        get_key_type = "Unknown key"
        If charval <> "" Then
            keytag = LCase(Mid(charval, 4, 1))
            get_key_type = get_key_name(keytag, charval)
            GoTo licint
        End If


        ' regkey is ByVal, so stripping dashes here does not change the caller's string.
        regkey = Replace(regkey, "-", "")
        Nam = Trim(UCase(Replace(regname, " ", "")))
        ' Requires five characters here, stricter than the three that check_enabled and
        ' comkey_Click accept.
        If Len(Nam) < 5 Then Exit Function
        Nam = Nam & UCase(charval)
        ' Keeps the last 20 characters; a 23-character name drops its first three.
        If Len(Nam) > 20 Then
            Nam = Microsoft.VisualBasic.Right(Nam, 20)
        End If
        ' Repeating four times guarantees 20 characters for the loop, since five characters times
        ' four is exactly 20.
        Nam = Nam & Nam & Nam & Nam
        For i = 1 To 20
            ' Each character code is weighted by its position, so "AB..." contributes 65*1 + 66*2
            ' = 197 for its first two characters.
            startkey = startkey + Asc(Mid(Nam, i, 1)) * i
        Next i
        res = checkit(regkey, startkey, part1, part2)
        If res = 0 Then
            get_key_type = "v7 Standard " & ed
            keytag = "s"
            Module1.part1 = part1
            Module1.part2 = part2
        ElseIf res = 19 Then
            get_key_type = "v8 Extended " & ed
            keytag = "x"
            part1V = part1
            part2V = part2
        Else
            ' see if it is an Edition upgrade key 
            res = checkit(regkey, startkey, part1U, part2U)
            If res = 0 Then
                get_key_type = ed & " Upgrade"
                Exit Function
            End If
        End If
' Common exit for the charval shortcut and for both checksum outcomes.
licint:

        Exit Function
cgt_err:
        ' On a runtime error the message is shown and the function returns the last label
        ' assigned.
        err_msg_simple("get_key_type", Err.Description, "")
    End Function


    ''' <summary>
    ''' Maps a slot letter to its three stored value names and reads the name, descrambled key and
    ''' hash. The fourth hash character classifies the edition. An evaluation key re-routes the slot
    ''' to "e". One grid row is added, built from version text, expiry and activation state. The
    ''' ByRef flags report validity, new format, extended, evaluation, v9, v10 and activation need
    ''' to load_grid_xg.
    ''' </summary>
    Private Sub loadone(ByRef regsection As String, ByRef keyregkey As String, ByRef keyhash As String, ByRef keyisvalid As Boolean, Optional ByRef isnewformatkey As Boolean = False, Optional ByRef isextendedkey As Boolean = False, Optional ByRef isevalkey As Boolean = False, Optional ByRef isv9key As Boolean = False, Optional ByRef NeedsActivation As Boolean = False, Optional ByRef isv10key As Boolean = False)
        On Error GoTo L3
        Dim keyval As Short
        Dim keyversiontext As String
        Dim keyisexpired As Boolean
        Dim keyissurr As Boolean
        Dim Act As String
        Dim keygroup As String
        Dim keyname As String
        Dim cur_keyval As String
        Dim cur_keyname As String
        Dim cur_keyhash As String
        Dim keysort As String

        keyname = ""
        cur_keyval = ""
        cur_keyname = ""
        cur_keyhash = ""
        isv9key = False
        isv10key = False
        isnewformatkey = False
        isextendedkey = False
        keyisvalid = False
        keyval = 0
        Act = ""
        NeedsActivation = False
        keyisexpired = False
        ' A letter other than k, u or v leaves the value names empty, so the name lookup below
        ' finds nothing.
        If regsection = "k" Then
            cur_keyval = "Key4"
            keyname = "Name4"
            cur_keyhash = "Keyh"
        ElseIf regsection = "u" Then
            cur_keyval = "KeyU"
            keyname = "NameU"
            cur_keyhash = "KeyhU"
        ElseIf regsection = "v" Then
            cur_keyval = "KeyV"
            keyname = "NameV"
            cur_keyhash = "KeyhV"
        End If

        ' get the keyname first
        cur_keyname = Get_Registration_Key(keyname)
        ' With no stored name, no row is added and every reset flag stays False.
        If cur_keyname = "" Then Exit Sub
        cur_keyval = Get_Registration_Key(cur_keyval)
        cur_keyval = descramble(cur_keyval)
        cur_keyhash = Get_Registration_Key(cur_keyhash)
        ' A non-zero code means this machine holds an activation; it drives the Activated text
        ' below.
        keyval = reg_get_activation_code_for_machine(regsection, keyregkey, keyhash)

        ' Assumed valid until the surrender or expiry checks below.
        keyisvalid = True
        Dim STEMP As String
        keyversiontext = "Unknown"
        ' The fourth hash character, lowercased, is the key category letter used by every Select
        ' below.
        keysort = Mid(cur_keyhash, 4, 1).ToLower
        keygroup = regsection
        Dim Edition As String
        ' Evaluation detection overrides the slot, so the "e" branch runs and the row is tagged
        ' "e".
        If eval_license(cur_keyname, cur_keyval) Then
            regsection = "e"
        End If

        keyissurr = surrlic(keyhash)
        ' These two lines only set the flags; STEMP is overwritten by keyver next. The v10 check
        ' runs after v9, so both flags can be True.
        If check_v9date(keyhash) Then STEMP = "v9 " : isv9key = True
        If check_v10date(keyhash) Then STEMP = "v10 " : isv10key = True
        STEMP = keyver(keyhash)
        'Check for upgrade licenses
        Select Case regsection
            Case "k" ' normal edition license
                Select Case keysort
                    Case "s", "b", "h" ' standard
                        keyversiontext = STEMP & "Standard Edition"
                        isnewformatkey = True
                    Case "x", "b", "i" ' extended
                        keyversiontext = STEMP & "Extended Edition"
                        isextendedkey = True
                        isnewformatkey = True
                    ' An old-format hash falls back to regcarry, the remainder saved by
                    ' comkey_Click: 0 for Standard, 19 for Extended.
                    Case Else
                        ' check the old key for Std or Ext 
                        If regcarry = 0 Then
                            keyversiontext = "v7 Standard Edition"
                        ElseIf regcarry = 19 Then
                            keyversiontext = "v7 Extended Edition"
                            isextendedkey = True
                        End If

                End Select
            Case "u" ' edition/extended upgrade
                Select Case keysort
                    Case "u", "c", "j" ' Edition upgrade
                        keyversiontext = "Edition Upgrade to " & STEMP
                        isnewformatkey = True
                    ' An empty category letter is an old-format upgrade.
                    Case ""
                        keyversiontext = "v7 Edition Upgrade"

                End Select
            Case "v" ' version upgrade
                ' v10 takes precedence over v9; with both flags set the text reads "Version 10
                ' Upgrade".
                If isv9key Then
                    Edition = "9"
                Else
                    Edition = "8"
                End If
                If isv10key Then Edition = "10"
                keyversiontext = "Version " & Edition & " Upgrade"
                Select Case keysort

                    Case "v", "d", "k"
                        isnewformatkey = True
                End Select
            Case "e" 'Eval

                Dim n As String
                Dim jd0 As Date
                Dim Expiredate As String
                ' String + concatenates, so characters 12-13, 18-19 and 6-7 join into one number;
                ' e.g. slices "01","23","45" give "012345".
                n = Mid(cur_keyval, 12, 2) + Mid(cur_keyval, 18, 2) + Mid(cur_keyval, 6, 2)
                If IsNumeric(n) Then
                    ' The number is read as an OLE Automation day serial; the trial ends 30 days
                    ' later, and "d"/"s" completes "expired" or "expires".
                    jd0 = DateTime.FromOADate(Val(n))
                    jd0 = jd0.AddDays(30)
                    If jd0 < Now Then Expiredate = "d" Else Expiredate = "s"
                    keyversiontext = ("Evaluation (expire" & Expiredate & _
                    " on " & jd0.ToString("yyyy-MM-dd") & ")")
                Else
                    keyversiontext = ""
                End If
                keygroup = "e"
                isevalkey = True
                ' Clearing both makes putchars return "", so evaluation rows show no key text.
                cur_keyval = ""
                cur_keyhash = ""

        End Select
        ' Activation text applies only to single-key licenses that are not evaluations; otherwise
        ' Act stays "" and the column may stay hidden.
        If reg_is_single_key_license(keyhash) And Not eval_license(cur_keyname, keyregkey) Then
            If keyval = 0 Then
                Act = "Not activated"
                NeedsActivation = True
            Else
                Act = "Activated"
            End If
        End If

        Dim keyregdate As Date
        keyregdate = check_user_date(keyhash, False)
        ' we get here for each loadone call, so including an evaluate one. We don't want it
        ' to overwrite the real trial date
        If regsection = "k" Then reg_trial_expiry_date = keyregdate

        ' A zero OLE date means no date; "e" rows are skipped because their expiry is already in
        ' the text. A negative DateDiff means the date is before today.
        If keyregdate > DateTime.FromOADate(0) And regsection <> "e" Then
            If DateDiff("d", Now, keyregdate) < 0 Then
                keyversiontext = keyversiontext & " (expired on " & keyregdate.ToString("yyyy-MM-dd") & ")"
                keyisexpired = True
            Else
                keyversiontext = keyversiontext & " (expires " & keyregdate.ToString("yyyy-MM-dd") & ")"
            End If
        End If

        ' Surrendered or expired keys lose validity and every capability flag, so load_grid_xg
        ' grants nothing from them.
        If keyissurr Or keyisexpired Then
            keyisvalid = False
            isextendedkey = False
            isv10key = False
            isv9key = False
        End If
        If keyissurr Then keyversiontext = keyversiontext & " (invalid)"

        ' Replaces the key with a partial mask interleaved with hash characters; a result starting
        ' with three dots is blanked.
        cur_keyval = putchars(cur_keyval, cur_keyhash)
        If cur_keyval.StartsWith("...") Then cur_keyval = ""
        ' these lines are to solve the problem of showing the capability of the upgrade licence
        ' rather than the orginal licence in those cases where the upgrade is purchased separately 
        If Not isnewformatkey Then
            isv10key = False
            isv9key = False
        End If
        ' Cells follow the column order set in load_grid_xg. The Tag carries the slot letter ("k",
        ' "u", "v" or "e") that the remove and activation handlers read back.
        With xg.DataRows.AddNew
            .Cells(0).Value = cur_keyname
            .Cells(1).Value = cur_keyval
            .Cells(2).Value = keyversiontext
            .Cells(3).Value = Act
            .Cells(4).Value = reghash
            .Tag = keygroup

            .EndEdit()
        End With
        ' Only ever turns the column on; load_grid_xg recomputes it over all rows afterwards.
        If Act <> "" Then xg.Columns(3).Visible = True
        Exit Sub
L3:
        err_msg_simple("loadone", Err.Description, "")
    End Sub
    Sub unused_load_grid()

    End Sub
    ''' <summary>
    ''' Resets buttons, rebuilds the grid and calls loadone for each stored slot. Flags from valid
    ''' slots are folded into licensed_for_v9, licensed_for_v10 and licensed_for_this_release. A
    ''' status message is then composed, colored yellow when activation is needed or no v10 license
    ''' exists.
    ''' </summary>
    Private Sub load_grid_xg()
        On Error GoTo L0
        Dim Results As String
        Dim regvalid As Boolean
        Dim regvalidU As Boolean
        Dim regvalidV As Boolean
        Dim neweval As Boolean
        Dim neweval1 As Boolean
        Dim neweval2 As Boolean
        Dim v9lic As Boolean
        Dim v10lic As Boolean
        v9lic = False
        neweval = False
        licensed_for_v10 = False
        Dim STEMP As String = ""
        Dim activationreq As Boolean = False
        comrem.Enabled = False
        btnact.Visible = False
        btninact.Visible = False
        ' The width and flag lists hold five entries, one per cell that loadone writes.
        grid_setup_xg(xg, True, True, "simple")
        grid_setcols_xg(xg, "Name, Key (only first part shown), Key Type, Activation,Hash", "50,150,50,100,10", False, "", _
        "t,t,t,t,f", "t,t,t,t,t", True, "", False, "")
        xg.RowSelectorPane.Visible = True
        xg.RowSelectorPane.Width = 20

        ' The edition row is loaded even without a name when regtype is "F".
        If (regname <> "") Or (regtype = "F") Then

            Dim Act As Boolean
            ' Only this call captures the new-format, extended and evaluation flags (neweval,
            ' neweval1, neweval2); the later calls pass literals and discard them. v9lic and
            ' v10lic are reset inside each loadone.
            Me.loadone("k", regkey, reghash, regvalid, neweval, neweval1, neweval2, v9lic, Act, v10lic)
            If Act Then activationreq = True
            ' The evaluation name suppresses the activation prompt for this slot.
            If regname = "Evaluation" Then activationreq = False
            If regvalid Then
                If v9lic Then licensed_for_v9 = True
                If v10lic Then licensed_for_v10 = True
            End If
        End If
        If regnameU <> "" Then
            Dim Act As Boolean
            Me.loadone("u", regkeyU, reghashU, regvalidU, False, False, False, v9lic, Act, v10lic)
            If Act Then activationreq = True
            If regvalidU Then
                If v9lic Then licensed_for_v9 = True
                If v10lic Then licensed_for_v10 = True
            End If
        End If
        If regnameV <> "" Then
            Dim Act As Boolean
            Me.loadone("v", regkeyV, reghashV, regvalidV, False, False, False, v9lic, Act, v10lic)
            If Act Then activationreq = True
            ' Defaults to "8" for the unlicensed message; in a single-line If, the statement after
            ' the colon is also conditional, so it only rises to "9" or "10" when that flag is
            ' set.
            STEMP = "8"
            If regvalidV Then
                If v9lic Then licensed_for_v9 = True : STEMP = "9"
                If v10lic Then licensed_for_v10 = True : STEMP = "10"
            End If

        End If
        ' Recomputed over every row because loadone can only show the column, never hide it.
        Dim ActivColExists As Boolean = False
        Dim drow As DataRow
        For Each drow In xg.DataRows
            If drow.Cells(3).Value <> "" Then
                ActivColExists = True
            End If
        Next
        xg.Columns(3).Visible = ActivColExists

        licensed_for_this_release = licensed_for_v10
        ' Stays True unless a v10 license is found, which keeps the label yellow.
        Dim ver As Boolean = True
        ' Priority: evaluation first, then a valid edition key, otherwise unlicensed, each with a
        ' note about upgrade-only licenses.
        If neweval2 Then
            Results = "You are in Evaluation mode of AQT"
            If regvalidU Then
                Results = Results & ". You have an Edition Upgrade license only - you need to enter a Standard Edition license"
            ElseIf regvalidV Then
                Results = Results & ". You have a Version Upgrade license only - you need to enter a Standard or Extended Edition license"
            End If
        ElseIf regvalid Then
            Results = "You are licensed for the "
            ' A valid edition upgrade reports Extended; e.g. a Standard key plus a valid "u" key
            ' reads "Extended".
            If neweval1 Or regvalidU Then
                Results = Results & "Extended"
            Else
                Results = Results & "Standard"
            End If
            Results = Results & " Edition of AQT "
            If licensed_for_v10 Then
                Results = Results & "v10"
                ver = False
            Else
                ' Chooses the version text shown when no v10 license is present.
                If neweval Or regvalidV Or regvalidU Then
                    If licensed_for_v9 Then
                        STEMP = "v9"
                    Else
                        STEMP = "v8"
                    End If
                Else
                    STEMP = "v7 (or earlier)"
                End If
                Results = Results & STEMP & ". In order to run AQT v10 you need to purchase a Version 10 Upgrade license"
            End If
        Else
            Results = "You are not licensed to run AQT"
            If regvalidU Then
                Results = Results & ". You have an Edition Upgrade license only - you need to purchase a Standard Edition license"
            ElseIf regvalidV Then
                Results = Results & ". You have a Version " & STEMP & " Upgrade license only - you need to purchase a Standard Edition or Extended Edition license"
            End If
        End If
        If xg.DataRows.Count > 0 Then
            resize_grid_xg(xg, 1.4)
        End If
        ' An activation need replaces whatever message was composed above.
        If activationreq Then Results = "Your License Key needs to be Activated"
        Me.lblreg.Text = Results
        If activationreq Or ver Then
            Me.lblreg.BackColor = System.Drawing.Color.Yellow
        Else
            ' The normal color is borrowed from fpcurr.
            Me.lblreg.BackColor = Me.fpcurr.BackColor
        End If

        Exit Sub
L0:
        err_msg_simple("load_grid", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Interleaves two-character hash pieces with the first 12 key characters and hides the rest; s
    ''' "12345678901234567890" with chars "ABCDEFGHIJ" gives "AB1234-CD5678-EF9012-GH....IJ....". An
    ''' empty s returns "".
    ''' </summary>
    Private Function putchars(ByRef s As String, ByRef chars As String) As String
        If s = "" Then
            putchars = s
        Else

            putchars = Mid(chars, 1, 2) & Mid(s, 1, 4) & "-" & _
            Mid(chars, 3, 2) & Mid(s, 5, 4) & "-" & _
            Mid(chars, 5, 2) & Mid(s, 9, 4) & "-" & _
            Mid(chars, 7, 2) & "...." & Mid(chars, 9, 2) & "...."

        End If
    End Function

    ''' <summary>
    ''' Raises the row limit from its default of 50 to 1000 once a full key is in place and saves it
    ''' under "Options"; other values are left alone. comrem_Click restores 50.
    ''' </summary>
    Private Sub set_options()
        If opt.maxrows.value = 50 Then
            opt.maxrows.value = 1000
            opt.maxrows.SaveValue("Options")
        End If
    End Sub
    Private Sub comcontact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcontact.Click
        go_home("E")
    End Sub
    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(99)
    End Sub
	''' <summary>
	''' Validates and stores a typed key. The hash part found in the key is checked by
	''' check_user_hash, and its category letter routes to the edition, edition-upgrade or
	''' version-upgrade path. Each path first refuses if that slot already holds an activation, then
	''' needs remainder 0/19, 7 or 51 from checkit. Success sets the slot globals, saves through
	''' SaveReg and rebuilds the grid; failure counts an attempt.
	''' </summary>
	Private Sub comkey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comkey.Click
        On Error GoTo cck_err
        Dim part0A, par00B As Double
        Dim saveok As Boolean
        Dim stest As String
		Dim nkey As String
		Dim res, part1, part2 As Double
		Dim destring, Nam As String
        Dim sum, sum1, biasres As Double
		Dim keyindex As Short
        Dim keysort As String
        Dim tres As Double
        Dim i As Integer


        stest = ""
        destring = ""
        '*****************
        part0A = 0.0#
        par00B = 0
        startkey = 8293
        ' The values worked out here are not read later; the block ends by setting startkey to
        ' biasres, zero, before the name loop.
        res = Int(part0A / startkey)
        sum = part0A - startkey * res
        res = sum * 10000000000.0# + Val(par00B)
        tres = Int(res / startkey)
        biasres = 0.0#
        startkey = biasres
        res = res - startkey * tres
        sum1 = res
        '*****************
        saveok = True
        ' An empty key or short name exits silently without counting an attempt.
        If Me.txtregkey.Text = "" Then Exit Sub
        Nam = Trim(UCase(Replace(Me.txtregname.Text, " ", "")))
        If Len(Nam) < 3 Then Exit Sub
        '*****************
        nkey = Trim(Me.txtregkey.Text)
        nkey = Replace(nkey, " ", "")
        ' Fills stest, later checked and saved as the key, and destring, later saved as the hash.
        getchars(nkey, stest, destring)
        ' The hash is appended to the name before summing, so a 3-character name with a
        ' 10-character hash gives 13 characters, then 52 after repeating.
        Nam = Nam & UCase(destring)

        If Len(Nam) > 20 Then
            Nam = Microsoft.VisualBasic.Right(Nam, 20)
        End If
        Nam = Nam & Nam & Nam & Nam
        For i = 1 To 20
            startkey = startkey + (Asc(Mid(Nam, i, 1)) * i)
        Next i

        '*****************
        keyindex = 0
        If check_user_hash((txtregname.Text), destring) Then 'ie can it find the fingerprint in pinst
            keysort = LCase(Mid(destring, 4, 1))
            ' A surrendered hash exits silently without counting an attempt.
            If surrlic(destring) Then
                Exit Sub
            End If

            ' Edition letters fall through to the edition check below. Any letter not listed,
            ' including an empty one, also falls through.
            Select Case keysort
                Case "s", "x", "a", "b", "h", "i"
                Case "u", "c", "j" 'edition
                    GoTo cac_final
                Case "v", "d", "k" 'version
                    GoTo cac_final2
            End Select

            'check for v8/just key edition
            If reg_get_activation_code_for_machine("k", regkey, reghash) > 0 Then GoTo cac_final3
            ' The remainder and the hash letter must agree; an empty letter accepts either
            ' remainder.
            res = checkit(stest, startkey, part1, part2)
            If (res = 0) And ((keysort = "s") Or (keysort = "") Or (keysort = "a") Or (keysort = "h")) Then
                'v7 standard key 
                regtype = "R"
                keyindex = 1
            End If
            If (res = 19) And ((keysort = "x") Or (keysort = "") Or (keysort = "b") Or (keysort = "i")) Then
                'v7 extended key 
                regtype = "X"
                keyindex = 2
                load_options.numrows = 0 'to reset the default opt file value
            End If
            ' keyindex records which path succeeded; zero leads to the rejection branch at
            ' cck_final.
            If keyindex > 0 Then
                ' A failed user-type check is reported the same way as a wrong key.
                If Not check_user_type(txtregname.Text, "k", destring, #1/1/2007#, True, True) Then GoTo Not_user_type

                ' regcarry lets loadone label an old-format key Standard (0) or Extended (19).
                regcarry = res
                regname = txtregname.Text
                regkey = stest
                reghash = destring
                Module1.part1 = part1
                Module1.part2 = part2
                ' The key is stored translated; loadone reverses it with descramble when reading.
                stest = Translate(regkey, regkey2, regkey1)
                ' A failed save still reaches cck_final with keyindex above zero, so the registry
                ' message is shown instead of a rejection.
                saveok = SaveReg("Name4", "Key4", "Keyh", regname, stest, reghash)
                licensed_for_this_release = False
                If Not saveok Then GoTo cck_final
                ' New-format edition letters mark this release as licensed.
                If reghash <> "" Then
                    nkey = LCase(Mid(reghash, 4, 1))
                    If (nkey = "s") Or (nkey = "x") _
                    Or (nkey = "a") Or (nkey = "b") Or (nkey = "h") Or (nkey = "i") Then

                        licensed_for_this_release = True
                    End If
                End If
                Call set_options()

            Else
                ' With no hash and no match, the upgrade check is tried next.
                If destring = "" Then GoTo cac_final
                'Edition upgrade
            End If
            ' A hashed key matching neither remainder arrives here with keyindex 0 and is
            ' rejected.
            GoTo cck_final


' Edition upgrade path, reached by its category letter or by the empty-hash fallback.
cac_final:
            '*****************
            If reg_get_activation_code_for_machine("u", regkeyU, reghashU) > 0 Then GoTo cac_final3
            res = checkit(stest, startkey, part1, part2)
            ' Remainder 7 identifies an edition upgrade.
            If res = 7 Then
                If Not check_user_type((txtregname.Text), "u", destring, #1/1/2007#, True, True) Then GoTo Not_user_type

                keyindex = 2
                regcarryU = res
                regnameU = txtregname.Text
                regkeyU = stest
                reghashU = destring
                part1U = part1
                part2U = part2
                If regtype = "R" Then 'reset regtype to X if userver VER7 edition key already exists
                    regtype = "X"
                    load_options.numrows = 0 'to reset the default opt file value
                End If
                ' The warning does not block the save.
                If Not regtype = "X" Then
                    MsgBox("Warning: you have entered an Edition Upgrade key, yet you do not have a Standard Edition key", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                End If
                stest = Translate(regkeyU, regkey2, regkey1)
                saveok = SaveReg("NameU", "KeyU", "KeyhU", regnameU, stest, reghashU)
                If Not saveok Then GoTo cck_final
                If reghashU <> "" Then
                    licensed_for_this_release = True
                End If
            End If
            GoTo cck_final

cac_final2:

            '*****************
            If reg_get_activation_code_for_machine("v", regkeyV, reghashV) > 0 Then GoTo cac_final3

            res = checkit(stest, startkey, part1, part2)
            ' Remainder 51 identifies a version upgrade.
            If res = 51 Then
                If Not check_user_type((txtregname.Text), "v", destring, #1/1/2007#, True, True) Then GoTo Not_user_type
                regnameV = txtregname.Text
                regkeyV = stest
                reghashV = destring
                licensed_for_this_release = True
                part1V = part1
                part2V = part2

                ' The warning is skipped when version_trial_expired is set.
                If (regtype <> "R") And (regtype <> "X") And Not version_trial_expired Then

                    MsgBox("Warning: you have entered a Version Upgrade key, yet you do not have a Standard or Extended Edition key", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                End If
                keyindex = 3
                stest = Translate(regkeyV, regkey2, regkey1)
                ' Its result is read at cck_final to choose the success or registry message.
                saveok = SaveReg("NameV", "KeyV", "KeyhV", regnameV, stest, reghashV)
            End If
            GoTo cck_final
        End If


' Falls straight through into cck_final with keyindex forced to zero.
Not_user_type:
        keyindex = 0

cck_final:
        Select Case keyindex
            Case 0
                ' Failed attempts accumulate for the life of the form; the sixth closes the form
                ' and main window and ends the process, and earlier ones pause for one second.
                num_attempts = num_attempts + 1
                MsgBox("Registration key incorrect" & vbCrLf & "Click Help for information on how to enter your key", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxHelp)
                If num_attempts > 5 Then
                    On Error Resume Next
                    Me.Close()
                    System.Windows.Forms.Application.DoEvents()
                    dbamdi.Close() 'no point in being here
                    End
                End If
                Sleep(1000)
                Exit Sub

            Case Else
                If saveok Then
                    MsgBox("License Key loaded OK", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Else
                    MsgBox("Unable to load the License Key into the Registry. " & vbCrLf & _
                     "This can happen if a key has been already been loaded into AQT and you do not have the authority to override this. " & _
                     "To resolve this, the key needs to be loaded by a user with admin rights.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)

                End If

                ' After a successful load, activation is offered if required, then the grid is
                ' rebuilt.
                reg_show_activation_if_required("", "", False, True, False)
                load_grid_xg()
                Exit Sub
        End Select

        Exit Sub
' Reached only by GoTo when the targeted slot already holds an activation code.
cac_final3:
        MsgBox("You cannot replace your key while your existing key has been Activated. You will need to DeActivate the key first.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        Exit Sub
cck_err:
        err_msg_simple("comkey_Click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Writes all three values, then reads each back; any mismatch returns False, which is how a
    ''' denied registry write is detected. Earlier writes are not undone.
    ''' </summary>
    Private Function SaveReg(ByVal NameKey As String, ByVal KeyKey As String, ByVal HashKey As String, ByVal NameVal As String, ByVal KeyVal As String, ByVal HashVal As String) As Boolean
        Save_Registration_Key(NameKey, NameVal)
        Save_Registration_Key(KeyKey, KeyVal)
        Save_Registration_Key(HashKey, HashVal)
        If Get_Registration_Key(NameKey) <> NameVal Then Return False
        If Get_Registration_Key(KeyKey) <> KeyVal Then Return False
        If Get_Registration_Key(HashKey) <> HashVal Then Return False
        Return True
    End Function
    Private Sub comlic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comlic.Click
        dbalic.ShowDialog()
    End Sub
    Private Sub compayonline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compayonline.Click
        'Website offers Payment for using AQT
        go_home("P")

    End Sub
    Private Sub comreg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreg.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Removes the selected key's slot after confirmation. Evaluation rows are ignored and
    ''' activated rows refused. Success is judged by reading the name back as empty. The grid is
    ''' rebuilt even when the user declines.
    ''' </summary>
    Private Sub comrem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrem.Click
        On Error GoTo cm_err
        Dim dkey As DataRow
        Dim regerr As Boolean
        regerr = False
        If xg.DataRows.Count <= 0 Then Exit Sub
        'empty xg rows can be selected
        If xg.CurrentRow Is Nothing Then Exit Sub
        ' Rows that are not DataRow instances, such as empty rows, are ignored.
        If Not TypeOf xg.CurrentRow Is DataRow Then Exit Sub
        dkey = CType(xg.CurrentRow, DataRow)
        If dkey.Cells(0).Value = "Evaluation" Then
            Exit Sub
        End If
        If dkey.Cells(3).Value = "Activated" Then
            MsgBox("You must DeActivate this key before you can delete it", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim keytyp As String = dkey.Cells(2).Value
        ' Cutting at "(expire" drops both the "(expires ...)" and "(expired on ...)" suffixes from
        ' the prompt.
        keytyp = text_before(keytyp, "(expire")

        If MsgBox("Do you really want to remove your " & keytyp & " key?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) _
        = MsgBoxResult.Yes Then
            Dim val As Object
            val = dkey.Tag


            ' The row Tag picks the slot; a row tagged "e" matches no branch and gets the
            ' authority message.
            If val = "k" Then
                Save_Registration_Key("Key4", "")
                Save_Registration_Key("Name4", "")
                Save_Registration_Key("Keyh", "")
                reg_del_activation_code_all("k")
                ' Removing the edition key resets regtype to "F" and the row limit to 50.
                If Get_Registration_Key("Name4") = "" Then
                    regname = ""
                    reghash = ""
                    regkey = ""
                    regtype = "F"
                    opt.maxrows.value = 50 ' reset default to 50 max
                    regerr = True

                End If
            ElseIf val = "u" Then
                Save_Registration_Key("NameU", "")
                Save_Registration_Key("KeyU", "")
                Save_Registration_Key("KeyhU", "")
                reg_del_activation_code_all("u")
                If Get_Registration_Key("NameU") = "" Then
                    regnameU = ""
                    reghashU = ""
                    regkeyU = ""
                    ' Losing the upgrade drops an Extended type back to Standard.
                    If regtype = "X" Then
                        regtype = "R"
                    End If
                    regerr = True
                End If
            ElseIf val = "v" Then
                Save_Registration_Key("NameV", "")
                Save_Registration_Key("KeyV", "")
                Save_Registration_Key("KeyhV", "")
                reg_del_activation_code_all("v")
                If Get_Registration_Key("NameV") = "" Then
                    regnameV = ""
                    reghashV = ""
                    regkeyV = ""
                    licensed_for_this_release = False
                    regerr = True
                End If
            End If
            If regerr = False Then
                MsgBox("You do not have authority to remove this key", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Else
                MsgBox("Registration key removed", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)

            End If
        End If

        load_grid_xg()
        Exit Sub
cm_err:
        err_msg_simple("comrem_Click", Err.Description, "")
    End Sub
    Private Sub comvisit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comvisit.Click
        'Browse to main AQT page
        go_home("H")
    End Sub

    ''' <summary>
    ''' The explanatory label depends on oem_mode or a second licensing check, and online payment is
    ''' disabled for both. The grid is then loaded and check_enabled starts the key button disabled.
    ''' </summary>
    Private Sub dbareg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Display current user name and key
        initialise_form(Me)


        If oem_mode Then
            Me.Label4.Text = "You are licensed for a limited-feature OEM version of AQT." & vbCrLf & _
            "To upgrade to a Full Version of AQT will cost $180 USD." & vbCrLf & _
            "Please contact Zalvitra Associates at sales@vendor.example if you wish to do this."
            Me.compayonline.Enabled = False
        ElseIf IsIBMLic() Then
            Me.Label4.Text = "This edition of AQT is licensed to IBM Corporation."
            Me.Label4.TextAlign = ContentAlignment.MiddleCenter
            Me.compayonline.Enabled = False
        Else
            Me.Label4.Text = "To fully activate all the features of AQT you must purchase a license. " & vbCrLf & _
            "Do this by clicking on ""Purchase a License"". This will take you to our web page that describes the purchase procedure, and has a link to our online retailer." & vbCrLf & vbCrLf & _
            "Once your payment has been processed you will be emailed a registration key." & vbCrLf & _
            "Enter the registration Name and Key into the Enter New Key box."
        End If
        Me.txtregname.Text = ""
        Me.txtregkey.Text = ""

        load_grid_xg()
        set_backcolor(Me, Nothing)
        Me.fp2.BackColor = Me.BackColor

        check_enabled()
        Me.Text = "Product Registration - " & AQT_Version()
        ' Runs after load_grid_xg has already copied the flag into licensed_for_this_release.
        licensed_for_v10 = False
    End Sub

    Private Sub txtregkey_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtregkey.TextChanged
        check_enabled()
    End Sub
	Private Sub txtregname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtregname.TextChanged
        check_enabled()
    End Sub
    ''' <summary>
    ''' Returns "v8 ", "v9 " or "v10 " with a trailing space so it can prefix edition text; v10
    ''' overrides v9.
    ''' </summary>
    Function keyver(ByRef reghash As String) As String
        If check_v9date(reghash) Then
            keyver = "v9 "
        Else
            keyver = "v8 "
        End If
        If check_v10date(reghash) Then keyver = "v10 "
    End Function

    ''' <summary>
    ''' Shows the deactivate button for Activated rows and the activate button for Not activated
    ''' rows. Remove is enabled only when activation is blank or Not activated. Exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        'This handles the de/activate button code.
        Try
            If xg.CurrentRow Is Nothing Then Exit Sub
            If Not TypeOf xg.CurrentRow Is DataRow Then Exit Sub

            Dim drow As DataRow
            Dim actcol As String

            drow = CType(xg.CurrentRow, DataRow)

            actcol = drow.Cells(3).Value
            If actcol = "Activated" Then
                btninact.Visible = True

            Else
                btninact.Visible = False
            End If
            comrem.Enabled = (actcol = "") Or (actcol = "Not activated")
            If actcol = "Not activated" Then
                btnact.Visible = True
            Else
                btnact.Visible = False
            End If
        Catch ex As Exception

            
        End Try
    End Sub
    ''' <summary>
    ''' True when the trimmed name is "Evaluation" or the key starts with "TEMP-".
    ''' </summary>
    Public Function eval_license(ByVal rname As String, ByVal kval As String) As Boolean
        eval_license = ((Trim(rname) = "Evaluation") Or (Microsoft.VisualBasic.Left(kval, 5) = "TEMP-"))
    End Function
    ''' <summary>
    ''' Runs the deactivation dialog, then reads the slot's activation code again; an empty code
    ''' means it took effect. The globals are then adjusted per slot: evaluation mode for "k",
    ''' Standard for "u" with a standard hash, and licensed_for_this_release cleared for "v".
    ''' </summary>
    Private Sub btninact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btninact.Click
        Dim nactcode As Short

        Dim keytyp As String
        Dim regfullkey As String = ""
        If xg.CurrentRow Is Nothing Then Exit Sub
        keytyp = xg.CurrentRow.Tag
        Act_Deact_Key(False, keytyp, regfullkey)

        ' regfullkey is filled by Act_Deact_Key for the selected slot.
        nactcode = reg_get_activation_code_for_machine(keytyp, regfullkey)
        If reg_get_activation_code(keytyp, nactcode) = "" Then
            Select Case keytyp
                Case "k"
                    MsgBox("AQT is now in evaluation mode", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                    regtype = "E"
                Case "u"
                    If regtype = "X" Then
                        Dim safe As String = Mid(reghash, 4, 1)
                        If (safe = "s") Or (safe = "a") Or (safe = "h") Then
                            ' we shouldn't display the extended type keyversion on the options screen
                            regtype = "R"
                            MsgBox("You will now only have access to Standard Edition features", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                        End If
                    End If
                Case "v"
                    ' After deactivating a version upgrade the release flag always ends False; the
                    ' message shows only when it was True beforehand.
                    If licensed_for_this_release Then
                        If Not keyver(reghash) = "v10" Then licensed_for_this_release = False
                        If Not keyver(reghashU) = "v10" Then licensed_for_this_release = False
                        If Not licensed_for_this_release Then
                            MsgBox("You cannot run AQT v10 until your license has been activated", MsgBoxStyle.Information)
                        End If
                    End If
                    licensed_for_this_release = False
            End Select
        End If

        load_grid_xg()

    End Sub

    ''' <summary>
    ''' Builds the full key from the slot globals named by the row Tag and hands name, key, current
    ''' activation text, direction and type to dbaact. The dialog is shown modally and the grid
    ''' rebuilt. regfullkey is returned for the caller's follow-up lookup and stays "" for an "e"
    ''' row.
    ''' </summary>
    Private Sub Act_Deact_Key(ByVal ActKey As Boolean, ByVal keytype As String, ByRef regfullkey As String)
        Dim actregname As String
        Dim actcode As String
        Try
            If xg.CurrentRow Is Nothing Then Exit Sub
            If Not TypeOf xg.CurrentRow Is DataRow Then Exit Sub

            Dim drow As DataRow
            drow = CType(xg.CurrentRow, DataRow)
            regfullkey = ""
            Select Case xg.CurrentRow.Tag()
                Case "k"
                    regfullkey = reg_full_key(regkey, reghash)

                Case "u"
                    regfullkey = reg_full_key(regkeyU, reghashU)

                Case "v"
                    regfullkey = reg_full_key(regkeyV, reghashV)

            End Select

            actregname = drow.Cells(0).Value

            dbaact.actregname = actregname
            dbaact.actregkey = regfullkey
            actcode = (drow.Cells(3).Value)
            dbaact.actcode = actcode
            dbaact.do_activate = ActKey
            dbaact.keytype = keytype
            dbaact.ShowDialog()
            load_grid_xg()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' After the activation dialog, re-checks the slot with reg_is_activation_key_ok and raises the
    ''' session state. For "k", regtype is set from the hash letter and the row limit raised; for
    ''' "u", Standard becomes Extended; for "v", licensed_for_this_release is set. Act_Deact_Key has
    ''' already rebuilt the grid.
    ''' </summary>
    Private Sub btnact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnact.Click

        Dim key_is_ok As Boolean
        Dim keysort As String
        Dim keytyp As String
        Dim fullkey As String = ""
        Dim is_extended As Boolean
        Try
            If xg.CurrentRow Is Nothing Then Exit Sub

            keytyp = xg.CurrentRow.Tag
            Act_Deact_Key(True, keytyp, fullkey)

            Select Case keytyp
                Case "k"
                    key_is_ok = reg_is_activation_key_ok(regkey, reghash, keytyp, is_extended)
                    If key_is_ok Then
                        keysort = Mid(reghash, 4, 1)
                        ' The letter is compared as stored, not lowercased.
                        If keysort = "s" Or keysort = "a" Or keysort = "h" Then
                            regtype = "R"
                            set_options()
                        ElseIf keysort = "x" Or keysort = "b" Or keysort = "i" Then
                            regtype = "X"
                            set_options()
                        End If
                    End If
                Case "u"
                    key_is_ok = reg_is_activation_key_ok(regkeyU, reghashU, keytyp, is_extended)
                    If key_is_ok Then
                        If regtype = "R" Then
                            regtype = "X"

                        End If
                    End If
                Case "v"
                    key_is_ok = reg_is_activation_key_ok(regkeyV, reghashV, keytyp, is_extended)
                    If key_is_ok Then
                        licensed_for_this_release = True
                    End If

            End Select


        Catch ex As Exception

        End Try
    End Sub


End Class
