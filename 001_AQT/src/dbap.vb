' Lets the user type a password into txtpass and shows it encoded with do_enc, using the encoding
' type picked with the optwho option buttons, and then decoded back from that encoded text. Each
' text or option change recomputes both outputs, and the copy menu puts the encoded text on the
' clipboard.
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class dbap
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Index of the checked optwho button, passed to do_enc; it is reset to 0 on load.
    ''' </summary>
    Dim ptype As Short
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Me.Close()
    End Sub
    Private Sub dbap_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call initialise_form(Me)
        ptype = 0

        Call init_menubar(Me.MainMenu1)
    End Sub
    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
        Try
            Call do_copy((txtepass.Text), ToolStripStatusLabel1)
        Catch ex As Exception
            Call err_msg_simple("dbap > mencopy_click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub optwho_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optwho.CheckedChanged
        ' CheckedChanged fires for both the button losing and the one gaining the check, so only
        ' the newly checked one updates ptype.
        If eventSender.Checked Then
            Dim Index As Short = optwho.GetIndex(eventSender)
            ptype = Index
            ' Re-encodes the current text so the outputs match the new type without retyping.
            Call txtpass_TextChanged(txtpass, New System.EventArgs())
        End If
    End Sub
    Private Sub txtpass_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpass.TextChanged
        txtepass.text = do_enc((txtpass.text), ptype)
        ' Decodes the encoded field rather than txtpass, so txtdec shows whether the value
        ' round-trips; do_dec is given no type.
        txtdec.text = do_dec((txtepass.text))
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Call show_help(270)
    End Sub
End Class
