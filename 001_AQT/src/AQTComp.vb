' Holds settings for comparing two data sources and provides a string sort order. AQTComp keeps
' two databases with a schema and table name for each. AQTCompList keeps two queries plus filter
' and report-file options. AQTComparer orders items by their string form.
Option Strict Off
Option Explicit On 
Imports Xceed.Grid
Imports System.Collections
Imports System.IO
Imports aqtdbinterface.clsDbInterface
Imports aqtdbinterface.clsXlsWrite
Imports aqtdbinterface.clsXlsRead
Friend Class AQTComp
	Public mode As Short
	Public db1 As AQTDatabase
	Public db2 As AQTDatabase
	Public schema1 As String
	Public schema2 As String
	Public tabname1 As String
	Public tabname2 As String
	Public dbname2 As String
	Public compareby As Short
	Public xg As GridControl
	''' <summary>
	''' Builds fresh database objects, so db1 and db2 are set from the start.
	''' </summary>
	Public Sub New()
		mode = 0
		db1 = New AQTDatabase
		db2 = New AQTDatabase
		schema1 = ""
		schema2 = ""
		tabname1 = ""
		tabname2 = ""
		dbname2 = ""
		compareby = 0
	End Sub
End Class
Friend Class AQTComparer
    Implements IComparer
	
	Private ignore_case As Boolean
	
    ''' <summary>
    ''' Both items are converted with CStr before comparing. With ignore_case True, "abc" and "ABC"
    ''' return 0. With it False, the result is not 0.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim Str1 As String
        Dim Str2 As String
        Str1 = CStr(x)
        Str2 = CStr(y)


        Return String.Compare(Str1, Str2, ignore_case)
    End Function
	
    ''' <summary>
    ''' The case rule is fixed when the object is made and used in every Compare.
    ''' </summary>
    Public Sub New(ByVal IgnoreCase As Boolean)
        MyBase.New()
        ignore_case = IgnoreCase
    End Sub
End Class
Friend Class AQTCompList
	''' <summary>
	''' The As New initializers create both databases before the constructor body runs.
	''' </summary>
	Public db1 As New AQTDatabase
	Public db2 As New AQTDatabase
	Public schema1 As String
	Public schema2 As String
	Public query1 As String
	Public query2 As String
	Public dbname2 As String 'Used for menu2_query=db_query_from_database
	Public menu2_query As Short
	Public filter_Renamed As String
	Public compcols As Boolean
	Public compbycol As Boolean
	Public file As String
	Public filerep As Boolean
	Public reportall As Boolean
	
	Public Sub New()
		schema1 = ""
		schema2 = ""
		query1 = ""
		query2 = ""
		dbname2 = ""
		menu2_query = 0
		filter_Renamed = ""
		compcols = False
		compbycol = False
		file = ""
		filerep = False
		reportall = False
	End Sub
End Class
