' Shows the AQT v10 trial-period notice and offers buttons to close it, go to purchase through
' go_home, or open the dbareg registration dialog. The caller must set numdays before the form
' loads, because Load puts it into the day-count text and uses it to decide whether the expiry
' label shows.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Environment

Friend Class dbavercheck
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read only in Load, so a change made after the form has loaded does not update the labels.
    ''' </summary>
    Public numdays As Short
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		Me.close()
	End Sub


    Private Sub compurch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compurch.Click
        Dim ddir As String = "P"

        go_home(ddir)

    End Sub
    Private Sub comreg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreg.Click


        dbareg.ShowDialog()

    End Sub

	Private Sub dbaversion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub dbaversion_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        initialise_form(Me)

        Label4.Text = "Welcome to AQT v10!"
        Label2.Text = "In order to run AQT v10 you must purchase a Version 10 Upgrade license. You are given a 30-day trial period for running AQT v10. After this time has expired, AQT will revert to Evaluation mode. You will need to either purchase a Version 10 Upgrade license, or de-install AQT v10."
        Label3.Text = "You are into day " & numdays & " of your trial period for AQT v10"

        ' Day 30 still counts as inside the trial and keeps lblexp hidden; day 31 shows it.
        If numdays > 30 Then
            lblexp.Visible = True
        Else
            lblexp.Visible = False

        End If
        compurch.Enabled = True

        ' Keeps an unreadable or missing background_picture from failing the load; the form then
        ' just has no background image.
        On Error Resume Next
        pic.BackgroundImageLayout = ImageLayout.None 'required otherwise background tiled if image less than screen size
        pic.BackgroundImage = Image.FromFile(background_picture)

    End Sub

End Class
