''' <summary>
''' A monitor entry of an admin object, read from a MON= line of the admin config:
''' MON(type,caption,object,"query",(parms),"where","showif","prompt"). monobj is the admin object
''' named by objname.
''' </summary>
Friend Class admmonobj
    Public montype As String = ""
    Public Caption As String = ""
    Public objname As String = ""
    Public Query As String = ""
    Public Parms As String = ""
    Public Where As String = ""
    Public ShowIf As String = ""
    Public QueryPrompt As String = ""
    Public monobj As admobj
End Class
