Partial Class dbarunproc
    ''' <summary>
    ''' Reads the parameters of the procedure proc_creator.proc_name into parminfo (one
    ''' aqtparminfo each: name, IN/OUT/INOUT/RETURN kind, data type, length, scale, nullability)
    ''' and names it in procname and procnamefull.
    ''' </summary>
    Private Sub get_proc_info()
        Dim r As Integer
        parminfo = New Collection
        procname = proc_name
        procnamefull = get_tabname(db, proc_creator, proc_name, False, "", False, False, "")
        If db Is Nothing Then Exit Sub
        getODBCProcCols(db, proc_creator, proc_name, "")
        For r = 1 To query_results_rows
            Dim p As New aqtdbinterface.aqtparminfo
            p.parmname = query_results(r, 1)
            p.parmptype = CShort(Val(query_results(r, 2)))
            p.parmtype = CShort(Val(query_results(r, 3)))
            p.parmprec = CInt(Val(query_results(r, 4)))
            p.parmlen = p.parmprec
            p.parmdtype = query_results(r, 5)
            p.parmscale = CShort(Val(query_results(r, 6)))
            p.parmnulls = (query_results(r, 7) = "Y")
            p.parmvalue = ""
            parminfo.Add(p)
        Next r
    End Sub
End Class
