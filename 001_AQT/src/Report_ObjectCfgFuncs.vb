' Plain data holders for a loaded configuration; most classes set every field to an empty string,
' zero, False or Nothing in their constructor and create their collections empty, so callers can
' add to them at once. AQTCfgActions groups DDL, query and action collections and can remove a
' single entry by equality. Tree, list and detail objects each keep a reference to a last-used
' child entry that starts as Nothing. AQTCfjObjDetail chooses a default detail entry from its own
' collection, consulting the database only to evaluate ShowIf conditions.
Imports VB = Microsoft.VisualBasic


Class AQTCfgActions
    Public loaded_cfg As Boolean
    Public filename As String
    Public default_cfg As Boolean
    Public vhas_monitor As Boolean
    Public admddls As Collection
    Public admqueries As Collection
    Public admactions As Collection
    ''' <summary>
    ''' Wraps the public vhas_monitor field, so setting either the property or the field changes the
    ''' same value.
    ''' </summary>
    Property has_monitor() As Boolean
        Get
            Return vhas_monitor
        End Get
        Set(ByVal Value As Boolean)
            vhas_monitor = Value
        End Set
    End Property

    Sub New()
        loaded_cfg = False
        filename = ""
        default_cfg = False
        vhas_monitor = False
        admddls = New Collection
        admqueries = New Collection
        admactions = New Collection
    End Sub
    ''' <summary>
    ''' Walks the 1-based Collection and removes only the first item that Object.Equals the
    ''' argument. Exiting right after Remove matters: the loop bound was taken before removal, so
    ''' continuing would index past the shrunken collection. Any exception is swallowed, so an item
    ''' that is not found, or a failure, leaves the collection unchanged without notice.
    ''' </summary>
    Public Sub RemoveQuery(ByVal admq As admqueryobj)
        Dim nactions As Short
        Dim ndx As Short
        Try
            nactions = admqueries.Count
            For ndx = 1 To nactions
                If Object.Equals(admq, admqueries.Item(ndx)) Then
                    admqueries.Remove(ndx)
                    Exit Sub
                End If
            Next ndx
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same search-and-remove-first-match logic as RemoveQuery, applied to admactions, with
    ''' exceptions swallowed in the same way.
    ''' </summary>
    Public Sub RemoveAction(ByVal admact As admactionobj)
        Dim nactions As Short
        Dim ndx As Short
        Try
            nactions = admactions.Count
            For ndx = 1 To nactions
                If Object.Equals(admact, admactions.Item(ndx)) Then
                    admactions.Remove(ndx)
                    Exit Sub
                End If
            Next ndx
        Catch ex As Exception
        End Try
    End Sub


End Class
Class AQTCfgConst
    Public coltype As String
    Public text As String
    Public exactmatch As Boolean
    Sub New()
        coltype = ""
        text = ""
        exactmatch = False
    End Sub
End Class
Class AQTCfgFunc
    Public coltype As String
    Public text As String
    Public to_type As String
    Public funcname As String
    Public exactmatch As Boolean

    Sub New()
        coltype = ""
        text = ""
        to_type = ""
        funcname = ""
        exactmatch = False
    End Sub
End Class
Class AQTCfgListQuery
    Public title As String
    Public sql As String
    Sub New()
        title = ""
        sql = ""
    End Sub
End Class
Class AQTCfgObjDetailEntry
    Public query As Short
    Public title As String
    Public mtype As String
    Public popmenu As Short
    Public entry_obj_type As String
    Public ShowIf As String
    Public chartname As String
    Sub New()
        query = 0
        title = ""
        mtype = ""
        popmenu = 0
        entry_obj_type = ""
        ShowIf = ""
        chartname = ""
    End Sub


End Class
Public Class AQTCfgObjectSearch
    Public Title As String
    Public Query As Short
    Public ObjType As String
    Public RightGridQuery As Short
    Sub New()
        Title = ""
        Query = 0
        ObjType = ""
        RightGridQuery = 0
    End Sub
End Class
Class AQTCfgObjectTypes
    Public type As String
    Public Desc As String
    Sub New()
        type = ""
        Desc = ""
    End Sub
End Class
Class AQTCfgObjectXref
    Public xrefno As Short
    Public colno As Short
    ''' <summary>
    ''' Both arrays are declared with upper bound 12, so each has 13 slots (0 to 12); the
    ''' constructor fills every slot with "" so none is Nothing.
    ''' </summary>
    Public testval(12) As String
    Public objtype(12) As String
    Sub New()
        Dim ndx As Short
        xrefno = 0
        colno = 0
        For ndx = 0 To 12
            testval(ndx) = ""
            objtype(ndx) = ""
        Next ndx
    End Sub

End Class
Class AQTCfgObjList
    Public menunum As Short
    Public header As String
    Public ObjListEntry As Collection
    Sub New()
        menunum = 0
        header = ""
        ObjListEntry = New Collection
    End Sub
End Class
Class AQTCfgObjListEntry
    Public query As Short
    Public title As String
    Public objtype As String
    Public ShowIf As String
    Public cmbtab_index As Short
    Public LastObjDetailEntry As AQTCfgObjDetailEntry
    Public chartname As String
    Public queryflag As String
    Sub New()
        query = 0
        title = ""
        objtype = ""
        ShowIf = ""
        cmbtab_index = 0
        LastObjDetailEntry = Nothing
        chartname = ""
        queryflag = ""
    End Sub
End Class
Class AQTCfgObjTree
    Public key As Short
    Public query As Short
    Public title As String
    Public showmenu As Short
    Public type As String
    Public Schema As String
    Public ShowIf As String
    Public LastObjListEntry As AQTCfgObjListEntry
    Sub New()
        key = 0
        query = 0
        title = ""
        showmenu = 0
        type = ""
        Schema = ""
        ShowIf = ""
        LastObjListEntry = Nothing
    End Sub
End Class
Public Class AQTCfgOptions
    Public OptionName As String
    Public OptionValue As String
End Class
Class AQTCfjObjDetail
    Public header As String
    Public obj_type(5) As String
    Public flag As String
    Public ObjDetailEntry As Collection
    Public LastObjectDetailEntry As AQTCfgObjDetailEntry
    Sub New()
        header = ""
        ModString.init_array(obj_type)
        flag = ""
        ObjDetailEntry = New Collection
        LastObjectDetailEntry = Nothing
    End Sub
    ''' <summary>
    ''' Preference order: a cached LastObjectDetailEntry is returned without checking its ShowIf.
    ''' Otherwise the first entry whose ShowIf is empty, or passes sysadmin.adm_showif for this
    ''' database, is returned. If none passes, the first entry is still returned, so Nothing comes
    ''' back only when the collection is empty.
    ''' </summary>
    Function GetDefaultEntry(ByVal db As AQTDatabase) As AQTCfgObjDetailEntry
        If Not LastObjectDetailEntry Is Nothing Then Return LastObjectDetailEntry
        If Me.ObjDetailEntry.Count > 0 Then
            Dim d As AQTCfgObjDetailEntry
            For Each d In ObjDetailEntry
                If d.ShowIf = "" Then Return d
                If sysadmin.adm_showif(db, d.ShowIf) Then Return d
            Next
            ' Fallback when every entry's condition fails: the first entry, cast back from the
            ' untyped Collection.
            Return CType(ObjDetailEntry.Item(1), AQTCfgObjDetailEntry)
        Else
            ' Reaching here means the collection is empty; the trace is written only when dbug is
            ' set, and Nothing is returned in either case.
            If dbug Then
                mod_trace("AQTCfjObjDetail", "no entry found", "", "", "", "", "", "", "")
            End If
            Return Nothing
        End If
    End Function
End Class
