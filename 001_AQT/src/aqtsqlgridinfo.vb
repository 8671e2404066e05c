''' <summary>
''' Carries the state of one SQL result grid: its SQL, parameter count and procedure parameters,
''' timing, query name, history key, database name, selection, query object, builder, mouse position
''' and hidden columns.
''' </summary>
Friend Class aqtsqlgridinfo

    Public grid_sql As String = ""
    Public grid_numparms As Short = 0
    Public grid_queryinfo As query_info = Nothing
    Public grid_procparms As Collection = Nothing
    Public grid_diagrec As String = ""
    Public grid_elap As String = ""
    Public grid_queryname As String = ""
    Public grid_querytime As String = ""
    Public grid_lobfileseq As Short = 0
    Public grid_haslobfiles As Boolean = False
    Public grid_history_key As String = ""
    Public grid_dbname As String = ""
    Public grdsel As GridSelection = Nothing
    Public q As aqtdbinterface.aqtquery = Nothing
    Public FullSQL As String = ""
    Public QB As aqtQB = Nothing
    Public MousePosition As Short = 0
    Public hidden_cols As Collection = Nothing
End Class
