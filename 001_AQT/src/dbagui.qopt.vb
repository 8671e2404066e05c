Partial Friend Class dbagui
    ' The option buttons of the Options tab set these; they are the query builder's options.
    Private Property colb() As Short
        Get
            ' Each property passes straight through to the field of the same name in Qopt, so the
            ' form keeps no copy of its own and a value set here is what Qopt then holds.
            Return Qopt.colb
        End Get
        Set(ByVal Value As Short)
            Qopt.colb = Value
        End Set
    End Property
    Private Property colnames_case() As Short
        Get
            Return Qopt.colnames_case
        End Get
        Set(ByVal Value As Short)
            Qopt.colnames_case = Value
        End Set
    End Property
    Private Property groupnames() As Short
        Get
            Return Qopt.groupnames
        End Get
        Set(ByVal Value As Short)
            Qopt.groupnames = Value
        End Set
    End Property
    ''' <summary>
    ''' Values are passed on as Short with no range check, so whatever the caller sets reaches Qopt
    ''' unchanged.
    ''' </summary>
    Private Property inner_jtype() As Short
        Get
            Return Qopt.inner_jtype
        End Get
        Set(ByVal Value As Short)
            Qopt.inner_jtype = Value
        End Set
    End Property
    Private Property keywords_case() As Short
        Get
            Return Qopt.keywords_case
        End Get
        Set(ByVal Value As Short)
            Qopt.keywords_case = Value
        End Set
    End Property
    Private Property ordnames() As Short
        Get
            Return Qopt.ordnames
        End Get
        Set(ByVal Value As Short)
            Qopt.ordnames = Value
        End Set
    End Property
End Class
