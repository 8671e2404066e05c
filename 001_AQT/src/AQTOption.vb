''' <summary>
''' Defines one named, string-backed application option and typed subclasses for booleans, colours
''' and integers. LoadValue picks the value in order: a locked registry entry first, then the user's
''' stored setting, then the default. SaveValue and SaveLockedValue write it back. The valueS(db)
''' reader lets a database's option profile override the user value. The typed value properties
''' convert to and from that single stored string. Only writes through the valueS setter raise the
''' changed flag. LoadValue and ResetValue assign the field directly, so they leave the flag as it
''' was.
''' </summary>
Friend Class AQTOptionBase
    Private vname As String = ""
    Private vvalue As String = ""
    Private vdefault As String = ""
    Private vlocked As Boolean = False
    Private vchanged As Boolean = False
    Private vdesc As String = ""
    Private vtype As String = ""
    Private vdbopt As Boolean = True
    Private vdropdowntype As String = ""
    Private vhidden As Boolean = False
    Friend Property name() As String
        Get
            Return vname
        End Get
        Set(ByVal value As String)
            vname = value
        End Set
    End Property

    Friend Property defaultval() As String
        Get
            Return vdefault
        End Get
        Set(ByVal value As String)
            vdefault = value
        End Set
    End Property
    ''' <summary> Returns string value for the configured database option</summary>
    Friend Property valueS() As String
        Get
            Return vvalue
        End Get
        Set(ByVal value As String)
            ' Only a real difference raises the flag. Assigning the same string again leaves
            ' changed untouched, and nothing here ever clears it except ResetChanged or an
            ' explicit assignment.
            If vvalue <> value Then
                changed = True
            End If
            vvalue = value
        End Set
    End Property
    ''' <summary>Returns the value of the option for a given database. This may be either the local option setting 
    ''' or the database specific option if specified for the given database</summary>
    Friend ReadOnly Property valueS(ByVal db As AQTDatabase) As String
        Get
            'use database specific version if specified
            Dim s As String = vvalue ' default to user option for given option
            ' With no database, or a database without an option profile, the user-level value is
            ' returned unchanged.
            If db Is Nothing Then
                ' No database specified
            Else
                Dim p As AQTOptionProfile
                Dim db_s As String
                p = db.OptProfile
                If p Is Nothing Then
                    ' database specific options not available for the given connection
                Else
                    ' Only a Nothing result falls back to the user value, so a profile returning
                    ' an empty string still overrides it. For example, a user value "n" with a
                    ' profile value "y" yields "y".
                    db_s = p.GetOption(vname)
                    If Not db_s Is Nothing Then
                        ' dbase specific version avail for given database
                        s = db_s
                    End If
                End If
            End If
            Return s
        End Get
    End Property
    Property locked() As Boolean
        Get
            Return vlocked
        End Get
        Set(ByVal value As Boolean)
            vlocked = value
        End Set
    End Property

    Property Description_unused() As String
        Get
            Return vdesc
        End Get
        Set(ByVal value As String)
            vdesc = value
        End Set
    End Property

    Public Property OptionType() As String
        Get
            ' The getter translates the stored one-letter code into a word. Any code other than i,
            ' s, b or c reads back as an empty string.
            Select Case vtype
                Case "i"
                    Return "number"
                Case "s"
                    Return "string"
                Case "b"
                    Return "boolean"
                Case "c"
                    Return "color"
                Case Else
                    Return ""
            End Select
        End Get
        Set(ByVal value As String)
            ' The setter keeps the raw code, so reading OptionType after setting "i" returns
            ' "number", not "i".
            vtype = value
        End Set
    End Property
    Friend Sub LoadValue(ByVal registry_section As String)
        ' when object is created loads its current value from the reg
        ' Note that values are always strings
        Dim s As String
        Try

            ' The lock is cleared first so that reloading an option whose enforced entry has since
            ' been removed unlocks it.
            vlocked = False
            s = Get_Setting_reg(registry_section, vname)
            ' An entry found by Get_Setting_reg wins outright and marks the option locked, so
            ' SaveValue will later refuse to overwrite it.
            If Not s Is Nothing Then
                ' admin has enforced it.. locked
                vvalue = s ' may be different style... always store option value as string.
                vlocked = True
                Exit Sub 'we have our locked value
            Else

                ' With no enforced entry, the per-user setting is read, and the default is used
                ' when nothing is stored.
                s = Get_Setting(registry_section, vname, Nothing, False, False)
                If s Is Nothing Then
                    vvalue = vdefault
                Else
                    vvalue = s ' may be different style... always store option value as string.
                End If
            End If

        Catch ex As Exception
            err_msg_simple("AQTOptionBase > LoadValue: ", ex.Message, "")
        End Try
    End Sub
    Friend Sub SaveValue(ByVal registry_section As String)

        ' A locked value came from the enforced entry, so saving it as a user setting is skipped
        ' entirely.
        If locked Then
            'do nothing
        Else
            ' When the value equals the default, it is written and then removed through
            ' DeleteSetting, so no explicit user entry is kept for a default value.
            If vvalue = vdefault Then
                Save_Setting(registry_section, vname, vvalue, False, False, False)
                DeleteSetting("Zalvitra", registry_section, vname)

            Else
                Save_Setting(registry_section, vname, vvalue, False, False, False)
            End If
        End If
    End Sub
    ' Save an option as a LOCAL machine (global for all users) option. Only sysadmins can do this, it locks the values.
    Friend Function SaveLockedValue(ByVal registry_section As String) As Short
        ' The Short result of Save_Setting is passed straight back to the caller. Only a result of
        ' 0 marks the option locked in memory.
        SaveLockedValue = Save_Setting(registry_section, vname, vvalue, True, True, True)
        If SaveLockedValue = 0 Then
            locked = True
        End If

    End Function
    Friend Function ExportValue() As String
        ' output the option in a form for saving whole project of options.
        Return vname & "=" & vvalue
    End Function
    ''' <summary>
    ''' This bypasses the valueS setter, so resetting to the default does not raise the changed
    ''' flag.
    ''' </summary>
    Friend Sub ResetValue()
        ' back to ! defaults
        vvalue = vdefault

    End Sub
    Friend Sub ResetChanged()
        vchanged = False
    End Sub
    Property changed() As Boolean
        Get
            Return vchanged
        End Get
        Set(ByVal value As Boolean)
            vchanged = value
        End Set
    End Property
    Property CanBeDatabaseSpecificOption() As Boolean
        Get
            Return vdbopt
        End Get
        Set(ByVal value As Boolean)
            vdbopt = value
        End Set
    End Property
    Property DropDownType() As String
        Get
            Return vdropdowntype
        End Get
        Set(ByVal value As String)
            vdropdowntype = value
        End Set
    End Property
    Property Hidden() As Boolean
        Get
            Return vhidden
        End Get
        Set(ByVal value As Boolean)
            vhidden = value
        End Set
    End Property

    Public ReadOnly Property IsDefault() As Boolean
        Get
            ' The comparison is plain string equality, so an integer option stored as "05" with a
            ' default of "5" does not count as default.
            Return vvalue = defaultval
        End Get
    End Property

    ''' <summary>
    ''' Returning the name lets lists and combo boxes display options directly.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return vname
    End Function

End Class

Friend Class AQTOptionBoolean
    Inherits AQTOptionBase
    Public Property value() As Boolean
        Get
            Return is_yes(valueS)
        End Get
        Set(ByVal value As Boolean)
            ' Booleans are persisted as "y" or "n", the same form the constructor uses for the
            ' default.
            valueS = IIf(value = True, "y", "n")
        End Set
    End Property
    Public ReadOnly Property value(ByVal db As AQTDatabase) As Boolean
        Get
            Return is_yes(valueS(db))
        End Get
    End Property

    Sub New(ByVal Name As String, ByVal Defaultval As Boolean, ByVal CanBeDbsSpecificOption As Boolean, ByVal Hidden As Boolean)
        MyBase.New()
        Me.name = Name
        Me.defaultval = IIf(Defaultval = True, "y", "n")
        OptionType = "b"
        Me.CanBeDatabaseSpecificOption = CanBeDbsSpecificOption
        DropDownType = "b"
        Me.Hidden = Hidden

    End Sub
End Class

Friend Class AQTOptionColor
    Inherits AQTOptionBase
    Public Property value() As Color
        Get
            ' Any failure while parsing the stored string falls back to the default colour string.
            On Error GoTo trap
            Return GetColorFromString(valueS)
trap:
            Return GetColorFromString(defaultval)

        End Get
        Set(ByVal value As Color)
            ' SetColorString stores named colours by name and all others as their ARGB integer
            ' text, which GetColorFromString accepts back.
            valueS = SetColorString(value)
        End Set
    End Property
    Public ReadOnly Property value(ByVal db As AQTDatabase) As Color
        Get
            On Error GoTo trap
            Return GetColorFromString(valueS(db))
trap:
            Return GetColorFromString(defaultval)
        End Get
    End Property

    Sub New(ByVal Name As String, ByVal Defaultval As Color, ByVal CanBeDbsSpecificOption As Boolean, ByVal Hidden As Boolean)
        MyBase.New()
        Me.name = Name
        Me.defaultval = SetColorString(Defaultval)
        OptionType = "c"
        Me.CanBeDatabaseSpecificOption = CanBeDbsSpecificOption
        DropDownType = "c"
        Me.Hidden = Hidden

    End Sub
    Private Function GetColorFromString(ByVal colorstring As String) As Color
        On Error GoTo trap
        ' Numeric text is read as a packed ARGB integer, and any other text as a colour name. A
        ' conversion error, such as a number outside Integer range, yields White.
        If IsNumeric(colorstring) Then
            Return Color.FromArgb(CInt(colorstring))
        Else

            Return Color.FromName(colorstring)
        End If
trap:
        Return Color.White
    End Function
    Private Function SetColorString(ByVal c As Color) As String
        If c.IsNamedColor Then
            Return c.Name
        Else
            Return c.ToArgb().ToString()
        End If
    End Function

    Public ReadOnly Property DefaultColor() As Color
        Get
            On Error GoTo trap
            Return GetColorFromString(defaultval)
trap:
        End Get
    End Property
End Class

Friend Class AQTOptionInteger
    Inherits AQTOptionBase
    Friend MinValue As Integer
    Friend MaxValue As Integer
    Public Property value() As Integer
        Get
            Dim s As String = valueS
            ' Text that is not numeric yields 0, not the default. A limit of 0 means that side is
            ' unbounded. For example, MaxValue 100 and stored "250" give 100, while MinValue 0 and
            ' stored "-5" give -5.
            If Not IsNumeric(s) Then
                Return 0
            ElseIf MaxValue <> 0 And Val(s) > MaxValue Then
                Return MaxValue
            ElseIf MinValue <> 0 And Val(s) < MinValue Then
                Return MinValue
            Else
                ' Val returns a Double, so fractional text is rounded on conversion to Integer.
                ' "12.7" gives 13, and "12.5" gives 12 under banker's rounding.
                Return Val(s)
            End If
        End Get
        Set(ByVal value As Integer)
            valueS = value.ToString()
        End Set
    End Property
    Public ReadOnly Property value(ByVal db As AQTDatabase) As Integer
        Get
            Dim s As String = valueS(db)
            If Not IsNumeric(s) Then
                Return 0
            ElseIf MaxValue <> 0 And Val(s) > MaxValue Then
                Return MaxValue
            ElseIf MinValue <> 0 And Val(s) < MinValue Then
                Return MinValue
            Else
                Return Val(s)
            End If
        End Get
    End Property

    Public Sub SetValue(ByVal value As String)
        ' alternative to direct assignment, will validate
        Dim v As Integer = defaultval ' default to default if problem with option
        Dim s As String = "Option " & name & "=" & value
        Try
            If IsNumeric(value) Then

                If MaxValue <> 0 And Val(value) > MaxValue Then
                    If dbug Then mod_trace(s & " is greater than the maximum value of " & MaxValue, "", "", "", "", "", "", "", "")
                    v = MaxValue
                ElseIf MinValue <> 0 And Val(value) < MinValue Then
                    If dbug Then mod_trace(s & " is less than the minimum value of " & MinValue, "", "", "", "", "", "", "", "")
                    v = MinValue
                Else
                    v = Val(value)
                End If
            Else
                If dbug Then mod_trace(s & " is not numeric", "", "", "", "", "", "", "", "")
                v = defaultval
            End If
        Catch e As Exception
        End Try
        ' Writing through valueS means the changed flag is raised whenever the validated result
        ' differs from the current string.
        valueS = v.ToString()
    End Sub

    Sub New(ByVal Name As String, ByVal Defaultval As Integer, ByVal CanBeDbsSpecificOption As Boolean, ByVal Hidden As Boolean)
        MyBase.New()
        Me.name = Name
        ' The integer default is held as its string form, like every other option value.
        Me.defaultval = Val(Defaultval)
        ' Both limits start at 0, meaning no clamping until a caller assigns them.
        MinValue = 0
        MaxValue = 0
        OptionType = "i"
        Me.CanBeDatabaseSpecificOption = CanBeDbsSpecificOption
        Me.Hidden = Hidden

    End Sub
End Class
