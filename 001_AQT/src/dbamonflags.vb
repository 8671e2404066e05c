' Shows and changes the DB2 monitor switches of the database in db. On load, seven check boxes are
' put into an ordered collection and a refresh runs the monitor switch system query, ticking box i
' from column i of the first result row. Update builds an "update monitor switches using" command
' from each box's caption and state, then runs it on the instance the user enters.
Option Strict Off
Option Explicit On

Friend Class dbamonflags
	Inherits System.Windows.Forms.Form
	
	Public db As AQTDatabase
	''' <summary>
	''' The order of Add in the Load handler fixes which query column each box reflects; Collection
	''' indexes from 1.
	''' </summary>
	Dim chkboxes As Collection
	
	
	Private Sub comclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles comclose.Click
		Me.Close()
	End Sub
	
	Private Sub Command1_Click()
		
		
	End Sub
	
	Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles comhelp.Click
		show_help(702)
	End Sub
	
	Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles comref.Click
        Try

            disp_colinfo_array_new(db, Get_System_Query_Text(db, db.db_group.monitor_switches), ToolStripStatusLabel1)
            'populate the check boxes
            Dim iter As Short
            For iter = 1 To query_results_cols
                ' Columns beyond the seven boxes are skipped.
                If iter <= chkboxes.Count() Then
                    ' Only an exact "1" ticks the box; any other value clears it.
                    CType(chkboxes.Item(iter), System.Windows.Forms.CheckBox).Checked = (query_results(1, iter) = "1")
                End If
            Next iter
        Catch ex As Exception
            err_msg_simple("dbamonflags > comref_click: ", ex.Message, "")
        End Try

    End Sub
	
    Private Sub comupd_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles comupd.Click
        On Error GoTo err_control
        Dim flags As String
        flags = ""
        Dim msgtext, instance As String
        msgtext = "In order to set the monitor switches, AQT must attach to the Instance running your database. Please enter the instance name. This can be found by running the command 'List Node Directory' in a DB2 Command window"
        instance = InputBox(msgtext, , db.db2_instance)
        ' Both Cancel and an empty entry return "", so nothing is built or run.
        If instance = "" Then Exit Sub
        db.db2_instance = UCase(instance)
        flags = flags & "update monitor switches using "
        Dim switch_box As System.Windows.Forms.CheckBox
        For Each switch_box In chkboxes
            ' Each box adds its caption plus "on" or "off", e.g. "... using X on Y off ".
            flags = flags & switch_box.Text & " " & IIf(switch_box.Checked, "on", "off") & " "
        Next switch_box

        ' Cancelling here still leaves the upper-cased instance stored in db.db2_instance.
        If MsgBox("AQT is changing the Monitor Switches by opening a DB2 Command window. This change only remains in effect while this window is open. Please keep the DB2 Command window open until you no longer need these Monitor Switches.", MsgBoxStyle.OkCancel + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxHelp) = MsgBoxResult.Cancel Then Exit Sub
        run_db2_command(db, flags, ToolStripStatusLabel1, False, instance)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
err_control:
        err_msg_simple("comupd_Click", Err.Description, "")
    End Sub
	
	Private Sub dbamonflags_Load(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		initialise_form(Me)
		chkboxes = New Collection
		chkboxes.Add(chkuow)
		chkboxes.Add(chkstmt)
		chkboxes.Add(chktab)
		chkboxes.Add(chkbp)
		chkboxes.Add(chklock)
		chkboxes.Add(chksort)
		chkboxes.Add(chktstamp)
		' Runs only after the collection is filled, because the refresh reads chkboxes.
		comref_Click(comref, New System.EventArgs())
	End Sub
End Class
