Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class AQTDBGroups
	
	Public Groups As New Collection
	
	Public Sub Add(ByVal group As AQTDBGroup)
		' Throws if a group with the same Key was already added.
		Groups.Add(group, group.Key)
	End Sub
	
	Public Sub Remove(ByVal group As AQTDBGroup)
		Groups.Remove(group.Key)
	End Sub
	
	Public Function GetGroupwithCfgFile(ByVal cfgfile As String) As AQTDBGroup
		Dim Curr_Renamed As AQTDBGroup
		For Each Curr_Renamed In Groups
			' Groups without their own config file never match, so an empty cfgfile returns
			' Nothing.
			If Curr_Renamed.inifile <> "" And Curr_Renamed.inifile = cfgfile Then Return Curr_Renamed
		Next Curr_Renamed
		Return Nothing
	End Function
End Class
