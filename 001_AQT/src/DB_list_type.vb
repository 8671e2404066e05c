Partial Module Module1
    ''' <summary>
    ''' One entry of the recent connections list. ToString gives the text stored in the settings
    ''' (name=value pairs separated by ";", a value holding ";" is quoted) and FromString reads it
    ''' back. key identifies the entry in recentdbs.
    ''' </summary>
    Public Class DB_list_type
        Public dbs As String = ""
        Public uid As String = ""
        Public pwd As String = "" 'encoded with do_enc
        Public database As String = ""
        Public prompt_type As Integer
        Public oracle_priv As String = ""
        Public Desc As String = ""
        Public connect_string As String = ""
        Public connect_on_start As Boolean
        Public driver As String = ""
        Public entrytype As String = "" 'd data source, c connect string, f file DSN, a Access, x Excel
        Public key As String = ""

        Public Sub New()
            key = GetUniqueId()
        End Sub

        ''' <summary>
        ''' The text shown in the recent list: the data source (or the connect string), the user
        ''' and the database.
        ''' </summary>
        Public ReadOnly Property DisplayDb() As String
            Get
                Dim s As String
                If connect_string <> "" Then
                    ' a password in the connect string is not shown
                    s = System.Text.RegularExpressions.Regex.Replace(connect_string, "((?:pwd|password)\s*=)[^;]*", "$1***", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Else
                    s = dbs
                    If uid <> "" Then s = s & " (" & uid & ")"
                    If database <> "" Then s = s & " " & database
                    If oracle_priv <> "" Then s = s & " as " & oracle_priv
                End If
                Return s
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim s As String
            s = "dbs=" & add_delim(dbs, ";") & ";"
            s = s & "type=" & add_delim(entrytype, ";") & ";"
            If connect_string <> "" Then
                s = s & "conn=""" & connect_string & """;"
            Else
                s = s & "uid=" & add_delim(uid, ";") & ";"
                s = s & "pwd=" & add_delim(pwd, ";") & ";"
                s = s & "database=" & add_delim(database, ";") & ";"
                s = s & "prompt=" & CStr(prompt_type) & ";"
                s = s & "priv=" & add_delim(oracle_priv, ";") & ";"
            End If
            s = s & "desc=" & add_delim(Replace(Desc, """", "'"), ";") & ";"
            s = s & "start=" & IIf(connect_on_start, "Y", "N") & ";"
            Return s
        End Function

        Public Sub FromString(ByVal inline As String)
            Dim pos As Integer = 1
            Dim name, value As String
            Dim c As String
            Dim inquote As Boolean
            Do While pos <= Len(inline)
                'name up to "=", then the value up to the next ";" that is not inside quotes
                Dim eq As Integer = InStr(pos, inline, "=")
                If eq = 0 Then Exit Do
                name = Trim(Mid(inline, pos, eq - pos))
                value = ""
                inquote = False
                pos = eq + 1
                Do While pos <= Len(inline)
                    c = Mid(inline, pos, 1)
                    If c = """" Then
                        inquote = Not inquote
                    ElseIf c = ";" And Not inquote Then
                        Exit Do
                    Else
                        value = value & c
                    End If
                    pos = pos + 1
                Loop
                pos = pos + 1
                Select Case LCase(name)
                    Case "dbs" : dbs = value
                    Case "type" : entrytype = value
                    Case "conn" : connect_string = value
                    Case "uid" : uid = value
                    Case "pwd" : pwd = value
                    Case "database" : database = value
                    Case "prompt" : prompt_type = CInt(Val(value))
                    Case "priv" : oracle_priv = value
                    Case "desc" : Desc = value
                    Case "start" : connect_on_start = (value = "Y")
                End Select
            Loop
            If entrytype = "" Then entrytype = IIf(connect_string <> "", "c", "d")
        End Sub
    End Class
End Module
