' Shows the batch parameter list in an editable grid and saves it with two related options. On
' load, setup_grid defines the four columns before load_parms copies each batch_parms entry into a
' row. OK rebuilds batch_parms from the grid, writes it with parms_write, stores the enable flag
' and indicator character, and closes the form. Delete removes the current row and its matching
' entry from batch_parms. EndRowEdit blocks new rows that have no name.
Option Strict Off
Option Explicit On
Friend Class dbaparameters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears existing rows first, so calling this again reloads the grid instead of appending
    ''' duplicate rows.
    ''' </summary>
    Private Sub load_parms()

        Try
            Dim newrow As Xceed.Grid.DataRow
            xg.DataRows.Clear()
            Dim ap As aqt_batch_parms
            For Each ap In batch_parms
                newrow = xg.DataRows.AddNew

                newrow.Cells(0).Value = ap.Name
                newrow.Cells(1).Value = ap.Desc
                ' The pwd value goes into the grid as text, and comok_Click converts it back when
                ' the list is rebuilt, which Option Strict Off allows.
                newrow.Cells(2).Value = ap.pwd.ToString
                newrow.Cells(3).Value = ap.Value

                newrow.EndEdit()

            Next ap

        Catch ex As Exception
            err_msg_simple("load_parms", ex.Message)
        End Try
    End Sub
    Private Sub setup_grid()

        On Error GoTo ERR_RTN
        grid_setup_xg(xg)

        ' Column order here fixes the cell indexes 0 to 3 that load_parms, comok_Click and
        ' comdel_Click use. The Desc and Pwd columns are given a width of 1.
        grid_setcols_xg(xg, "Parameter,Desc,Pwd,Value", _
                             "100,1,1,300", False, _
                                , "t,f,f,t")
        set_font_xg(xg, Module1.opt.dbadata_fontname.value, Module1.opt.dbadata_fontsize.value, True, True, _
                                    Module1.opt.dbadata_fontscript.value)
        xg.RowSelectorPane.Visible = True
        ' The insertion row must stay editable so new parameters can be typed in. EndRowEdit
        ' checks each one before it is added.
        Me.InsertionRow1.ReadOnly = False

        Exit Sub
ERR_RTN:
        err_msg_simple("setup_grid", Err.Description)

    End Sub
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click

        On Error GoTo ERR_RTN

        Me.Close()

        Exit Sub

ERR_RTN:
        err_msg_simple("comcan_Click", Err.Description)
    End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        On Error GoTo ERR_RTN
        show_help(59)
        Exit Sub

ERR_RTN:
        err_msg_simple("comhelp_Click", Err.Description)
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click

        On Error GoTo ERR_RTN
        batch_parms.Clear()
        Dim newr As Xceed.Grid.DataRow
        Dim newparm As aqt_batch_parms

        ' batch_parms is rebuilt from the grid, copying Name, Desc, Pwd and Value, so cell order must
        ' match setup_grid's columns.
        For Each newr In xg.DataRows

            newparm = New aqt_batch_parms
            newparm.Name = newr.Cells(0).Value
            newparm.Desc = newr.Cells(1).Value
            newparm.pwd = newr.Cells(2).Value
            newparm.Value = newr.Cells(3).Value

            batch_parms.Add(newparm)

        Next newr

        parms_write()

        ' True only when the box is fully checked, so an indeterminate state counts as disabled.
        opt_enable_parms = _
                Me.chkparms.CheckState = System.Windows.Forms.CheckState.Checked
        Call Save_Setting("Options", "parms", set_yn(opt_enable_parms))

        opt_parms_char = Me.cmbind.Text
        Call Save_Setting("Options", "parmchar", opt_parms_char)


        Me.Close()
        Exit Sub

ERR_RTN:
        err_msg_simple("comok", Err.Description)
    End Sub

    Private Sub dbaparameters_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ERR_RTN

        ' set initial state
        Call initialise_form(Me)


        Me.chkparms.CheckState = IIf(opt_enable_parms, CheckState.Checked, CheckState.Unchecked)


        ' setup_grid must run before load_parms, because load_parms fills cells by column index.
        Call setup_grid()
        Call load_parms()

        Me.cmbind.Items.Clear()

        Me.cmbind.Items.Add("$")
        Me.cmbind.Items.Add(":")

        ' Sets the saved character as text, so a value outside the two listed items is still
        ' shown.
        Me.cmbind.Text = opt_parms_char
        ' The handler is attached after the rows are loaded, so only rows the user enters are
        ' checked.
        AddHandler Me.InsertionRow1.EndingEdit, AddressOf EndRowEdit

        Exit Sub

ERR_RTN:

        err_msg_simple("Form_Load", Err.Description)

    End Sub
    Private Sub EndRowEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        Dim r As Xceed.Grid.InsertionRow
        Try
            If Not (TypeOf sender Is Xceed.Grid.InsertionRow) Then
                Return
            Else
                r = sender
            End If

            ' An empty name cancels the insert and moves focus back to the name cell, so every row
            ' keeps a name.
            If r.Cells(0).Value Is Nothing Then

                e.Cancel = True
                xg.CurrentCell = r.Cells(0)

            End If
        Catch ex As Exception
            ' do nothing

        End Try

    End Sub


    Private Sub comdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdel.Click
        Dim drow As Xceed.Grid.DataRow
        Dim parm_name As String
        Dim bp As aqt_batch_parms
        Dim c As Integer

        Try
            drow = xg.CurrentRow
            If drow Is Nothing Then Exit Sub

            parm_name = drow.Cells(0).Value


            ' Counts down from Count to 1 because the collection is 1-based. Only the first match
            ' found from the end is removed, and then the sub exits.
            For c = batch_parms.Count To 1 Step -1
                bp = batch_parms.Item(c)
                If bp.Name = parm_name Then
                    batch_parms_changed = True
                    batch_parms.Remove(c)
                    drow.Remove()
                    Exit Sub
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
End Class
