''' <summary>
''' The options of the pivot dialog.
''' </summary>
Class pivot_options_type
    ''' <summary>
    ''' Count of the entries in group_cols that are in use, read from index 1; index 0 is never
    ''' exported.
    ''' </summary>
    Public group_cols_num As Short
    Public group_cols() As String
    Public pivot_col As String = ""
    Public analysis_col As String = ""
    Public sort_cols As Boolean
    Public do_pivot As Boolean
    Public no_anal_col As Boolean
    Public pivot_col_type As String = ""
    Public use_buckets As Boolean
    Public num_buckets As Short
    Public bucket_vals() As String
    Public buckets_inc_null As Boolean
    Public buckets_inc_last As Boolean
    Public tabulation As Boolean

    Public Sub Initialize()
        ' Export reads group_cols up to group_cols_num, so Initialize must run first, and
        ' group_cols_num must stay within the bound set here.
        ReDim group_cols(SQL_ODBC_VER)
        ReDim bucket_vals(0)
    End Sub

    ''' <summary>
    ''' The options as one line of text, for the trace.
    ''' </summary>
    Public Function Export() As String
        Dim s As String
        Dim i As Short
        s = "pivot=" & pivot_col & ";type=" & pivot_col_type & ";analysis=" & analysis_col & ";group="
        ' With group_cols_num 2 and entries "a" and "b", the group part is "a,b". With 0, the loop
        ' never runs and the group part stays empty.
        For i = 1 To group_cols_num
            s = s & group_cols(i) & IIf(i < group_cols_num, ",", "")
        Next i
        ' Booleans are joined as their text form, True or False.
        s = s & ";sort=" & sort_cols & ";do_pivot=" & do_pivot & ";no_anal=" & no_anal_col & ";tabulation=" & tabulation
        s = s & ";buckets=" & use_buckets & "," & num_buckets & "," & buckets_inc_null & "," & buckets_inc_last
        Return s
    End Function
End Class
