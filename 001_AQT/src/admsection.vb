' Holds a section's name, style and showsection string; each new instance starts as "main",
' "simple" and "yyyy".
Option Strict Off
Option Explicit On
Friend Class admsection
	Private mvarSectionName As String
	Private mvarstyle As String
	Private mvarshowsection As String
	Public Property showsection() As String
		Get
			showsection = mvarshowsection
		End Get
		Set(ByVal Value As String)
			mvarshowsection = Value
		End Set
	End Property
	Public Property style() As String
		Get
			style = mvarstyle
		End Get
		Set(ByVal Value As String)
			mvarstyle = Value
		End Set
	End Property
	Public Property SectionName() As String
		Get
			SectionName = mvarSectionName
		End Get
		Set(ByVal Value As String)
			mvarSectionName = Value
		End Set
	End Property
	Private Sub Class_Initialize_Renamed()
		mvarSectionName = "main"
		mvarstyle = "simple"
		' Stored as given; nothing in this class reads or checks the characters of showsection.
		mvarshowsection = "yyyy"
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
