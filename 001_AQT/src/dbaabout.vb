' Shows an About dialog. On load it fills its labels with the application title, the version with
' a 32- or 64-bit tag, and the executable's path and last-write date, and it loads a background
' picture. Buttons open the licence and registration dialogs modally, start the system information
' tool, or close the form. The background bitmap made at load is freed when the form is disposed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class dbaabout
	Inherits System.Windows.Forms.Form
	Private Const READ_CONTROL As Integer = &H20000
	Private Const KEY_QUERY_VALUE As Short = &H1s
	Private Const KEY_SET_VALUE As Short = &H2s
	Private Const KEY_CREATE_SUB_KEY As Short = &H4s
	Private Const KEY_ENUMERATE_SUB_KEYS As Short = &H8s
	Private Const KEY_NOTIFY As Short = &H10s
	Private Const KEY_CREATE_LINK As Short = &H20s
	''' <summary>
	''' The access flags add to &amp;H3F, and Or with READ_CONTROL gives &amp;H2003F.
	''' </summary>
	Private Const KEY_ALL_ACCESS As Double = ((KEY_QUERY_VALUE + KEY_SET_VALUE + KEY_CREATE_SUB_KEY + KEY_ENUMERATE_SUB_KEYS + KEY_NOTIFY + KEY_CREATE_LINK)) Or READ_CONTROL
	Const HKEY_LOCAL_MACHINE As Integer = &H80000002
	Const ERROR_SUCCESS As Short = 0
	Const REG_SZ As Short = 1
	Const REG_DWORD As Short = 4
	Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
	Const gREGVALSYSINFOLOC As String = "MSINFO"
	Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
	Const gREGVALSYSINFO As String = "PATH"
	Private Sub cmdSysInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysInfo.Click
		StartSysInfo()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
	
	Private Sub comlic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comlic.Click
        dbalic.ShowDialog()
	End Sub
	
	Private Sub comreg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreg.Click
		dbareg.ShowDialog()
	End Sub
	
	Private Sub dbaabout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' A failing step is skipped and the rest of the form still fills.
		On Error Resume Next
		initialise_form(Me)
		Me.Text = "About " & My.Application.Info.Title
		lblversion.Text = AQT_Version()
		' For example, version text gets " (64-bit)" appended when is_64bit_mode() is true.
		lblversion.Text = lblversion.Text & " (" & IIf(is_64bit_mode(), "64", "32") & "-bit)"
		lblTitle.Text = My.Application.Info.Title
        Dim lpath As String = System.Windows.Forms.Application.ExecutablePath
        lblfile.Text = lpath
		lbldate.Text = My.Computer.FileSystem.GetFileInfo(lpath).LastWriteTime.ToString("dd-MMM-yyyy")
		Label4.Visible = oem_mode
        On Error Resume Next
        Me.BackgroundImageLayout = ImageLayout.None
        Dim bgimg As System.Drawing.Image = System.Drawing.Bitmap.FromFile(background_picture)
        ' The bitmap is copied so the loaded image can be disposed while the form keeps its own
        ' copy.
        Me.BackgroundImage = New System.Drawing.Bitmap(bgimg)
        bgimg.Dispose()
	End Sub
	
	Private Sub dbaabout_Disposed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Disposed
		' Frees the bitmap copy made in dbaabout_Load.
		If Me.BackgroundImage IsNot Nothing Then Me.BackgroundImage.Dispose()
	End Sub
	
	Public Sub StartSysInfo()
		Try
			System.Diagnostics.Process.Start("MSINFO32.EXE")
		Catch ex As Exception
			MsgBox("Cannot locate System Information")
		End Try
	End Sub
End Class
