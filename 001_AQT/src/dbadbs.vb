Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class dbadbs
	Inherits System.Windows.Forms.Form
	
	'---------------------------------------------------------------
	' Sets up connection information
	'---------------------------------------------------------------
	Public db As AQTDatabase
	
	Private Sub dbadbs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'---------------------------------------------------------------
		Dim dbobj As aqtdbinterface.aqtdb
		Dim i As Integer
		Dim ii As Short
		Dim jj As Integer
		Dim kk As Short
		
		On Error GoTo dbadbs_load_err
		
		ii = 0
		jj = 0
		kk = 0
		
		' setup ie options
		initialise_form(Me)
		
		'check if it's an active database.
		If Not check_db_active(db, True) Then
			' Exit straight away so no property of an inactive db is read.
			Me.Close()
			Exit Sub
		End If
		
		dbobj = db.dbobj
		
		'Load database-specific stuff
		lbltype.Text = dbobj.Properties.Name
		
		'set form color to current color for db
		set_backcolor(Me, db)
		
		lblaqttype.Text = db.aqt_type
		lblver.Text = dbobj.Properties.Version
		lblinstance.Text = dbobj.Properties.Sqlserver_dbname
		lbldbs.Text = dbobj.Properties.Name
		
        init_menubar(MainMenu1)
		
		If (db.aqt_type <> "Y") Then
			lbldsn.Text = dbobj.Properties.Datasource
		Else
			lbldsn.Text = ""
		End If
		
		lbldriver.Text = dbobj.Properties.Driver_name
		lbldriverver.Text = dbobj.Properties.Driver_version
		lblodbcver.Text = dbobj.Properties.Odbc_version
		lblasync.Text = IIf(dbobj.Properties.Supports_async, "Y", "N")
		lbluser.Text = dbobj.Properties.User
		lblowner.Text = dbobj.Properties.Owner
		lbldelim.Text = dbobj.Properties.Char_left
		
		' InStrRev gives 0 when there is no backslash, so Mid then returns the whole name. For
		' example, "C:\cfg\aqt.ini" gives 7, and Mid from 8 gives "aqt.ini".
		jj = InStrRev(db.inifile, "\")
		lblconfig.Text = Mid(db.inifile, jj + 1)
		
		jj = InStrRev(db.adm_inifile, "\")
		lbladmcfg.Text = Mid(db.adm_inifile, jj + 1)
		
		' The masked string is only shown here; db.dbinfo keeps the original.
		' Each semicolon-separated part goes on its own line in the multiline box.
		txtconn.Text = Replace(replace_pwd_string(db.dbinfo, ";"), ";", vbCrLf)
		
		txtconn.Select(0, 0)
		
		lblprof.Text = GetProfileName(db)
		
		On Error Resume Next
		
		Exit Sub
		
dbadbs_load_err: 
		Call err_msg_simple("dbadbs_load", Err.Description, "")
	End Sub
	
	Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
		Me.Close()
	End Sub
End Class
