''' <summary>
''' The kind of a FilterKey: all values, null values, or a column value.
''' </summary>
Friend Enum FilterKeyType
    AnyValue
    NullValue
    TrueValue
End Enum
