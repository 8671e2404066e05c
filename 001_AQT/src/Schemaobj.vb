''' <summary>
''' Caches the table list of one schema, keeps per-table names with an object description, and keeps
''' a hashtable of unique filter entries. schemaobj.tablist runs the connection group's table query
''' through the system query helpers, putting schemaname in the first shared SQL parameter slot. It
''' converts each result row into a schematab and keeps the list until a refresh is asked for.
''' SingleOccuranceFilterInfoList accepts only FilterKey to FilterInfo pairs, ignores repeated keys,
''' and keeps a flag telling whether any entry has an image. The flag is updated on every add,
''' remove, clear and indexed set.
''' </summary>
Friend Class schemaobj
    'class to hold table list - to be used by sybase
    'int tablist interface
    Public schemaname As String = ""
    Dim vtablist As New Microsoft.VisualBasic.Collection
    Public db As AQTDatabase = Nothing
    ''' <summary>
    ''' With PopulateCollection False, the cached collection is returned without querying. A
    ''' non-empty cache is reused unless refresh is True. Otherwise the cache is rebuilt from the
    ''' group's table query, and a query number of zero or less, or an empty query text, leaves an
    ''' empty collection.
    ''' </summary>
    Default Public Property tablist(ByVal maxentries As Long, Optional ByVal PopulateCollection As Boolean = True, Optional ByVal refresh As Boolean = False) As Microsoft.VisualBasic.Collection
        'same basic algorithms as fmain.ObjTree_Fill
        Get
            Try
                Dim sc As Short
                Dim c As Microsoft.VisualBasic.Collection
                Dim col As Microsoft.VisualBasic.Collection
                Dim i, ii As Short
                Dim query As String
                Dim itemtext As String
                Dim r() As String
                Dim tt As String
                Dim s As schematab
                Dim maxitems As Integer
                If Not PopulateCollection Then
                    tablist = vtablist
                    Exit Property
                End If
                If vtablist.Count <> 0 And Not refresh Then GoTo aftertables

                vtablist.Clear()
                If dbug Then
                    mod_trace("schemaobj.tablist", db.Name, schemaname, "", "", "", "", "", "")
                End If
                ' Rows are copied into r from index 1, matching the 1-based Collection items; six
                ' slots cover rows with up to five columns.
                r = New String(5) {}
                i = db.db_group.table_query

                tt = db.db_group.table_query_tabtype
                If i > 0 Then
                    query = Get_System_Query_Text(db, i)
                    If query = "" Then GoTo aftertables
                    ' The schema name must be in slot 1 before amend_system_query processes the
                    ' query text.
                    sql_parms_value(1) = schemaname
                    query = amend_system_query(db, query, "", "")
                    maxitems = opt.Intellisense_MaxItems.value
                    col = disp_colinfo_collection(db, query, Nothing, Nothing, maxitems, 10, False, True, Nothing, "")
                    For Each c In col
                        s = New schematab
                        s.tabname = c.Item(1).ToString 'tabname
                        'implicit default of 1 - seems to be ok
                        If sc = 0 Then
                            sc = CShort(c.Count) 'number of columns - == 2 for Sybase ?
                            If sc > 5 Then 'unknown flag
                                ReDim r(sc)
                            End If
                        End If
                        itemtext = ""
                        For ii = 1 To sc
                            r(ii) = c.Item(ii).ToString
                        Next
                        ' An empty object type from the row defaults to "T" before it is turned
                        ' into the description stored as imagename.
                        itemtext = get_objtype_fromgrid(db.db_group, tt, 2, r)
                        If itemtext = "" Then itemtext = "T"
                        itemtext = get_objdesc_from_type(db.db_group, itemtext)
                        s.imagename = itemtext
                        vtablist.Add(s)
                    Next
                End If
aftertables:
                tablist = vtablist
            Catch e As Exception
                ' Any failure returns Nothing. Rows added before the failure are dropped from the cache.
                vtablist.Clear()
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            ' Replaces the cache, so a later read with refresh False returns this collection as
            ' long as it is non-empty.
            vtablist = Value
        End Set
    End Property
End Class
''' <summary>
''' Holds one table entry: its name from the query's first column and the object description.
''' </summary>
Friend Class schematab
    'table list for sybases
    Public tabname As String
    Public imagename As String

End Class

Class SingleOccuranceFilterInfoList
    Inherits Hashtable


    Public ReadOnly Property ContainsImage() As Boolean

        Get
            Return m_containsImage

        End Get

    End Property

    Private m_containsImage As Boolean

    ''' <summary>
    ''' Rescans all values and stops at the first FilterInfo with an image; the indexed setters call
    ''' this because a replaced value may add or remove an image.
    ''' </summary>
    Private Sub UpdateContainsImage()
        m_containsImage = False
        For Each info As Object In Me.Values
            If TypeOf info Is FilterInfo AndAlso CType(info, FilterInfo).Image IsNot Nothing Then
                m_containsImage = True
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' An empty table gives a zero-length array, not Nothing. Otherwise the values are copied out,
    ''' sorted with FilterInfoComparer, and returned as a FilterInfo array.
    ''' </summary>
    Public Function GetFilterInfoArray() As FilterInfo()

        Dim count As Integer = Me.Count

        If count = 0 Then
            Return New FilterInfo(-1) {}

        End If

        Dim infoArray(count - 1) As FilterInfo

        Me.Values.CopyTo(infoArray, 0)

        Dim infoList As New ArrayList(infoArray)
        infoList.Sort(New FilterInfoComparer)
        Return CType(IIf(TypeOf (infoList.ToArray(GetType(FilterInfo))) Is FilterInfo(), _
                infoList.ToArray(GetType(FilterInfo)), Nothing), FilterInfo())

    End Function

    ''' <summary>
    ''' Every new list starts with the "any" entry.
    ''' </summary>
    Public Sub New()
        AddAnyFilterEntry()
    End Sub 'New

    ''' <summary>
    ''' A key that is already present is ignored instead of raising the Hashtable duplicate-key
    ''' error. A key that is not a FilterKey, or a value that is not a FilterInfo, raises
    ''' ArgumentException.
    ''' </summary>
    Public Overloads Overrides Sub Add(ByVal key As Object, ByVal value As Object)

        If Me.ContainsKey(key) Then
            Return

        End If

        Dim filterKey As FilterKey = CType(IIf(TypeOf key Is FilterKey, key, Nothing), FilterKey)

        If filterKey Is Nothing Then
            Throw New ArgumentException("The key must be a FilterKey.", "key")

        End If

        Dim filterInfo As FilterInfo = CType(IIf(TypeOf value Is FilterInfo, value, Nothing), FilterInfo)

        If filterInfo Is Nothing Then
            Throw New ArgumentException("Value is not a FilterInfo", "value")

        End If

        If filterInfo.Image IsNot Nothing Then
            m_containsImage = True

        End If

        MyBase.Add(filterKey, filterInfo)

    End Sub

    Public Overloads Overrides Sub Remove(ByVal key As Object)

        If Not Me.ContainsKey(key) Then
            Return
        End If

        ' A rescan is needed only when the removed entry had an image and the flag was set; the
        ' flag is cleared only if no remaining entry has an image.
        Dim imageAllowed As Boolean = (CType(Me(key), FilterInfo).Image IsNot Nothing) AndAlso _
                   m_containsImage

        MyBase.Remove(key)

        If imageAllowed Then
            Dim count As Integer = Me.Count
            Dim infoArray As FilterInfo() = New FilterInfo(count - 1) {}

            Me.Values.CopyTo(infoArray, 0)

            Dim i As Integer = 0
            While i < count
                If (infoArray(i).Image IsNot Nothing) Then
                    Return

                End If

                i += 1

            End While
            m_containsImage = False

        End If

    End Sub

    ''' <summary>
    ''' Clearing also empties the "any" entry, which is not added back here.
    ''' </summary>
    Public Overloads Overrides Sub Clear()

        MyBase.Clear()
        m_containsImage = False

    End Sub
    ''' <summary>
    ''' Uses Add, so calling it again when the entry is present changes nothing.
    ''' </summary>
    Friend Sub AddAnyFilterEntry()

        Add(FilterKey.AnyKey, New FilterInfo(FilterKey.AnyKey, FilterKey.AnyKey.ToString(), Nothing))

    End Sub 'AddAnyFilterEntry

    Public Sub AddNullFilterEntry()

        Add(FilterKey.NullKey, New FilterInfo(FilterKey.NullKey, FilterKey.NullKey.ToString(), Nothing))

    End Sub 'AddNullFilterEntry

    ''' <summary>
    ''' The untyped indexer raises InvalidCastException for keys that are not a FilterKey; unlike
    ''' Add, its setter replaces an existing value.
    ''' </summary>
    Default Overloads Overrides Property Item(ByVal key As Object) As Object

        Get
            If Not (TypeOf key Is FilterKey) Then
                Throw New InvalidCastException("The key must be a FilterKey")

            End If

            Return MyBase.Item(key)

        End Get

        Set(ByVal Value As Object)
            If Not (TypeOf key Is FilterKey) Then
                Throw New InvalidCastException("The key must be a FilterKey")

            End If

            MyBase.Item(key) = Value
            UpdateContainsImage()

        End Set
    End Property

    Default Overloads Property Item(ByVal filterKey As FilterKey) As FilterInfo

        Get
            Return CType(MyBase.Item(filterKey), FilterInfo)

        End Get

        Set(ByVal Value As FilterInfo)
            MyBase.Item(filterKey) = Value
            UpdateContainsImage()

        End Set
    End Property
End Class 'SingleOccuranceFilterInfoList
