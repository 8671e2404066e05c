' Builds the WHERE clause that locates a row from the grid's checked columns, loads the table's
' primary key once, and asks before unsaved edits are discarded. do_where walks the grid rows,
' takes column info from each row's Tag, formats the value in cell 7 as a literal, and joins the
' conditions with AND. get_pks caches its result through got_pks and reuses index slot 3 when it
' already holds this table and database.
Imports System.ComponentModel
Imports aqtdbinterface

Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form

    Private Function check_changes() As Boolean
        Try
            check_changes = True
            If has_made_changes Then
                ' Only a No answer returns False; with no pending changes, a Yes answer or an
                ' error, the function returns True.
                If MsgBox("You have some unsaved changes. Do you want to continue and lose the changes?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                    check_changes = False
                    Exit Function
                End If
            End If
        Catch excpt As Exception
            err_msg_simple("dbarow2 > check_changes: ", excpt.Message, "")
        End Try
    End Function

    Private Function check_dbadata_active() As Boolean
        Return True
    End Function

    Private Function do_where() As String

        On Error GoTo gotErr
        Dim operat As String, colinfo As aqtcolinfo, coltype As Short, collen As Integer
        Dim wherestr As String, dataRow As Xceed.Grid.DataRow
        Dim whereno As Short = 0
        Dim displayval As String, cellval As String
        Dim fmtcolname As String
        wherestr = " where "
        For Each dataRow In xg.DataRows
            ' Cell 1 marks whether the row's column takes part in the WHERE clause.
            If CBool(dataRow.Cells(1).Value) Then
                If TypeOf dataRow.Tag Is aqtcolinfo Then
                    colinfo = DirectCast(dataRow.Tag, aqtcolinfo)
                    coltype = colinfo.coltype
                    collen = colinfo.colprec
                Else
                    colinfo = Nothing
                    coltype = 0
                    collen = 0
                End If
                ' AND goes only between conditions, so two checked rows give " where A=1 AND
                ' B='x'".
                If whereno > 0 Then wherestr = wherestr & " AND "
                whereno = whereno + 1
                operat = "="
                cellval = CStr(dataRow.Cells(7).Value)
                displayval = do_disp_nondisp(cellval, coltype, collen, db)
                ' A value of "?" is left as it is rather than formatted as a literal.
                If displayval <> "?" Then displayval = format_literal(db, displayval, coltype, 0, False, False, False)
                If chktdate.Visible And chktdate.CheckState = CheckState.Checked And coltype = ODBC.SQL_TIMESTAMP Then
                    displayval = format_date_todate(CStr(dataRow.Cells(3).Value), db, cellval, True)
                End If
                ' A "Null" literal switches the operator, giving "COL is Null" instead of
                ' "COL=Null".
                If displayval = "Null" Then operat = " is "
                fmtcolname = format_col_name(db, get_actual_colname(db, xgdata, colinfo), False, False)
                If db.db2type Then
                    ' On db2type databases a column named RID in any case becomes the RID()
                    ' function applied to the table.
                    If colinfo.colname.ToUpper() = "RID" Then
                        fmtcolname = "RID(" & dbarow_tabname_quoted & ")"
                    End If
                End If
                wherestr = wherestr & fmtcolname & operat & displayval
            End If
        Next
        If whereno = 0 Then
            MsgBox("You must specify at least one Where column")
            Return ""
        Else
            do_where = wherestr
        End If
        Exit Function
gotErr:
        err_msg_simple("do_where", Err.Description, "")
        ' On error the clause built so far is returned.
        Return wherestr
    End Function

    Private Sub get_pks()

        On Error GoTo gotErr
        Dim Ltabname, LTabnamenoown As String, LTabOwner As String
        Ltabname = "" : LTabOwner = "" : LTabnamenoown = ""
        If got_pks Then Exit Sub
        If Not check_db_active(db, True) Then Exit Sub
        ' select PK of table
        If StrComp(dbarow_tabname_quoted, index_tabname(3), CompareMethod.Text) <> 0 Or StrComp(db.Name, index_dbname(3), CompareMethod.Text) <> 0 Then
            split_tabname(db, dbarow_tabname_quoted, LTabnamenoown, Ltabname, False, LTabOwner, "")
            If dbug Then mod_trace("dbarowPK", dbarow_tabname_quoted, LTabnamenoown, Ltabname, LTabOwner, "", "", "", "")
            get_primary_key(db, 3, LTabnamenoown, Ltabname, LTabOwner, statupd, comabort, False, "", Nothing)
            ' got_pks is still set after a failed lookup, so the search is not repeated.
            If indnum(3) = 0 Then
                statupd.Text = "Could not find the Primary Key for " & dbarow_tabname_quoted
            End If
        End If
        got_pks = True
        Exit Sub
gotErr:
        err_msg_simple("get_pks", Err.Description, "")
    End Sub


End Class
