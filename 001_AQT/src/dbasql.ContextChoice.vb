' Fills and handles the SQL editor's context-choice popup for the dbasql form.
' EditControl_ContextChoiceUpdate reads ContextUserList to choose a list: columns, schemas,
' tables, column functions or values. The Show routines then fill the controller's items from the
' parsed query in QB and the metadata of db, registering icons through AddContextImage. They also
' set the form flags EnquoteName, DisplayFunction and ColumnName, which
' EditControl_ContextChoiceSelectedTextInsert reads when an item is chosen to decide how the
' inserted text is formatted. LoadIntellMethods marks which typed characters open the popup.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Threading
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Implementation.Config
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Edit.Windows
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Resources.ResourceManager

Partial Class dbasql
    Inherits System.Windows.Forms.Form
#Region "Private Variables And Properties"


#End Region

    ''' <summary>
    ''' Works on the word before the cursor. Given a table or correlation name, it lists that
    ''' table's columns. Given a column name, it swaps the list for the functions that fit the
    ''' column's type and sets ColumnName and DisplayFunction so the insert handler can build the
    ''' call.
    ''' </summary>
    Private Sub ShowAliascolumnFunctionlist(ByVal controller As IContextChoiceController)
        On Error GoTo errhandl

        ' A list the user asked for through ContextUserList is shown even when the columns option
        ' is off.
        If Not opt.Intellisense_ShowColumns(db) And ContextUserList = "" Then Return

        Dim table As String
        Dim column As String
        Dim ignoreCase As Boolean = False
        Dim ImageName As String
        Dim startpos As Integer
        Dim pos As Integer
        Dim curword As String
        Dim linetext As String
        Dim correlstr As String
        Dim curcol As QTabCol
        Dim qtab2 As QTab
        Dim qtab As QTab
        Dim qcol As QTabCol


        Dim endpos As Integer = 0
        linetext = ec.GetLineText(ec.CurrentLine)
        startpos = ec.CurrentColumn - 1

        ' prevword takes the text just left of the cursor. The trailing dot that opened the popup
        ' is then removed, so "a.salary." becomes "a.salary".
        curword = prevword(linetext, startpos, endpos, True).Trim
        curword = remove_last_char(curword, ".")
        If QB.QTabs.Count > 0 Then
            ' With exactly one table and no correlation name, the whole word can only be a column.
            ' QTabs is indexed from 1.
            If (QB.QTabs.Count = 1 And CType(QB.QTabs(1), QTab).Correl = "") Then
                table = ""
                column = curword
            Else
                ' The word is split at its last dot: "a.salary" gives table "a" and column
                ' "salary", while "emp" gives table "emp" and an empty column.
                pos = findstring_rev(curword, Len(curword), ".")
                If (pos = 0) Then
                    table = curword
                    column = ""
                Else
                    table = strLeft(curword, pos - 1)
                    column = Mid$(curword, pos + 1)
                End If
            End If
        Else
            pos = findstring_rev(curword, Len(curword), ".")
            If (pos = 0) Then
                table = curword
                column = ""
            Else
                table = strLeft(curword, pos - 1)
                column = Mid$(curword, pos + 1)
            End If

        End If

        column = remove_delim(db, column, ignoreCase)

        If QB.QTabs.Count > 0 Then
            ' Several tables, or one table with a correlation name, means the word must be matched
            ' against each table's qualifier.
            If QB.QTabs.Count > 1 Or (CType(QB.QTabs(1), QTab).Correl <> "") Then
                'check the correls/tables
                For Each qtab In QB.QTabs

                    Dim correlmatch As Boolean
                    ' The correlation name is compared with the part before the dot, but the table
                    ' name is compared with the whole word, since a bare table name has no dot.
                    correlmatch = (StrComp(qtab.Correl, table, CompareMethod.Text) = 0)
                    Dim tablematch As Boolean
                    tablematch = (StrComp(qtab.tname, curword, CompareMethod.Text) = 0)

                    If correlmatch Or tablematch Then
                        correlstr = qtab.Correl_formatted
                        'correl matches - if any col matches
                        If column = "" Or tablematch Then ' the correl matched
                            For Each qcol In GetColumnList(qtab, cols_sorted)
                                ImageName = "blank"
                                AddContextImage(ImageName)
                                controller.Items.Add(qcol.Colname, ec.ContextChoiceController.Images(ImageName))
                            Next
                            EnquoteName = True
                            Return
                        Else
                            For Each qcol In qtab.Cols

                                ' A matching column replaces the list with functions for its type.
                                ' ColumnName keeps the whole qualified word, such as "a.salary",
                                ' for substitution into the chosen function.
                                If StrComp(column, qcol.Colname, CompareMethod.Text) = 0 Then
                                    ShowFunctionList(controller, qcol.coltype, qtab.db)
                                    ColumnName = curword
                                    DisplayFunction = True
                                    EnquoteName = False
                                End If
                            Next

                        End If
                    Else
                        'no correl - only insert column
                        Dim cols As String
                        cols = ""
                        ' With no qualifier match, the text before the last dot is compared
                        ' against this table's column names.
                        If table <> "" Then 'we have a table - find it in the list - insert the cols fromt hat table
                            cols = remove_delim(db, table, ignoreCase)
                            For Each curcol In qtab.Cols

                                If StrComp(curcol.Colname, cols, CompareMethod.Text) = 0 Then
                                    ShowFunctionList(controller, curcol.coltype, qtab.db)
                                    ColumnName = curword
                                    DisplayFunction = True
                                    EnquoteName = False
                                End If
                            Next

                        End If
                    End If

                Next qtab
            Else
                ' A single table without a correlation name: the whole word is looked up as a
                ' column of that table.
                If QB.QTabs.Count = 1 Then
                    qtab2 = CType(QB.QTabs(1), QTab)
                    For Each curcol In qtab2.Cols
                        If StrComp(curcol.Colname, column, CompareMethod.Text) = 0 Then
                            ShowFunctionList(controller, curcol.coltype, qtab2.db)
                            ColumnName = curword
                            DisplayFunction = True
                            EnquoteName = False

                        End If
                    Next
                End If
            End If
        End If
        Return

errhandl:
        err_msg_simple("ShowAliascolumnFunctionlist", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Replaces the popup items with function templates for a column type. When the query has GROUP
    ''' BY, the four aggregates come first. Their ":" placeholder is filled with ColumnName in the
    ''' insert handler.
    ''' </summary>
    Private Sub ShowFunctionList(ByVal controller As IContextChoiceController, ByVal colType As String, ByVal db As AQTDatabase)

        Dim ImageName As String


        Try

            controller.Items.Clear()

            ' The function catalogue comes from the database's group configuration, so the offered
            ' functions vary with the kind of database.
            Dim g As AQTDBGroup = db.db_group

            If Not QB Is Nothing Then
                If QB.GroupBy Then
                    ImageName = "blank"
                    AddContextImage(ImageName)
                    controller.Items.Add("SUM(:)", ec.ContextChoiceController.Images(ImageName))
                    controller.Items.Add("MIN(:)", ec.ContextChoiceController.Images(ImageName))
                    controller.Items.Add("MAX(:)", ec.ContextChoiceController.Images(ImageName))
                    controller.Items.Add("AVG(:)", ec.ContextChoiceController.Images(ImageName))
                End If

            End If

            For Each f As AQTCfgFunc In g.funcs
                ' An exact-match entry needs the whole type name to be equal, ignoring case. Any
                ' other entry matches when its type text occurs inside the upper-cased column
                ' type: for example, entry "CHAR" matches a column of type "varchar(20)", because
                ' "VARCHAR(20)" contains it.
                If ((f.exactmatch And StrComp(f.coltype, colType, CompareMethod.Text) = 0) _
                Or (Not f.exactmatch And InStr(UCase(colType), f.coltype) > 0)) Then

                    ImageName = "blank"
                    AddContextImage(ImageName)
                    controller.Items.Add(f.text, ec.ContextChoiceController.Images(ImageName))
                End If

            Next
        Catch ex As Exception
            err_msg_simple("ShowFunctionList", ex.Message, "")

        End Try

    End Sub

    ''' <summary>
    ''' Lists tables of the schema named by the word before the cursor, for example after typing
    ''' "sales.". Both the request to tablist and the loop are capped at the Intellisense_MaxItems
    ''' option.
    ''' </summary>
    Private Sub ShowContextTable(ByVal controller As IContextChoiceController)
        Try
            If Not opt.Intellisense_ShowTables.value And ContextUserList = "" Then Return
            Dim previmage As String = ""
            Dim newtablist As Collection
            Dim mycount As Integer

            Dim startpos As Integer
            Dim startword As String
            Dim linetext As String
            Dim schem As schemaobj
            Dim tb As schematab
            Dim endpos As Integer = 0
            linetext = ec.GetLineText(ec.CurrentLine)
            startpos = ec.CurrentColumn - 1
            startword = prevword(linetext, startpos, endpos, True).Trim

            startword = remove_last_char(startword, ".")
            ' A trailing "/" is stripped as well, so a schema prefix typed with either separator
            ' resolves to the same schema.
            startword = remove_last_char(startword, "/") 'remove column if any

            schem = get_schemaobj(db, startword)
            ' An unknown schema leaves the current list untouched rather than clearing it.
            If schem Is Nothing Then Return
            mycount = 0
            newtablist = schem.tablist(opt.Intellisense_MaxItems.value, True, False)

            controller.Items.Clear()

            For Each tb In newtablist
                If mycount >= opt.Intellisense_MaxItems.value Then Exit For
                ' Tables usually come grouped by icon, so an image is only registered when the
                ' icon name changes from the previous row.
                If previmage <> tb.imagename Then
                    previmage = tb.imagename
                    AddContextImage(previmage)
                End If
                add_context_item(controller, tb.tabname, previmage)
                mycount += 1
            Next
            EnquoteName = True

        Catch ex As Exception
            err_msg_simple("ShowContextTable", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Registers a named icon with the controller once, loading it through
    ''' ModMenuToolBar.get_image. An empty name, an image that cannot be found, or any error leaves
    ''' the controller as it was, and the error is not reported.
    ''' </summary>
    Private Sub AddContextImage(ByVal imgName As String)
        Try

            If imgName = "" Then Exit Sub
            If ec.ContextChoiceController.Images(imgName) Is Nothing Then

                Dim curimg As Image = ModMenuToolBar.get_image(imgName)
                If Not curimg Is Nothing Then ec.ContextChoiceController.AddImage(imgName, curimg)
            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Offers column names for a WHERE clause. With one table, its columns are listed. With several
    ''' tables, each table with a correlation name contributes that name for the user to qualify
    ''' with, and each table without one contributes its columns.
    ''' </summary>
    Private Sub ShowWhereDialog(ByVal controller As IContextChoiceController)
        'get all columns for all tables

        If QB Is Nothing Then Return
        If QB.QTabs Is Nothing Then Return
        If QB.QTabs.Count < 1 Then Return
        Try
            Dim mycount As Integer = 0
            Dim col As QTabCol
            Dim newcols As Collection
            Dim ImageName As String
            controller.Items.Clear()

            ImageName = "blank"
            If QB.QTabs.Count = 1 Then
                Dim qtab As QTab = CType(QB.QTabs(1), QTab)
                ' The items have already been cleared here, so turning columns off leaves an empty
                ' list.
                If Not opt.Intellisense_ShowColumns.value Then Return
                newcols = GetColumnList(qtab, cols_sorted)
                For Each col In newcols
                    If mycount >= opt.Intellisense_MaxItems.value Then Exit For
                    AddContextImage(ImageName)
                    controller.Items.Add(col.Colname, ec.ContextChoiceController.Images(ImageName))
                    mycount += 1
                Next
                EnquoteName = True

            End If

            If QB.QTabs.Count > 1 Then
                'list columns - inserted with the qualifier.
                For Each qtab As QTab In QB.QTabs
                    AddContextImage(ImageName)
                    If qtab.Correl <> "" Then
                        controller.Items.Add(qtab.Correl, ec.ContextChoiceController.Images(ImageName))
                    Else
                        newcols = GetColumnList(qtab, cols_sorted)
                        For Each col In newcols
                            ' mycount is shared across all tables, so the cap limits the total
                            ' number of columns. Correlation names are added even after the cap is
                            ' reached.
                            If mycount >= opt.Intellisense_MaxItems.value Then Exit For
                            controller.Items.Add(col.Colname, ec.ContextChoiceController.Images(ImageName))
                            mycount += 1
                        Next
                        EnquoteName = True
                    End If
                Next
                ' For several tables the flag ends False after the loop, so a chosen name is
                ' inserted as listed.
                EnquoteName = False
            End If
        Catch ex As Exception
            err_msg_simple("ShowWhereDialog", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Lists schemas when the database reports a schema owner. Otherwise it lists tables directly.
    ''' An empty cache is filled from the database before listing.
    ''' </summary>
    Private Sub ShowContextSchema(ByVal controller As IContextChoiceController)
        Try

            If Not opt.Intellisense_ShowTables.value And ContextUserList = "" Then Return
            Dim mycount As Integer = 0
            Dim prevword As String = ""
            Dim tablist As Collection
            Dim sc As schematab
            Dim sclist As Collection
            Dim ssc As schemaobj
            Dim sqlsav As String

            controller.Items.Clear()
            prevword = ""

            If db Is Nothing Then
                Exit Sub
            ElseIf db.dbms_owner = "" Then
                tablist = db.tablist
                If Not tablist Is Nothing Then

                    If tablist.Count = 0 Then
                        ' An empty table cache triggers a catalogue read restricted to tables,
                        ' views, aliases and synonyms.
                        Database.GetODBCTables_xg(db, Nothing, "", "TABLE,VIEW,ALIAS,SYNONYM", "Z", "")
                    End If
                    For Each sc In tablist

                        If mycount >= opt.Intellisense_MaxItems.value Then Exit For
                        If prevword <> sc.imagename Then
                            prevword = sc.imagename
                            AddContextImage(prevword)
                        End If
                        add_context_item(controller, sc.tabname, prevword)
                        mycount += 1
                    Next

                End If
            Else
                If db.schemalist.Count = 0 Then
                    ' The status line shows a wait message while the schema list loads. The
                    ' Finally restores the previous text even if loading fails.
                    sqlsav = statsql.Text
                    statsql.Text = "Getting schema-list - please wait"
                    Try
                        get_schemalist(db)
                    Finally
                        statsql.Text = sqlsav
                    End Try
                End If
                sclist = db.schemalist
                ' Every schema entry uses the same "closed" icon, so it is registered once before
                ' the loop.
                prevword = "closed"
                AddContextImage(prevword)
                If Not sclist Is Nothing Then
                    For Each ssc In sclist

                        If mycount >= opt.Intellisense_MaxItems.value Then Exit For

                        add_context_item(controller, ssc.schemaname, prevword)
                        mycount += 1
                    Next
                End If
            End If
            EnquoteName = True

        Catch ex As Exception
            err_msg_simple("ShowContextSchema", ex.Message, "")
        End Try
    End Sub
    
    ''' <summary>
    ''' Rewrites the text the editor is about to insert, based on the flags the Show routines left.
    ''' The function case has the highest priority, then value lists, then name quoting.
    ''' </summary>
    Private Sub EditControl_ContextChoiceSelectedTextInsert(ByVal sender As IContextChoiceController, ByVal e As ContextChoiceTextInsertEventArgs)
        Try

            If DisplayFunction Then
                Dim strfunction As String
                ' The chosen template, for example "SUM(:)", is combined with the qualified column
                ' word captured when the function list was built.
                strfunction = replace_colon(e.InsertText, ColumnName)

                'find colimn to replace
                Dim linetext As String
                linetext = ec.CurrentLineText
                Dim curpos As Integer
                Dim curline As Integer
                curpos = ec.CurrentColumn
                curline = ec.CurrentLine

                ' Finds where the typed word starts on the line. The span from there to the cursor
                ' is selected and deleted, so the function call replaces the typed column rather
                ' than following it.
                Dim startpos As Short = findb(linetext, curpos - 1, -1, True, True, True) + 1


                ec.SetSelection(startpos, curline, curpos, curline)


                ec.SelectedText = ""



                e.InsertText = strfunction


                ' The flag is reset so the next selection is handled as a plain insert again.
                DisplayFunction = False
            ElseIf ContextType = ShowContextType.Vals Then


                Dim datetype As String

                datetype = ""
                If Not db Is Nothing Then
                    ' For this database type and column type, a length of 26 is formatted as
                    ' TIMESTAMP and any other length as DATE. Every other value goes through
                    ' format_literal with the column type.
                    If db.aqt_type = "O" And contextvals_coltype = 11 Then
                        If contextvals_collen = 26 Then
                            datetype = "TIMESTAMP"
                        Else
                            datetype = "DATE"
                        End If
                    End If
                End If
                If datetype <> "" Then
                    e.InsertText = ODBCCode.format_date_todate(datetype, db, e.InsertText, True)
                Else
                    e.InsertText = format_literal(db, e.InsertText, contextvals_coltype, 0, False, False, False)

                End If

            ElseIf EnquoteName = True Then
                ' Names are trimmed and passed through format_col_name, which applies the
                ' database's quoting rules.
                e.InsertText = format_col_name(db, e.InsertText.Trim, False, False)
            End If


            'User selected a text from context choice
        Catch
            Call err_msg_simple("EditControl_ContextChoiceSelectedTextInsert", Err.Description, "")
        End Try
    End Sub
    
    ''' <summary>
    ''' Error wrapper around LoadIntellMethods, so a failure is reported and not raised out of the
    ''' thread entry point.
    ''' </summary>
    Private Sub LoadIntellCollectionsRunThread()

        Try
            ' The editor settings are changed on the UI thread, where the editor uses them.
            LoadIntellMethods()
        Catch
            Call err_msg_simple("LoadIntellCollectionsRunThread", Err.Description, "")
        End Try

    End Sub


    ''' <summary>
    ''' Sets DropContextChoiceList on the editor language's lexems for ".", ",", space, "(", "/" and
    ''' "=", so typing any of them drops the context-choice list down. If one lookup fails, the
    ''' error is reported and the lexems after it are left unchanged.
    ''' </summary>
    Private Sub LoadIntellMethods()
        Try

            Dim lex As ConfigLexem = GetConfigLexem(ec.Language, ".")
            lex.DropContextChoiceList = True


            Dim lex2 As ConfigLexem = GetConfigLexem(ec.Language, ",")
            lex2.DropContextChoiceList = True


            Dim lex3 As ConfigLexem = GetConfigLexem(ec.Language, " ")
            lex3.DropContextChoiceList = True

            Dim lex4 As ConfigLexem = GetConfigLexem(ec.Language, "(")
            lex4.DropContextChoiceList = True

            Dim lex6 As ConfigLexem = GetConfigLexem(ec.Language, "/")
            lex6.DropContextChoiceList = True

            Dim lex5 As ConfigLexem = GetConfigLexem(ec.Language, "=")
            lex5.DropContextChoiceList = True

        Catch ex As Exception
            err_msg_simple("LoadIntellMethods", Err.Description.ToString, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the editor refreshes the popup. A pending ContextUserList key chooses the list to
    ''' fill; otherwise an empty popup is closed.
    ''' </summary>
    Private Sub EditControl_ContextChoiceUpdate(ByVal controller As IContextChoiceController)

        Try
            ' Skipped while the popup is being opened by code, so that pass does not refill or
            ' close it.
            If doing_manual_context_open Then Exit Sub
            If ContextUserList.Length > 0 Then
                ' Every list is filled through the editor's own controller. Unknown keys fill
                ' nothing, but the key is still cleared.
                Select Case ContextUserList

                    Case "col"
                        ShowContextColumn(ec.ContextChoiceController)

                    Case "schema"
                        ShowContextSchema(ec.ContextChoiceController)


                    Case "tab"
                        ShowContextTable(ec.ContextChoiceController)

                    Case "col2"
                        ShowAliascolumnFunctionlist(ec.ContextChoiceController)

                    Case "val"
                        ShowContextVals(ec.ContextChoiceController)

                End Select
                ' Clearing the key makes the request one-shot: the next update falls back to the
                ' default behaviour.
                ContextUserList = ""
            Else

                If controller.Items.Count = 0 Then
                    ec.CloseContextChoice()
                End If

            End If

        Catch ex As Exception
            err_msg_simple("dbasql_new > EditControl_ContextChoiceUpdate: ", ex.Message, "")
        End Try
    End Sub

End Class
