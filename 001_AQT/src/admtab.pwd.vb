Partial Friend Class admtab
    ''' <summary>
    ''' Loads the object into the window: its defaults for a new object, or its values read from
    ''' the database (from copy_from_db when copying another object), then the parameters,
    ''' and with do_secobj the related objects (columns, keys, indexes...). The values loaded
    ''' become the baseline against which changes are found.
    ''' </summary>
    Private Sub populate_window_data(ByVal do_not_change_name As Boolean, ByVal copy_data As Boolean, ByVal do_secobj As Boolean)
        Try
            If copy_data Then
                adm_get_object_values_obj(copy_from_db, adm, tsstatmsg, comabort, True, False, True, "", False, False)
            ElseIf Mode = "new" Then
                admin_get_object_defaults_obj(db, adm, True, True)
            Else
                comref.Enabled = False
                adm_get_object_values_obj(db, adm, tsstatmsg, comabort, True, True, False, "", False, True)
                comref.Enabled = True
            End If

            populate_data(adm, Mode, modeindex, do_not_change_name)
            If Mode <> "new" Or copy_data Then adm_populate_subobjects_obj(db, adm, Mode)

            If do_secobj Then
                reset_relobjlist_loaded()
                If copy_data Then
                    populate_relobjects_copyfrom(True)
                ElseIf Mode <> "new" Then
                    populate_relobjects(False)
                End If
            End If

            For Each p As admparm In adm.Parameters
                p.changed = False
                p.Original_Value = p.Value
                reset_colour(p)
            Next p
        Catch ex As Exception
            err_msg_simple("admtab > populate_window_data: ", ex.Message, "")
        End Try
    End Sub
End Class
