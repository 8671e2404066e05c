''' <summary>
''' Two records: qinfo describes a query run, with column and parameter counts, diagnostics, names,
''' timings, database, LOB-file state, a history key and its columns; qinfo_col describes one result
''' column.
''' </summary>
Friend Class qinfo
    Public numcols As Short
    Public numparms As Short
    Public diagrec As String
    Public queryname As String
    Public querytime As String
    Public lobfileseq As Integer
    Public haslobfiles As Boolean
    Public history_key As String
    Public elap As String
    Public dbname As String
    Public cols As Collection
End Class

Friend Class qinfo_col
    Public colname As String
    Public coltype As Short
    Public collen As Short
    Public colprec As Integer
    Public colscale As Short
    Public colnull As Boolean
    Public colptype As String
    Public colfiletype As String
End Class
