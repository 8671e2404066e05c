''' <summary>
''' Cross-database join settings.
''' </summary>
Class xdb_join_type
    Public xdb_join As Boolean
End Class
