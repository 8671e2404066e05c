' Lays out this form's panels, grids and editor to fit the current window size, keeps a ten-slot
' history of flattened entry snapshots, syncs the line-number and undo/redo menu and toolbar state
' with the editor, and forwards errors with a form prefix. do_resize sets a top edge below the
' description or title, then stacks each section's picture panel and gives the remaining height to
' that section's form panel or to the picture itself. resize_sc sizes the editor and column grid
' inside the split container's two panels.
Imports Xceed.Grid
Imports Xceed.Grid.DataCardView
Imports AQTBase
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Math
Partial Friend Class admsing
    Inherits System.Windows.Forms.Form

    Public WithEvents comdown As System.Windows.Forms.Button
    Public WithEvents comup As System.Windows.Forms.Button
    Public WithEvents comindrem As System.Windows.Forms.Button
    Public WithEvents comaddcol As System.Windows.Forms.Button
    Public WithEvents comgup As System.Windows.Forms.Button
    Public WithEvents comgdown As System.Windows.Forms.Button
    Private WithEvents xgcols As Xceed.Grid.GridControl
    Private WithEvents xgcols_drt As Xceed.Grid.DataRow
    Private WithEvents xgcols_cmr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgindfk As Xceed.Grid.GridControl
    Private WithEvents DataRow2 As Xceed.Grid.DataRow
    Private WithEvents xgindfk_cmr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgindcol As Xceed.Grid.GridControl
    Private WithEvents DataRow1 As Xceed.Grid.DataRow
    Private WithEvents xgindcol_cmr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xg0 As Xceed.Grid.GridControl
    Private WithEvents xg0_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xg1 As Xceed.Grid.GridControl
    Private WithEvents xg1_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xg2 As Xceed.Grid.GridControl
    Private WithEvents xg2_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow3 As Xceed.Grid.ColumnManagerRow

    ''' <summary>
    ''' Exits when the form is narrower than 100 or adm is Nothing; any runtime error jumps to
    ''' Finished and leaves the layout partly applied.
    ''' </summary>
    Sub do_resize()
        On Error GoTo Finished
        If Me.Width < 100 Then Exit Sub
        If adm Is Nothing Then Exit Sub

        Dim h As Integer
        Dim use_form As Boolean
        Dim i As Short
        Dim cp As System.Windows.Forms.Panel


        ' With ss present, ss takes the full width and the panels inside it get 20 less.
        Dim w As Integer = Me.Width - 25
        If has_ss Then
            ss.Width = w
            w = w - 20
        End If
        For i = 0 To pict.Count - 1
            pict(i).Width = w
            pict(i).Left = 10
            pict(i).Top = 5
        Next
        For i = 0 To pictsg.Count - 1
            If pictsg(i).Visible Then pictsg(i).Width = w
        Next

        If Not formpict Is Nothing Then formpict.Width = w

        ' These two lines always leave maxtxtwidth at 600.
        maxtxtwidth = 150
        If maxtxtwidth < 600 Then maxtxtwidth = 600

        Dim top As Integer
        If Len(txtdesc.Text) > 0 Then
            top = txtdesc.Top + txtdesc.Height + 5
        Else
            top = lbltitle.Top + lbltitle.Height + 5
        End If
        If Not has_ss Then top = top + 10

        ' Available height runs from top down to 5 above the status message, or to 5 above frame1
        ' when it is shown.
        h = statmsg.Top - top - 5

        If frame1_visible Then
            frame1.Top = statmsg.Top - frame1.Height - 5
            h = frame1.Top - top - 5

        End If
        ' The ss container takes the whole area and its contents restart at top 10 with 30 less
        ' height; for example, top 60 and statmsg.Top 400 give ss.Height 335 and h 305.
        If has_ss Then
            ss.Top = top
            ss.Height = h
            h = h - 30
            top = 10
        End If

        If h < 30 Then Exit Sub
        ' Section 1 uses formpict and later sections use pictsg(i-1), each paired with pict(i-1);
        ' a missing index raises an error and ends the layout at Finished.
        For i = 1 To adm.sections.Count
            If i = 1 Then
                cp = formpict
                use_form = (Not formpict Is Nothing)

            Else
                cp = pictsg(i - 1)
                use_form = cp.Visible
            End If
            pict(i - 1).Top = top
            Dim he As Integer

            If use_form Then
                If pict(i - 1).Visible Then
                    he = pict(i - 1).Height
                    cp.Top = pict(i - 1).Top + he + 5
                Else
                    cp.Top = top
                    he = 0
                End If
                ' The form panel sits 5 below a visible picture and shrinks only when room exceeds
                ' 10; with h 305 and a 100-high picture it gets 195.
                If h > he + 10 Then
                    cp.Height = h - he - 10
                End If
                cp.Left = 10
            Else
                ' With no form panel, the picture fills the available height.
                pict(i - 1).Height = h - 10
            End If
        Next i

Finished:
    End Sub

    Sub resize_sc()
        On Error Resume Next
        ' Errors are ignored, so each later step still runs if an earlier one fails.
        Dim h As Integer = sctext.Height - 10
        Dim t As Integer = 5
        If ec.Visible Then
            If lblvt.Visible Then
                lblvt.Top = tsed.Height + 5
                t = lblvt.Top + lblvt.Height + 5
            Else
                t = tsed.Height + 5
            End If
            ' The editor sits below the toolbar and, when shown, lblvt.
            ec.Top = t
            ec.Left = 5
            ec.Height = h - ec.Top
            ec.Width = sctext.Panel2.Width - 10
        End If
        If sctext.Panel1Collapsed Then Exit Sub
        If comcolref.Visible Then
            comcolref.Top = sctext.Panel1.Height - comcolref.Height - 10
            ' The grid height stops 5 above comcolref, or derives from picttext when that button
            ' is hidden.
            h = comcolref.Top - ec.Top - 5
        Else
            h = picttext.Height - ec.Top - 20
        End If
        If h < 15 Then Exit Sub
        If xgcols.Visible Then
            ' Reuses t, so the grid aligns with the editor's top, or with 5 when the editor is
            ' hidden.
            xgcols.Top = t
            xgcols.Left = 5
            xgcols.Height = h - 10
            xgcols.Width = sctext.Panel1.Width - 10
        End If
    End Sub

    Sub save_entry()
        ' Ring buffer of slots 1 to 10; after slot 10 it wraps to 1, overwriting the oldest entry,
        ' and reading restarts from the newest.
        save_write_pointer += 1
        If save_write_pointer > 10 Then save_write_pointer = 1
        save_read_pointer = save_write_pointer
        save_entries(save_write_pointer) = sysadmin.flatten_entry_obj(adm, db, Mode)

    End Sub
    Sub set_line_numbers()
        ec.ShowLineNumbers = linenumbers
        men_setchecked(menline, linenumbers)
    End Sub

    Sub set_undoredo()
        ' Each menu item and toolbar button is enabled from the editor's current CanRedo or
        ' CanUndo.
        Dim canundo As Boolean = ec.CanRedo
        men_setenab(menredo, canundo)
        ModMenuToolBar.butt_setenabled(tsed, "redo", canundo)
        canundo = ec.CanUndo
        men_setenab(menundo, canundo)
        ModMenuToolBar.butt_setenabled(tsed, "undo", canundo)
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' The two overloads differ only by an integer code or a message string; both prefix the place
    ''' with the form name.
    ''' </summary>
    Sub admsing_err_msg(ByRef place As String, ByRef errcode As Integer, Optional ByRef v As String = "")

        Dim fullplace As String = "admsing: " & place
        Module1.err_msg_simple(fullplace, errcode, v)
    End Sub

    Sub admsing_err_msg(ByRef place As String, ByRef errmsg As String, Optional ByRef v As String = "")

        Dim fullplace As String = "admsing: " & place
        Module1.err_msg_simple(fullplace, errmsg, v)
    End Sub



End Class
