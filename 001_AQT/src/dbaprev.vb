' Previews SQL handed in through sql_text, and lets the user edit it, reload it from a file or
' saved query, save it, run it against db, or move it into a SQL window. Callers must set db,
' sql_text, dbaprev_tabname and f before showing the form, because Load and the run handler read
' them. Running shares the global abort flag and the splitup_line word buffer with other code.
' When the last statement runs cleanly, the change flag on the owning form f is cleared.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class dbaprev
	Inherits System.Windows.Forms.Form

    'local bits for the form
    Public db As AQTDatabase
    ''' <summary>
    ''' An empty name means the table could not be found, and Load warns the user to add it by hand.
    ''' </summary>
    Public dbaprev_tabname As String

    'settings particular to this form
    Public f As dbarownew
    ''' <summary>
    ''' The unaltered SQL. Reset restores it, including any hex0 characters that Load replaced only
    ''' in the displayed copy.
    ''' </summary>
    Public sql_text As String

    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        ' Sets the global abort flag. The abort button is also passed to do_sql_new while
        ' statements run.
        abort = True
    End Sub

    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub

    Private Sub dbaprev_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        ' Only the text box gets the '^' substitution, so running the preview sends '^', not hex0.
        If InStr(sql_text, Chr(0)) > 0 Then
            txtprev.Text = Replace(sql_text, Chr(0), "^")
            statmsg.Text = "Note: data contains hex0 characters, which have been replaced with '^'"
        Else
            txtprev.Text = sql_text
        End If
        Me.Text = "Preview SQL - " & db.Name
        'give an indication to the user if we have no idea what table - you can then add the name in manually if required
        If dbaprev_tabname = "" Then
            MsgBox("Note: unable to determine the name of the table you are changing. Add this manually to your SQL.")
        End If
        init_menubar(MainMenu1)
    End Sub

    Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub

    Public Sub menget_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menget.Click
        On Error GoTo err_handler
        Dim sql As String
        Dim validfile As Boolean

        sql = ""
        ' opt.dialog picks the standard file dialogs; otherwise the dbasave form chooses a file or
        ' a stored query in "R" mode.
        If opt.dialog(db) Then
            dlgOpen.Filter = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            dlgSave.Filter = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            dlgOpen.FileName = ""
            dlgSave.FileName = ""
            dlgOpen.FilterIndex = 1
            dlgSave.FilterIndex = 1
            dlgOpen.ShowDialog()
            dlgSave.FileName = dlgOpen.FileName
            dbasave_fname = dlgOpen.FileName
            ' Clearing this flag makes the code below read the chosen file through query_read.
            dbasave_runfromfile = False
        Else
            dbasave_fname = ""
            dbasave.smode = "R"
            dbasave.db = db
            dbasave.ShowDialog()
            If dbasave_ok = False Then Exit Sub
        End If

        ' dbasave may already have fetched the text itself. Otherwise the file is parsed, and the
        ' preview is replaced only if query_read reports a valid file.
        If dbasave_runfromfile Then
            txtprev.Text = dbasave.retrieved_text
        Else
            Call query_read(dbasave_fname, True, sql, validfile, False, Nothing)
            If validfile Then txtprev.Text = sql
        End If
        Exit Sub
' Errors in loading are ignored, and the preview stays as it was.
err_handler:
    End Sub

    Private Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click
        On Error GoTo err_handler
        Dim error_text As String
        Dim i As Short
        Dim j As Short
        Dim sql_words As String
        Dim validsql As Boolean
        Dim errcount As Integer

        error_text = ""
        sql_words = ""
        validsql = False
        statmsg.Text = "Running SQL..."

        ' Splits the preview into lines in the shared words array, with the count in words_count.
        Call splitup_line(Me.txtprev.Text, vbCrLf, True, False)
        For i = 1 To words_count
            sql_words = ""
            If isaqtcomm(words(i)) Then
                sql_words = words(i)
            Else
                For j = i To words_count
                    sql_words = concat(sql_words, words(j), vbCrLf)
                    i = words_count
                Next j
            End If
            Call do_sql_new(db, sql_words, opt.maxrows(db), opt.maxcol(db), Nothing, "N", validsql, error_text, errcount, False, statmsg, comabort, Nothing, False, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, True, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        Next i

        statmsg.Text = Replace(error_text, vbCrLf, " ")
        ' If the prompt option is set and the connection holds an open transaction with updated
        ' rows, reminds the user with message 4.
        If (db IsNot Nothing And opt.prompt_tran.value) AndAlso (db.dbobj.InTransaction And db.dbobj.NumRowsUpdated > 0) Then
            MsgBox(do_msg(4, db))
        End If
        statmsg.Text = Replace(error_text, vbCrLf, " ")

        ' validsql comes from the last do_sql_new call only.
        If validsql Then
            f.has_made_changes = False
            f.set_caption()
        End If
        Exit Sub
err_handler:
    Call err_msg_simple("menrun_Click", Err.Description, "")
    End Sub

    Public Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        On Error GoTo err_handler

        ' The name is cleared, so the save dialog opens with no file name.
        dbasave_fname = ""
        savesql = txtprev.Text
        Dim tabname As String = ""
        If opt.dialog(db) Then
            dlgOpen.Filter = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            dlgSave.Filter = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            dlgOpen.FileName = dbasave_fname
            dlgSave.FileName = dbasave_fname
            dlgOpen.FilterIndex = 1
            dlgSave.FilterIndex = 1
            dlgSave.ShowDialog()
            dlgOpen.FileName = dlgSave.FileName
            dbasave_fname = dlgOpen.FileName
        Else
            dbasave.smode = "S"
            dbasave.db = db
            VB6.ShowForm(dbasave, VB6.FormShowConstants.Modal, Me)
            If dbasave_ok = False Then Exit Sub
        End If

        ' The table name passed to query_save is always empty here.
        Call query_save(dbasave_fname, tabname, savesql, False, True, True, False)
        Exit Sub
err_handler:
    End Sub

	Public Sub mereset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mereset.Click
		txtprev.Text = sql_text
	End Sub

    Private Sub statmsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.Click
        ' Status texts longer than 20 characters open in full in a message box.
        If Len(statmsg.Text) > 20 Then
            Call msg_box((statmsg.Text), Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub

    Private Sub statmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.TextChanged
        set_toolstrip_color(statmsg)
    End Sub

    Private Sub mencopysql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencopysql.Click
        On Error Resume Next
        Dim sql_form As dbasql

        sql_form = dbamdi.getsqlform(False, True)
        ' If check_file_save returns True, the preview stays open and nothing is copied.
        If sql_form.check_file_save Then Exit Sub
        sql_form.setvars(txtprev.Text, db, "", "", "", "", "", False, True, True, 0, False, True)
        ' This form closes and pending events are processed before the SQL form is shown and
        ' activated.
        Me.Close()
        System.Windows.Forms.Application.DoEvents()
        sql_form.Show()
        sql_form.Activate()
    End Sub
End Class
