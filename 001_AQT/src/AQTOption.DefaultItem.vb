' The options are read per database as opt.x(db) and opt.x.Item(db): Item is the default
' property that gives value(db).
Partial Friend Class AQTOptionBoolean
    Default Public ReadOnly Property Item(ByVal db As AQTDatabase) As Boolean
        Get
            Return value(db)
        End Get
    End Property
End Class

Partial Friend Class AQTOptionColor
    Default Public ReadOnly Property Item(ByVal db As AQTDatabase) As Color
        Get
            Return value(db)
        End Get
    End Property
End Class

Partial Friend Class AQTOptionInteger
    Default Public ReadOnly Property Item(ByVal db As AQTDatabase) As Integer
        Get
            Return value(db)
        End Get
    End Property
End Class

Partial Friend Class AQTOptionString
    Default Public ReadOnly Property Item(ByVal db As AQTDatabase) As String
        Get
            Return value(db)
        End Get
    End Property
End Class
