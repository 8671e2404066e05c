''' <summary>
''' Holds a set of public string, Short and Boolean fields. The parameterless constructor sets every
''' string field to an empty string, queryno to zero and both flags to False, so no field starts as
''' Nothing.
''' </summary>
Friend Class favobj
    Public entry_type, ObjName, objtype, database, folder, Desc As String
    Public schema_id, tname_id, tname_id2 As String
    Public queryno As Short
    Public IsSchemaEntry As Boolean
    Public schema As String
    Public showpref As Boolean

    Sub New()
        entry_type = ""
        ObjName = ""
        objtype = ""
        database = ""
        folder = ""
        Desc = ""
        schema_id = ""
        tname_id = ""
        tname_id2 = ""
        queryno = 0
        IsSchemaEntry = False
        schema = ""
        showpref = False

    End Sub
End Class
