Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System

Partial Module Module1

    ' end constants for SQLGetInfo

    ''' <summary>
    ''' Fills q from one statement and returns early in three cases: a procedure call (type "PROC"),
    ''' no SELECT found, or an error. Only the text before a " union " is parsed.
    ''' </summary>
    Public Sub splitsql_queryinfo(ByRef db As AQTDatabase, ByVal sql As String, ByRef q As query_info, Optional ByRef union_warning As Boolean = False, Optional ByVal retain_delimiters As Boolean = False)

        Dim tempsql As String
        Dim p, pos(8) As Integer
        Dim i As Integer
        Dim fnd As Boolean, quotestatus As Boolean
        Dim x As Integer, X1 As Integer, tmppos As Integer
        Dim nextpos As Integer
        Dim pStmtType As stmt_type_type
        Dim tempcmd_se As String
        Dim myloc As AQTDBGroup.AQTsqlparse
        Dim t As String
        Dim tempc As String
        Dim cmdname(8) As Short
        Dim sellen As Short

        On Error GoTo err_handler
        If dbug Then
            mod_trace("splitsql_queryinfo", get_dbname(db), clean_text(sql, 100), "", "", "", "", "", "")
        End If
        ' Every field of q is reset first, so a reused q keeps nothing from an earlier call, even
        ' when the sub exits early.
        quotestatus = False
        q.pos_sel = 0
        q.pos_from = 0
        q.pos_having = 0
        q.pos_order = 0
        q.pos_where = 0
        q.pos_group = 0
        q.ReadOnly_Renamed = False
        q.numtabs = 0
        q.collist = ""
        q.tablist = ""
        q.Where = ""
        q.order = ""
        q.group = ""
        q.having = ""
        q.into = ""
        q.tab1_quoted = ""
        q.table_list = New Collection
        q.tab1 = ""
        q.sql = sql
        q.db = db
        q.groupquery = False
        q.procquery = False
        q.wrapper = ""
        q.stmt_type = "S"
        q.distinct = False
        q.type = "SEL"
        q.is_union = False
        q.Comments = ""
        q.EndBit = ""
        'extract any comments from the front of the query
        q.Comments = get_start_comments(db, sql)
        tempsql = VB.Replace(remove_comments(sql, False), Chr(13), " ")
        tempsql = VB.Trim(tempsql)
        ' A leading block comment that survives remove_comments is added to Comments before
        ' remove_block_comments strips the rest.
        If VB.Left(tempsql, 2) = "/*" Then
            x = InStr(tempsql, "*/")
            If x > 0 Then
                q.Comments = concat(q.Comments, Mid(tempsql, 1, x + 1), vbNewLine)
                tempsql = VB.Trim(Mid(tempsql, x + 2))
            End If
        End If
        tempsql = remove_block_comments(tempsql)
        tempsql = VB.Replace(tempsql, Chr(9), " ")
        tempsql = VB.Trim(VB.Replace(tempsql, Chr(10), " "))
        'IF THE LAST CHARACTER IS A SEMI-COLON, LOP THAT OFF
        If VB.Right(tempsql, 1) = ";" Then
            tempsql = VB.Left(tempsql, Len(tempsql) - 1)
        End If
        'track through the SQL command to find the statement type
        tempcmd_se = LTrim(UCase(VB.Left(tempsql, 5)))
        If VB.Left(tempcmd_se, 1) = "(" Then
            tempcmd_se = UCase(VB.Left(VB.Trim(Mid(tempsql, 2)), 5))
        End If

        ' quotestatus is set only for databases whose left delimiter is "[" and only when
        ' delimiters are not retained. Every keyword search below receives it.
        If Not (db Is Nothing) And Not retain_delimiters Then
            If db.dbms_char_left = "[" Then
                quotestatus = True
            End If
        End If
        x = findstring(tempsql, 1, outlen, " union ", True, "", False, "", quotestatus, True)
        If x > 0 Then
            'there is a union in the query
            sql = VB.Left(sql, x - 1)
            tempsql = VB.Left(tempsql, x - 1)
            If union_warning Then
                VB.MsgBox("Your SQL consists of multiple Select statements Unioned together. AQT will only process the first Select statement", VB.MsgBoxStyle.Information)
            End If
            q.is_union = True
        End If
        ' The upper-case copy gets a trailing blank so keywords like "SELECT " still match at the
        ' very end. Positions in tempc line up with tempsql.
        tempc = UCase(tempsql) & " "


        If VB.Left(sql, 1) = "{" Or tempcmd_se = "EXEC " Or tempcmd_se = "CALL " Then
            q.procquery = True
            q.tab1 = ""
            q.tab1_quoted = ""
            If VB.Left(sql, 1) = "{" Then
                tempsql = VB.Trim(Mid(tempsql, 2))
            End If
            tempsql = VB.Trim(tempsql)
            ' Mid(,6) skips "EXEC " or "CALL ". The end of the name is used when no blank or "(" follows it.
            ' For example, "EXEC p1 5" gives "p1 5", x = 3 and procname "p1".
            tempcmd_se = VB.Trim(Mid(tempsql, 6))
            x = InStr(tempcmd_se, " ")
            If x = 0 Then x = Len(tempcmd_se) + 1
            X1 = InStr(tempcmd_se, "(")
            If X1 = 0 Then X1 = Len(tempcmd_se) + 1
            If X1 < x Then x = X1
            q.procname = VB.Left(tempcmd_se, x - 1)
            q.ReadOnly_Renamed = True
            q.type = "PROC"
            Exit Sub
        End If

        'loop through stmt_types collection
        q.type = "UNK"
        ' The first intype match wins. Without one, the type stays "UNK".
        For Each pStmtType In stmt_types
            If VB.Trim(tempcmd_se) = pStmtType.intype Then
                q.type = pStmtType.outtype
                If Not db Is Nothing Then
                    If q.type = "EXP" And (db.aqt_type = "Y" Or db.aqt_type = "R") Then
                        'this is a handy fix for a potential conflict
                        'if the database name starts with EXP, an explain plan
                        'will be treated like a select statement
                        q.type = "SEL"   'originally just an explain plan was required
                    End If
                End If
                Exit For
            End If
        Next pStmtType
        ' sellen is one past the keyword, so Mid(Temp, sellen) starts after "SELECT ". For
        ' "SELECT* " it is 7, so the "*" is kept.
        sellen = 8
        q.pos_sel = findstring(tempc, 1, outlen, "SELECT ", False, "", False, "", quotestatus, False)
        If q.pos_sel = 0 Then
            q.pos_sel = findstring(tempc, 1, outlen, "SELECT* ", False, "", False, "", quotestatus, False)
            sellen = 7
        End If
        If Not db Is Nothing Then
            If q.pos_sel = 0 And db.aqt_type = "R" Then
                q.pos_sel = findstring(tempc, 1, outlen, "SEL ", False, "", False, "", quotestatus, False)
                sellen = 5
            End If
        End If

        If q.pos_sel = 0 Then
            Exit Sub
        ElseIf q.pos_sel > 1 Then
            'if there's something before the select
            nextpos = q.pos_sel - 1
            ' Any non-blank text before SELECT becomes the wrapper, with $sql marking where the
            ' query goes. After an opening bracket, the text from the ")" found on is kept in the
            ' wrapper and cut from the query.
            x = findnb(tempc, nextpos, -1, False)
            If x > 0 Then
                q.wrapper = VB.Left(tempsql, q.pos_sel - 1) & "$sql"
                q.stmt_type = "O"
                If Mid(tempc, x, 1) = "(" Then
                    tmppos = findstring(tempc, x, outlen, ")", True, "", False, "", quotestatus, False)
                    If tmppos > 1 Then
                        q.wrapper = VB.Left(tempsql, q.pos_sel - 1) & "$sql" & Mid(tempsql, tmppos)
                        tempc = Mid(tempc, 1, tmppos - 1)
                        tempsql = Mid(tempsql, 1, tmppos - 1)
                    End If

                End If
            End If
        End If
        fnd = False
        If Not db Is Nothing Then
            With db.db_group
                For Each myloc In .sqlparse
                    If myloc.location = "END" Then
                        ' An END entry matches word1, then word2: "" accepts anything, "NUM" needs
                        ' a number. x + 1 skips the blank, so EndBit starts at word1. The first
                        ' match wins.
                        x = findstring(tempc, 1, outlen, " " & myloc.word1, False, "", False, "", False, False)
                        If x > 0 Then
                            x = x + 1
                            Select Case myloc.word2
                                Case ""
                                    fnd = True
                                Case "NUM"
                                    fnd = IsNumeric(get_next_word(tempc, x))
                                Case Else
                                    fnd = (get_next_word(tempc, x) = myloc.word2)
                            End Select
                            If fnd Then
                                q.EndBit = Mid(tempsql, x)
                                tempc = Mid(tempc, 1, x - 1)
                                tempsql = Mid(tempsql, 1, x - 1)
                                Exit For
                            End If
                        End If
                    End If
                Next myloc
            End With
        End If
        'Find the from clause
        q.pos_from = findstring(tempc, q.pos_sel, outlen, " FROM ", True, "", False, "", quotestatus, False)
        If q.pos_from = 0 Then
            'this might be necessary for the filter query if there is an error in building notice the blank after from
            q.pos_from = Len(tempc)
        End If
        'FIND THE OTHER COMMANDS....
        pos(0) = q.pos_sel
        pos(1) = q.pos_from
        p = q.pos_from
        ' Each search starts at the last clause found, so clauses are only looked for in SQL
        ' order. The +1 moves past the matched blank onto the keyword.
        pos(2) = findstring(tempc, p, outlen, " WHERE ", True, "", False, "", quotestatus, False)
        If pos(2) = 0 Then
            pos(2) = findstring(tempc, p, outlen, " WHERE(", True, "", False, "", quotestatus, False)
        End If
        'don't count the first command - make the position of the beginning of the second command
        If pos(2) > 1 Then
            p = pos(2)
            pos(2) = pos(2) + 1
        End If
        pos(3) = findstring(tempc, p, outlen, " GROUP ", True, "", False, "", quotestatus, False)
        'DO THE ADDITION - ACCOUNT FOR EXTRA VARIABLE ADDED TO STRING

        If pos(3) > 1 Then
            p = pos(3)
            pos(3) = pos(3) + 1
        End If
        pos(4) = findstring(tempc, p, outlen, " HAVING ", True, "", False, "", quotestatus, False)
        ''DO THE ADDITION - ACCOUNT FOR EXTRA VARIABLE ADDED TO STRING
        If pos(4) > 1 Then
            p = pos(4)
            pos(4) = pos(4) + 1
        End If
        pos(5) = findstring(tempc, p, outlen, " ORDER ", True, "", False, "", quotestatus, False)
        'DO THE ADDITION - ACCOUNT FOR EXTRA VARIABLE ADDED TO STRING
        If pos(5) > 1 Then
            p = pos(5)
            pos(5) = pos(5) + 1
        End If
        ' End marker, so the last clause runs to the end of the text.
        pos(6) = Len(sql) + 1
        'assign a number to each command position according to where it appears in the string
        For i = 0 To 6
            cmdname(i) = i
        Next i

        'sort the position array from lowest to highest
        'ADDITION OF CMDNAME ARRAY TO TO AVOID AN ISSUE WITH CALLING THINGS BY A NUMBER
        'AND USING A NUMBER FOR A POSITION
        For p = 0 To 5
            For tmppos = p + 1 To 6
                If pos(p) > pos(tmppos) Then
                    Temp = pos(p)
                    pos(p) = pos(tmppos)
                    pos(tmppos) = Temp
                    Temp = cmdname(p)
                    cmdname(p) = cmdname(tmppos)
                    cmdname(tmppos) = Temp
                End If
            Next tmppos
        Next p
        x = 0
        'start processing the sql clauses
        For i = 1 To 6
            If pos(i - 1) > 0 Then
                Temp = Mid(tempsql, pos(i - 1), pos(i) - pos(i - 1))
                Select Case x
                    Case 0
                        q.collist = VB.Trim(Mid(Temp, sellen))
                        q.pos_collist = pos(i - 1) + sellen - 1
                    Case 1
                        q.tablist = VB.Trim(Mid(Temp, 6)) 'create the table list - identifies all tables, withoth where is null statements
                    Case 2
                        q.Where = VB.Trim(Temp)
                        q.pos_where = pos(i - 1)
                    Case 3
                        q.group = VB.Trim(Mid(Temp, 9))
                        q.pos_group = pos(i - 1)
                    Case 4
                        q.having = VB.Trim(Mid(Temp, 7))
                        q.pos_having = pos(i - 1)
                    Case 5
                        ' Two steps: for "ORDER BY a", Mid(,6) leaves "BY a" and Mid(,3) leaves
                        ' "a".
                        q.order = VB.Trim(Mid(Temp, 6))
                        q.order = VB.Trim(Mid(q.order, 3))
                        q.pos_order = pos(i - 1)
                End Select

                'assign the command number of the next gap to be filled to x
                x = cmdname(i)
            End If
        Next i

        If Len(q.group) > 0 Then
            q.groupquery = True
            q.ReadOnly_Renamed = True
        End If
        fnd = False
        'remove information for agregates, functions and expressions that are handled by special code
        If Not db Is Nothing Then
            With db.db_group
                For Each myloc In .sqlparse
                    With myloc
                        ' A SEL entry moves a leading keyword, and the word after it when word2 is
                        ' set, into SelBit. pos_collist moves forward by the removed length. A
                        ' keyword with nothing after it ends the whole check.
                        If myloc.location = "SEL" Then
                            If q.collist.ToUpper().StartsWith(myloc.word1 & " ") Then
                                t = get_next_word(q.collist, 1).ToUpper()
                                If t = "" Then Exit For
                                Select Case myloc.word2
                                    Case ""
                                        fnd = True
                                    Case "NUM"
                                        fnd = IsNumeric(t)
                                    Case Else
                                        fnd = (t = myloc.word2)
                                End Select


                                If fnd Then
                                    If myloc.word2 = "" Then 'nothing to remove - trashes whole query
                                        x = Len(myloc.word1)
                                    Else
                                        x = InStr(q.collist, t, vbTextCompare) + Len(t) - 1
                                    End If
                                    q.SelBit = VB.Left(q.collist, x)
                                    q.collist = VB.Trim(Mid(q.collist, x + 1))
                                    q.pos_collist = q.pos_collist + x
                                End If
                            End If
                        End If
                    End With
                Next myloc
            End With
        End If

        'remove distinct from the beginning of column list
        If StrComp(VB.Left(q.collist, 9), "DISTINCT ", 1) = 0 Then
            q.collist = VB.Trim(Mid(q.collist, 9))
            x = InStr(tempc, " DISTINCT ")
            q.pos_collist = x + 10
            q.distinct = True
        End If
        'find out if there is an into statement to retrieve
        x = InStr(1, q.collist, " INTO ", vbTextCompare)
        If x > 0 Then
            x = findstring(UCase(q.collist), 1, outlen, " INTO ", False, "", False, "", quotestatus, False)
        End If
        If x > 0 Then
            q.into = VB.Trim(Mid(q.collist, x + 6))
            q.collist = VB.Trim(VB.Left(q.collist, x - 1))
            q.stmt_type = "I"
            q.type = "INS"
        End If
        'get table list and initialise variables relating to table list...
        splitsql_tablist_simple(db, q.tablist, q.tab1, q.tab1_quoted, q.table_list)

        q.numtabs = q.table_list.Count
        ' Grouped results, anything but exactly one table, or a bracketed first table make the
        ' result read-only.
        If Not q.numtabs = 1 Then q.ReadOnly_Renamed = True
        If VB.Left(q.tab1_quoted, 1) = "(" Then q.ReadOnly_Renamed = True

        Exit Sub

' The error is reported and the sub returns, leaving q partly filled.
err_handler:
        err_msg_simple("splitsql_queryinfo", Err.Description, "")
    End Sub

End Module
