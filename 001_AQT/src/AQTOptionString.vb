' A string-typed option built on AQTOptionBase. The constructor sets its name, default, type code
' "s", hidden flag and whether it may be set per database. Both value properties read through
' valueS, and one form takes a database.
Partial Friend Class AQTOptionString
  Inherits AQTOptionBase
  Public Property value() As String
    Get
      Return valueS
    End Get
    Set(ByVal Value As String)
      valueS = Value
    End Set
  End Property
  Public ReadOnly Property value(ByVal db As AQTDatabase) As String
    Get
      Return valueS(db)
    End Get
  End Property
  Public Sub New(ByVal Name As String, ByVal Defaultval As String, ByVal CanBeDbsSpecificOption As Boolean, ByVal Hidden As Boolean)
    MyBase.New()
    Me.name = Name
    Me.defaultval = Defaultval
    Me.OptionType = "s"
    Me.CanBeDatabaseSpecificOption = CanBeDbsSpecificOption
    Me.Hidden = Hidden
  End Sub
End Class
