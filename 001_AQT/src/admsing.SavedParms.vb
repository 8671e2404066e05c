Option Strict Off
Option Explicit On
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Friend Class admsing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden grids are skipped; any exception silently stops the loop, so later grids may stay in
    ''' edit mode.
    ''' </summary>
    Sub end_editing()
        '************************************************************************************************
        'This is a HACK to make sure that a column is not in edit mode when the get_sql routines are
        'called.  If a grid is in edit mode, the routine that gets the SQL strings does not retrieve
        'the most recent value instead it gets the original value from when the cell was first edited.
        'This HACK first fire an entercell event by selecting the entire grid and .  Then it
        'fires an exitCell event by calling with end of edit and canceling out of edit.
        '************************************************************************************************
        Try

            Dim i As Short
            For Each o As admsubobj In adm.SubObjects
                i = i + 1
                ' The loop counter is 1-based, but getxg takes a 0-based position, so the first
                ' sub-object uses grid 0.
                Dim xg As Xceed.Grid.GridControl = getxg(i - 1)
                If xg.Visible Then
                    grid_end_edit(xg)
                End If
            Next
        Catch ex As Exception
            'do nothing
        End Try


    End Sub


    Private saveParmsFailed As Boolean

    ''' <summary>
    ''' Each object keeps one line in the file, e.g. object "emp" with saved parameters a=1 and b=x
    ''' gives: emp,a="1",b="x".
    ''' </summary>
    Sub SaveParms()
        saveParmsFailed = False
        Try
            'first get the parms to write out
            Dim fullname As String = adm.fullname
            Dim outfilename As String = GetSaveFileName()
            Dim stmp As String = fullname & ","
            Dim p As admparm
            ' Only parameters flagged SaveParm are written; the others keep their values on
            ' reload.
            For Each p In adm.Parameters
                If p.SaveParm Then
                    stmp = stmp & p.id & "=""" & p.Value & ""","
                End If
            Next
            ' Drops the separator left after the last value.
            stmp = remove_last_char(stmp, ",")

            Dim coll As Collection
            Dim s As String
            Dim firstpart As String
            Dim newsavestring As String
            coll = read_file_lines(outfilename)
            newsavestring = ""
            ' Lines whose text before the first comma equals this object's name are left out, so
            ' the old entry is replaced rather than duplicated.
            For Each s In coll
                firstpart = text_before(s, ",")
                If firstpart <> fullname Then
                    newsavestring = newsavestring & s & vbCrLf
                End If
            Next

            ' The new entry always goes last, with no line break after it.
            newsavestring = newsavestring & stmp

            'Now save the file
            saveParmsFailed = save_file(outfilename, newsavestring, False, False, False, True, False, False) <> ""


        Catch ex As Exception
            err_msg_debug("admsing>SaveParms", ex.Message, "")
            saveParmsFailed = True
        End Try
    End Sub
    ''' <summary>
    ''' Builds the path from the object's template, e.g. "&lt;db&gt;_&lt;name&gt;" with basename
    ''' "sales" and name "my obj" gives "&lt;defdir&gt;\sales_my_obj.txt".
    ''' </summary>
    Private Function GetSaveFileName() As String

        Dim outfilename As String
        outfilename = adm.SaveParms
        outfilename = Replace(outfilename, "<db>", db.basename)
        outfilename = Replace(outfilename, "<name>", adm.fullname)
        ' Runs after the substitutions, so spaces in the basename, the object name and the
        ' template itself all become underscores.
        outfilename = Replace(outfilename, " ", "_")

        outfilename = opt.defdir(db) & "\" & outfilename & ".txt"

        GetSaveFileName = outfilename
    End Function
    Private Sub GetSavedParms(ByVal filename As String, ByVal showmsg As Boolean)
        Try
            'first get the
            Dim fullname As String = adm.fullname
            Dim coll As Collection
            Dim s As String
            Dim firstpart As String
            coll = read_file_lines(filename)
            ' Matching is exact on the text before the first comma, and only the first matching
            ' line is applied.
            For Each s In coll
                firstpart = text_before(s, ",")
                If firstpart = fullname Then
                    SetSavedParms(s)
                    If showmsg Then
                        MsgBox("Parameters for " & fullname & " loaded OK")
                    End If
                    Exit Sub
                End If
            Next
            If showmsg Then
                MsgBox("Parameters for " & fullname & " could not be found in " & filename)
            End If

        Catch ex As Exception
            err_msg_debug("admsing>GetSavedParms", ex.Message, "")
        End Try

    End Sub
    Private Sub SetSavedParms(ByVal inline As String)
        Try
            Dim coll As Collection
            Dim s As String
            Dim p As admparm
            Dim parmid As String
            Dim parmvalue As String
            parmid = ""
            parmvalue = ""
            coll = splitup_line_coll(inline, ",", True, True, False, "", False, False, False, False)
            ' Collection is 1-based; item 1 is the object name, not a parameter.
            coll.Remove(1)
            For Each s In coll
                split_two(s, "=", parmid, parmvalue, True)
                ' Ids that match no parameter are ignored; parameters missing from the line keep
                ' their current values.
                For Each p In adm.Parameters
                    If p.id = parmid Then
                        p.Value = parmvalue
                    End If
                Next
            Next
        Catch ex As Exception
            err_msg_debug("admsing>SetSaved_Parms", ex.Message, inline)
        End Try

    End Sub

    Private Sub mensaveparm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensaveparm.Click
        ' SaveParms reports its own errors and does not rethrow, so the message below appears
        ' only when the save succeeded.
        SaveParms()
        If Not saveParmsFailed Then
            MsgBox("Parameters saved to " & GetSaveFileName())
        End If
    End Sub


    Private Sub menopenparm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopenparm.Click
        Dim filename As String
        ' Offers this object's default save file as the starting file.
        filename = get_open_file_name(GetSaveFileName, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Open Saved Parameters", Nothing, "")
        If filename <> "" Then
            GetSavedParms(filename, True)
            ' Refills the grid so it shows the values just loaded; skipped when the dialog returns
            ' no file name.
            populate_grid(adm, Mode, True)
        End If
    End Sub
End Class
