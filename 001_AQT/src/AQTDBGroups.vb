' Keeps the loaded database groups in a Collection keyed by each group's Key, and finds the group
' tied to a given configuration file path.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class AQTDBGroups
	
	Public Groups As New Collection
	
	Public Sub Add(ByVal group As AQTDBGroup)
		Groups.Add(group, group.Key)
	End Sub
	
	Public Sub Remove(ByVal group As AQTDBGroup)
		Groups.Remove(group.Key)
	End Sub
	
	Public Function GetGroupwithCfgFile(ByVal cfgfile As String) As AQTDBGroup
		Dim group As AQTDBGroup
		For Each group In Groups
			If group.inifile <> "" And group.inifile = cfgfile Then Return group
		Next group
		Return Nothing
	End Function
End Class
