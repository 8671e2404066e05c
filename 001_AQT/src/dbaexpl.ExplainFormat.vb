Partial Class dbaexpl
    ''' <summary>
    ''' Runs the DB2 explain formatter on the explain selected in cmbexpl, through the DBMS
    ''' group's db2exfmt command, and opens its output in the editor (as comadv does for the
    ''' index advisor).
    ''' </summary>
    Private Sub comex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim cmd, batch, expschema As String
        Dim nFile As Short
        Try
            If cmbexpl.Text = "" Then
                MsgBox("Select an explained statement first")
                Exit Sub
            End If
            ' The default command passes the user id and password, and the batch text is written
            ' to a file on disk, so this refuses to run when a user id is set and password saving
            ' is disabled.
            If db.uid <> "" And opt.disable_save_pwd.value Then
                MsgBox("For security reasons, this function can not be run")
                Exit Sub
            End If
            fname = wintempdir & "aqtdb2.bat"
            fname3 = wintempdir & "aqtout.txt"
            expschema = get_db2390_explain_schema(db, opt.db2explain_schema(db))
            cmd = db.db_group.db2exfmt
            ' Used when the DBMS group defines no db2exfmt command.
            If cmd = "" Then
                cmd = "db2exfmt -d <dbname> [-u <uid> <pwd>] -e <expschema> -w <timestamp> -n % -s % -# 0 -o <outfile>"
            End If
            batch = "rem Running DB2 Explain Formatter" & vbCrLf & replace_dbparms(cmd, "", fname3, cmbexpl.Text, expschema, "")
            ' The pause keeps the console open until Enter is pressed.
            batch = batch & vbCrLf & "echo Finished... hit enter to see the results" & vbCrLf & "pause"
            nFile = FreeFile()
            FileOpen(nFile, fname, OpenMode.Output)
            PrintLine(nFile, batch)
            FileClose(nFile)
            doneadv = True
            ' Blocks until the batch window closes, so the output file is complete before it is
            ' checked and opened.
            Process.Start(New ProcessStartInfo(fname)).WaitForExit()
            If System.IO.File.Exists(fname3) Then
                Process.Start(New ProcessStartInfo(opt.EditorProgram.value, """" & fname3 & """"))
            Else
                MessageBox.Show(fname3 & " does not exist.")
            End If
            ' Only the batch file is deleted; the output file is left for the editor.
            If System.IO.File.Exists(fname) Then Kill(fname)
        Catch ex As Exception
            MsgBox("Error during processing " & ex.Message)
        End Try
    End Sub
End Class
