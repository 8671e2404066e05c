' Holds one exclusion rule (a column name, an operator and a value) and turns it into a
' comma-separated key=value script line and back. ToScript writes the col, op and val keys, and
' FromScript reads them back. ExcludeColno is in neither, so it must be set apart from the script.
Option Strict Off
Option Explicit On
Friend Class AQTChartEx
	Public ExcludeCol As String
	Public ExcludeColno As Short
	Public ExcludeVal As String
	Public ExcludeOp As String
	
	Public Sub New()
		ExcludeCol = ""
		ExcludeColno = 0
		ExcludeVal = ""
		ExcludeOp = ""
	End Sub
	
    ''' <summary>
    ''' Values go in as they stand, so a value holding a comma may not read back as one item.
    ''' </summary>
    Friend Function ToScript() As String
        ToScript = "col=" & ExcludeCol & _
                    ",op=" & ExcludeOp & _
                    ",val=" & ExcludeVal
    End Function

    Friend Sub FromScript(ByVal inline As String)
        Dim keyname As String
        Dim keyval As String
        Dim item As String
        keyname = ""
        keyval = ""
        ' Keys other than col, op and val are ignored, and a key that is absent leaves its field
        ' unchanged.
        For Each item In splitup_line_coll(inline, ",", True, True, True, "", False, False, False, False)
            split_two(item, "=", keyname, keyval, True)
            Select Case keyname
                Case "col"
                    ExcludeCol = keyval
                Case "op"
                    ExcludeOp = keyval
                Case "val"
                    ExcludeVal = keyval
            End Select
        Next
    End Sub
End Class
