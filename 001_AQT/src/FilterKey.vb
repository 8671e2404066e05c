''' <summary>
''' Identifies one filter choice by its kind and by the column value. Equality and hashing use both
''' parts.
''' </summary>
Friend Class FilterKey
    Implements IComparable


    ''' <summary>
    ''' Constructor for FilterKey.
    ''' </summary>
    ''' <param name="filterType">The type of filter.</param>
    ''' <param name="filterValue">The field value to be sorted.</param>
    Public Sub New(ByVal filterType As FilterKeyType, ByVal filterValue As Object)
        m_filterKeyType = filterType
        m_value = filterValue
    End Sub 'New

    ''' <summary>
    ''' Gets the FilterKeyType associated with a FilterKey.
    ''' </summary>
    Public ReadOnly Property FilterKeyType() As FilterKeyType
        Get
            Return m_filterKeyType
        End Get
    End Property 'FilterKeyType


    ''' <summary>
    ''' Gets the value associated with a FilterKey.
    ''' </summary>
    Public ReadOnly Property Value() As Object
        Get
            Return m_value
        End Get
    End Property 'Value


    ' These fields are simply used to generate string representations 
    ' for FilterKey objects
    Private Shared ReadOnly AnyDisplayText As String = "( any )"
    ''' <summary>
    ''' ToString returns these texts for the AnyValue and NullValue kinds, such as AnyKey and
    ''' NullKey.
    ''' </summary>
    Private Shared ReadOnly NullDisplayText As String = "( null )"


    ''' <summary>
    ''' Returns a string representation of this FilterKey object.
    ''' </summary>
    Public Overrides Function ToString() As String
        Select Case Me.FilterKeyType
            Case FilterKeyType.AnyValue
                ' Represents all values contained in the column.
                Return AnyDisplayText
            Case FilterKeyType.NullValue
                ' Represents cells with null values.
                Return NullDisplayText
            Case Else
                ' Represents non-null column values.
                If Value Is Nothing Then
                    ' A key of another kind with no value shows "NULL", which differs from the "(
                    ' null )" text of the NullValue kind.
                    Return "NULL"
                Else
                    Return Value.ToString()
                End If
        End Select
    End Function 'ToString


    ''' <summary>
    ''' A suitable hash function value.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        If m_value Is Nothing Then
            ' With no value, the hash uses only the kind, because Equals treats two Nothing values
            ' as equal.
            Return CType(m_filterKeyType, Integer)
        Else
            ' Keys that are equal under Equals have the same kind and equal values, so they
            ' produce the same hash.
            Return CType(m_filterKeyType, Integer) Xor m_value.GetHashCode()
        End If
    End Function

    ''' <summary>
    ''' Determines whether a FilterKey is equal to another Object.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim key As FilterKey = DirectCast(IIf(TypeOf obj Is FilterKey, obj, Nothing), FilterKey)
        If key Is Nothing Then
            Return False
        ElseIf m_filterKeyType <> key.m_filterKeyType Then
            Return False
        ElseIf m_value Is Nothing Then
            Return (key.m_value Is Nothing)
        Else
            ' Equality relies on the value's own Equals. For example, a boxed Integer 1 and a
            ' boxed Long 1 give different keys.
            Return m_value.Equals(key.m_value)
        End If
    End Function 'Equals


    ''' <summary>
    ''' Compares this FilterKey object to another object.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' Check for null.
        If obj Is Nothing Then
            ' Any FilterKey sorts after Nothing.
            Return 1
        End If


        Dim key As FilterKey = DirectCast(IIf(TypeOf obj Is FilterKey, obj, Nothing), FilterKey)
        If key Is Nothing Then
            Throw New ArgumentException("Compared value must be a FilterKey.", "obj")
        ElseIf ((Me.FilterKeyType = key.FilterKeyType) AndAlso (Me.FilterKeyType <> FilterKeyType.TrueValue)) Then
            Return 0
        ElseIf Me.FilterKeyType = FilterKeyType.AnyValue Then
            Return 1
        ElseIf Me.FilterKeyType = FilterKeyType.NullValue Then
            Return -1
        ElseIf key.FilterKeyType = FilterKeyType.AnyValue Then
            Return -1
        ElseIf key.FilterKeyType = FilterKeyType.NullValue Then
            Return 1

            ' Otherwise, check for the value.
        Else
            ' The other key's value is passed unchanged, so its type must be accepted by this
            ' value's CompareTo. For example, String.CompareTo throws when given an Integer.
            Dim comparableValue As IComparable = DirectCast(IIf(TypeOf Value Is IComparable, Value, Nothing), IComparable)
            If comparableValue Is Nothing Then
                Throw New InvalidOperationException("The value does not implement IComparable.")
            Else
                Return comparableValue.CompareTo(key.m_value)
            End If
        End If

    End Function 'CompareTo

    ' Represents the predefined key used to indicate that all 
    ' column values should be displayed.
    Public Shared ReadOnly AnyKey As FilterKey = New FilterKey(FilterKeyType.AnyValue, Nothing)

    ' Represents the predefined key used to indicate that only 
    ' cells with a null value should be displayed.
    Public Shared ReadOnly NullKey As FilterKey = New FilterKey(FilterKeyType.NullValue, Nothing)


    ''' <summary>
    ''' These fields are set only in the constructor, so a key's hash code stays stable while the
    ''' key is stored in a hashed collection.
    ''' </summary>
    Private m_filterKeyType As FilterKeyType
    Private m_value As Object

End Class
