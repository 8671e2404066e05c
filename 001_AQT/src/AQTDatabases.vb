' Keeps the known databases in a Collection keyed by each database's key and remembers the one
' added last. It finds a database by name, fills a ComboBox with ListItemObj wrappers around the
' databases, and maps a selection back to its database or a database back to its list index.
Option Explicit On
Friend Class AQTDatabases
	
    Dim dbslist As New Microsoft.VisualBasic.Collection
	Dim lastdb As AQTDatabase = Nothing
	
	Public ReadOnly Property Databases() As Collection
        Get
            Databases = dbslist
        End Get
    End Property
	
	Public Sub Add(ByVal db As AQTDatabase)
		dbslist.Add(db, db.key)
		lastdb = db
    End Sub
	
	Public Function GetLastDB() As AQTDatabase
		GetLastDB = lastdb
    End Function
	
	''' <summary>
	''' Trims the name, then makes three case-insensitive passes over basename, Name and dsn_name in
	''' that order, so a basename match wins over a Name match on another database. A Nothing name,
	''' no match or any exception yields Nothing.
	''' </summary>
	Public Function GetDBWithName(ByVal dbname As String) As AQTDatabase
        Try
            If dbname Is Nothing Then Return Nothing
            dbname = dbname.Trim()
            For Each _db As AQTDatabase In dbslist
                If StrComp(_db.basename, dbname, CompareMethod.Text) = 0 Then Return _db
            Next
            For Each _db As AQTDatabase In dbslist
                If StrComp(_db.Name, dbname, CompareMethod.Text) = 0 Then Return _db
            Next
            For Each _db As AQTDatabase In dbslist
                If StrComp(_db.dsn_name, dbname, CompareMethod.Text) = 0 Then Return _db
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
	
	Public Sub LoadComboBox(ByVal cmb As ComboBox, ByVal selecteddb As AQTDatabase, _
    Optional ByVal OnlyLoadThoseWithMon As Boolean = False)
		Dim db As AQTDatabase
		cmb.DropDownStyle = ComboBoxStyle.DropDownList
		cmb.Items.Clear()
        For Each db In dbslist
            If OnlyLoadThoseWithMon Then
                ' With the filter on, databases whose group has no monitor action are left out, so
                ' a filtered-out selecteddb leaves the box with no selection.
                If db.db_group.actions.has_monitor = False Then Continue For
            End If
            Dim _li As New ListItemObj(db.Name, db)
            cmb.Items.Add(_li)
            If Object.Equals(db, selecteddb) Then
                cmb.SelectedItem = _li
            End If
        Next
    End Sub
	
	Public Function GetComboItem(ByVal cmb As ComboBox) As AQTDatabase
		Dim _li As ListItemObj
        Dim _db As AQTDatabase = Nothing
        Try
            If cmb.SelectedItem Is Nothing Then GoTo getcomboitem_exit
            If TypeOf cmb.SelectedItem Is ListItemObj = False Then GoTo getcomboitem_exit
            _li = cmb.SelectedItem
            _db = _li.data
        Catch ex As Exception
        End Try
getcomboitem_exit:
        GetComboItem = _db
    End Function
	
    ''' <summary>
    ''' Returns the zero-based index of the first item wrapping db, or -1 when none does or an error
    ''' occurs.
    ''' </summary>
    Public Function GetComboItemForDB(ByVal cmb As ComboBox, ByVal db As AQTDatabase) As Integer
        Dim _i As Short
        Dim _li As ListItemObj
        Dim _item As Integer = -1
        Try
            For _i = 0 To cmb.Items.Count - 1
                If TypeOf cmb.Items(_i) Is ListItemObj Then
                    _li = cmb.Items(_i)
                    If Object.Equals(_li.Data, db) Then
                        _item = _i
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        GetComboItemForDB = _item
    End Function
	
	Public Sub Remove(ByVal db As AQTDatabase)
		dbslist.Remove(db.key)
	End Sub
End Class
