' A dialog that lists the MDI child windows of dbamdi in a checked list and, depending on Mode,
' either tiles the checked windows while minimising the rest or closes the checked windows. On
' load it copies the children into form_array in the same order as the list items, so list index i
' and form_array(i) refer to the same window. Every selection helper and the OK handler rely on
' that parallel indexing. Helper buttons check all windows, none, windows with one form name,
' windows bound to a chosen database, or data windows other than f.
Option Strict Off
Option Explicit On
Imports Syncfusion
Friend Class dbawin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ReDim gives this array one more slot than there are children, and that last slot stays
    ''' Nothing. The Is Nothing checks skip it, along with any other unfilled entry.
    ''' </summary>
    Private form_array() As System.Windows.Forms.Form
    ''' <summary>
    ''' Window to pre-check on load, matched by handle; comseldataX also leaves this window
    ''' unchecked.
    ''' </summary>
    Public f As System.Windows.Forms.Form
    ''' <summary>
    ''' Passed to LayoutMdi as an MdiLayout value: 0 cascades, 1 tiles horizontally and 2 tiles
    ''' vertically. It stays 0 until an option button changes it.
    ''' </summary>
    Dim tilemode As Short
    ''' <summary>
    ''' Expected to be "tile" or "close" before the form loads. Any other value leaves the title and
    ''' label unchanged, and OK then takes the close path.
    ''' </summary>
    Public Mode As String

    ''' <summary>
    ''' Maps a button index to a form Name and checks exactly the windows with that Name, unchecking
    ''' all others. For example, index 1 leaves only windows named "dbasql" checked. An index
    ''' outside 0-3 leaves ft empty, which unchecks every window whose Name is not empty.
    ''' </summary>
    Private Sub SelectFormType(ByVal index As Integer)

        On Error GoTo err_

        Dim i As Short
        Dim ft As String

        ft = ""
        Select Case index
            Case 0
                ft = "dbatab"
            Case 1
                ft = "dbasql"
            Case 2
                ft = "dbadata"
            Case 3
                ft = "dbagui"
        End Select

        For i = 0 To lstwin.Items.Count - 1

            If form_array(i) IsNot Nothing Then
                lstwin.SetItemChecked(i, form_array(i).Name = ft)
            End If
        Next i

        Exit Sub

err_:
        err_msg_simple("comalld", Err.Description, "")
    End Sub


    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        On Error GoTo err_
        Dim firstform As System.Windows.Forms.Form
        Dim w As Short
        firstform = Nothing

        ' Checked windows are restored to Normal before LayoutMdi runs, so the layout arranges
        ' them while the unchecked ones sit minimised.
        If Mode = "tile" Then
            For w = 0 To lstwin.Items.Count - 1
                If Not form_array(w) Is Nothing Then
                    If lstwin.GetItemChecked(w) = False Then
                        form_array(w).WindowState = System.Windows.Forms.FormWindowState.Minimized
                    Else
                        form_array(w).WindowState = System.Windows.Forms.FormWindowState.Normal
                        firstform = form_array(w)
                    End If
                End If
            Next w
            dbamdi.LayoutMdi(tilemode)
        Else
            For w = 0 To lstwin.Items.Count - 1
                If Not form_array(w) Is Nothing Then
                    If lstwin.GetItemChecked(w) = False Then
                        If firstform Is Nothing Then firstform = form_array(w)
                        If form_array(w).Name = "dbasql" Then
                            form_array(w).WindowState = System.Windows.Forms.FormWindowState.Minimized
                        End If
                    Else
                        form_array(w).Close()
                    End If
                End If
            Next w
        End If

        Me.Close()

        Exit Sub

err_:
        MsgBox("Error at comok_click: " & Err.Description)
    End Sub


    Private Sub dbawin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_

        initialise_form(Me)

        ' MdiChildren.Length children produce upper bound Length, so 3 children give slots 0 to 3.
        ReDim form_array(dbamdi.MdiChildren.Length)

        Select Case Mode
            Case "tile"
                Me.Text = "Tile Selected Windows"
                Label1.Text = "This window allows you to Tile particular windows. The others will be minimised."
                FramePlus1.Visible = True
            Case "close"
                Me.Text = "Close Selected Windows"
                Label1.Text = "Select the Windows you wish to close"
                FramePlus1.Visible = False
        End Select

        lstwin.Items.Clear()
        Dim i As Short = -1

        Dim childform As System.Windows.Forms.Form
        ' Fills the list and the array in one pass, which keeps their indexes aligned.
        For Each childform In dbamdi.MdiChildren
            i = i + 1
            lstwin.Items.Add(childform.Text)
            form_array(i) = childform
            If Not f Is Nothing Then
                ' Identifies the window passed in f by its window handle and pre-checks its entry.
                If childform.Handle.ToInt32 = f.Handle.ToInt32 Then
                    lstwin.SetItemChecked(lstwin.Items.Count - 1, True)
                End If
            End If
        Next

        ' Fills the database selector that cmbdbs_SelectedIndexChanged reads.
        load_cmbdbs(cmbdbs, Nothing)

        Exit Sub

err_:
        MsgBox("Error loading info: " & Err.Description)
        ' Here i holds the index of the last child reached before the error.
        If ralmevel Then MsgBox("Form name is: " & dbamdi.MdiChildren(i).Name)
    End Sub

    Private Sub _comall_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comall_0.Click
        Dim i As Short
        For i = 0 To lstwin.Items.Count - 1
            lstwin.SetItemChecked(i, True)
        Next i
    End Sub

    Private Sub _comall_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comall_1.Click
        Dim i As Short
        For i = 0 To lstwin.Items.Count - 1
            lstwin.SetItemChecked(i, False)
        Next i
    End Sub

    Private Sub _comalld_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comalld_0.Click
        SelectFormType(0)
    End Sub

    Private Sub _comalld_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comalld_1.Click
        SelectFormType(1)
    End Sub

    Private Sub _comalld_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comalld_2.Click
        SelectFormType(2)
    End Sub

    Private Sub _opttile_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _opttile_0.CheckedChanged
        tilemode = 0
    End Sub

    Private Sub _opttile_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _opttile_1.CheckedChanged
        tilemode = 1
    End Sub

    Private Sub _opttile_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _opttile_2.CheckedChanged
        tilemode = 2
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SelectFormType(3)
    End Sub

    ''' <summary>
    ''' Checks each window whose db equals the selected database and unchecks every other entry,
    ''' including window types not listed here. Any exception, such as one from having no selected
    ''' item, is swallowed, so the checks may be only partly updated.
    ''' </summary>
    Private Sub cmbdbs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbdbs.SelectedIndexChanged
        Try
            Dim selcode As String = cmbdbs.Text
            Dim listobj As ListItemObj = cmbdbs.SelectedItem
            Dim selectedDB As AQTDatabase = listobj.Data
            For i As Int16 = 0 To lstwin.Items.Count - 1
                If Not form_array(i) Is Nothing Then
                    Dim sel As Boolean = False
                    Dim curform As System.Windows.Forms.Form = form_array(i)
                    If TypeOf curform Is dbachart Then
                        ' Object.Equals is true when both are the same object, when both are
                        ' Nothing, or when the type's Equals override says so.
                        sel = Object.Equals(CType(curform, dbachart).db, selectedDB)
                    ElseIf TypeOf curform Is dbadata Then
                        sel = Object.Equals(CType(curform, dbadata).db, selectedDB)
                    ElseIf TypeOf curform Is dbasql Then
                        sel = Object.Equals(CType(curform, dbasql).db, selectedDB)
                    ElseIf TypeOf curform Is dbagui Then
                        sel = Object.Equals(CType(curform, dbagui).db, selectedDB)
                    ElseIf TypeOf curform Is admmon Then
                        sel = Object.Equals(CType(curform, admmon).db, selectedDB)
                    ElseIf TypeOf curform Is dbatab Then
                        sel = Object.Equals(CType(curform, dbatab).db, selectedDB)
                    End If
                    lstwin.SetItemChecked(i, sel)
                End If
            Next
        Catch ex As Exception

        End Try
      
    End Sub

    Private Sub comseldataX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comseldataX.Click
        ' select all data except this one
        On Error GoTo err_

        Dim i As Short

        For i = 0 To lstwin.Items.Count - 1
            If Not form_array(i) Is Nothing Then
                If form_array(i).Name = "dbadata" Then
                    ' Data windows are checked except f itself. If f is not a data window, all
                    ' data windows end up checked.
                    lstwin.SetItemChecked(i, Not Object.Equals(form_array(i), f))
                Else
                    lstwin.SetItemChecked(i, False)
                End If
            End If
        Next i

        Exit Sub

err_:
        err_msg_simple("comseldataX", Err.Description, "")
    End Sub
End Class
