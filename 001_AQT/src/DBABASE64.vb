' A form that converts data between a plain side (index 0) and an encoded side (index 1), either
' between the two txtenc text boxes or between the two files named in txtfile. Each button array
' passes its index to a Select Case, which picks the conversion and its direction: base64,
' Translate_EBCDIC_Ascii or hex. For files, the source is read with read_file, converted in
' memory, and written to the other file with PrintLine. The statmsg label and the wait cursor
' track the read, convert and write steps.
Option Strict Off
Option Explicit On

Friend Class dbabase64
    Inherits System.Windows.Forms.Form

    Private Sub comclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclose.Click
        Me.Close()
    End Sub

    Private Sub comencode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comencode.Click
        ' The index picks both the conversion and its direction: 0, 3 and 4 read box 0 and fill
        ' box 1, while 1, 2 and 5 read box 1 and fill box 0.
        Dim index As Short = comencode.GetIndex(eventSender)
        Select Case index
            Case 0
                txtenc(1).Text = base64Encode(txtenc(0).Text)
            Case 1
                txtenc(0).Text = base64Decode(txtenc(1).Text)
            Case 2
                txtenc(0).Text = Translate_EBCDIC_Ascii(txtenc(1).Text, True)
            Case 3
                txtenc(1).Text = Translate_EBCDIC_Ascii(txtenc(0).Text, False)
            Case 4
                txtenc(1).Text = StringToHex(txtenc(0).Text)
            Case 5

                txtenc(0).Text = HexToStr(txtenc(1).Text)
        End Select

    End Sub
    Private Sub comfileenc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comfileenc.Click
        Dim index As Short = comfileenc.GetIndex(eventSender)
        On Error GoTo err_Renamed
        ' Both names are required because one is always the source and the other the destination.
        If txtfile(0).Text = "" Or txtfile(1).Text = "" Then
            MsgBox("File names are blank")
            Exit Sub
        End If
        Dim act As String
        Dim a1 As String
        Dim a2 As String
        Dim src As Short
        Dim fileopened As Boolean = False
        a1 = ""
        a2 = ""
        ' Indexes 0 and 2 read txtfile(0) and write txtfile(1); indexes 1 and 3 read txtfile(1).
        ' The expression 1 - src then names the target, e.g. src 1 gives target 0.
        If index = 0 Or index = 2 Then
            src = 0
        Else
            src = 1
        End If

        If Not fileexists(txtfile(src).Text, True) Then
            MsgBox("File " & txtfile(src).Text & " does not exist")
            Exit Sub

        End If
        ' If the user declines the overwrite, the handler exits before anything is read or
        ' written.
        If fileexists(txtfile(1 - src).Text, True) Then
            If MsgBox("File " & txtfile(1 - src).Text & " already exists - do you want to overwrite this?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        statmsg.Text = "reading file"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        act = read_file(txtfile(src).Text, 0, False, True, False, True, True, "")

        Select Case index
            Case 0
                a1 = "en"
            Case 1
                a1 = "de"
        End Select
        ' For indexes 2 and 3, a1 stays empty, so the status reads "coding file" and later "coding
        ' complete".
        a1 = a1 & "coding "
        statmsg.Text = a1 & "file"
        Select Case index
            Case 0
                a2 = base64Encode(act)
            Case 1
                a2 = base64Decode(act)
            ' Here index 2 passes False and reads txtfile(0), whereas text button 2 passes True
            ' and reads box 1. The flag follows the direction of each array's own mapping.
            Case 2
                a2 = Translate_EBCDIC_Ascii(act, False)
            Case 3
                a2 = Translate_EBCDIC_Ascii(act, True)
        End Select
        statmsg.Text = "writing file"
        x = FreeFile()
        FileOpen(x, txtfile(1 - src).Text, OpenMode.Output)
        ' The flag tells the error handler whether handle x is open and must be closed.
        fileopened = True
        ' PrintLine writes the converted string followed by a line terminator.
        PrintLine(x, a2)
        FileClose(x)
        fileopened = False
        statmsg.Text = a1 & "complete"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

err_Renamed:
        ' The wait cursor may still be set when an error jumps here, so it is reset first.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If fileopened Then
            fileopened = False
            FileClose(x)
        End If
        err_msg_simple("comfileenc_Click", Err.Description, "")
    End Sub
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Dim index As Short = comsel.GetIndex(eventSender)
        On Error GoTo err_Renamed
        Dim fname As String
        Dim from As String
        Dim act As String
        Dim op As String
        op = ""
        Select Case index
            Case 0
                op = "encode"
            Case 1
                op = "decode"
        End Select
        ' The current name in the same box is passed to get_open_file_name as the starting point
        ' of the dialog.
        from = txtfile(index).Text
        act = "All Files (*.*)|*.*"
        fname = get_open_file_name(from, act, 1, "Select file to " & op, Nothing, "")
        If fname <> "" Then
            txtfile(index).Text = fname
            ' The other name is filled only when it is blank, so a target the user typed is kept.
            ' A picked source gets file_name's result plus ".enc", and a picked encoded file gets
            ' ".txt".
            If txtfile(1 - index).Text = "" Then
                act = file_name(txtfile(index).Text)
                Select Case index
                    Case 0
                        txtfile(1).Text = act & ".enc"
                    Case 1
                        txtfile(0).Text = act & ".txt"
                End Select
            End If
        End If
        Exit Sub

err_Renamed:
    End Sub
    Private Sub comview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comview.Click
        Dim index As Short = comview.GetIndex(eventSender)
        ' The button index selects which of the two named files is opened in the editor.
        edit_file(txtfile(index).Text)
    End Sub
    Private Sub dbabase64_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
    End Sub


    Private Sub btnhexviewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnhexviewer.Click
        ' Only the plain-side box 0 is shown in the msg_box viewer.
        msg_box(txtenc(0).Text, Me, "View Value", True, True, False, True, Nothing, False, Nothing, False, 0, False, False, "", True)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo err_Renamed
        If txtfile(0).Text = "" Then
            Exit Sub
        End If

        statmsg.Text = "reading file"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim act As String
        ' Only txtfile(0) is viewed, and 100000 is passed as read_file's second argument, where
        ' the conversion path passes 0.
        act = read_file(txtfile(0).Text, 100000, False, True, False, True, True, "")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        msg_box(act, Me, "View File " & txtfile(0).Text, True, True, False, True, Nothing, False, Nothing, False, 0, False, False, "", True)

        Exit Sub

err_Renamed:
        err_msg_simple("comfileenc_Click", Err.Description, "")
    End Sub
End Class
