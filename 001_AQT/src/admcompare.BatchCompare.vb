#If NET_VERSION <= 3 Then
Imports EXCEL = Microsoft.Office.Interop.Excel
#End If
Imports System.Reflection.Assembly
Imports Xceed.Grid
Partial Class admcompare
    Inherits System.Windows.Forms.Form

    '****************************************
    '* Batch processing subs and functions 
    '****************************************
    Private Sub do_compare_mult(ByVal objcomp As aqtobjcomp)
        ' carry out one comparison of type batch. 
        Try
            ' abort2 is cleared before and after the run, so a value set during this comparison is
            ' not carried into the next.
            abort2 = False
            ' Trim strips leading and trailing spaces from both schema names before they are
            ' handed to the comparison.
            objcomp.schema(0) = Trim(creator(0))
            objcomp.schema(1) = Trim(creator(1))
            objcomp.filt = txtfilter.Text
            objcomp.dbname(1) = dbname
            objcomp.objname = objname
            objcomp.db(0) = db(0)
            objcomp.db(1) = db(1)

            ' Every objcomp field above must be filled before this call, which reads them.
            Call sysadmin.adm_compare_mult_xg(db, action_number, adm, xgresults, comabort, ToolStripStatusLabel1, compare_obj, objcomp)
            abort2 = False
        Catch ex As Exception
            ' The error is shown but not rethrown, so the caller carries on.
            err_msg_simple("admcompare > do_compare_mult: ", ex.Message, "")
        End Try
    End Sub

    Private Sub load_compare_options()
        '============================================================================
        ' Sub:      load_compare_options
        ' Purpose: When a compare is started, get the user to select from a list
        '           of objects which to compare. All are checked at start.
        '============================================================================
        Try
            Dim d As Short
            Dim obj As sysadmin.compare_obj_type

            '  This is an expensive operation so only do if the object has changed
            If adm(0) Is Nothing Then Exit Sub

            ' VB And evaluates both sides, and Object.Equals accepts Nothing on either side. The
            ' definition is reloaded only when dbg(1) is set and differs from the last one loaded;
            ' otherwise the existing adm(1) is reused.
            If Not dbg(1) Is Nothing And Not Object.Equals(dbg(1), old_dbg) Then
                ' Object has changed, so clear old object to prevent memory leaks.
                If Not old_dbg Is Nothing Then adm(1) = Nothing
                old_dbg = dbg(1)

                adm(1) = New admobj
                ' On failure the sub exits before the list is rebuilt, so lstcomp keeps whatever
                ' items it already had.
                If Not adm(1).get_parms(dbg(1), db(1), action_number(1), True, False, True, True, 0, True) Then
                    MsgBox("AQT admin component cannot find the definition of object " & objname & """ in " & db(1).Name)
                    old_dbg = Nothing
                    Exit Sub
                End If
            End If
            compare_objects_list = sysadmin.adm_load_compare_options(adm, db, objname)

            ' Clearing first stops repeated starts from adding the same titles again.
            lstcomp.Items.Clear()
            ' The list is read by 1-based index, from 1 through Count; an empty list skips the
            ' loop.
            For d = 1 To compare_objects_list.Count
                obj = compare_objects_list.Item(d)
                lstcomp.Items.Add(obj.title)
                ' The item just added is the last one, so its index is Count - 1. Its check state
                ' comes from Do_Compare, not a fixed True.
                lstcomp.SetItemChecked(lstcomp.Items.Count - 1, obj.Do_Compare)
            Next
            ' Setting SelectedIndex to 0 on an empty list would throw, hence the count test.
            If lstcomp.Items.Count > 0 Then lstcomp.SelectedIndex = 0
        Catch ex As Exception
            err_msg_simple("admcompare > load_compare_options: ", ex.Message, "")
        End Try
    End Sub

End Class
