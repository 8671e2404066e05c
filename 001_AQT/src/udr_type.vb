''' <summary>
''' Holds one user-defined join record and turns it into the semicolon-separated line that
''' udr_read_one parses. The column arrays have slots 0 to 10 and the code uses 1 to numcols, so
''' slot 0 stays empty and at most ten column pairs fit. The constructor blanks every string so an
''' unused record serialises without Nothing values. ToString writes tables, join type, description,
''' count, from columns, to columns, database, the y/n foreign-key and ignore-schema flags and the
''' where clause, ending with a semicolon.
''' </summary>
Class udr_type

    Public tabfrom As String 'name of from table
    Public colsfrom(10) As String 'name of from columns
    Public tabto As String 'name of join to table
    Public colsto(10) As String
    Public numcols As Short 'number of join columns
    Public jtype As String
    Public Desc As String 'description of join
    Public database As String
    Public isfkjoin As Boolean
    Public joinwhere As String
    Public ignore_schema As Boolean

    Sub New()

        tabfrom = ""
        For i As Short = 0 To 10
            colsfrom(i) = ""
            colsto(i) = ""
        Next i

        tabto = ""
        numcols = 0
        jtype = ""
        Desc = ""
        database = ""
        isfkjoin = False
        joinwhere = ""
        ignore_schema = False

    End Sub

    Public Overrides Function ToString() As String
        Dim i As Short
        Dim w As String

        'Same order as Udr_write_one

        ToString = tabfrom
        ToString = ToString & ";" & tabto
        ToString = ToString & ";" & jtype
        ToString = ToString & ";" & Desc
        ToString = ToString & ";" & numcols

        For i = 1 To numcols
            w = (colsfrom(i))
            w = add_delim(w, ";")
            ToString = ToString & ";" & w
        Next

        For i = 1 To numcols
            w = (colsto(i))
            w = add_delim(w, ";")
            ToString = ToString & ";" & w
        Next

        ToString = ToString & ";" & database & ";"
        ToString = ToString & IIf(isfkjoin, "y", "n") & ";"
        ToString = ToString & IIf(ignore_schema, "y", "n") & ";"
        ToString = ToString & clean_text2(joinwhere, 0) & ";"

    End Function

End Class
