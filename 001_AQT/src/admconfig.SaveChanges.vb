' Turns the rows of the configuration form's grids into parameter strings and stored objects, and
' handles the form's load, object-type switching and closing. save_changes_parms walks the
' parameter grids in a fixed order (info, queries, sql, sections, subobjects, relations, monitors)
' and appends one "key=value" string per non-blank row to the action's ActionParms, so grid order
' decides entry order. save_query_changes and save_ddl_changes clear the query and DDL collections
' of dbg.actions and rebuild them. The form-wide somethingchanged and filechanged flags decide
' when pending edits are saved, either on a type switch or at close.
Option Strict Off
Option Explicit On

Imports Xceed.Grid

Partial Friend Class admconfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are added grid by grid in row order. Under On Error, the first failure is reported and
    ''' ends the routine, so entries already added stay in ActionParms and later grids are skipped.
    ''' </summary>
    Private Sub save_changes_parms(ByRef admact As admactionobj)
        On Error GoTo err_handler
        Dim rc As Xceed.Grid.DataRow
        Dim parmstr, parmdef As String

        For Each rc In xginfo.DataRows
            ' Info rows are keyed by the row Tag: an "authp" row holding abc becomes
            ' "authp=(abc)", and any other tag t holding 5 becomes "t=5".
            If Trim(rc.Cells(1).Value) <> "" Then
                parmdef = rc.Cells(1).Value
                If rc.Tag = "authp" Then parmdef = "(" & parmdef & ")"
                parmstr = rc.Tag & "=" & parmdef
                admact.ActionParms.Add(parmstr)
            End If
        Next
        Dim rq As Xceed.Grid.DataRow
        For Each rq In xgqueries.DataRows
            ' Optional cells are appended only when non-blank, so query "Q1" with second cell "x"
            ' and flag "y" gives "query=Q1(x),flag(y)".
            If Trim(rq.Cells(0).Value) <> "" Then
                parmstr = "query=" & rq.Cells(0).Value
                If Trim(rq.Cells(1).Value) <> "" Then parmstr = parmstr & "(" & rq.Cells(1).Value & ")"
                If Trim(rq.Cells(2).Value) <> "" Then parmstr = parmstr & ",concat(" & rq.Cells(2).Value & ")"
                If Trim(rq.Cells(3).Value) <> "" Then parmstr = parmstr & ",concatd(" & rq.Cells(3).Value & ")"
                If Trim(rq.Cells(4).Value) <> "" Then parmstr = parmstr & ",flag(" & rq.Cells(4).Value & ")"
                If Trim(rq.Cells(5).Value) <> "" Then parmstr = parmstr & ",runif(" & rq.Cells(5).Value & ")"

                admact.ActionParms.Add(parmstr)
            End If
        Next
        Dim rsql As Xceed.Grid.DataRow
        For Each rsql In xgsql.DataRows
            If Trim(rsql.Cells(0).Value) <> "" Then
                parmstr = "sql="
                ' If either extra cell is filled, all three cells are wrapped, so "s1","a",""
                ' gives "sql=(s1,a,)"; otherwise the result is "sql=s1".
                If Trim(rsql.Cells(1).Value) <> "" Or Trim(rsql.Cells(2).Value) <> "" Then
                    parmstr = parmstr & "(" & rsql.Cells(0).Value & "," & rsql.Cells(1).Value & "," & rsql.Cells(2).Value & ")"
                Else
                    parmstr = parmstr & rsql.Cells(0).Value
                End If
                admact.ActionParms.Add(parmstr)
            End If
        Next
        Dim multiple As Boolean
        Dim rsect As Xceed.Grid.DataRow
        For Each rsect In xgsect.DataRows
            ' A row is skipped only when both of its first two cells are blank.
            If Trim(rsect.Cells(0).Value) = "" And Trim(rsect.Cells(1).Value) = "" Then Continue For
            parmstr = "section=(" & rsect.Cells(0).Value
            ' multiple is true whenever the third cell differs from the literal checked here, even
            ' when it is blank; both later cells are then written, so "A","","" gives
            ' "section=(A,,)", while "A","" with the literal gives "section=(A)".
            multiple = Trim(rsect.Cells(2).Value) <> "yyyy"
            If Trim(rsect.Cells(1).Value) <> "" Or multiple Then
                parmstr = parmstr & "," & rsect.Cells(1).Value
                If multiple Then parmstr = parmstr & "," & rsect.Cells(2).Value
            End If
            parmstr = parmstr & ")"
            ' Every row is written, a main/simple one too: parameters name their section by its
            ' position in this list.
            admact.ActionParms.Add(parmstr)
        Next

        Dim rsub As Xceed.Grid.DataRow
        For Each rsub In xgsub.DataRows
            If Trim(rsub.Cells(0).Value) = "" Then Continue For
            parmstr = "subobj=(" & rsub.Cells(0).Value
            ' A blank second cell still leaves an empty slot, so the four later fields keep fixed
            ' positions.
            If Trim(rsub.Cells(1).Value) <> "" Then
                parmstr = parmstr & ",(" & rsub.Cells(1).Value & ")"
            Else
                parmstr = parmstr & ","
            End If
            parmstr = parmstr & "," & rsub.Cells(2).Value
            parmstr = parmstr & "," & rsub.Cells(3).Value
            parmstr = parmstr & "," & rsub.Cells(4).Value
            parmstr = parmstr & "," & rsub.Cells(5).Value
            parmstr = parmstr & ")"
            admact.ActionParms.Add(parmstr)
        Next
        Dim rel As Xceed.Grid.DataRow
        For Each rel In xgrel.DataRows
            If Trim(rel.Cells(0).Value) = "" Then Continue For

            ' The third cell is wrapped right after the second, so "r","t","k","c" begins
            ' "relobj=(r,t(k),(c)".
            parmstr = "relobj=(" & rel.Cells(0).Value & "," & rel.Cells(1).Value & "(" & rel.Cells(2).Value & "),(" & rel.Cells(3).Value & ")"
            ' The fifth cell is written in parentheses unless it is blank or equals this literal;
            ' otherwise an empty slot keeps later positions fixed.
            If Trim(rel.Cells(4).Value) <> "" And Trim(rel.Cells(4).Value) <> "1234" Then
                parmstr = parmstr & ",(" & rel.Cells(4).Value & ")"
            Else
                parmstr = parmstr & ","
            End If
            ' Any value other than the text "0" becomes a "y" flag.
            If rel.Cells(5).Value <> "0" Then
                parmstr = parmstr & ",y"
            Else
                parmstr = parmstr & ","
            End If
            ' Under Option Strict Off, cells 6 to 8 are used as booleans: a true cell gives "y"
            ' and a false one an empty slot.
            parmstr = parmstr & "," & IIf(rel.Cells(6).Value, "y", "")
            parmstr = parmstr & "," & IIf(rel.Cells(7).Value, "y", "")
            parmstr = parmstr & "," & IIf(rel.Cells(8).Value, "y", "")
            parmstr = parmstr & ")"
            admact.ActionParms.Add(parmstr)
        Next

        Dim rmon As Xceed.Grid.DataRow
        For Each rmon In xgmon.DataRows
            If Trim(rmon.Cells(0).Value) = "" Then Continue For
            ' Cells 3, 5 and 7 are wrapped in double quotes (Chr(34)), cell 4 in parentheses, and
            ' the rest are written bare.
            parmstr = "mon=" & "(" & rmon.Cells(0).Value & "," & rmon.Cells(1).Value & "," & rmon.Cells(2).Value & "," & Chr(34) & rmon.Cells(3).Value & Chr(34) & ",(" & rmon.Cells(4).Value & ")," & Chr(34) & rmon.Cells(5).Value & Chr(34) & "," & rmon.Cells(6).Value & "," & Chr(34) & rmon.Cells(7).Value & Chr(34) & ")"
            admact.ActionParms.Add(parmstr)
        Next
        Exit Sub
err_handler:
        err_msg_simple("save_changes_parms", Err.Description, "")
    End Sub

    ''' <summary>
    ''' The collection is cleared before it is rebuilt, so a row with blank SQL text drops out of it
    ''' entirely.
    ''' </summary>
    Private Sub save_query_changes()
        Try
            dbg.actions.admqueries.Clear()
            Dim rq As DataRow
            For Each rq In xgquery.DataRows
                If rq.Cells(2).Value <> "" Then
                    Dim qry As New admqueryobj
                    qry.userentry = rq.Cells(1).Value
                    qry.queryno = rq.Cells(0).Value
                    qry.sql = rq.Cells(2).Value
                    ' Every occurrence is replaced, matched case-insensitively, starting from the
                    ' first character.
                    qry.sql = Replace(qry.sql, "DB2390V6", "SYSIBM", 1, -1, CompareMethod.Text)
                    ' numparms counts the "?" markers in the rewritten SQL, so "select * from t
                    ' where a=? and b=?" gives 2.
                    qry.numparms = count_char(qry.sql, "?")
                    dbg.actions.admqueries.Add(qry)
                End If
            Next
        Catch ex As Exception
            err_msg_simple("admconfig > save_query_changes: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' col refers to dbg.actions.admddls itself, so Clear empties it. Rows are copied without a
    ''' blank check, so every grid row, empty ones too, becomes a DDL entry.
    ''' </summary>
    Private Sub save_ddl_changes()
        Try
            Dim col As Collection
            col = dbg.actions.admddls
            col.Clear()
            Dim rd As DataRow
            For Each rd In xgddl.DataRows
                Dim ddl As New admddlobj
                ddl.ddlno = rd.Cells(0).Value
                ddl.sql = rd.Cells(1).Value
                col.Add(ddl)
            Next
        Catch ex As Exception
            err_msg_simple("admconfig > save_ddl_changes: ", ex.Message, "")
        End Try
    End Sub
    Private Sub showmodes()
        statmsg.Items(0).Text = "Flags are for: Properties,New,Alt,Redef"
    End Sub

    Private Sub cmbotype_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo err_handler
        Dim c As String
        ' Pending edits are saved under the current actionid before objtype changes and the action
        ' list is reloaded.
        If somethingchanged Then
            save_changes(actionid)
        End If
        If cmbotype.SelectedItem Is Nothing Then Exit Sub
        If Not TypeOf cmbotype.SelectedItem Is ListItemObj Then Exit Sub
        Dim li As ListItemObj
        li = cmbotype.SelectedItem
        Dim t As AQTCfgObjectTypes
        ' Items without Data are classified by the first character of their text: "(" gives obj,
        ' "S" gives sql, "M" gives mon, and any other character leaves objtype as it was.
        If li.Data Is Nothing Then
            c = Strings.Left(li.Value, 1)
            If c = "(" Then
                objtype = "obj"
            ElseIf c = "S" Then
                objtype = "sql"
            ElseIf c = "M" Then
                objtype = "mon"
            End If
        Else
            If TypeOf li.Data Is AQTCfgObjectTypes Then
                t = li.Data
                objtype = t.type
            Else
                objtype = ""
            End If
        End If

        ' The first action, if there is one, is selected and displayed so the detail grids match
        ' the new type.
        load_actions_act()
        If xgact.DataRows.Count > 0 Then
            xgact.CurrentRow = xgact.DataRows(0)
            display_action_details(xgact.CurrentRow)
        End If
        Exit Sub
err_handler:
        err_msg_simple("type_change", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Handles only the index change and forwards to the text-change routine, which holds the
    ''' logic.
    ''' </summary>
    Private Sub cmbotype_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbotype.SelectedIndexChanged
        Try
            cmbotype_TextChanged(cmbotype, New System.EventArgs())
        Catch ex As Exception
            err_msg_simple("admconfig > cmbotype_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub


    Private Sub admconfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            initialise_form(Me)
            init_menubar(MainMenu1)
            do_caption()
            ' dbg is set before init so the save routines above can reach the group's action
            ' collections.
            dbg = db.db_group
            init()
            ' The flags are reset after init so that filling the grids during load does not count
            ' as a user change.
            somethingchanged = False
            filechanged = False
        Catch ex As Exception
            err_msg_simple("admconfig > admconfig_Load: ", ex.Message, "")
        End Try
    End Sub

    Private Sub admconfig_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Dim Cancel As Boolean = eventArgs.Cancel
            Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


            ' Answering Yes runs the same routine as the mengen menu item. Either way the close
            ' proceeds, since Cancel is written back as it was received.
            If filechanged Or somethingchanged Then
                If MsgBox("Do you want to save your changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    mengen_Click(mengen, New System.EventArgs())
                End If
            End If
            eventArgs.Cancel = Cancel
        Catch ex As Exception
            err_msg_simple("admconfig > admconfig_FormClosing: ", ex.Message, "")
        End Try
    End Sub

    Private Sub admconfig_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        ' Any edit still flagged once the form has closed is saved for the current actionid
        ' without a prompt.
        If somethingchanged Then save_changes(actionid)
    End Sub
End Class
