''' <summary>
''' Which index a NumberedRowSelector shows for its row.
''' </summary>
Friend Enum IndexTypeEnum
    GroupIndex
End Enum
