''' <summary>
''' Holds the settings and results for one query run: its row filter options, timing, LOB file
''' state, query name and time, full SQL text, and the windows and grid it is tied to.
''' </summary>
Friend Class AQTQueryReq
    Public KeepInvisible As Boolean = False
    Public DoRowFilter As Boolean = False
    Public datasearch_style As Short     'if DoRowFilter, how to execute criteria on data
    Public datasearch_string As String = ""
    Public datasearch2_string As String = ""
    Public button_id As String = ""
    Public elap As String = ""
    Public sql_window As dbasql = Nothing
    Public haslobfiles As Boolean = False
    Public lobfileseq As Short = 0
    Public queryname As String = ""
    Public querytime As String = ""
    Public qb_window As dbagui = Nothing
    Public DisplayGrid As Xceed.Grid.GridControl = Nothing
    Public FullSQL As String = ""
    Public find_window As dbafind = Nothing
End Class
