' Small utilities through the program's own code: the Base64 / EBCDIC / Hex and the encrypted
' password windows as their controls run them, and Edit > Format SQL's formatter,
' which needs no editor window.
Imports AQT

Public Class UtilityTests

    <Fact>
    Public Sub Base64_EBCDIC_and_hex_buttons_convert_the_text()
        ProgramDb.StartProgram()
        Dim f As New dbabase64
        f.Show()
        Try
            f.txtenc(0).Text = "AQT 1"
            f.comencode(0).PerformClick()
            Assert.Equal("QVFUIDE=", f.txtenc(1).Text)
            f.comencode(4).PerformClick()
            Assert.Equal("4151542031", f.txtenc(1).Text)
            f.comencode(3).PerformClick()
            Assert.Equal(New String() {"C1", "D8", "E3", "40", "F1"}, f.txtenc(1).Text.Select(Function(c) Hex(AscW(c))).ToArray())
            f.txtenc(0).Text = ""
            f.comencode(2).PerformClick()
            Assert.Equal("AQT 1", f.txtenc(0).Text)
            f.txtenc(1).Text = "QVFUIDE="
            f.txtenc(0).Text = ""
            f.comencode(1).PerformClick()
            Assert.Equal("AQT 1", f.txtenc(0).Text)
            ' 55 bytes end in a part group just before the 57-byte line break.
            f.txtenc(0).Text = New String("q"c, 55)
            f.comencode(0).PerformClick()
            Assert.Equal(New String("q"c, 55), Text.Encoding.ASCII.GetString(Convert.FromBase64String(f.txtenc(1).Text)))
        Finally
            f.Close()
        End Try
    End Sub

    ' Tools > Generate Encrypted Password: the password is encrypted as typed and decrypted back
    ' (a script's --aqt connect takes it as EPWD=).
    <Fact>
    Public Sub Encrypted_password_window_encrypts_and_decrypts_the_password()
        ProgramDb.StartProgram()
        Dim f As New dbap
        f.Show()
        Try
            f.txtpass.Text = "s3cret pw"
            Assert.StartsWith("$", f.txtepass.Text)
            Assert.DoesNotContain("s3cret", f.txtepass.Text)
            Assert.Equal("s3cret pw", f.txtdec.Text)
            Assert.Equal("s3cret pw", do_dec(f.txtepass.Text))
        Finally
            f.Close()
        End Try
    End Sub

    ' init_AQT's init() loads the statement types the SQL parser matches.
    Private Shared Sub StartWithInit()
        ProgramDb.StartProgram()
        If stmt_types Is Nothing Then init()
    End Sub

    <Fact>
    Public Sub Format_sql_puts_each_clause_of_a_select_on_its_own_line()
        StartWithInit()
        Dim msg = ""
        Dim s = format_sql(Nothing, "select a, b from t where a = 1 order by b", msg)
        Assert.Equal("", msg)
        Assert.Equal("SELECT   a," & vbCrLf & "         b" & vbCrLf & "FROM     t" & vbCrLf & "WHERE    a = 1" & vbCrLf & "ORDER BY b", s)
    End Sub

    ' Other statements come back whole (they lost their first word), and so does the caller's text.
    <Fact>
    Public Sub Format_sql_leaves_other_statements_unchanged()
        StartWithInit()
        Dim msg = "", sql = "update t set a = 1"
        Assert.Equal("update t set a = 1", format_sql(Nothing, sql, msg))
        Assert.Equal("update t set a = 1", sql)
        Assert.Equal("SQL not formatted, as not a SELECT, INSERT or CREATE VIEW statement", msg)
    End Sub

    ' A CASE keyword is matched at the start of a word only, so a column whose name ends in
    ' "end" stays whole.
    <Fact>
    Public Sub Format_sql_keeps_a_column_name_ending_in_end_inside_a_case()
        StartWithInit()
        Assert.Contains(" legend", format_sql(Nothing, "select case when a = 1 then legend else 0 end as x from t"))
    End Sub

End Class
