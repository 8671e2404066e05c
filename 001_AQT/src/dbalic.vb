Option Explicit On
''' <summary>
''' Shows the licensing agreement, read from the file AQT_LICENSE_AGREEMENT beside the program
''' (rich text or plain text).
''' </summary>
Friend Class dbalic
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' This is the base name only. ".rtf" or ".txt" is appended, and it is looked up in the
	''' program's folder.
	''' </summary>
	Public Const AQT_LICENSE_AGREEMENT As String = "license"

	Private Sub dbalic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initialise_form(Me)
		Dim fname As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, AQT_LICENSE_AGREEMENT)
		Try
			' When both files exist the rich text one wins. A read failure is shown in the box
			' itself, so the form still opens.
			If System.IO.File.Exists(fname & ".rtf") Then
				rtblic.LoadFile(fname & ".rtf", RichTextBoxStreamType.RichText)
			ElseIf System.IO.File.Exists(fname & ".txt") Then
				rtblic.Text = System.IO.File.ReadAllText(fname & ".txt")
			Else
				rtblic.Text = "The licensing agreement (" & fname & ".rtf or .txt) was not found."
			End If
		Catch ex As Exception
			rtblic.Text = "The licensing agreement could not be read: " & ex.Message
		End Try
	End Sub

	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		' Closing is the only action, since the form just displays the text.
		Me.Close()
	End Sub
End Class
