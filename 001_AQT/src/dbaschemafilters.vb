' Keeps per-database schema filters, each a database name, object type and filter text, and stores
' them in a text file under the default directory with one comma-separated line per filter.
' OpenFilters must run before the other methods, because it creates the filters collection they
' all read. SetFilter adds or updates entries and marks the set changed, and SaveFilters writes
' the file only when something changed.
Option Strict Off
Option Explicit On
Public Class dbaschemafilters
    Public filters As Collection
    Private filename As String
    Private filterchanged As Boolean
    Private Const modname As String = "dbaschemafilters"

    Public Sub New(ByVal databasename As String)
        ' The file name combines the default directory with the database name, so each database
        ' keeps its own filter file.
        filename = opt.defdir.value + "\filt" + databasename + ".txt"
    End Sub

    Public Sub OpenFilters()
        Try
            filters = New Collection
            Dim filter_line As String
            ' Blank lines are skipped, so an empty line in the file never creates an empty filter.
            For Each filter_line In read_file_lines(filename)
                If filter_line <> "" Then
                    Dim filt As New schemafilter
                    filt.FromString(filter_line)
                    filters.Add(filt)
                End If
            Next
            ' Loading clears the changed flag, so calling SaveFilters straight after opening
            ' writes nothing.
            filterchanged = False
        Catch ex As Exception
            err_msg_debug(modname + "2", ex.Message, "")
        End Try
    End Sub
    Public Sub SaveFilters()
        Try
            If filterchanged = False Then Exit Sub
            Dim coll As New Collection
            Dim filt As schemafilter
            For Each filt In filters
                ' A filter set to an empty string is dropped on save, which is how a filter gets
                ' cleared.
                If filt.filter <> "" Then
                    coll.Add(filt.ToString)
                End If
            Next
            ' If every filter is empty, the file is deleted rather than written empty.
            If coll.Count = 0 Then
                DeleteFile(filename)
            Else
                save_file_coll(filename, coll)
            End If
        Catch ex As Exception
            err_msg_debug(modname + "3", ex.Message, "")
        End Try
    End Sub
    Public Sub SetFilter(ByVal dbname As String, ByVal objecttype As String, ByVal filtervalue As String)
        Try
            Dim filt As schemafilter = Nothing
            filt = GetFilterObj(dbname, objecttype)
            If filt Is Nothing Then
                filt = New schemafilter
                filt.dbname = dbname
                filt.objecttype = objecttype
                filters.Add(filt)
            End If
            ' The flag is set only when the value actually differs. A new entry starts with
            ' Nothing, and in VB Nothing equals "", so setting "" on a new entry leaves the flag
            ' unchanged.
            If filt.filter <> filtervalue Then filterchanged = True
            filt.filter = filtervalue
        Catch ex As Exception
            err_msg_debug(modname + "3", ex.Message, "")
        End Try
    End Sub

    Public Function GetFilterObj(ByVal dbname As String, ByVal objecttype As String) As schemafilter
        Try
            Dim filt As schemafilter
            For Each filt In filters
                ' Both the database name and the object type must match, and the first match found
                ' is returned.
                If filt.dbname = dbname And filt.objecttype = objecttype Then
                    Return filt
                End If
            Next
            Return Nothing
        Catch ex As Exception
            err_msg_debug(modname + "4", ex.Message, "")
            Return Nothing
        End Try
    End Function
    Public Function GetFilterValue(ByVal dbname As String, ByVal objecttype As String) As String
        Try
            Dim filt As schemafilter = GetFilterObj(dbname, objecttype)
            If Not filt Is Nothing Then
                Return filt.filter
            End If
            Return ""
        Catch ex As Exception
            err_msg_debug(modname + "5", ex.Message, "")
            Return ""
        End Try
    End Function

    Public Class schemafilter
        Public dbname As String
        Public objecttype As String
        Public filter As String
        Public Overrides Function ToString() As String
            ' Each field goes through enquote with comma as the delimiter, so FromString can split
            ' the line back into three fields.
            Return enquote(dbname, ",", """", """") + "," + enquote(objecttype, ",", """", """") + "," + enquote(filter, ",", """", """")
        End Function

        Public Sub FromString(ByVal inline As String)
            Try
                Dim splitcoll As Collection = splitup_line_coll(inline, ",", True, True, False, "", False, False, False, False)
                If splitcoll Is Nothing Then Exit Sub
                ' Fields are assigned only if present, so a short line leaves the missing fields
                ' at their previous values.
                If splitcoll.Count > 0 Then dbname = removechar(splitcoll(1), """", False)
                If splitcoll.Count > 1 Then objecttype = removechar(splitcoll(2), """", False)
                If splitcoll.Count > 2 Then filter = removechar(splitcoll(3), """", False)
            Catch ex As Exception
                err_msg_debug(modname + "1", ex.Message, "")
            End Try
        End Sub

    End Class
End Class
