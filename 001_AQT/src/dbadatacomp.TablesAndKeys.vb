' Prepares and checks the two sides of a data compare, where index 0 is the compare side and index
' 1 is the compare-to side. When a side's table changes, its grid columns are reloaded and its
' unique key is read into shared index slot 3. That key is then copied into the side's key box and
' marked in its column grid. check_ok then validates both sides, the output file names and query
' ordering before a compare can run. The send-to checkboxes are filled from the sendto entries,
' and get_grid_vals reads one row's value for a tagged column from both result grids.
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Web
Imports System.IO
Imports Xceed.Grid
Partial Friend Class dbadatacomp
    Inherits System.Windows.Forms.Form
    Public WithEvents _comfsel_4 As System.Windows.Forms.Button
    Public WithEvents _comfsel_3 As System.Windows.Forms.Button
    Public WithEvents _comfsel_2 As System.Windows.Forms.Button

#Region "dba functions"

#Region "dbacomp"
    ''' <summary>
    ''' Slots 1 to 10 are visited. An entry with an empty description hides its checkbox; otherwise
    ''' the checkbox shows the description, takes the slot number as its Tag and the entry's default
    ''' checked state.
    ''' </summary>
    Private Sub build_sendto()
        Dim j As Short

        Try
            For j = 1 To 10
                If Len(sendto(j).descr) > 0 Then
                    s(j).Text = sendto(j).descr
                    s(j).Tag = CStr(Val(CStr(j)))
                    s(j).Visible = True
                    s(j).Checked = sendto(j).default_Renamed
                Else
                    s(j).Visible = False
                End If
            Next j
        Catch ex As Exception
            err_msg_simple("dbadatacomp > build_sendto: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Columns are reloaded before the key lookup and styling is applied last. Passing get_pks as
    ''' False keeps the current key text and only reloads and restyles the columns.
    ''' </summary>
    Private Sub changed_table(ByRef index As Short, Optional ByRef get_pks As Boolean = True)

        Try
            load_xgcols(index)
            If get_pks Then
                ' Clearing the key box first means that a table whose key is neither found nor
                ' supplied leaves it empty, which check_ok then rejects.
                txtpk(index).Text = ""
                get_pk_for_table(index, True)
            End If
            set_xgcols_style()
        Catch ex As Exception
            err_msg_simple("dbadatacomp > changed_table: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure jumps to msgout. There the message goes
    ''' to the status bar, False is returned, and a message box appears only when domsg is True.
    ''' Each side needs a connection, a table or query, and a unique key; query text still starting
    ''' with "Enter" counts as empty.
    ''' </summary>
    Private Function check_ok(Optional ByRef domsg As Boolean = False) As Boolean
        Dim msg, msgchk As String
        Dim i As Short
        Dim ok, errflg As Boolean
        Dim compare_msg As String

        ' With On Error Resume Next in effect, a failing statement falls through to the next one
        ' instead of leaving the function.
        On Error Resume Next
        For i = 0 To 1
            If db(i) Is Nothing Then
                msg = "You are not signed onto database " & cmbdbs(i).Text
                GoTo msgout
            End If
            compare_msg = "Compare" & IIf(i = 1, "-to", "")
            If compare_source_is_table(i) Then
                If txttable(i).Text = "" Then
                    msg = "Specify a " & compare_msg & " table"
                    GoTo msgout
                End If
            Else
                If txtquery(i).Text = "" Or Strings.Left(txtquery(i).Text, 5) = "Enter" Then
                    msg = "Specify a " & compare_msg & " query"
                    On Error Resume Next
                    txtquery(i).Focus()
                    GoTo msgout
                End If
            End If
            If txtpk(i).Text = "" Then
                msg = "Specify unique key for " & compare_msg & " table/query"
                GoTo msgout
            End If
        Next

        If gen_sql_flag Then
            If txtgenfile.Item(0).Text = "" Then
                msg = "Specify a file for Generate Script"
                GoTo msgout
            End If
        End If

        If chkrep.CheckState = CheckState.Checked Then
            If txtgenfile.Item(1).Text = "" Then
                msg = "Specify a Report file name"
                GoTo msgout
            End If
        End If

        ' msg is preset here so that the two jumps to msgout below report the non-updateable-query
        ' message.
        msg = "Cannot specify Generate Script when using a non-updateable query"
        msgchk = "Your query must have an Order By clause to return columns in Unique Key order. Continue?"
        If compare_source_is_table(0) = False Then
            ok = IsUpdateableQuery(db(0), txtquery(0).Text, errflg, "")
            ' gen_sql_flag 1 pairs with side 0 and 2 with side 1, so a query on the side whose
            ' script is generated must be updateable.
            If gen_sql_flag = 1 And Not ok Then
                GoTo msgout
            End If
            ' When the updateability check raised no error, the user is warned that rows must come
            ' in unique key order. Answering No returns False without setting a status message.
            If Not errflg Then
                If MsgBox(msgchk, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    check_ok = False
                    Exit Function
                End If
            End If
        End If

        If compare_source_is_table(1) = False Then
            ok = IsUpdateableQuery(db(1), txtquery(1).Text, errflg, "")
            If gen_sql_flag = 2 And Not ok Then
                GoTo msgout
            End If
            If Not errflg Then
                If MsgBox(msgchk, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                    check_ok = False
                    Exit Function
                End If
            End If
        End If

        ' Two Pass with no difference file falls through to msgout with this message; otherwise
        ' the status bar shows ready and True is returned.
        If chktwopass.Checked And chkgendiff.Checked = 0 Then
            msg = "When using Two Pass Compare, must also generate a Difference File"
        Else
            ToolStripStatusLabel1.Text = "Run Compare when ready"
            msg = ""
            check_ok = True
            Exit Function
        End If
msgout:
        ToolStripStatusLabel1.Text = msg
        check_ok = False
        If domsg Then
            MsgBox(msg)
        End If

    End Function

    ''' <summary>
    ''' The return value is always an empty string. Results come back through val1 and val2, taken
    ''' from row rowno of xg0 and xg1 in the column whose Tag equals coltag. Null cells give the
    ''' configured null display text, while a negative row or an unmatched tag leaves the ByRef
    ''' values untouched.
    ''' </summary>
    Private Function get_grid_vals(ByRef coltag As String, ByRef rowno As Integer, ByRef val1 As String, ByRef val2 As String) As Object

        Dim xcol As Xceed.Grid.Column

        On Error GoTo get_out

        get_grid_vals = ""

        If rowno < 0 Then
            Exit Function
        End If

        For Each xcol In xg0.Columns
            If xcol.Tag = coltag Then
                If xg0.DataRows(rowno).Cells(xcol.Index).Value Is Nothing Then
                    val1 = opt.null_display.value
                Else
                    val1 = xg0.DataRows(rowno).Cells(xcol.Index).Value.ToString
                End If
                Exit For
            End If
        Next

        For Each xcol In xg1.Columns
            If xcol.Tag = coltag Then
                If xg1.DataRows(rowno).Cells(xcol.Index).Value Is Nothing Then
                    val2 = opt.null_display.value
                Else
                    val2 = xg1.DataRows(rowno).Cells(xcol.Index).Value.ToString
                End If
                Exit For
            End If
        Next

        Exit Function

get_out:
        err_msg_simple("get_grid_vals", Err.Description, "")

    End Function

    ''' <summary>
    ''' get_primary_key fills index slot 3 for this side's table. The lookup is skipped only when
    ''' slot 3 already has key columns for a table of the same name and its database-name comparison
    ''' matches.
    ''' </summary>
    Private Sub get_pk_for_table(ByRef index As Short, ByRef prompt_if_not_found As Boolean)

        '--- get pk values for the passed table

        Dim wktab, msg, wkname, wkuser, wkowner As String

        Try
            wktab = ""
            msg = ""
            wkname = ""
            wkuser = ""
            wkowner = ""

            If index = 0 Then wktab = Me._txttable_0.Text
            If index = 1 Then wktab = Me._txttable_1.Text
            If wktab = "" Then
                Exit Sub
            End If

            If StrComp(wktab, index_tabname(3), CompareMethod.Text) <> 0 Or StrComp(msg, index_dbname(3), CompareMethod.Text) <> 0 Or indnum(3) = 0 Then

                split_tabname(db(index), wktab, wkname, wkuser, False, wkowner, "")

                If dbug Then
                    mod_trace("dbadcomp", wktab, wkname, wkuser, wkowner, "", "", "", "")
                End If

                Call get_primary_key(db(index), 3, wkname, wkuser, wkowner, Me.ToolStripStatusLabel1, comabort, False, "", Nothing)

                ' With no key found and prompting allowed, the form is shown first so the user can
                ' supply the key through query_pk_for_table.
                If indnum(3) = 0 And prompt_if_not_found = True Then
                    Me.Show()
                    Call query_pk_for_table(index)
                End If

            End If

            ' This runs even when the lookup was skipped, reusing whatever slot 3 already holds.
            Call set_pk_list(index)

        Catch ex As Exception
            err_msg_simple("dbadatacomp > get_pk_for_table: ", ex.Message, "")
        End Try
    End Sub

    Private Sub set_pk_list(ByRef index As Short)
        ' Shows the key read into slot 3 in this side's key box and marks it in its column grid.
        Dim i As Short
        Dim s As String = ""
        If indnum(3) = 0 Then Exit Sub
        For i = 1 To indnum(3)
            ' Key column names are joined with commas in key order, each formatted for this side's
            ' database.
            s = concat(s, format_col_name(db(index), indname(3, i)), ",")
        Next
        txtpk(index).Text = s
        set_pks_in_column_grid(index, s)
    End Sub

#End Region

#End Region
End Class
