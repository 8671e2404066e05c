' Plain data classes that describe database metadata: connection and driver properties, data
' sources, drivers, schemas, tables, columns, privileges, types, indexes, keys and procedure
' parameters. Each class inherits MarshalByRefObject, so its instances can be passed across
' application domain boundaries by reference instead of being copied. Fields are public and start
' as empty strings, zeros or fixed Booleans, ready to be filled in by whatever code reads the
' metadata. Several classes override ToString to return a name or a formatted summary. Index and
' foreign-key objects keep their column entries in a VB Collection, and their ToString walks that
' collection to build comma-separated lists.
Imports system
Imports system.math
Imports system.collections
''' <summary>
''' Holds properties gathered for one connection, plus a reference back to the aqtdb object they
''' describe.
''' </summary>
Public Class aqtdb_Properties
    Inherits MarshalByRefObject

    Public Version As String = ""
    Public Owner As String = "" 'Actual string info in DB Metadata pertaining to "owner" of schema (if used in DBMS)
    Public User As String = "" 'ODBC logged username
    Public Name As String = ""
    Public Char_left As String = "" 'Delimiters for Singlequote = 39("'") doublequote = 34("""")
    Public Char_right As String = ""

    Public Need_data_len As Boolean = False
    Public Supports_async As Boolean = False
    Public Txn_option As Integer = 0
    Public Txn_capable As Integer = 0
    Public Getdata_extensions As Integer = 0
    Public Getdata_anycol As Boolean = False
    Public Driver_name As String = ""
    Public Namecase As Integer = 0
    Public Supports_SQLDescribeParam As Boolean = True
    Public Datasource As String = ""
    Public Sqlserver_dbname As String = ""
    Public Driver_version As String = ""
    Public Odbc_version As String = ""
    Public db As aqtdb 'Pointer to the DB Object
    Public Owner_Usage As Integer = 0

    ''' <summary>
    ''' Builds one string of key=value pairs, each ending in ";", in a fixed order. Some keys differ
    ''' from the field names: Name is written as DBName and Owner as OwnerTerm. Booleans are written
    ''' as True or False, and integers as decimal digits.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim retstr As String
        ' db starts as Nothing, so it must be assigned before ToString is called. connection_id
        ' and db_type are read from that object.
        retstr = "db=" & db.connection_id & ";"
        retstr = retstr & "DBType=" & db.db_type & ";"
        retstr = retstr & "Datasource=" & datasource & ";"
        retstr = retstr & "DBName=" & Me.name & ";"
        retstr = retstr & "DBVersion=" & version & ";"
        retstr = retstr & "SQLServerDB=" & sqlserver_dbname & ";"

        retstr = retstr & "DriverName=" & driver_name & ";"
        retstr = retstr & "DriverVersion=" & driver_version & ";"
        retstr = retstr & "OwnerUsage=" & Owner_Usage.ToString & ";"
        retstr = retstr & "OwnerTerm=" & owner & ";"
        retstr = retstr & "UserName=" & user & ";"
        ' The two delimiters are joined with no separator. For example, "[" and "]" give
        ' "Delim=[];".
        retstr = retstr & "Delim=" & char_left & char_right & ";"
        retstr = retstr & "NeedDataLen=" & need_data_len & ";"
        retstr = retstr & "SupportsAsync=" & supports_async & ";"
        retstr = retstr & "SupportsDescribeParm=" & supports_SQLDescribeParam & ";"
        retstr = retstr & "TxnOption=" & txn_option & ";"
        retstr = retstr & "TxnCapable=" & txn_capable & ";"
        retstr = retstr & "GetDataExtensions=" & getdata_extensions & ";"
        retstr = retstr & "GetDataAnyCol=" & getdata_anycol & ";"
        retstr = retstr & "NameCase=" & namecase & ";"
        Return retstr
    End Function
End Class 'aqtdb_Properties
''' <summary>
''' ToString returns only the name, so a list of these objects shows the data source name.
''' </summary>
Public Class aqtdb_DataSource
    Inherits MarshalByRefObject

    Public DataSourceName As String = ""
    Public DataSourceDesc As String = ""
    Public Overrides Function ToString() As String
        Return DataSourceName
    End Function

End Class
Public Class aqtdb_Driver
    Inherits MarshalByRefObject

    Public DriverName As String = ""
    Public DriverDesc As String = ""
    Public Overrides Function ToString() As String
        Return DriverName
    End Function

End Class
''' <summary>
''' Describes one column. ToString gives ColName alone, while precision, scale, nullability and
''' default stay in their fields.
''' </summary>
Public Class aqtdb_Column
    Inherits MarshalByRefObject

    Public ColName As String = ""
    Public ColType As String = ""
    Public ColPrec As Integer = 0
    Public ColScale As Int16 = 0
    Public ColDesc As String = ""
    Public ColNull As Boolean = False
    Public ColDefault As String = ""
    Public Colno As Int16 = 0
    Public Overrides Function ToString() As String
        Return ColName
    End Function

End Class 'aqtdb_Column
Public Class aqtdb_TablePrivilege
    Inherits MarshalByRefObject

    Public SchemaName As String = ""
    Public TableName As String = ""
    Public Grantor As String = ""
    Public Grantee As String = ""
    Public Privilege As String = ""
    Public Grantable As String = ""
End Class 'aqtdb_TablePrivilege
Public Class aqtdb_Type
    Inherits MarshalByRefObject

    Public TypeName As String = ""
    Public DataType As Int16 = 0
    Public LiteralPrefix As String = ""
    Public TypeParms As String = ""
End Class ' aqtdb_type
Public Class aqtdb_Table
    Inherits MarshalByRefObject

    Public SchemaName As String = ""
    Public TableName As String = ""
    Public TableType As String = ""
    Public TableDesc As String = ""
    Public Overrides Function ToString() As String
        Return TableName
    End Function

End Class 'aqtdb_Table
Public Class aqtdb_Schema
    Inherits MarshalByRefObject

    Public SchemaName As String = ""
    Public Overrides Function ToString() As String
        Return SchemaName
    End Function

End Class 'aqtdb_Schema
Public Class aqtdb_PrimaryIndex
    Inherits MarshalByRefObject

    Public PKName As String = ""
    Public IndColName As String = ""
End Class 'aqtdb_PrimaryIndex
Public Class aqtdb_Index
    Inherits MarshalByRefObject

    Public IndexSchema As String = ""
    Public IndexName As String = ""
    Public Unique As Boolean = False
    ''' <summary>
    ''' Each index gets its own Collection. collist expects aqtdb_IndexColumn items, and an item of
    ''' any other type throws InvalidCastException in the For Each.
    ''' </summary>
    Public IndexCols As New Collection
    Public Overrides Function ToString() As String
        ' For example, schema dbo, index ix with columns A ascending and B descending gives
        ' "schema=dbo name=ix numcols=2 cols=A+,B-".
        Return "schema=" & Me.IndexSchema & " name=" & Me.indexname & " numcols=" & IndexCols.Count & " cols=" & collist()
    End Function
    Private Function collist() As String
        'concatenates list of indexcolumnobjects into a single string
        Dim retstr As String = ""
        Dim t As aqtdb_IndexColumn
        For Each t In Me.IndexCols
            ' IIf returns Object, hence the ToString calls. A comma is added only once retstr is
            ' non-empty. The "+" or "-" suffix always follows the name, so an empty collection
            ' gives "".
            retstr = retstr & IIf(Len(retstr) > 0, ",", "").ToString & t.IndexColName & IIf(t.Ascending, "+", "-").ToString
        Next
        Return retstr
    End Function
End Class 'aqtdb_Index
Public Class aqtdb_IndexColumn
    Inherits MarshalByRefObject

    Public IndexColName As String = ""
    ''' <summary>
    ''' collist does not read OrdinalPosition. Column order in the summary is the order in which
    ''' entries were added to IndexCols.
    ''' </summary>
    Public OrdinalPosition As Int16 = 0
    Public Ascending As Boolean = True
End Class 'aqtdb_IndexColumn
Public Class aqtdb_PrimaryKey
    Inherits MarshalByRefObject

    Public PKName As String = ""
    Public IndColName As String = ""
End Class 'aqtdb_PrimaryKey
Public Class aqtdb_ForeignKey
    Inherits MarshalByRefObject

    Public pk_dbname As String = ""
    Public pk_schema As String = ""
    Public pk_tabname As String = ""
    Public fk_dbname As String = ""
    Public fk_schema As String = ""
    Public fk_tabname As String = ""
    Public del_rule As String = ""
    Public upd_rule As String = ""
    Public f_kname As String = ""
    ''' <summary>
    ''' Each entry pairs one referenced primary-key column with its matching foreign-key column.
    ''' pklist and fklist both read from this one collection.
    ''' </summary>
    Public fkcols As New Collection
    Public Overrides Function ToString() As String
        ' Despite the pkcol1 and fkcol1 labels, the full lists are written. For example, pairs
        ' (ID, CUST_ID) and (REG, CUST_REG) give "pkcol1=ID,REG fkcol1=CUST_ID,CUST_REG".
        Return "pktab=" & pk_tabname & " fktab=" & fk_tabname & " numcols=" & fkcols.Count & " pkcol1=" & pklist() & " fkcol1=" & fklist()
    End Function
    Private Function pklist() As String
        Dim retstr As String = ""
        Dim t As aqtdb_ForeignKeyCol
        For Each t In Me.fkcols
            ' The comma test uses the accumulated length. If the first pkcol is empty, retstr
            ' stays empty, so the next name gets no leading comma.
            retstr = retstr & IIf(Len(retstr) > 0, ",", "").ToString & t.pkcol
        Next
        Return retstr
    End Function
    Private Function fklist() As String
        Dim retstr As String = ""
        Dim t As aqtdb_ForeignKeyCol
        For Each t In Me.fkcols
            ' This is the same accumulation as pklist, applied to the foreign-key side of each
            ' pair in the same order.
            retstr = retstr & IIf(Len(retstr) > 0, ",", "").ToString & t.fkcol
        Next
        Return retstr
    End Function
End Class 'aqtdb_ForeignKey
Public Class aqtdb_ForeignKeyCol
    Inherits MarshalByRefObject

    Public pkcol As String = ""
    Public fkcol As String = ""
End Class 'aqtdb_ForeignKeyCol
Public Class aqtdb_ProcedureParm
    Inherits MarshalByRefObject

    Public ParmName As String = ""
    Public ParmType As Int16 = 0
    Public ParmTypeC As String = ""
    Public ParmDataType As Int16 = 0
    Public ParmPrec As Integer = 0
    Public ParmScale As Int16 = 0
    Public ParmNull As Boolean = False
    Public ParmNo As Int16 = 0
    ''' <summary>
    ''' Dumps every field as semicolon-terminated pairs. ParmType and ParmDataType appear as
    ''' numbers, beside the ParmTypeC text.
    ''' </summary>
    Overloads Function Info() As String
        Return "Parmno=" & ParmNo & ";Name=" & ParmName & ";Type=" & ParmType & ";TypeC=" & ParmTypeC _
        & ";DataType=" & ParmDataType & ";Prec=" & ParmPrec & ";Scale=" & ParmScale & ";Null=" & ParmNull & ";"
    End Function
    ''' <summary>
    ''' Returns only ParmName. Info is the method that gives the full detail.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ParmName
    End Function

End Class 'aqtdb_ProcedureParm
