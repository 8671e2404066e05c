''' <summary>
''' Holds one database connection profile: six fields parsed from a semicolon-delimited string, plus
''' a collection of named option values. The constructor's Local_Machine flag picks which registry
''' root to use, the matching base name and the "\Profiles" suffix, and later calls reuse that
''' choice. Profile details are stored as one joined string value in the Profiles key, while options
''' are read from the values of a subkey named after the profile. LoadProfileOptions replaces the
''' option list, and GetOption then looks options up by name. Saving and deleting act only for
''' current-user profiles.
''' </summary>
Friend Class AQTOptionProfile
    Public ProfileName As String
    Public DSN As String
    Public DBType As String
    Public Database As String
    Public UserId As String
    Public OraclePriv As String
    Private LocalMachine As Boolean
    Private RegKeyHighLevelName As String
    Public OptionList As Collection


    ''' <summary>
    ''' Fields are taken from positions 1 to 6 of the parsed array, and position 0 is never read.
    ''' Their order matches the join order in SaveProfile, so a saved string parses back into the
    ''' same fields.
    ''' </summary>
    Public Sub New(ByVal ProfileDetails As String, ByVal Local_Machine As Boolean)
        Dim line_array(6) As String
        Dim c_string As String = ";"
        Dim c_num As Short = 6
        Dim c_clean_up_extras As Boolean = True
        Dim c_remove_trailing_blanks As Boolean = True
        Dim c_autocreate_extra_array_bounds As Boolean = True
        Dim c_trim_and_reduce_spaces As Boolean = False
        Dim c_trim_char As String = ""
        Dim c_delimit_by_char As Boolean = False
        Dim c_consider_all_args_as_strings As Boolean = False

        splitup_line_simple(ProfileDetails, c_string, c_num, line_array, c_clean_up_extras, c_remove_trailing_blanks, c_autocreate_extra_array_bounds, c_trim_and_reduce_spaces, c_trim_char, c_delimit_by_char, c_consider_all_args_as_strings, False)

        Me.ProfileName = line_array(1)
        Me.DSN = line_array(2)
        Me.DBType = line_array(3)
        Me.Database = line_array(4)
        Me.UserId = line_array(5)
        Me.OraclePriv = line_array(6)
        Me.LocalMachine = Local_Machine
        ' The base registry name chosen here must agree with the root that LoadProfileOptions
        ' opens, since both follow LocalMachine.
        If Local_Machine = True Then
            RegKeyHighLevelName = LocalMachineRegName
        Else
            RegKeyHighLevelName = CurrentUserRegName
        End If
        RegKeyHighLevelName = RegKeyHighLevelName & "\Profiles"
        OptionList = New Collection()
    End Sub

    ''' <summary>
    ''' Options are appended without checking for an existing name, so duplicates are kept.
    ''' </summary>
    Public Sub AddOption(ByVal OptionName As String, ByVal OptionValue As String)
        Dim NewProfOptValue As New AQTOptionProfValue
        NewProfOptValue.OptionName = OptionName
        NewProfOptValue.OptionValue = OptionValue
        OptionList.Add(NewProfOptValue)
    End Sub

    ''' <summary>
    ''' Scans the list in insertion order, so the first option with a matching name wins. A name
    ''' that is not found gives Nothing.
    ''' </summary>
    Public Function GetOption(ByVal OptionName As String) As String
        Dim cur_prav As AQTOptionProfValue
        For Each cur_prav In OptionList
            If cur_prav.OptionName = OptionName Then
                Return cur_prav.OptionValue
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Clears any earlier options first, then turns each value of the key Profiles\ProfileName into
    ''' one option named after that value.
    ''' </summary>
    Public Sub LoadProfileOptions()
        Dim loop1 As Short
        OptionList.Clear()
        Dim KeyName As String = RegKeyHighLevelName & "\" & ProfileName
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim Value As String
        If LocalMachine = True Then
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        Else
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
        End If
        ' If the subkey is missing, the option list stays empty rather than raising an error.
        If regKey Is Nothing Then Exit Sub
        Dim NumOfValues As Short = regKey.ValueCount
        If NumOfValues <= 0 Then
            regKey.Close()
            Exit Sub
        End If
        Dim ValueNames(NumOfValues) As String
        ' The array sized above is replaced by the one GetValueNames returns, whose length equals
        ' ValueCount.
        ValueNames = regKey.GetValueNames
        For loop1 = 0 To NumOfValues - 1
            ' GetValue returns an Object, which is converted to String on assignment.
            Value = regKey.GetValue(ValueNames(loop1))
            AddOption(ValueNames(loop1), Value)
        Next
        regKey.Close()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Parses the same six-field format as the constructor but leaves the registry root and
    ''' OptionList untouched.
    ''' </summary>
    Private Sub LoadProfileDetails(ByVal keyvalue As String)
        Dim line_array(6) As String
        Dim c_string As String = ";"
        Dim c_num As Short = 6
        Dim c_clean_up_extras As Boolean = True
        Dim c_remove_trailing_blanks As Boolean = True
        Dim c_autocreate_extra_array_bounds As Boolean = True
        Dim c_trim_and_reduce_spaces As Boolean = False
        Dim c_trim_char As String = ""
        Dim c_delimit_by_char As Boolean = False
        Dim c_consider_all_args_as_strings As Boolean = False

        splitup_line_simple(keyvalue, c_string, c_num, line_array, c_clean_up_extras, c_remove_trailing_blanks, c_autocreate_extra_array_bounds, c_trim_and_reduce_spaces, c_trim_char, c_delimit_by_char, c_consider_all_args_as_strings, False)
        ProfileName = line_array(1)
        DSN = line_array(2)
        DBType = line_array(3)
        Database = line_array(4)
        UserId = line_array(5)
        OraclePriv = line_array(6)
    End Sub
    Public Sub DeleteProfile()
        ' Any exception is caught and ignored, so callers get no signal that the delete failed.
        Try
            Dim Profiles_Key As String
            Dim regKey As Microsoft.Win32.RegistryKey
            Profiles_Key = RegKeyHighLevelName
            ' A profile built for the local machine is left as it is.
            If LocalMachine = False Then
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Profiles_Key)
                If Not (regKey.GetValue(ProfileName) Is Nothing) Then
                    regKey.DeleteValue(ProfileName)
                End If
                regKey.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub RenameProfile(ByVal newname As String)

    End Sub
    Private Sub SaveProfile(ByVal ProfileKey As String)
        Try
            Dim RegProkey As String
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim RegProfValue As String
            RegProkey = RegKeyHighLevelName
            ' For example, with ProfileName "P1", DSN "D", DBType "T", Database "X", UserId "U"
            ' and an empty OraclePriv, this builds "P1;D;T;X;U;;".
            RegProfValue = ProfileName & ";" & DSN & ";" & DBType & ";" & Database & ";" & UserId & ";" & OraclePriv & ";"
            If LocalMachine = False Then
                ' CreateSubKey opens the Profiles key, or creates it if it does not yet exist,
                ' before the value is written. Errors are swallowed as in DeleteProfile.
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegProkey)
                regKey.SetValue(ProfileKey, RegProfValue)
                regKey.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
