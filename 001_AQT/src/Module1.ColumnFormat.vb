Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.VisualBasic.ApplicationServices
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows
Imports Xceed.Editors
Imports System.Net.Mail
Imports aqt.DBInterface

Partial Module Module1
    ' - data types 

    ' - other stuff

    ' - config options

    Public Function format_col_name(ByRef db As AQTDatabase,
                           ByRef cname As String,
                           Optional ByRef dontworryaboutcase As Boolean = False,
                           Optional ByRef always_use_quotes As Boolean = False) As String

        Dim l As String
        Dim r As String
        Dim ic As Short
        Dim fn As String

        ' Every early Exit Function returns the name unchanged.
        format_col_name = cname

        If cname = "" Then Exit Function


        If db Is Nothing Or always_use_quotes Then
            l = """"
            r = """"
        Else
            l = db.dbms_char_left
            r = db.dbms_char_right
        End If

        Dim firstchar As String = Left(cname, 1)
        Dim lastchar As String = Right(cname, 1)
        ' iff already formatted then leave it alone
        If (firstchar = """" Or firstchar = l) And (lastchar = """" Or lastchar = r) Then Exit Function
        ' then, if the column name is numeric it probably should be quoted
        If IsNumeric(firstchar) Then GoTo qme
        ' if we are using double quotes AND double quotes are supported then just leave it alone...
        If l = " " Then GoTo dont_quote
        If opt.quotenames.value(db) Then GoTo qme
        ' if there are spaces in name then put qoutes on it
        If InStr(cname, " ") > 0 Then GoTo qme
        If firstchar = "@" Then GoTo qme
        ' has invalid chars in it?
        For ic = 1 To Len(invalid_chars)
            If InStr(cname, Mid(invalid_chars, ic, 1)) > 0 Then GoTo qme
        Next ic
        ' if db is nothing we are passing it to a bigticket server...it has no worries..
        If db Is Nothing Then GoTo dont_quote
        If InStr(cname, "#") > 0 And db.aqt_type <> "E" Then GoTo qme
        ' if casenames should be a particular case or all keywords must be specific case (for snowflake)....
        If Not dontworryaboutcase Then
            ' casenames 1 quotes any name that isn't all upper case, and 2 quotes any name that
            ' isn't all lower case.
            If db.casenames = 1 And UCase(cname) <> cname Then GoTo qme
            If db.casenames = 2 And LCase(cname) <> cname Then GoTo qme
        End If

        ' if the column name is a keyword we must put it in quotes
        For Each fn In db.db_group.keywords
            ' Keyword matching ignores case.
            If StrComp(cname, fn, vbTextCompare) = 0 Then GoTo qme
        Next
        ' if a unicode name then always put quotes around the col name...
        If opt.unicode_cols.value Then If is_unicode(cname, 100) Then GoTo qme
dont_quote:
        format_col_name = cname
        Exit Function
qme:
        ' l is " " here only for names starting with a digit, so those get standard double quotes.
        If l = " " Then format_col_name = """" & cname & """" Else format_col_name = l & cname & r

        Exit Function

    End Function
    Public Function format_col_name_add_function(db As AQTDatabase, colname As String, coltype As String) As String

        Dim lt As String
        Dim fs As String

        lt = UCase(Left(coltype, 6))
        format_col_name_add_function = colname
        ' if this column is a "special" column then add a function etc...
        If db.aqt_type = "O" Then
            If Left(lt, 6) = "TIMEST" Then
                fs = db.dformat & " " & db.tformat

                ' does Oracle have an mmm although the full month wasn't used...
                fs = Replace(fs, "mmm", "mon", 1, -1, vbTextCompare)
                ' Order matters: "mmm" becomes "mon" before "mm" becomes minutes, and "MM" becomes
                ' month only after that. For example "dd-MMM-yyyy hh:mm:ss" gives "dd-mon-yyyy
                ' hh24:mi:ss.ff".
                fs = Replace(fs, "nn", "mi")
                fs = Replace(fs, "mm", "mi")
                fs = Replace(fs, "MM", "mm")
                ' hh24 is used for any case of "hh", so the text always shows a 24-hour clock.
                fs = Replace(fs, "hh", "hh24", 1, -1, vbTextCompare)
                fs = fs & ".ff"
                format_col_name_add_function = "TO_CHAR(" & colname & ",'" & fs & "')"
            ElseIf Left(lt, 6) = "INTERV" Then
                format_col_name_add_function = "TO_CHAR(" & colname & ")"
            End If

        End If
    End Function
    Public Function format_col_type(coltype As String,
                                    ByRef clen As Integer,
                                    ByRef cdeci As Short) As String
        Dim l As Short
        Dim ct As String
        Dim l_str As String

        format_col_type = ""
        If coltype = "" Then Exit Function

        coltype = UCase(coltype)
        ct = Left(coltype, 4)
        ' Date and Time represent special by a length of "NA"...
        If Left(coltype, 3) = "INT" Or
            Left(coltype, 6) = "SMALLI" Or
            Left(coltype, 4) = "BIGI" Or
            Left(coltype, 6) = "TINYIN" Or
            ct = AQT_DATE Or
            ct = AQT_TIME Or
            ct = "LONG" Or
            ct = "DOUB" Or
            ct = "IMAG" Or
            (ct = "TEXT" Or ct = "NTEX") And clen = 0 Or
            ct = "BIT" Or
            ct = "MONE" Or
            ct = "BOOL" Or
            ct = "FLOA" Then
            format_col_type = coltype
        ElseIf Left(coltype, 3) = "DEC" Or Left(coltype, 3) = "NUM" Or Left(coltype, 3) = "CUR" Then
            If clen = 0 Then
                format_col_type = coltype
            ElseIf cdeci = 0 Then
                format_col_type = coltype & "(" & clen & ")"
            Else
                format_col_type = coltype & "(" & clen & "," & cdeci & ")"
            End If
            Exit Function
        Else
            l = InStr(coltype, "(")
            If l = 0 Then
                ' A clen of -1 gives VARCHAR(max); for example VARCHAR with 20 gives VARCHAR(20).
                If clen = -1 Then l_str = "max" Else l_str = clen.ToString
                format_col_type = coltype & "(" & l_str & ")"
            Else
                ' The length goes right after the existing "(", so "CHAR() FOR BIT DATA" with 10
                ' gives "CHAR(10) FOR BIT DATA".
                format_col_type = Left(coltype, l) & clen & Mid(coltype, l + 1)
            End If
        End If

    End Function
    Public Function format_parm_type(ByRef ptype As Short) As String

        Select Case ptype
            Case 0 : Return "UNKNOWN"
            Case 1 : Return AQT_IN
            Case 2 : Return "INOUT"
            Case 3 : Return "RESULT"
            Case 4 : Return "OUT"
            Case 5 : Return "RC"
            ' Unknown codes show their number, e.g. 7 gives "? (7)".
            Case Else : Return "? (" & ptype & ")"
        End Select

    End Function
    Public Sub set_oracle_nls(ByRef date_format As String, ByRef db As AQTDatabase)
        Dim a As String, r As String
        Dim l As String


        ' The unconverted format is kept; format_col_name_add_function converts it again when it
        ' builds TO_CHAR.
        db.dformat = date_format
        ' doesn't work at a system level...for now try alter session which lasts for the life of a connection
        If Not db.dbobj Is Nothing Then db.dbobj.format_dateformat = date_format

        ' Unlike the timestamp mapping, lowercase "mm" is left alone here, so it stays a month in
        ' Oracle.
        a = Replace(date_format, "mmm", "mon", 1, -1, vbTextCompare)
        a = Replace(a, "MM", "mm")

        ' Single quotes are doubled so the format stays inside the SQL literal.
        l = "alter session set nls_date_format = '" & Replace(a, "'", "''") & "'"
        r = Database.SQLExecD(db, l, False, "", True, True, Nothing, 0)
        If r <> "" Then
            err_msg("Warning: cannot set Oracle NLS_DATE_FORMAT to " & a)
        End If

        a = "yyyy-mm-dd hh24:mi:ss.ff"
        l = "alter session set nls_timestamp_format = '" & a & "'"
        r = Database.SQLExecD(db, l, False, "", True, True, Nothing, 0)
    End Sub
    Public Sub set_informix_dateformat(ByRef date_format As String, ByRef db As AQTDatabase)
        ' not exactly an environment variable
        '  SET ENVIRONMENT   DBDATE dmy4/;
    End Sub
    ' (6.6.5.5) added to support multiple UNIONs with DB2....
    Public Function splitsql_union(sql As String) As Collection
        Dim l As Integer
        Dim x As Integer
        Dim s As String
        Dim a As String
        Dim u As String
        Dim q As aqtQBall
        Dim cs As New Collection

        Try
            ' clean out the whitespace etc...
            ' added 6 line below to get around queries that have two "union" keyword on two different lines...
            s = Replace(ModString.remove_comments(sql, False), vbCr, " ")
            s = Replace(s, vbTab, " ")
            ' Line breaks and tabs become spaces so " union " is found whatever whitespace
            ' surrounds it.
            s = Trim(Replace(s, vbLf, " "))

            ' x starts non-zero so the loop runs at least once; a query with no UNION comes back
            ' as one part holding the whole text.
            x = 1
            Do While x <> 0
                x = ModString.findstring(s, 1, outlen, " union ", True, "", False, "", True, True)
                If x > 0 Then
                    ' Each part keeps the text before the UNION and carries the operator that
                    ' followed it, so "a union all b" gives ("a ", "union all ") then ("b", "").
                    ' The last part always has an empty operator.
                    a = Left(s, x)
                    u = Mid(s, x, 7).Trim
                    ' this next block allows the usage of multiple MS Access UNION statements..
                    ' we do the "right thing" by placing the UNION in each sql we split out.
                    s = Mid(s, x + 7).Trim
                    ' ALL is moved into the operator and cut from the next part, so it never
                    ' starts a query of its own.
                    If s.ToLower.StartsWith("all ") Then
                        u = u & " " & Left(s, 4)
                        s = Mid(s, 4)
                    End If
                Else
                    a = s
                    s = ""
                    u = ""
                End If

                q = New aqtQBall
                q.sql = a
                q.union_operator = u
                cs.Add(q)
            Loop
        Catch ex As Exception

        End Try

        ' If anything throws, the parts gathered up to that point are returned.
        splitsql_union = cs

    End Function

End Module
