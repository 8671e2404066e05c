Friend Class admactionobj
    Public actionno As Short
    Public objtypes As Collection
    Public title As String
    Public actiontype As String
    Public menu_group As String
    Public ShowIf As String
    Public image As String
    Public ActionParms As Collection

    Public user_entry As Boolean ' if this action was added by the user
    Public system_entry As admactionobj ' if this entry belongs to a user entry, this points to the system entry

    Sub New()
        actionno = 0
        ' Both collections are created here, so the count properties never read Nothing on a fresh
        ' object.
        objtypes = New Collection
        title = ""
        actiontype = ""
        menu_group = ""
        ShowIf = ""
        image = ""

        ActionParms = New Collection

        user_entry = False
        system_entry = Nothing
    End Sub

    Public ReadOnly Property ActionParm_Count() As Short
        Get
            ' CShort throws an OverflowException once the collection holds more than 32767 items.
            ActionParm_Count = CShort(ActionParms.Count)
        End Get
    End Property

    Public ReadOnly Property num_objtypes() As Short
        Get
            num_objtypes = CShort(objtypes.Count)
        End Get
    End Property

End Class
