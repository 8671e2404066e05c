''' <summary>
''' How a column is selected when a table is displayed: func is the expression, with ":" standing
''' for the column name; asname the name it is shown under (":" for the column's own name);
''' needs_tabid when func refers to the table by its correlation name z.
''' </summary>
Class Column_function_type
    Public func As String = ":"
    Public asname As String = ""
    Public needs_tabid As Boolean

    Public Sub New(ByVal f As String, ByVal a As String, Optional ByVal tabid As Boolean = False)
        func = f
        asname = a
        needs_tabid = tabid
    End Sub
End Class

Partial Module Module1
    ''' <summary>
    ''' The expression that displays column col of a table (see Column_function_type), or Nothing
    ''' when the column is selected as it is. LOBs are left out when the option says so; Oracle
    ''' NCLOB, XMLType, timestamps (option) and user-defined types, AS/400 column headings and the
    ''' display functions of the DBMS group's configuration give an expression.
    ''' </summary>
    Public Function column_function(ByVal db As AQTDatabase, ByVal col As column_type, ByVal cname As String) As Column_function_type
        Dim dtype As String
        Dim dbg As AQTDBGroup
        If db Is Nothing Or col Is Nothing Then Return Nothing
        dbg = db.db_group
        dtype = col.type
        If db.aqt_type = "O" Then dtype = removeinbrak(dtype)
        If opt.exclude_blob(db) Then
            If islobtype(db, dtype, col.len_Renamed) Then Return New Column_function_type("'(LOB value, not displayed)'", ":")
        End If
        If Not dbg Is Nothing Then
            For Each coltemp As display_coltype In dbg.display_coltypes
                If StrComp(dtype, coltemp.coltype, CompareMethod.Text) = 0 Then Return New Column_function_type(coltemp.func, ":")
            Next
        End If
        If db.aqt_type = "O" Then
            If StrComp(dtype, "nclob", CompareMethod.Text) = 0 Then Return New Column_function_type("to_clob(:)", ":")
            If StrComp(dtype, "xmltype", CompareMethod.Text) = 0 Then Return New Column_function_type("z.:.getClobval()", ":", True)
            If opt.oracle_tochar_tstamp(db) Then
                If InStr(1, dtype, AQT_TIMESTAMP, CompareMethod.Text) > 0 Or InStr(1, col.type, "interval", CompareMethod.Text) > 0 Then Return New Column_function_type("to_char(:)", ":")
            End If
            If col.type_schema <> "" Then Return New Column_function_type("'(user-defined type, not displayed)'", ":")
        End If
        If db.aqt_type = "4" And opt.as400_show_headers(db) Then
            If col.type_schema <> "" And col.type_schema <> cname Then Return New Column_function_type(":", clean_text3(col.type_schema, SQL_MAX_COLUMN_NAME_LEN, False))
        End If
        Return Nothing
    End Function
End Module
