''' <summary>
''' The layout options of the SQL that the query builder generates. LoadOptions reads them from
''' the settings, SaveOptions writes them back.
''' </summary>
Friend Enum aqtQOpt
    old = 0 'inner joins written in the WHERE clause
    sql92 = 1 'inner joins written as INNER JOIN
End Enum

''' <summary>
''' Holds the query builder's layout options as public fields; LoadOptions fills all of them from
''' the QueryBuilder settings section and SaveOptions writes them back under the same keys.
''' </summary>
Friend Class QOptions
    Public keywords_case As Short 'docase option - 1 for the keywords
    Public colnames_case As Short
    Public groupnames As Short
    Public ordnames As Short
    Public tabnames As Short
    Public outer_jtype As Short '0 = LEFT OUTER JOIN, 1 = the native form of the DBMS
    Public inner_jtype As Short
    Public intotype As Short
    Public colb As Short 'line breaks: columns, keywords, ON, tables, WHERE
    Public keyb As Short
    Public onb As Short
    Public tabb As Short
    Public whereb As Short
    Public qual As Boolean
    Public qualcase As Boolean
    Public QualCol As Boolean
    Public useAS As Boolean
    Public newcols As Boolean
    Public savepos As Boolean
    Public selast As Boolean
    Public sortcols As Boolean
    Public tabid_opt As Short
    Public tabid_numchars As Short
    Public tabid_numchars_end As Short
    Public tabid_numchars_off As Short
    Public tabid_numchars_end_off As Short

    ''' <summary>
    ''' All keys of these options live under this one settings section.
    ''' </summary>
    Private Const QSECTION As String = "QueryBuilder"

    ''' <summary>
    ''' Val reads the leading number of the stored text, so a value that is not numeric reads as 0,
    ''' not the default; a number outside the Short range makes CShort throw.
    ''' </summary>
    Private Function get_short(ByVal key As String, ByVal default_value As Short) As Short
        Return CShort(Val(Get_Setting(QSECTION, key, CStr(default_value), False, False)))
    End Function

    ''' <summary>
    ''' Only a stored "Y" gives True; a value of any other text reads as False.
    ''' </summary>
    Private Function get_bool(ByVal key As String, ByVal default_value As Boolean) As Boolean
        Return Get_Setting(QSECTION, key, IIf(default_value, "Y", "N"), False, False) = "Y"
    End Function

    ''' <summary>
    ''' Booleans need their own branch because CStr(True) gives "True", which get_bool would read
    ''' back as False; numbers go through CStr, so keywords_case 2 is stored as "2".
    ''' </summary>
    Private Sub put_value(ByVal key As String, ByVal v As Object)
        Dim s As String
        If TypeOf v Is Boolean Then
            s = IIf(v, "Y", "N")
        Else
            s = CStr(v)
        End If
        Save_Setting(QSECTION, key, s, False, False, False)
    End Sub

    ''' <summary>
    ''' Each default is used only when the setting is not stored yet; then keywords_case is 2, keyb
    ''' and whereb are 1, and inner_jtype is sql92.
    ''' </summary>
    Public Sub LoadOptions(ByRef db As AQTDatabase)
        keywords_case = get_short("KeywordsCase", 2)
        colnames_case = get_short("ColnamesCase", 0)
        groupnames = get_short("GroupNames", 0)
        ordnames = get_short("OrderNames", 0)
        tabnames = get_short("TabNames", 0)
        outer_jtype = get_short("OuterJoinType", 0)
        ' The enum value converts to Short 1, so inner joins default to INNER JOIN syntax.
        inner_jtype = get_short("InnerJoinType", aqtQOpt.sql92)
        intotype = get_short("IntoType", 0)
        colb = get_short("ColBreak", 0)
        keyb = get_short("KeyBreak", 1)
        onb = get_short("OnBreak", 0)
        tabb = get_short("TabBreak", 0)
        whereb = get_short("WhereBreak", 1)
        qual = get_bool("Qualify", True)
        qualcase = get_bool("QualCase", False)
        QualCol = get_bool("QualCol", True)
        useAS = get_bool("UseAS", False)
        newcols = get_bool("NewCols", True)
        savepos = get_bool("SavePos", True)
        selast = get_bool("SelLast", False)
        sortcols = get_bool("SortCols", False)
        tabid_opt = get_short("TabIdOpt", 0)
        tabid_numchars = get_short("TabIdChars", 1)
        tabid_numchars_end = get_short("TabIdCharsEnd", 1)
        tabid_numchars_off = get_short("TabIdCharsOff", 0)
        tabid_numchars_end_off = get_short("TabIdCharsEndOff", 0)
        ' the native outer join form exists only for the DBMS types that offer it in dbagui
        If Not db Is Nothing Then
            Select Case db.aqt_type
                ' These types keep the loaded value; every other type is forced to 0, LEFT OUTER
                ' JOIN, and a later SaveOptions writes that 0 back over the stored choice.
                Case "O", "B", "E", "M", "I"
                Case Else
                    outer_jtype = 0
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Each key must match the one LoadOptions reads, or the saved value is never read back and the
    ''' default returns.
    ''' </summary>
    Public Sub SaveOptions()
        put_value("KeywordsCase", keywords_case)
        put_value("ColnamesCase", colnames_case)
        put_value("GroupNames", groupnames)
        put_value("OrderNames", ordnames)
        put_value("TabNames", tabnames)
        put_value("OuterJoinType", outer_jtype)
        put_value("InnerJoinType", inner_jtype)
        put_value("IntoType", intotype)
        put_value("ColBreak", colb)
        put_value("KeyBreak", keyb)
        put_value("OnBreak", onb)
        put_value("TabBreak", tabb)
        put_value("WhereBreak", whereb)
        put_value("Qualify", qual)
        put_value("QualCase", qualcase)
        put_value("QualCol", QualCol)
        put_value("UseAS", useAS)
        put_value("NewCols", newcols)
        put_value("SavePos", savepos)
        put_value("SelLast", selast)
        put_value("SortCols", sortcols)
        put_value("TabIdOpt", tabid_opt)
        put_value("TabIdChars", tabid_numchars)
        put_value("TabIdCharsEnd", tabid_numchars_end)
        put_value("TabIdCharsOff", tabid_numchars_off)
        put_value("TabIdCharsEndOff", tabid_numchars_end_off)
    End Sub
End Class
