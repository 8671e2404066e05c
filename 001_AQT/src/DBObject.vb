''' <summary>
''' Groups an object type with its query and schema collections.
''' </summary>
Friend Class DBObject
    Public objecttype As AQTCfgObjTree
    Public objecttype_queries As Collection
    Public objecttype_schemas As Collection
End Class
