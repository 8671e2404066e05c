' Explains to an unlicensed user that Extended Edition features run in a limited evaluation mode,
' and shows pricing and a background picture. The buttons offer help, purchase, or registration.
' Registration opens the dbareg form modally and reads the shared regtype value only after that
' form closes.
Option Explicit On 
Friend Class dbaregx
    Inherits System.Windows.Forms.Form
    'DBA REGISTRATION SCREEN.  IF FORM IS DISPLAYED IT MEANS USER TRIED TO
    'ACCESS A DBA FEATURE.
    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(521)
    End Sub
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Me.Close()
    End Sub
    Private Sub compurch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compurch.Click
        go_home("P")
    End Sub
    Private Sub comreg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreg.Click
        ' ShowDialog blocks until dbareg closes, so this form closes only when regtype is "X"; any
        ' other value leaves it open.
        dbareg.ShowDialog()
        If regtype = "X" Then Me.Close()
    End Sub
    Private Sub dbaregx_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any error in loading, such as a background picture file that cannot be read, is skipped
        ' and the form still shows.
        On Error Resume Next

        initialise_form(Me)

        Label1.Text = "You are about to use a feature which is part of the Extended Edition of AQT." & Chr(13) & Chr(13) & "As you have not purchased an Extended Edition license you are in Evaluation Mode of these features. The Extended Edition features can be used, however are hobbled in various ways. For fuller information, click on Help"


        Label3.Text = "The Extended Edition of AQT costs $360, or is a $180 upgrade from the Standard Edition." & Chr(13) & Chr(13)

        'show background picture
        pic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        pic.BackgroundImage = Image.FromFile(background_picture)
    End Sub
End Class
