' Builds an Xceed chart from either a SQL query or the visible rows of a data grid. It also saves
' and restores the chart's settings as a one-line "--aqt chart" script. get_data copies the label
' column, one column per active series and an optional z-axis column into a private DataTable.
' DrawChart then recreates the Xceed series and calls ReloadData, which fills them from that table
' through load_series. The column positions get_data records are shared state that load_series
' reads: DataColNo, DataTableIndex, ZAxisDataColNum and the exclusion column numbers. SaveChart
' and LoadLayoutFile carry the script inside the layout file as a footer label.
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Chart.Utilities
Imports Xceed.Chart.GraphicsCore

Imports aqtdbinterface

Imports Xceed.Grid

''' <summary>
''' Represents a Chart
''' </summary>
''' <remarks></remarks>
Friend Class AQTChart

    ''' <summary>
    ''' the name of the column for the data labels (e.g. x-axis labels) or labels for Pie charts
    ''' </summary>
    ''' <remarks></remarks>
    Public LabelColumnName As String = ""
    ''' <summary>
    ''' Position of the label column in its source. On the grid path it is a grid column index
    ''' counted from 0. On the query path it is the column's ColNo, where 0 is refused as no label
    ''' column. Each fetched row uses it to fill column 0 of datatab.
    ''' </summary>
    Private LabelColNumber As Short
    ''' <summary>
    ''' Type code that col_type2 gives for the label column. "N", "D", "T" and "S" choose the
    ''' DataTable column type, the axis scaling mode and how label text becomes an X value. An "S"
    ''' label is also passed through TimeStampToDate when each row is read.
    ''' </summary>
    Public LabelColType As String = ""

    ''' <summary>
    ''' Table that get_data builds and load_series charts. Column 0 is "Label" and columns 1..n hold
    ''' the series, each at its DataTableIndex. A last "zaxis" column exists only when ZAxisUsed.
    ''' Example: two series with a z-axis give the columns Label, A, B, zaxis, and ZAxisDataColNum
    ''' is 3.
    ''' </summary>
    Private datatab As System.Data.DataTable

    'the type of stacked series
    '  none, clustered or stacked
    Public stacked_type As String = ""

    ''' <summary>
    ''' Holds every AQTChartSeries of the chart, including inactive ones. chart_series_active keeps
    ''' collection order. chart_series_sorted follows SeqNo, so the two can list the same series in
    ''' different orders.
    ''' </summary>
    Public chart_series As New Microsoft.VisualBasic.Collection

    Public chartname As String = ""
    Public layoutfile As String = ""
    Public saveFileName As String
    Public sql As String = ""
    Public dbname As String = ""
    ''' <summary>
    ''' When True, get_data runs the sql text against dbname and stamps DataTime. When False,
    ''' get_data reads the grid passed to it and leaves DataTime unchanged.
    ''' </summary>
    Public get_data_from_sql As Boolean = False
    ''' <summary>
    ''' Connection used for the query. When it is Nothing, get_data_from_query looks it up by dbname
    ''' with get_db and keeps the result for later calls. ToScript writes its basename in preference
    ''' to dbname.
    ''' </summary>
    Public db As AQTDatabase

    'used to store a reference to the query columns (as AQTCOLINFO)
    Public querycols As Microsoft.VisualBasic.Collection

    'include rows with NULL Label col
    Public inc_labelnull As Boolean

    ''' <summary>
    ''' The user's request for a scaled label axis. ScalingUsed holds what SetScalingMode actually
    ''' grants after CanUseScaling, and ReloadData passes that value to load_series to decide
    ''' whether explicit X values are written.
    ''' </summary>
    Public ScalingSelected As Boolean = False
    Private ScalingUsed As Boolean = False
    Public AxisDateFormat As ValueFormat = ValueFormat.Date
    Public AxisCustomFormat As String = opt.date_format.value
    Public PreDefinedTextLayout As Short = 1


    ''' <summary>
    ''' ShowZaxis is the request. get_data recomputes ZAxisUsed from ShowZaxis and CanUseZAxis, and
    ''' the z column lookup may turn it off again. ZAxisColNum is the column's place in the source
    ''' and ZAxisColType is its type code.
    ''' </summary>
    Public ShowZaxis As Boolean = False
    Public ZAxisUsed As Boolean = False
    Public ZAxisColName As String = ""
    Private ZAxisColNum As Short = 0
    Private ZAxisColType As String = CStr(0)
    ''' <summary>
    ''' Index of the "zaxis" column in datatab, always one past the last series column, e.g. 3 when
    ''' there are two series.
    ''' </summary>
    Private ZAxisDataColNum As Short = 0

    ''' <summary>
    ''' Text time of the last query fetch, or the "time" entry read back from a saved script.
    ''' do_auto_label shows it and falls back to the current time when it is empty.
    ''' </summary>
    Public DataTime As String = ""

    ''' <summary>
    ''' Header and footer text read from a script by FromScript. LoadLayoutFile puts them on the
    ''' chart only when its SetScriptAttributes argument is True.
    ''' </summary>
    Private header As String = ""
    Private footer As String = ""

    ''' <summary>
    ''' AQTChartEx rules. A row whose rule column matches any rule is dropped in load_series before
    ''' it is counted against ChartNumVals.
    ''' </summary>
    Public ExcludeVals As New Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' With ChartAll True every row is charted. With ChartAll False only ChartNumVals rows are
    ''' charted: ChartHighest sorts descending first, and ExcludeUseOther folds the remaining rows
    ''' into one point labelled ExcludeOtherString.
    ''' </summary>
    Public ChartAll As Boolean = True
    Public ChartHighest As Boolean = False
    Public ChartNumVals As Integer = 20
    Public ExcludeUseOther As Boolean = True
    Public ExcludeOtherString As String = "Other"

    Public ChartCaption As String = ""

    ''' <summary>
    ''' When True, do_auto_label keeps a footer describing how many values were charted and when.
    ''' When False, it removes that footer.
    ''' </summary>
    Public autolabel As Boolean = True

    'If true, charted values are a cummulative sum added to previous values
    Public Cummulative As Boolean = False

    ''' <summary>
    ''' Filled from the exportfile and exportimagesize entries of a script, with surrounding
    ''' brackets removed by removebrak.
    ''' </summary>
    Public ExportFile As String = ""
    Public ExportImageSize As String = ""


    Public Sub New(ByRef chartcontrol As Xceed.Chart.ChartControl)

    End Sub

    ''' <summary>
    ''' gets the data for the chart series
    ''' </summary>
    ''' <param name="xc"></param>
    ''' <param name="xg"></param>
    ''' <param name="stat"></param>
    ''' <param name="ca"></param>
    ''' <param name="getcols"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function get_data(ByVal xc As Xceed.Chart.ChartControl, ByVal xg As GridControl, ByVal stat As ToolStripStatusLabel, ByVal ca As Button, Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal getcols As Boolean = False) As String
        Dim ret As String
        ' CanUseZAxis inspects the Xceed series attached by the last DrawChart or LoadLayoutFile,
        ' so this decision reflects the series types as last drawn. Series not yet drawn are not
        ' tested.
        ZAxisUsed = ShowZaxis And CanUseZAxis(xc)
        If get_data_from_sql Then
            ret = get_data_from_query(stat, ca, abortbutton, getcols)
            ' Only a query run stamps DataTime. The grid path keeps the earlier value, so the auto
            ' footer of a grid chart shows that older time, or the drawing time when the value is
            ' empty.
            DataTime = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Else
            ret = get_data_from_grid(xg)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Copies the visible grid rows into datatab, in the grid's sorted order. Returns "" on
    ''' success, and also when xg is Nothing; in that case datatab is left as it was. Otherwise it
    ''' returns a message naming the first column not found, or the text of an exception.
    ''' </summary>
    Private Function get_data_from_grid(ByVal xg As GridControl) As String
        Dim series As AQTChartSeries
        Dim gc As Column
        Dim gc2 As Column
        Dim colnum As Integer
        Dim seriesnum As Integer
        Dim msg As String
        Dim row_number As Integer
        Dim numcolumns As Short
        Dim SortedSeries As Microsoft.VisualBasic.Collection
        Dim dataValues() As Object
        Dim numtablecols As Short
        Dim col As System.Data.DataColumn
        Dim dr As Xceed.Grid.DataRow

        Try
            If xg Is Nothing Then
                Return ""
            End If
            If xg.IsDisposed Then
                Return "Warning: data no longer available - Data Display window may have been closed"
            End If

            ' Only active series are used, ordered by SeqNo. DataTableIndex below follows the same
            ' order, so each series' datatab column matches its drawing position.
            SortedSeries = chart_series_sorted()
            'Check chart series columns exist in grid and set the DataColNo
            numcolumns = 0
            For Each series In SortedSeries
                series.DataColNo = -1
                For Each gc In xg.Columns
                    ' Series names are matched to grid column titles without regard to case. The
                    ' first match wins, and its 0-based Index is stored in DataColNo for reading
                    ' cells later.
                    If StrComp(series.ColName, gc.Title, CompareMethod.Text) = 0 Then
                        series.DataColNo = gc.Index
                        numcolumns += 1
                        Exit For
                    End If
                Next
                If series.DataColNo = -1 Then
                    msg = "Column " & series.ColName & " not found in grid"
                    Return msg
                End If
            Next

            ' Reached with 0 only when there are no active series, because an unmatched series has
            ' already returned its message.
            If numcolumns = 0 Then
                Return "Select at least one Data column"
            End If


            'check Labelcolumn exists
            'and get it's column type
            LabelColNumber = 0
            ' The label column is found by title, without regard to case. Its type code comes from
            ' the column's aqtcolinfo Tag through get_coltype_from_gridcol. An empty or unmatched
            ' LabelColumnName ends the load with a message.
            For Each gc In xg.Columns
                If StrComp(LabelColumnName, gc.Title, CompareMethod.Text) = 0 Then
                    LabelColNumber = gc.Index
                    LabelColType = get_coltype_from_gridcol(gc)
                    GoTo labelcol_found
                End If
            Next
            msg = "Column " & LabelColumnName & " not found in grid"
            Return msg
labelcol_found:

            'check ZAxis column
            ZAxisColNum = 0
            If ZAxisUsed Then
                ' Looked up only when ZAxisUsed. A z column that is missing ends the load here
                ' instead of quietly dropping the z-axis.
                For Each gc2 In xg.Columns
                    If StrComp(ZAxisColName, gc2.Title, CompareMethod.Text) = 0 Then
                        ZAxisColNum = gc2.Index
                        ZAxisColType = get_coltype_from_gridcol(gc2)
                        GoTo zaxiscol_found
                    End If
                Next
                msg = "ZAxis column " & ZAxisColName & " not found in grid"
                Return msg
zaxiscol_found:
            End If
            ' The z-axis stays on for any matched grid index, including 0. A z column that is not
            ' found has already returned above.
            ZAxisUsed = ZAxisUsed And ZAxisColNum >= 0

            'datacolnumber = labelcol + num series cols (+ zaxis)
            If ZAxisUsed Then
                numtablecols = numcolumns + 1
            Else
                numtablecols = numcolumns
            End If
            ' numtablecols is the highest index, not the count, so the array gets one slot more
            ' than it. Slot 0 holds the label, slots 1..numcolumns hold the series and the last
            ' slot holds the z value. Example: 2 series with a z-axis give numtablecols 3 and
            ' slots 0..3.
            ReDim dataValues(numtablecols)
            'set up a datatable as source for chart
            datatab = New System.Data.DataTable
            'add the Label column
            col = New System.Data.DataColumn("Label", get_system_type_from_coltype(LabelColType))
            datatab.Columns.Add(col)

            'add the series columns to the datatable
            'and set the DataTableIndex for each series
            seriesnum = 0
            For Each series In SortedSeries
                colnum = series.DataColNo
                ' A series column takes the grid column's own title and DataType. DataTableIndex
                ' counts from 1, so it is the series' column number in datatab.
                col = New System.Data.DataColumn(xg.Columns(colnum).Title, xg.Columns(colnum).DataType)
                datatab.Columns.Add(col)
                seriesnum = seriesnum + 1
                series.DataTableIndex = seriesnum
            Next
            'add the ZAxis col to the datatable
            If ZAxisUsed Then
                col = New System.Data.DataColumn("zaxis", get_system_type_from_coltype(ZAxisColType))
                datatab.Columns.Add(col)
                ' The z value goes one past the last series column. SetExcludeCols runs just after
                ' this, once every datatab column exists, because it maps exclusion rules to
                ' columns by name.
                ZAxisDataColNum = seriesnum + 1
            End If


            'set up exclusions
            SetExcludeCols()

            'now copy the grid data into the datatable
            'but only the visible rows - if use a filter in the grid, then only
            'want the rows displayed to be charted
            For Each dr In xg.GetSortedDataRows(True)
                ' Rows hidden in the grid are skipped. The same dataValues array serves every row:
                ' Rows.Add copies its values into a new DataRow, and each slot is overwritten
                ' before the next Add.
                If dr.Visible Then
                    colnum = LabelColNumber
                    If LabelColType = "S" Then
                        ' Timestamp labels are converted from their text so that they fit the
                        ' DateTime column created for type "S".
                        dataValues(0) = TimeStampToDate(CStr(dr.Cells(colnum).Value))
                    Else
                        dataValues(0) = dr.Cells(colnum).Value
                    End If
                    row_number = 0
                    For Each series In SortedSeries
                        row_number = row_number + 1
                        colnum = series.DataColNo
                        dataValues(row_number) = dr.Cells(colnum).Value
                    Next
                    If ZAxisUsed Then
                        dataValues(ZAxisDataColNum) = dr.Cells(ZAxisColNum).Value
                    End If
                    datatab.Rows.Add(dataValues)
                End If
            Next

            get_data_from_grid = ""

        Catch ex As Exception
            ' Any exception becomes the returned message, e.g. a cell value that a typed DataTable
            ' column cannot accept. datatab then keeps the rows added before the failure.
            get_data_from_grid = ex.Message
        End Try

    End Function

    ''' <summary>
    ''' A grid column without an aqtcolinfo Tag is treated as SQL_CHAR before col_type2 turns the
    ''' code into a type letter. Such a column therefore never gets a numeric or date type here.
    ''' </summary>
    Private Function get_coltype_from_gridcol(ByVal col As Column) As String
        Dim coltype As Short = SQL_CHAR
        If Not col.Tag Is Nothing Then
            If TypeOf col.Tag Is aqtcolinfo Then
                coltype = CType(col.Tag, aqtcolinfo).coltype
            End If
        End If
        Return col_type2(coltype)
    End Function

    ''' <summary>
    ''' Any code not listed, including an empty one, maps to String, so the column holds plain text.
    ''' </summary>
    Private Function get_system_type_from_coltype(ByVal coltype As String) As System.Type
        Select Case coltype
            Case "N"
                Return GetType(Double)
            Case "D", "T", "S"
                Return GetType(DateTime)
        End Select
        Return GetType(String)
    End Function

    ''' <summary>
    ''' Runs the chart's SQL and fetches every row into datatab. With getcols True, it only runs the
    ''' query in column mode, filling querycols through do_sql_new, and returns before reading rows.
    ''' Failures jump to err_exit, which closes any open query and returns msg; "" means success.
    ''' </summary>
    Private Function get_data_from_query(ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByVal abortbutton As ToolStripButton, Optional ByVal getcols As Boolean = False) As String
        Dim series As AQTChartSeries
        Dim colinfo As aqtcolinfo
        Dim seriescolarray() As Short
        Dim colno As Integer
        Dim colnum As Integer
        Dim seriesnum As Integer
        Dim procname As String
        Dim msg As String
        Dim rowcount As Integer
        Dim numcolumns As Short = 0
        Dim querytype As String
        Dim queryok As Boolean
        Dim quer As aqtquery
        Dim sqlmsg As String = ""
        Dim row() As String
        Dim sqllines As Microsoft.VisualBasic.Collection
        Dim values() As Object
        Dim numtablecols As Short
        Dim col As System.Data.DataColumn
        Dim comm As String
        Dim sqline As String

        procname = "AQTChart.get_data_from_query"
        get_data_from_query = ""
        msg = ""
        quer = Nothing

        Try
            ' When no connection is found and getcols is True, msg stays empty. The caller then
            ' gets "" although no query ran.
            If db Is Nothing Then
                db = get_db(dbname)
                If db Is Nothing Then
                    If Not getcols Then
                        If dbname = "" Then
                            msg = "Error: no database defined for this Chart"
                        Else
                            msg = "Error: you are not connected to database " & dbname
                        End If
                    End If
                    GoTo err_exit
                End If
            End If

            rowcount = 0

            'get the SQL query text from the sql property
            '  interpret aqt commands and join the other lines into the query
            sqllines = splitup_line_coll(sql, vbLf, True, False, False, "", False, False, False, False)
            comm = ""
            For Each sqline In sqllines
                If isaqtcomm(sqline) Then
                    sqline = remove_last_char(sqline, vbCr)
                    sqlmsg = interpret_aqtcomm(sqline, db, db, sqlmsg, stat, ca, abortbutton)
                Else
                    comm = concat(comm, sqline, vbLf)
                End If
            Next

            If getcols Then
                'just getting Database columns
                querytype = "C"
            Else
                querytype = "P"
            End If

            'Now do Query
            do_sql_new(db, comm, opt.maxrows(db), 1000, Nothing, querytype, queryok, sqlmsg, rowcount, False, stat, ca, quer, _
                       True, False, False, False, False, Nothing, Nothing, False, False, 1, False, 1, False, _
                       False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", querycols, Nothing, abortbutton, Nothing, Nothing, "")

            ' queryok and sqlmsg are set through do_sql_new's ByRef arguments. sqlmsg was first
            ' passed through interpret_aqtcomm, so it can carry text from the command lines too.
            If Not queryok Then
                msg = sqlmsg
                GoTo err_exit
            End If

            'when just getting cols, doesn't read any rows anyway
            If getcols Then
                get_data_from_query = ""
                Exit Function
            End If

            ReDim seriescolarray(chart_series.Count)
            ' Series are matched to query column names without regard to case. DataColNo here is
            ' the 1-based position in quer.Columns, unlike the grid path's 0-based index, and it
            ' indexes the fetched row array.
            For Each series In chart_series_active()
                colno = 0
                'get the column index of the series data column
                For Each colinfo In quer.Columns
                    colno = colno + 1
                    If StrComp(series.ColName, colinfo.colname, CompareMethod.Text) = 0 Then
                        series.DataColNo = colno
                        numcolumns = numcolumns + 1
                        GoTo series_found
                    End If
                Next
                ' A series whose column is not in the query ends the whole load, so no partial
                ' table is built.
                msg = "Column " & series.ColName & " not found in query"
                GoTo err_exit
series_found:
            Next
            If numcolumns = 0 Then
                msg = "Select at least one Data column"
                GoTo err_exit
            End If


            'check Labelcolumn exists
            'and get it's column type
            LabelColNumber = 0
            For Each colinfo In quer.Columns
                If StrComp(LabelColumnName, colinfo.colname, CompareMethod.Text) = 0 Then
                    ' The label and z columns use the column's own ColNo, not a loop position, to
                    ' index the fetched row.
                    LabelColNumber = colinfo.ColNo
                    LabelColType = col_type2(colinfo.coltype)
                    GoTo labelcol_found
                End If
            Next
            msg = "Column " & LabelColumnName & " not found in query"
            GoTo err_exit
labelcol_found:
            ' A matched label column with ColNo 0 is refused as if no label had been chosen.
            If LabelColNumber = 0 Then
                msg = "Select a Label column"
                GoTo err_exit
            End If


            'check ZAxis column
            ZAxisColNum = 0
            If ZAxisUsed Then
                For Each colinfo In quer.Columns
                    If StrComp(ZAxisColName, colinfo.colname, CompareMethod.Text) = 0 Then
                        ZAxisColNum = colinfo.ColNo
                        ZAxisColType = col_type2(colinfo.coltype)
                        GoTo zaxiscol_found
                    End If
                Next
                msg = "ZAxis column " & ZAxisColName & " not found in query"
                GoTo err_exit
zaxiscol_found:
            End If

            'datacolnumber = labelcol + num series cols (+ zaxis)
            ZAxisUsed = ZAxisUsed And ZAxisColNum > 0
            ' ZAxisUsed is dropped when the z column's ColNo is 0. numtablecols then counts only
            ' the series columns, and no "zaxis" column is added.
            If ZAxisUsed Then
                numtablecols = numcolumns + 1
            Else
                numtablecols = numcolumns
            End If
            ReDim values(numtablecols)

            'set up a datatable as source for chart
            datatab = New System.Data.DataTable
            'add the Label column
            col = New System.Data.DataColumn("Label", get_system_type_from_coltype(LabelColType))
            datatab.Columns.Add(col)

            'add the series columns to the datatable
            'and set the DataTableIndex for each series
            colnum = 0
            ' Each series column is named after its query column and typed through
            ' GetSystemTypeFromColtype from the numeric column type. colnum counts from 1 and
            ' becomes DataTableIndex.
            For Each series In chart_series_active()
                colno = series.DataColNo
                colinfo = CType(quer.Columns(colno), aqtcolinfo)
                col = New System.Data.DataColumn(colinfo.colname, GetSystemTypeFromColtype(CStr(colinfo.coltype)))
                datatab.Columns.Add(col)
                colnum = colnum + 1
                series.DataTableIndex = colnum
            Next
            'add the ZAxis col to the datatable
            If ZAxisUsed Then
                col = New System.Data.DataColumn("zaxis", get_system_type_from_coltype(ZAxisColType))
                datatab.Columns.Add(col)
                ZAxisDataColNum = colnum + 1
            End If


            'set up exclusions
            SetExcludeCols()

            ' row is sized from the rowcount that do_sql_new returns. FetchOne then fills it once
            ' per row. The loop runs while FetchOne returns SQL_SUCCESS, and any other code ends
            ' it, after which the query is closed.
            ReDim row(rowcount)
            'now fetch the data from the query into the datatable
            rc = quer.FetchOne(row, 1000, Nothing, False, False, False, False, False, True, "", "", "", False, False)

            Do While rc = SQL_SUCCESS
                'create a new row in the datatable
                If LabelColType = "S" Then
                    ' Timestamp text is converted so that it fits the DateTime label column. Other
                    ' label text is stored as fetched and converted by the DataTable to the column
                    ' type.
                    values(0) = TimeStampToDate(row(LabelColNumber))
                Else
                    values(0) = row(LabelColNumber)
                End If
                For Each series In chart_series_active()
                    seriesnum = series.DataTableIndex
                    colno = series.DataColNo
                    ' values(DataTableIndex) takes row(DataColNo). The datatab column order
                    ' therefore follows chart_series_active even when the query lists its columns
                    ' in another order.
                    values(seriesnum) = row(colno)
                Next
                If ZAxisUsed Then
                    values(ZAxisDataColNum) = row(ZAxisColNum)
                End If

                datatab.Rows.Add(values)
                rc = quer.FetchOne(row, 1000, Nothing, False, False, False, False, False, True, "", "", "", False, False)
            Loop

            'at end, close the query
            quer.CloseQuery(procname, True)
            get_data_from_query = ""

        Catch ex As Exception
            msg = ex.Message
            GoTo err_exit
        End Try

        Exit Function
' Every failure lands here, including exceptions caught above. quer is closed only when do_sql_new
' has set it.
err_exit:
        If Not quer Is Nothing Then
            quer.CloseQuery(procname, True)
        End If
        get_data_from_query = msg
    End Function

    ''' <summary>
    ''' Draws the Chart from the data
    ''' </summary>
    ''' <param name="xc"></param>
    ''' <remarks></remarks>
    Public Sub DrawChart(ByVal xc As Xceed.Chart.ChartControl)
        Dim xcAxis As Axis
        Dim ser As AQTChartSeries
        Dim seriescopy As AQTChartSeries
        Dim colno As Short
        Dim chart As Xceed.Chart.Core.Chart
        Dim series As Xceed.Chart.Core.Series

        ' Rebuilds every Xceed series of chart 0 from chart_series and then refills them through
        ' ReloadData. Nothing happens when the control or its first chart is missing.
        If xc Is Nothing Then
            Exit Sub
        End If
        If xc.Charts.Count = 0 Then
            Exit Sub
        End If

        chart = xc.Charts(0)
        colno = 0
        seriescopy = Nothing

        ' Each existing Xceed series first saves its current look back into its AQTChartSeries
        ' with SaveSeriesInfo. A series with no Xceed series that is not yet Init copies the first
        ' saved series met so far, then is marked Init so this happens once. Every link is cleared
        ' because chart.Series is emptied below.
        For Each ser In chart_series
            If Not ser.Series Is Nothing Then
                ser.SaveSeriesInfo(xc)
                If seriescopy Is Nothing Then
                    seriescopy = ser
                End If
            Else
                If Not ser.Init Then
                    ser.CopyFrom(seriescopy)
                    ser.Init = True
                End If
            End If
            ser.Series = Nothing
        Next

        ' Axes(2) carries the category labels, which load_series rebuilds one per charted row, so
        ' automatic labels are turned off. PreDefinedTextLayout is cast to the control's
        ' PredefinedTextLayout to place those texts.
        xcAxis = chart.Axes(2)
        chart.Series.Clear()
        xcAxis.Labels.Clear()
        xcAxis.DimensionScale.AutoLabels = False
        xcAxis.SetPredefinedTextLayout(CType(PreDefinedTextLayout, Xceed.Chart.Core.PredefinedTextLayout))

        ' The titles of Axes(0) and Axes(1) are moved 50 units left and right respectively, and
        ' keep their vertical offset.
        chart.Axes(0).TitleText.Offset = New Point(-50, chart.Axes(0).TitleText.Offset.Y)
        chart.Axes(1).TitleText.Offset = New Point(50, chart.Axes(1).TitleText.Offset.Y)

        ' Series are created in SeqNo order, the same order the grid path uses for datatab
        ' columns.
        For Each ser In chart_series_sorted()
            colno = colno + 1
            series = Nothing
            ' A series with no type takes the type of the chart's first series created in this
            ' pass, or "bar" when none exists yet. Example: types "line" and "" give two line
            ' series. A type not listed below leaves the series without an Xceed series, and its
            ' name and right-axis setting are then skipped.
            If ser.SeriesType = "" Then
                If chart.Series.Count > 0 Then
                    ser.SeriesType = GetSeriesType(chart.Series(0))
                Else
                    ser.SeriesType = "bar"
                End If
            End If
            Select Case ser.SeriesType
                Case "bar"
                    series = CreateSeriesBar(xc, chart, ser)
                Case "pie"
                    series = CreateSeriesPie(xc, chart, ser)
                Case "line"
                    series = CreateSeriesLine(xc, chart, ser)
                Case "area"
                    series = CreateSeriesArea(xc, chart, ser)
                Case "point"
                    series = CreateSeriesPoint(xc, chart, ser, ZAxisUsed)
            End Select
            ser.Series = series
            If Not series Is Nothing Then
                series.Name = ser.SeriesTitle
            End If
            SetLegend(xc.Legends(0), ser)
            ' A right-axis series is moved from the primary to the secondary Y axis.
            ' MinMaxAxisValue groups series by the same two axes.
            If ser.ShowOnRightAxis AndAlso Not series Is Nothing Then
                series.DisplayOnAxis(StandardAxis.PrimaryY, False)
                series.DisplayOnAxis(StandardAxis.SecondaryY, True)
            End If
            ser.set_shadow(ser.HasShadow)
        Next
        ' This must follow series creation, because CanUseScaling checks the new Xceed series
        ' types. It must also precede ReloadData, which reads the ScalingUsed value set here.
        SetScalingMode(xcAxis)

        ' With the z-axis in use, the depth axis is linear so that point ZValues place the points.
        ' Otherwise depth is by category.
        If ZAxisUsed Then
            xc.Charts(0).Axis(StandardAxis.Depth).ScaleMode = AxisScaleMode.Linear
        Else
            xc.Charts(0).Axis(StandardAxis.Depth).ScaleMode = AxisScaleMode.Category
        End If

        ReloadData(xc)
    End Sub

    ''' <summary>
    ''' adds a footer of number of values charted and when chart was generated
    ''' </summary>
    ''' <param name="xc"></param>
    Public Sub do_auto_label(ByVal xc As Xceed.Chart.ChartControl)
        Dim description As String
        Dim label As Xceed.Chart.Standard.ChartLabel
        Dim time As String

        ' Builds the footer text. With ChartAll False it starts "Top" (ChartHighest) or "First"
        ' plus the count, e.g. "Top 20 values charted. ". It then adds "Chart generated at " and
        ' DataTime, or the current time when DataTime is empty.
        If autolabel Then
            description = ""
            If Not ChartAll Then
                If ChartHighest Then
                    description = "Top"
                Else
                    description = "First"
                End If
                description = description & " " & ChartNumVals.ToString & " values charted. "
            End If
            time = DataTime
            If time = "" Then
                time = Now.ToString("yyyy-MM-dd HH:mm:ss")
            End If
            description = description & "Chart generated at " & time


            ' An existing automatic footer is reused, so repeated draws update one label instead
            ' of stacking new ones. A new footer gets no backplane and a 10-point regular font in
            ' its current family.
            label = GetFooterAuto(xc)
            If label Is Nothing Then
                label = xc.Labels.AddFooter(description)
                label.TextProps.Backplane.Visible = False
                label.TextProps.Font = New Font(label.TextProps.Font.FontFamily, 10, FontStyle.Regular)
            End If
            label.Text = description
            'the tabsizeinspaces = 1 so we can recognise as automatic footer
            label.TextProps.TabSizeInSpaces = 1

        Else
            'If a footer is displayed, remove it
            label = GetFooterAuto(xc)
            ' Only the label marked as the automatic footer is removed. User headers and footers
            ' stay.
            If Not label Is Nothing Then
                xc.Labels.RemoveAsReferense(label)
            End If
            xc.Tag = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Default indexed property. The chart counts as 3D exactly when the control renders through
    ''' OpenGL, and setting it False switches to GDI. CanUseZAxis requires it to be True.
    ''' </summary>
    Default Public Property ThreeD(ByVal xc As Xceed.Chart.ChartControl) As Boolean
        Get
            Return (xc.Settings.RenderDevice = RenderDevice.OpenGL)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                xc.Settings.RenderDevice = RenderDevice.OpenGL
            Else
                xc.Settings.RenderDevice = RenderDevice.GDI
            End If
        End Set
    End Property
    ''' <summary>
    ''' True when the chart holds more than one series.
    ''' </summary>
    Public Function IsMultiSeries(ByVal xc As Xceed.Chart.ChartControl) As Boolean
        Return xc.Charts(0).Series.Count > 1
    End Function

    Public Sub SetLegend(ByRef legend As Xceed.Chart.Core.Legend, ByVal cs As AQTChartSeries)

        Try

        Catch ex As Exception
            err_msg_simple("AQTChart > SetLegend: ", ex.Message, "")
            Exit Sub
        End Try

    End Sub
    Public Sub SaveLegend(ByRef legend As Xceed.Chart.Core.Legend)
    End Sub

    ''' <summary>
    ''' The new series gets SeqNo Count + 1, which puts it last in chart_series_sorted. It has no
    ''' Xceed series until DrawChart runs, and no datatab column until get_data runs.
    ''' </summary>
    Public Function AddSeries(ByVal ColumnName As String, ByVal SeriesType As String) As AQTChartSeries
        Dim series As New AQTChartSeries(ColumnName, SeriesType, CStr(chart_series.Count + 1))
        Me.chart_series.Add(series)
        Return series
    End Function

    ''' <summary>
    ''' Refills the existing Xceed series from datatab and refreshes the auto footer without
    ''' recreating any series. Returns the label count of the first series, including any Other
    ''' point, or 0 when the control has no chart.
    ''' </summary>
    Public Function ReloadData(ByVal xc As Xceed.Chart.ChartControl) As Integer
        Dim numvalues As Integer
        If xc.Charts.Count > 0 Then
            Dim chart As Xceed.Chart.Core.Chart = xc.Charts(0)
            load_series(chart, LabelColType, ScalingUsed)
            numvalues = GetNumValues(chart)
            do_auto_label(xc)
        End If
        Return numvalues
    End Function
    ''' <summary>
    ''' Counts the labels of chart 0's first series. The control must have at least one chart, since
    ''' Charts(0) is read without a check.
    ''' </summary>
    Public Function NumPoints(ByVal xc As Xceed.Chart.ChartControl) As Integer
        If xc.Charts(0).Series.Count > 0 Then
            NumPoints = xc.Charts(0).Series.Item(0).Labels.Count
        Else
            NumPoints = 0
        End If
    End Function
    Private Sub load_series_unused(ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal series As Xceed.Chart.Core.Series, ByVal seriesnumber As Short)
        Dim excluded As Boolean
        Dim labels As DataSeries
        Dim values As DataSeries
        labels = series.Labels
        values = series.Values
        Dim row As System.Data.DataRow
        Dim Label As String
        Dim value As Object
        Dim gtvalue As Double = 0

        labels.Clear()
        values.Clear()
        xc_chart.Axes(2).labels.clear()

        Dim AQTSeries As AQTChartSeries = GetSeriesWithSeqNo(seriesnumber)
        For Each row In datatab.Rows
            If row.IsNull(0) Then
                If inc_labelnull Then
                    Label = "NULL"
                Else
                    GoTo skiprow
                End If
            Else
                Label = row.Item(0).ToString
            End If
            If row.IsNull(seriesnumber) Then
                If AQTSeries.ShowNulls Then
                    value = 0
                Else
                    GoTo skiprow
                End If
            Else
                value = row.Item(seriesnumber)
                If excluded Then
                    GoTo skiprow
                End If
            End If
            values.Add(value)
            labels.Add(Label)
            xc_chart.Axes(2).Labels.add(Label)
skiprow:
        Next
        If gtvalue > 0 Then
            Label = "Other"
            labels.Add(Label)
            values.Add(gtvalue)
            xc_chart.Axes(2).Labels.add(Label)
        End If
    End Sub

    ''' <summary>
    ''' loads the data from a AQTChartSeries structure into the Xceed StandaardSeries series structure
    ''' </summary>
    ''' <param name="xc_chart"></param>
    ''' <param name="chartseries"></param>
    ''' <remarks></remarks>
    Private Sub load_series_old(ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal chartseries As AQTChartSeries)
        Dim labels As DataSeries
        Dim values As DataSeries
        Dim Label As String
        Dim value As Object = Nothing
        Dim gtvalue As Double
        Dim row As System.Data.DataRow
        Dim colnum As Short
        Dim xvalues As Xceed.Chart.Core.DataSeries = Nothing
        Dim lineseries As Xceed.Chart.Core.LineSeries
        Dim series As Xceed.Chart.Core.Series

        series = chartseries.Series
        If series Is Nothing Then
            Exit Sub
        End If
        labels = series.Labels
        values = series.Values

        lineseries = Nothing
        If TypeOf series Is Xceed.Chart.Core.LineSeries Then
            lineseries = CType(series, Xceed.Chart.Core.LineSeries)
            lineseries.UseXValues = True
            xvalues = lineseries.XValues
        End If

        labels.Clear()
        values.Clear()
        xc_chart.Axes(2).labels.clear()

        gtvalue = 0
        colnum = chartseries.DataTableIndex

        For Each row In datatab.Rows
            If row.IsNull(0) Then
                If inc_labelnull Then
                    Label = "NULL"
                Else
                    GoTo skiprow
                End If
            Else
                Label = row.Item(0).ToString
            End If
            labels.Add(Label)
            values.Add(value)
            If Not lineseries Is Nothing And ScalingSelected Then
                If IsDate(Label) Then
                    xvalues.Add(CDate(Label).ToOADate)
                End If
            End If
            xc_chart.Axes(2).Labels.add(Label)
skiprow:
        Next
        If gtvalue > 0 Then
            Label = "Other"
            labels.Add(Label)
            values.Add(gtvalue)
            xc_chart.Axes(2).Labels.add(Label)
        End If
    End Sub
    ''' <summary>
    ''' loads the series from a datatable created from a sql query 
    ''' into the Xceed axis and series
    ''' </summary>
    ''' <param name="xc_chart"></param>
    ''' <param name="labelcoltype"></param>
    ''' <remarks>
    ''' Ensure that the number and sequence of values is the same for each series.
    ''' If optionally ExcludeOtherString is charted, then aggregate some values into a value with the
    ''' title ExcludeOthersString and chart this
    ''' </remarks>
    ''' 
    Private Sub load_series(ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal labelcoltype As String, ByVal doingscale As Boolean)
        Dim series As Xceed.Chart.Core.Series
        Dim allseries As Microsoft.VisualBasic.Collection
        Dim value As Object
        Dim totalvalues As Object()
        Dim row As System.Data.DataRowView
        Dim maxseriesdatatable As System.Int16
        Dim valcol As Integer
        Dim lineseries As Xceed.Chart.Core.LineSeries
        Dim areaseries As Xceed.Chart.Core.AreaSeries
        Dim numvalues As Integer = 0
        Dim chartseries As AQTChartSeries
        Dim excluded As Boolean = False
        Dim labeltext As String
        Dim seriesValue As Double
        Dim ZAxisValue As Double
        Dim dataview As System.Data.DataView

        Try


            ' Rows are read through a DataView so they can be sorted without reordering datatab.
            ' Every active series is cleared and then refilled row by row, so all series keep the
            ' same number and order of points.
            dataview = New System.Data.DataView(datatab)
            'values excluded from the chart are totalled per series into an 'other' category
            'which is displayed at the end

            Dim othervalues() As Double
            Dim series_to_chart As Short
            Dim Total_other As Boolean = False
            Dim seriescounter As Short

            ' Series are filled in collection order. othervalues and series_to_chart follow this
            ' order, while the value columns come from each series' DataTableIndex.
            allseries = chart_series_active()
            series = Nothing

            If allseries.Count = 0 Then
                Exit Sub
            End If

            ' totalvalues keeps the running sums for Cummulative, indexed by DataTableIndex, so it
            ' is sized one past the highest index in use.
            maxseriesdatatable = 0
            For Each chartseries In allseries
                If chartseries.DataTableIndex > maxseriesdatatable Then
                    maxseriesdatatable = chartseries.DataTableIndex
                End If
            Next
            ReDim totalvalues(maxseriesdatatable + 1)

            ' On a scaled axis, rows are ordered by label ascending so that X values increase. The
            ' check on the name "label" matches the column that get_data creates.
            If doingscale Then
                If dataview.Table.Columns(0).ColumnName.ToLower = "label" Then
                    dataview.Sort = String.Format("{0} {1}", dataview.Table.Columns(0).ColumnName, "ASC")
                End If
            End If

            ' One Other sum per series, indexed from 0 by the series' position in allseries.
            ReDim othervalues(allseries.Count)
            For seriescounter = 1 To allseries.Count
                othervalues(seriescounter) = 0
            Next

            For Each chartseries In allseries
                series = chartseries.Series
                If Not series Is Nothing Then
                    series.Labels.Clear()
                    series.Values.Clear()
                    ' On a scaled chart, line and area series switch to explicit X values, which
                    ' are cleared here along with labels and values. Point series get X values
                    ' below without being switched here.
                    If doingscale Then
                        If TypeOf series Is Xceed.Chart.Core.LineSeries Then
                            lineseries = CType(series, Xceed.Chart.Core.LineSeries)
                            lineseries.UseXValues = True
                            lineseries.XValues.Clear()
                        End If
                        If TypeOf series Is Xceed.Chart.Core.AreaSeries Then
                            areaseries = CType(series, Xceed.Chart.Core.AreaSeries)
                            areaseries.UseXValues = True
                            areaseries.XValues.Clear()
                        End If
                    End If
                End If
            Next
            xc_chart.Axes(2).labels.clear()

            ' Top-N charting sorts by the column of the last series in allseries, descending, and
            ' this Sort replaces the ascending label sort set for scaling. Example: series A then
            ' B with ChartHighest puts the rows with the largest B first.
            If ChartHighest Then
                chartseries = CType(allseries(allseries.Count), AQTChartSeries)
                If chartseries.DataTableIndex > 0 And chartseries.DataTableIndex < dataview.Table.Columns.Count Then
                    dataview.Sort = String.Format("{0} {1}", dataview.Table.Columns(chartseries.DataTableIndex).ColumnName, "DESC")
                End If
            End If


            For Each row In dataview
                series_to_chart = 0
                excluded = False
                'skip the row if any of the exclusions apply
                For Each exval As AQTChartEx In ExcludeVals
                    valcol = exval.ExcludeColno
                    value = row.Item(valcol)
                    If TypeOf value Is DBNull Then
                    Else
                        If ExcludeDataVal(value, exval) Then
                            GoTo skiprow
                        End If
                    End If
                Next

                ' A null label keeps the row only when inc_labelnull is set, and it is then
                ' charted under the text "NULL".
                If TypeOf row.Item(0) Is DBNull Then
                    If inc_labelnull Then
                        labeltext = "NULL"

                    Else
                        GoTo skiprow
                    End If
                Else
                    labeltext = row.Item(0).ToString
                End If

                ' The label is formatted by its type code before it is used as the axis text, the
                ' point label and, when scaling, the source of the X value.
                labeltext = format_value(labeltext, labelcoltype)

                'count the rows, as the number of rows can be
                'greater than number of values charted (Combine with the other value)
                numvalues = numvalues + 1
                ' Rows past ChartNumVals are folded into Other when ExcludeUseOther is set;
                ' otherwise reading stops. Example: ChartNumVals 3 with five rows gives three
                ' points plus Other holding rows 4 and 5 summed per series, or just three points
                ' without Other.
                If Not ChartAll Then
                    If numvalues > ChartNumVals Then
                        If ExcludeUseOther Then
                            excluded = True
                        Else
                            Exit For
                        End If
                    End If
                End If
                ' A row folded into Other adds no axis label, which keeps the axis labels in step
                ' with the series points.
                If Not excluded Then
                    xc_chart.Axes(2).Labels.add(labeltext)
                End If
                For Each chartseries In allseries
                    series = chartseries.Series
                    If series Is Nothing Then
                        Exit Sub
                    Else
                        'VB value column index is 0 based
                        valcol = chartseries.DataTableIndex
                        value = row.Item(valcol)
                        ' A null value is charted as 0. Val below reads the numeric start of the
                        ' value's text, so a value folded into Other adds only that number.
                        If TypeOf value Is DBNull Then
                            value = 0
                        End If
                        If excluded Then
                            othervalues(series_to_chart) = othervalues(series_to_chart) + Val(value)
                            Total_other = True
                        Else
                            ' With Cummulative, each point is the running total of its column over
                            ' the charted rows. Example: values 5, 3, 4 give points 5, 8, 12. Rows
                            ' folded into Other do not add to the running total.
                            If Cummulative Then
                                If Not totalvalues(valcol) Is Nothing Then
                                    value = value + totalvalues(valcol)
                                End If
                                totalvalues(valcol) = value
                            End If
                            series.Values.Add(value)
                            series.Labels.Add(labeltext)
                            ' With scaling, the formatted label text becomes the X value. Date and
                            ' timestamp types give an OLE date number, and "N" gives the number
                            ' itself.
                            If doingscale Then
                                seriesValue = get_series_value_as_double(labelcoltype, labeltext)
                                If TypeOf series Is Xceed.Chart.Core.LineSeries Then
                                    CType(series, Xceed.Chart.Core.LineSeries).XValues.Add(seriesValue)
                                End If
                                If TypeOf series Is Xceed.Chart.Core.AreaSeries Then
                                    CType(series, Xceed.Chart.Core.AreaSeries).XValues.Add(seriesValue)
                                End If
                                If TypeOf series Is Xceed.Chart.Core.PointSeries Then
                                    CType(series, Xceed.Chart.Core.PointSeries).XValues.Add(seriesValue)
                                End If
                            End If
                            ' Only point series get Z values, taken from the zaxis column. A null
                            ' cell becomes the text "NULL", which get_series_value_as_double turns
                            ' into 0.
                            If ZAxisUsed Then
                                If TypeOf series Is Xceed.Chart.Core.PointSeries Then
                                    value = row.Item(ZAxisDataColNum)
                                    If TypeOf value Is DBNull Then
                                        value = "NULL"
                                    End If
                                    ZAxisValue = get_series_value_as_double(ZAxisColType, CStr(value))
                                    CType(series, Xceed.Chart.Core.PointSeries).ZValues.Add(ZAxisValue)
                                End If
                            End If

                        End If
                        ' Counted for every series, so othervalues stays indexed by the series'
                        ' position in allseries.
                        series_to_chart = series_to_chart + 1
                    End If
                Next
skiprow:
            Next
            'add the other cols to the axis and the series
            If Total_other = True Then
                labeltext = ExcludeOtherString
                series_to_chart = 0
                For Each chartseries In allseries
                    series = chartseries.Series
                    If Not series Is Nothing Then
                        series.Labels.Add(labeltext)
                        series.Values.Add(othervalues(series_to_chart))
                    End If
                    series_to_chart = series_to_chart + 1
                Next
                xc_chart.Axes(2).Labels.add(labeltext)
            End If
        Catch ex As Exception
            ' Errors are reported here, not returned. Series keep the points added before the
            ' failure.
            err_msg_simple("load_series", Err, "")
        End Try

    End Sub

    Public Function get_series_value_as_double(ByVal coltype As String, ByVal dataval As String) As Double
        Dim aDate As System.DateTime

        ' Turns label or z-axis text into the double used for X and Z values. "NULL" and Nothing
        ' give 0. "D" or "T" text that IsDate accepts gives its OLE date number, and other text
        ' gives 0. "N" goes through CDbl, which throws on non-numeric text. "S" goes through
        ' TimeStampToDate. Any other type gives 0. Example: ("N", "12.5") returns 12.5.
        If dataval = "NULL" Or dataval Is Nothing Then
            Return 0
        End If

        Select Case coltype
            Case "D", "T"
                If IsDate(dataval) Then
                    aDate = CDate(dataval)
                    Return aDate.ToOADate
                End If
            Case "N"
                Return CDbl(dataval)
            Case "S"
                aDate = TimeStampToDate(dataval)
                Return aDate.ToOADate
        End Select
        Return 0

    End Function

    Public Function CanUseScaling() As Boolean
        Dim xseries As Xceed.Chart.Core.Series
        Dim series As AQTChartSeries

        ' Scaling needs a date, numeric, time or timestamp label. Every active series that has an
        ' Xceed series must also be a line, area or point series; series not yet created are not
        ' checked.
        CanUseScaling = True
        If Not (LabelColType = "D" Or LabelColType = "N" Or LabelColType = "T" Or LabelColType = "S") Then
            Return False
        End If
        For Each series In chart_series_active()
            xseries = series.Series
            If Not xseries Is Nothing Then
                If Not (TypeOf xseries Is Xceed.Chart.Core.LineSeries Or TypeOf xseries Is Xceed.Chart.Core.AreaSeries Or TypeOf xseries Is Xceed.Chart.Core.PointSeries) Then
                    Return False
                End If
            End If
        Next
        Return True

    End Function
    Public Function CanUseZAxis(ByVal xc As Xceed.Chart.ChartControl) As Boolean
        Dim xseries As Xceed.Chart.Core.Series
        Dim series As AQTChartSeries

        ' Z values need the OpenGL renderer, a z column name, and only point series among the
        ' active series that have been created.
        If Not ThreeD(xc) Then
            Return False
        End If
        If ZAxisColName = "" Then
            Return False
        End If


        For Each series In chart_series_active()
            xseries = series.Series
            If Not xseries Is Nothing Then
                If Not TypeOf xseries Is Xceed.Chart.Core.PointSeries Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' function returns true if exclude the dataval
    ''' ie excluded in the case expression is true
    ''' </summary>
    ''' <param name="dataval"></param>
    ''' <param name="xval"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExcludeDataVal(ByVal dataval As Object, ByVal xval As AQTChartEx) As Boolean
        Dim sval As String
        Dim nval As Double
        Dim include As Boolean = False


        Try
            ' An empty exclusion value excludes nothing. An operator not listed below also leaves
            ' the result False.
            If xval.ExcludeVal = "" Then
                Exit Function
            End If
            ' The comparison follows the cell's type. Text compares as strings, so "10" < "9"
            ' holds. Dates compare as dates, and any other value is converted with CDbl.
            If TypeOf dataval Is String Then
                sval = dataval.ToString
                Select Case xval.ExcludeOp
                    Case "<"
                        include = sval < xval.ExcludeVal
                    Case "<="
                        include = sval <= xval.ExcludeVal
                    Case ">"
                        include = sval > xval.ExcludeVal
                    Case ">="
                        include = sval >= xval.ExcludeVal
                    Case "="
                        include = sval = xval.ExcludeVal
                    Case "<>"
                        include = sval <> xval.ExcludeVal
                End Select

            ElseIf TypeOf dataval Is DateTime Then
                ' A non-date exclusion value never excludes a date cell.
                If Not IsDate(xval.ExcludeVal) Then
                    Exit Function
                End If
                Dim cdate_val As DateTime = CDate(dataval)
                Dim xdate_val As DateTime = CDate(xval.ExcludeVal)
                Select Case xval.ExcludeOp
                    Case "<"
                        include = (cdate_val < xdate_val)
                    Case "<="
                        include = (cdate_val <= xdate_val)
                    Case ">"
                        include = (cdate_val > xdate_val)
                    Case ">="
                        include = (cdate_val >= xdate_val)
                    Case "="
                        include = (cdate_val = xdate_val)
                    Case "<>"
                        include = (cdate_val <> xdate_val)
                End Select

            Else
                ' Other non-string data goes through CDbl. A value it cannot convert ends in the
                ' Catch, and the row is not excluded.
                nval = CDbl(dataval)
                ' Example: operator ">" with value "100" excludes a cell holding 150. A
                ' non-numeric exclusion value never excludes a numeric cell.
                If Not IsNumeric(xval.ExcludeVal) Then
                    include = False
                    Exit Function
                End If
                Dim dval As Double
                dval = CDbl(xval.ExcludeVal)
                Select Case xval.ExcludeOp
                    Case "<"
                        include = (nval < dval)
                    Case "<="
                        include = (nval <= dval)
                    Case ">"
                        include = (nval > dval)
                    Case ">="
                        include = (nval >= dval)
                    Case "="
                        include = (nval = dval)
                    Case "<>"
                        include = (nval <> dval)
                End Select
            End If


        Catch ex As Exception

        End Try
        Return include

    End Function
    Private Sub unused_CreateSeries(ByVal chartseries As AQTChartSeries)


    End Sub

    ''' <summary>
    ''' Maps an Xceed series to the type name DrawChart and GetNumSeriesOfType use, and returns
    ''' Nothing for any other kind of series.
    ''' </summary>
    Public Function GetSeriesType(ByVal s As Xceed.Chart.Core.Series) As String
        If TypeOf s Is Xceed.Chart.Core.BarSeries Then
            Return "bar"
        End If
        If TypeOf s Is Xceed.Chart.Core.PieSeries Then
            Return "pie"
        End If
        If TypeOf s Is Xceed.Chart.Core.LineSeries Then
            Return "line"
        End If
        If TypeOf s Is Xceed.Chart.Core.AreaSeries Then
            Return "area"
        End If
        If TypeOf s Is Xceed.Chart.Core.PointSeries Then
            Return "point"
        End If
        Return Nothing
    End Function

    Private Function CreateSeriesBar(ByVal xc As Xceed.Chart.ChartControl, ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal chartseries As AQTChartSeries) As Xceed.Chart.Core.BarSeries
        Try
            Dim series2 As Xceed.Chart.Core.BarSeries = CType(xc_chart.Series.Add(SeriesType.Bar), Xceed.Chart.Core.BarSeries)
            Dim BarSeries As Xceed.Chart.Core.BarSeries = series2


            series2.BarStyle = chartseries.bar_Style
            series2.WidthPercent = chartseries.bar_width
            series2.DepthPercent = chartseries.bar_depth
            series2.BarFillEffect = chartseries.FillEffect
            set_datalabels_options(series2, chartseries)

            series2.Legend.Format = chartseries.Legend_Format
            ' The count includes the series just added, so the first bar series always draws with
            ' MultiBarMode.None and keeps its data labels. Later bar series blank their labels and
            ' take their mode from stacked_type, while an unlisted stacked_type leaves the
            ' control's default. Example: a second bar series with "stackedperc" stacks to 100%.
            If GetNumSeriesOfType(xc_chart, "bar") = 1 Then
                series2.MultiBarMode = MultiBarMode.None
            Else
                series2.DataLabels.Format = "" 'to make the values not appear on a clustered stacked chart
                Select Case stacked_type
                    Case "none"
                        series2.MultiBarMode = MultiBarMode.None
                    Case "clustered"
                        series2.MultiBarMode = MultiBarMode.Clustered
                    Case "stacked"
                        series2.MultiBarMode = MultiBarMode.Stacked
                    Case "stackedperc"
                        series2.MultiBarMode = MultiBarMode.Stacked100
                End Select
            End If

            Return BarSeries
        Catch ex As Exception
            err_msg_simple("AQTChart > CreateSeriesBar: ", ex.Message, "")
            Return Nothing
        End Try


    End Function

    Private Function CreateSeriesArea(ByVal xc As Xceed.Chart.ChartControl, ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal chartseries As AQTChartSeries) As Xceed.Chart.Core.AreaSeries
        Dim AreaSeries As Xceed.Chart.Core.AreaSeries
        Try
            Dim series1 As Xceed.Chart.Core.AreaSeries = CType(xc_chart.Series.Add(SeriesType.Area), Xceed.Chart.Core.AreaSeries)
            Dim series_item_index As Short = xc_chart.Series.Count

            AreaSeries = series1
            series1.DepthPercent = chartseries.bar_depth
            series1.AreaFillEffect = chartseries.FillEffect
            set_datalabels_options(series1, chartseries)

            series1.Legend.Format = chartseries.Legend_Format
            ' Works like the bar case, with the first area series drawn alone. Areas have no
            ' clustered mode, so "clustered" and any other unlisted value fall to None.
            If GetNumSeriesOfType(xc_chart, "area") = 1 Then
                series1.MultiAreaMode = MultiAreaMode.None
            Else
                series1.DataLabels.Format = "" 'to make the values not appear on a clustered stacked chart
                Select Case stacked_type
                    Case "none"
                        series1.MultiAreaMode = MultiAreaMode.None
                    Case "stacked"
                        series1.MultiAreaMode = MultiAreaMode.Stacked
                    Case "stackedperc"
                        series1.MultiAreaMode = MultiAreaMode.Stacked100
                    Case Else
                        series1.MultiAreaMode = MultiAreaMode.None
                End Select
            End If

            Return AreaSeries
        Catch ex As Exception
            err_msg_simple("AQTChart > CreateSeriesArea: ", ex.Message, "")
            Return Nothing
        End Try

    End Function
    Private Function CreateSeriesPie(ByVal xc As Xceed.Chart.ChartControl, ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal chartseries As AQTChartSeries) As Xceed.Chart.Core.PieSeries
        Try
            Dim series1 As Xceed.Chart.Core.PieSeries = CType(xc_chart.Series.Add(SeriesType.Pie), Xceed.Chart.Core.PieSeries)
            Dim PieSeries As Xceed.Chart.Core.PieSeries = series1

            ' Thirteen fill colours, each with a matching border of width 1, are cycled slice by
            ' slice. A pie with more slices repeats them from the first colour.
            Dim colorArray() As Drawing.Color = {Color.MediumPurple, Color.Gold, Color.Red, Color.Green, _
                                                 Color.MediumBlue, Color.DarkKhaki, Color.OliveDrab, Color.DarkSeaGreen, _
                                                 Color.MediumSeaGreen, Color.SteelBlue, Color.SlateBlue, Color.MediumOrchid, _
                                                 Color.HotPink}
            Dim piecolor As Drawing.Color
            For Each piecolor In colorArray
                series1.Appearance.FillEffects.Add(New FillEffect(piecolor))
                series1.Appearance.LineProperties.Add(New LineProperties(1, piecolor))
            Next
            series1.Appearance.FillMode = AppearanceFillMode.Cycle

            ' Pie series use their own pie_ label and legend settings instead of
            ' set_datalabels_options. The legend lists data points, so each slice gets its own
            ' entry.
            series1.LabelMode = chartseries.pie_DataLabelsAlignment
            series1.DataLabels.Format = chartseries.pie_DatalabelsFormat
            series1.DataLabels.Mode = chartseries.pie_DataLabelsMode
            series1.DataLabels.DrawEvery = chartseries.pie_DataLabelsDrawEvery
            series1.Legend.Format = chartseries.pie_LegendFormat
            series1.Legend.Mode = SeriesLegendMode.DataPoints

            Return PieSeries
        Catch ex As Exception
            err_msg_simple("AQTChart > CreateSeriesPie: ", ex.Message, "")
            Return Nothing
        End Try


    End Function

    Private Function CreateSeriesLine(ByVal xc As Xceed.Chart.ChartControl, ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal chartseries As AQTChartSeries) As Xceed.Chart.Core.LineSeries
        Try
            Dim series As Xceed.Chart.Core.LineSeries = CType(xc_chart.Series.Add(SeriesType.Line), Xceed.Chart.Core.LineSeries)
            Dim lineseries As Xceed.Chart.Core.LineSeries = series

            ' Marker, line style, depth and border settings all come from the AQTChartSeries, so
            ' the values restored by SaveSeriesInfo or CopyFrom reappear on the new series.
            series.Markers.Visible = chartseries.line_markers_visible
            series.Markers.Height = chartseries.line_markers_height
            series.Markers.Width = chartseries.line_markers_width
            series.Markers.Style = chartseries.line_markers_style
            series.Markers.FillEffect = chartseries.line_markers_FillEffect
            series.Markers.Border.Color = chartseries.line_markers_borderColor

            series.LineStyle = chartseries.line_style
            series.DepthPercent = chartseries.line_depth
            series.LineFillEffect = chartseries.FillEffect
            series.LineBorder.Color = chartseries.line_bordercolor
            series.LineBorder.Width = chartseries.line_width

            set_datalabels_options(series, chartseries)
            series.Legend.Format = chartseries.Legend_Format

            CreateSeriesLine = lineseries
        Catch ex As Exception
            err_msg_simple("AQTChart > CreateSeriesLine: ", ex.Message, "")
            Return Nothing
        End Try
    End Function

    Private Function CreateSeriesPoint(ByVal xc As Xceed.Chart.ChartControl, ByVal xc_chart As Xceed.Chart.Core.Chart, ByVal chartseries As AQTChartSeries, ByVal usezvalues As Boolean) As Xceed.Chart.Core.PointSeries
        Try
            Dim series As Xceed.Chart.Core.PointSeries = CType(xc_chart.Series.Add(SeriesType.Point), Xceed.Chart.Core.PointSeries)

            series.PointStyle = chartseries.point_style
            series.Size = CSng(chartseries.point_size)
            series.PointFillEffect = chartseries.FillEffect
            set_datalabels_options(series, chartseries)
            series.Legend.Format = chartseries.Legend_Format
            ' DrawChart passes ZAxisUsed, so points are placed in depth only when get_data found
            ' the z column.
            series.UseZValues = usezvalues

            Return series
        Catch ex As Exception
            err_msg_simple("AQTChart > CreateSeriesPoint: ", ex.Message, "")
            Return Nothing
        End Try
    End Function
    Public Function NumRowsInDataTab() As Integer
        Try
            ' Returns 0 before the first get_data has built a table.
            If datatab Is Nothing Then
                Return 0
            End If
            Return datatab.Rows.Count
        Catch ex As Exception

        End Try
        Return 0
    End Function
    Public Function ToScript(ByVal xc As Xceed.Chart.ChartControl, ByVal ChartInfo As Boolean) As String
        Dim scr As String
        Dim ser As AQTChartSeries
        Dim value As String
        Dim SortedSeries As Microsoft.VisualBasic.Collection

        Try
            ' Series settings are saved from the control first, so the series=(...) entries match
            ' the screen. The result is one line: "--aqt chart" followed by comma-separated
            ' key=value entries, e.g. --aqt chart,series=(...),labelcol=...,sql="...",caption="".
            SortedSeries = chart_series_sorted()
            For Each ser In SortedSeries
                ser.SaveSeriesInfo(xc)
            Next

            scr = "--aqt chart"

            For Each ser In SortedSeries
                scr = scr & ",series=(" & ser.ToScriptStatement & ")"
            Next

            ' The label column name is passed through enquote with a comma and a double quote, so
            ' a name holding a comma can be written.
            If Not LabelColumnName = "" Then
                scr = scr & ",labelcol=" & enquote(LabelColumnName, ",", """", """")
            End If

            ' The stacking mode is written only when more than one sorted series exists.
            ' FromScript otherwise keeps the current stacked_type.
            If SortedSeries.Count > 1 Then
                scr = scr & ",multseries=" & stacked_type
            End If

            value = GetHeaderFooterText(xc, True)
            If Not value = "" Then
                scr = scr & ",header=""" & value & """"
            End If
            value = GetHeaderFooterText(xc, False)
            If Not value = "" Then
                scr = scr & ",footer=""" & value & """"
            End If

            ' The copy SaveChart stores in the file (ChartInfo True) records the data time.
            ' Otherwise the layout file name is written, reduced to the bare name when the file
            ' sits directly in the query directory. LoadLayoutFile and SaveChart prefix a bare
            ' name with that directory again.
            If ChartInfo Then
                scr = scr & ",time=" & DataTime
            Else
                value = saveFileName
                If StrComp(remove_last_char(file_dir(value), "\"), opt.querydir.value, CompareMethod.Text) = 0 Then
                    value = file_fname(value)
                End If
                scr = scr & ",layout=" & value
            End If


            ' The SQL text is always written, wrapped in double quotes, even when it is empty.
            scr = scr & ",sql=""" & sql & """"

            If Not db Is Nothing Then
                value = db.basename
            Else
                value = dbname
            End If
            If Not value = "" Then
                scr = scr & ",dbs=" & value
            End If
            If Not ZAxisColName = "" Then
                scr = scr & ",zaxiscol=" & ZAxisColName
            End If
            For Each exval As AQTChartEx In ExcludeVals
                scr = scr & ",exclude=(" & exval.ToScript & ")"
            Next
            ' The top-N settings are written only when not all values are charted. FromScript
            ' treats a numvals entry alone as turning ChartAll off.
            If Not ChartAll Then
                If ChartHighest Then
                    scr = scr & ",charthighest=y"
                End If
                scr = scr & ",numvals=" & ChartNumVals
                If ExcludeUseOther Then
                    scr = scr & ",other=""" & ExcludeOtherString & """"
                End If
            End If
            scr = scr & ",caption=""" & ChartCaption & """"
            If Cummulative Then
                scr = scr & ",cumm=y"
            End If

            ToScript = scr

        Catch ex As Exception
            ' Any error is reported and gives an empty script.
            err_msg_simple("AQTChart > ToString: ", ex.Message, "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' loads the AQTChart from a string created by ToString
    ''' </summary>
    ''' <param name="inline">the string read in from the scr file</param>
    ''' <returns>layout file as created by ToString</returns>
    ''' <remarks></remarks>
    Public Function FromScript(ByVal inline As String, ByVal load_sql_info As Boolean) As String
        Dim argument As String
        Dim layout As String
        Dim ln As String
        Dim ln_r As String
        Dim ser As AQTChartSeries
        Dim svalues As String
        Dim exclude_str As String
        Dim exclude_this As AQTChartEx

        Try
            ' Every setting the script can carry is reset first, so an entry missing from the
            ' script falls back to these values; autolabel and ExcludeUseOther start False here.
            ' sql, dbname, DataTime and querycols are reset and read only when load_sql_info is
            ' True, so a layout can be loaded without replacing the current query.
            ln_r = ""
            ln = ""
            svalues = ""
            layout = ""
            header = ""
            footer = ""
            LabelColumnName = ""
            ChartAll = True
            ChartHighest = False
            Cummulative = False
            ZAxisColName = ""
            autolabel = False
            ExcludeUseOther = False

            chart_series.Clear()
            ExcludeVals.Clear()

            If load_sql_info Then
                sql = ""
                dbname = ""
                DataTime = ""
                querycols = Nothing
            End If


            ' Empty input still resets the settings above before it returns "".
            If inline = "" Then
                FromScript = ""
                Exit Function
            End If

            ' Text that is not a script shows a message and returns "" with the settings already
            ' reset.
            If Not inline.Trim.StartsWith("--aqt chart") Then
                MessageBox.Show("File is not a AQT Chart file")
                FromScript = ""
                Exit Function
            End If

            'split up the line first
            For Each argument In splitup_line_coll(inline, ",", True, True, True, "", False, False, False, False)
                ' Each entry is split at "=" into key and value. Keys are compared in lower case,
                ' and any key not listed below is ignored.
                split_two(argument, "=", ln, svalues, True)
                ' The double quotes that ToScript wrapped around header, footer, sql, other and
                ' caption are removed; quotes inside the value stay.
                svalues = removechar(svalues, """", False)

                Select Case ln.ToLower
                    Case "series"
                        ln_r = removebrak(svalues)
                        ' Each series entry becomes a new AQTChartSeries whose SeqNo is its
                        ' position among the series entries. The order in the script therefore
                        ' sets the drawing order.
                        ser = New AQTChartSeries("", "", CStr(chart_series.Count + 1))
                        ser.FromScriptStatement(ln_r)
                        chart_series.Add(ser, Nothing, Nothing, Nothing)
                    Case "labelcol"
                        LabelColumnName = svalues
                    Case "layout"
                        layout = svalues
                    Case "sql"
                        If load_sql_info Then
                            sql = svalues
                        End If
                    Case "dbs"
                        If load_sql_info Then
                            dbname = svalues
                        End If
                    Case "time"
                        If load_sql_info Then
                            DataTime = svalues
                        End If
                    Case "saveas"
                        saveFileName = svalues
                    Case "multseries"
                        stacked_type = svalues
                    Case "header"
                        header = svalues
                    Case "footer"
                        footer = svalues
                    Case "zaxiscol"
                        ZAxisColName = svalues
                    Case "exclude"
                        exclude_str = removebrak(svalues)
                        exclude_this = New AQTChartEx
                        exclude_this.FromScript(exclude_str)
                        ExcludeVals.Add(exclude_this, Nothing, Nothing, Nothing)
                    Case "charthighest"
                        ' Either charthighest=y or a numvals entry turns ChartAll off. A numvals
                        ' value that is not a number gives 0 through Val.
                        ChartHighest = is_yes(svalues)
                        If ChartHighest Then
                            ChartAll = False
                        End If
                    Case "numvals"
                        ChartAll = False
                        ChartNumVals = CInt(Val(svalues))
                    Case "caption"
                        ChartCaption = svalues
                    ' An other entry turns on the Other bucket and sets its label.
                    Case "other"
                        ExcludeOtherString = removebrak(svalues)
                        ExcludeUseOther = True
                    Case "cumm"
                        Cummulative = is_yes(svalues)
                    Case "exportfile"
                        ExportFile = removebrak(svalues)
                    Case "exportimagesize"
                        ExportImageSize = removebrak(svalues)
                End Select
            Next


            ' The layout entry is returned so the caller can decide which layout file to open.
            FromScript = layout

        Catch ex As Exception
            err_msg_simple("AQTChart > FromString: ", ex.Message, "")

            Return ""

        End Try
    End Function

    Public Sub SaveChart(ByVal xc As Xceed.Chart.ChartControl)
        Dim chartfile As String
        Dim footeradded As Boolean = False

        chartfile = Me.saveFileName
        Try
            ' Without a file name nothing is saved and no footer is added.
            If chartfile = "" Then
                Exit Sub
            End If

            Dim localname As String
            localname = ""
            'save the file - if a local name store it locally
            If IsDLFile(chartfile) Then
                localname = chartfile
                chartfile = DLGetLocalFile(chartfile)

            End If


            ' A name with no directory is saved in the query directory.
            If file_dir(chartfile) = "" Then
                chartfile = opt.querydir.value & "\" & chartfile
            End If
            'save this information in the chart by adding it to the footer
            'retrieve it by parsing the footer in the read layout routines
            xc.Labels.AddFooter(ToScript(xc, True))
            footeradded = True

            ' The script footer is added just before the save, so the layout file carries the
            ' chart's settings, SQL and data time. LoadLayoutFile finds the label that starts with
            ' "--aqt chart".
            xc.State.SaveToFile(chartfile)

            If localname <> "" Then
                Dim err_msg2 As String
                err_msg2 = ""

                DLSaveFileToRepository(chartfile, "default", opt.DLProfileName.value, localname, "", "", "", err_msg2, Nothing, Nothing)
                If Not err_msg2 = "" Then
                    MsgBox(err_msg2)
                End If
            End If

        Catch ex As Exception
            err_msg_simple("AQTChart > SaveChart: ", ex.Message, chartfile)
        End Try

        'remove the footer
        'the xceed control can throw a nullreference exception
        'when the focus moves to another chart control.
        Try
            ' The added footer is the last label, so removing the last label restores the control.
            ' footeradded makes sure a label is removed only when this call added one, including
            ' after a failed save.
            If footeradded And xc.Labels.Count > 0 Then
                xc.Labels.RemoveAt(xc.Labels.Count - 1)
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens a chart file written by SaveChart: the layout goes to the control, the script footer
    ''' SaveChart added is read back when LoadChartInfo and then removed, and each series in the file
    ''' is handed to its AQTChartSeries so DrawChart keeps its settings. SetScriptAttributes puts the
    ''' script's header and footer on the loaded layout.
    ''' </summary>
    Public Sub LoadLayoutFile(ByVal xc As Xceed.Chart.ChartControl, ByVal chartfile As String, Optional ByVal LoadChartInfo As Boolean = True, Optional ByVal LoadSQLInfo As Boolean = True, Optional ByVal SetScriptAttributes As Boolean = False)
        Dim label As Xceed.Chart.Standard.ChartLabel
        Dim scriptlabel As Xceed.Chart.Standard.ChartLabel = Nothing
        Dim ser As AQTChartSeries
        Dim i As Integer = 0

        Try
            If chartfile = "" Then
                Exit Sub
            End If
            ' DLGetFile resolves repository names to a local file. A name with no directory is
            ' then looked up in the query directory.
            chartfile = DLGetFile(chartfile)
            If file_dir(chartfile) = "" Then
                chartfile = opt.querydir.value & "\" & chartfile
            End If
            xc.State.LoadFromFile(chartfile)

            ' When several labels start with the script text, the last one is used, and only that
            ' label is removed.
            For Each label In xc.Labels
                If label.Text.Trim.StartsWith("--aqt chart") Then
                    scriptlabel = label
                End If
            Next
            If Not scriptlabel Is Nothing Then
                If LoadChartInfo Then
                    FromScript(scriptlabel.Text, LoadSQLInfo)
                End If
                xc.Labels.RemoveAsReferense(scriptlabel)
            End If

            ' DrawChart made the file's series in chart_series_sorted order.
            For Each ser In chart_series_sorted()
                ' Series are linked to the loaded Xceed series by position. An AQTChartSeries
                ' beyond the file's series count keeps the link it had.
                If i < xc.Charts(0).Series.Count Then
                    ser.Series = xc.Charts(0).Series(i)
                End If
                i = i + 1
            Next

            ' Blank header or footer text leaves the loaded label unchanged, because
            ' SetHeaderFooterText ignores it.
            If SetScriptAttributes Then
                SetHeaderFooterText(xc, True, header)
                SetHeaderFooterText(xc, False, footer)
            End If
        Catch ex As Exception
            err_msg_simple("AQTChart > LoadLayoutFile: ", ex.Message, chartfile)
        End Try
    End Sub

    Public Function ExportChart(ByVal xc As Xceed.Chart.ChartControl, ByVal filename As String, ByVal imagesize As Size) As String
        Dim exp As Xceed.Chart.Core.ImageExport
        Dim ext As String
        Dim imageformat As System.Drawing.Imaging.ImageFormat
        Dim chartsize As Size

        Try
            If filename = "" Then
                Return "No file name specified"
            End If
            ' A name with no directory is written to the query directory.
            If file_dir(filename) = "" Then
                filename = opt.querydir.value & "\" & filename
            End If
            exp = xc.ImageExport
            ext = file_ext(filename)
            ' The image format follows the file extension, compared in lower case. Example:
            ' "chart.png" is written as PNG, while an extension not listed returns an error
            ' message.
            Select Case ext.ToLower
                Case "jpg"
                    imageformat = System.Drawing.Imaging.ImageFormat.Jpeg
                Case "bmp"
                    imageformat = System.Drawing.Imaging.ImageFormat.Bmp
                Case "png"
                    imageformat = System.Drawing.Imaging.ImageFormat.Png
                Case "gif"
                    imageformat = System.Drawing.Imaging.ImageFormat.Gif
                Case "tif"
                    imageformat = System.Drawing.Imaging.ImageFormat.Tiff
                Case "wmf"
                    imageformat = System.Drawing.Imaging.ImageFormat.Wmf
                Case Else
                    Return "Unknown file type " & ext
            End Select
            ' The image is written at the requested size, or at the control's current width and
            ' height when no size is given.
            If imagesize.IsEmpty Then
                chartsize = New Size(xc.Width, xc.Height)
            Else
                chartsize = imagesize
            End If
            exp.SaveToImageFile(filename, chartsize, System.Drawing.Imaging.PixelFormat.Format32bppArgb, imageformat, 100, False)

            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' gets the ChartSeries object which uses the column from the datasource, given the column name
    ''' </summary>
    ''' <param name="colname"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSeriesWithColName(ByVal colname As String) As AQTChartSeries
        Dim ser As AQTChartSeries

        ' Returns the first series in collection order whose ColName equals colname, or Nothing.
        For Each ser In chart_series
            If ser.ColName = colname Then
                Return ser
            End If
        Next
        Return Nothing
    End Function
    Private Function GetSeriesWithSeqNo(ByVal seqno As Short) As AQTChartSeries
        Dim ser As AQTChartSeries

        ' With duplicate SeqNo values, the first series in collection order wins.
        For Each ser In chart_series
            If ser.SeqNo = seqno Then
                Return ser
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' gets the number of active series
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNumSeries() As Short
        Return chart_series_active.Count
    End Function
    Public Function GetNumSeriesOfType(ByVal ch As Xceed.Chart.Core.Chart, ByVal seriestype As String) As Short
        Dim series As Xceed.Chart.Core.Series
        Dim numseries As Short = 0

        ' Counts chart series by their GetSeriesType name. CreateSeriesBar and CreateSeriesArea
        ' call it after adding a series, so the count includes the new one.
        For Each series In ch.Series
            If GetSeriesType(series) = seriestype Then
                numseries = numseries + 1
            End If

        Next
        Return numseries
    End Function
    Public Function GetNumValues(ByVal xc As Xceed.Chart.ChartControl) As Integer
        Return GetNumValues(xc.Charts(0))

    End Function
    Public Function GetNumValues(ByVal ch As Xceed.Chart.Core.Chart) As Integer
        If ch Is Nothing Then
            Return 0
        End If
        If ch.Series.Count = 0 Then
            Return 0
        End If

        ' The label count of the first series equals the number of charted points, including any
        ' Other point.
        Return ch.Series.Item(0).Labels.Count

    End Function

    Public Function chart_series_sorted() As Microsoft.VisualBasic.Collection
        Dim sorted As New Microsoft.VisualBasic.Collection
        Dim ser As AQTChartSeries
        Dim i As Short

        ' Tries each SeqNo from 1 to Count and keeps the first active series holding it. A series
        ' whose SeqNo falls outside that range is left out, and so is a second series sharing a
        ' SeqNo.
        For i = 1 To chart_series.Count
            ser = GetSeriesWithSeqNo(i)
            If Not ser Is Nothing Then
                If ser.Active Then
                    sorted.Add(ser)
                End If
            End If
        Next

        Return sorted

    End Function
    Public Function chart_series_active() As Microsoft.VisualBasic.Collection
        Dim active As New Microsoft.VisualBasic.Collection
        Dim ser As AQTChartSeries


        For Each ser In chart_series
            If ser.Active Then
                active.Add(ser)
            End If
        Next

        Return active

    End Function
    Private Sub set_datalabels_options(ByVal series As Xceed.Chart.Core.Series, ByVal chartseries As AQTChartSeries)
        ' Shared by the bar, area, line and point builders. Pie series set their labels from their
        ' own pie_ settings instead.
        series.DataLabels.Mode = chartseries.DataLabelsMode
        series.DataLabels.Format = chartseries.DatalabelsFormat
        series.DataLabels.DrawEvery = chartseries.DataLabelsDrawEvery
        series.DataLabels.VertAlign = chartseries.DataLabelsAlignment
    End Sub
    Public Function MinMaxLabelValue(ByVal xc As Xceed.Chart.Core.Chart, ByVal ReturnMinValue As Boolean) As String
        Dim minvalue As Object
        Dim maxvalue As Object
        Dim Odate As Object
        Dim s As Xceed.Chart.Core.Series
        Dim result As Object
        Dim seriesvalue As String
        Dim econum As Double
        Dim aDate As DateTime
        Dim tempvalue As Double

        Try
            ' An empty chart leaves the Try early, and the function then returns Nothing. It also
            ' returns Nothing after an error.
            If xc.Series.Count = 0 Then
                Exit Try
            End If

            minvalue = Nothing
            maxvalue = Nothing
            s = xc.Series.Item(0)
            For Each Odate In s.Labels
                ' "NULL" labels are skipped. Each branch compares by the label type, and the Is
                ' Nothing test seeds the first value found.
                If Not Odate Is Nothing And Odate <> "NULL" Then
                    Select Case LabelColType
                        Case "D", "T"
                            If IsDate(Odate) Then
                                aDate = CDate(Odate)
                                If aDate < minvalue Or minvalue Is Nothing Then
                                    minvalue = aDate
                                End If
                                If aDate > maxvalue Or maxvalue Is Nothing Then
                                    maxvalue = aDate
                                End If
                            End If
                        Case "N"
                            econum = CDbl(Odate)
                            If econum < minvalue Or minvalue Is Nothing Then
                                minvalue = econum
                            End If
                            If econum > maxvalue Or maxvalue Is Nothing Then
                                maxvalue = econum
                            End If
                        Case "S"
                            ' Timestamp labels are compared as OLE date numbers. The minimum or
                            ' maximum is then formatted back with format_value.
                            aDate = TimeStampToDate(CStr(Odate))
                            tempvalue = aDate.ToOADate
                            If tempvalue < minvalue Or minvalue Is Nothing Then
                                minvalue = tempvalue
                            End If
                            If tempvalue > maxvalue Or maxvalue Is Nothing Then
                                maxvalue = tempvalue
                            End If
                        Case Else
                            seriesvalue = CStr(Odate)
                            If seriesvalue < minvalue Or minvalue Is Nothing Then
                                minvalue = seriesvalue
                            End If
                            If seriesvalue > maxvalue Or maxvalue Is Nothing Then
                                maxvalue = seriesvalue
                            End If

                    End Select

                End If
            Next
            seriesvalue = Nothing
            If ReturnMinValue Then
                result = minvalue
            Else
                result = maxvalue
            End If
            ' The result is formatted with the label type code. Nothing is returned when no usable
            ' label was found.
            If Not result Is Nothing Then
                seriesvalue = format_value(result, LabelColType)
            End If
            Return seriesvalue
        Catch ex As Exception
            Exit Try
        End Try
    End Function
    Public Function MinMaxAxisValue(ByVal xc As Xceed.Chart.Core.Chart, ByVal axis As Xceed.Chart.Core.Axis, ByVal ReturnMinValue As Boolean) As String
        Dim value1 As Object
        Dim value2 As Object
        Dim s As Xceed.Chart.Core.StandardAxis
        Dim series As Xceed.Chart.Core.Series
        Dim seriesminmaxvalue As Object
        Dim result As String = ""

        ' Axes(0) stands for the primary Y axis and any other axis for the secondary one.
        If Object.Equals(axis, xc.Axes(0)) Then
            s = Xceed.Chart.Core.StandardAxis.PrimaryY
        Else
            s = Xceed.Chart.Core.StandardAxis.SecondaryY
        End If
        Try

            value1 = Nothing
            value2 = Nothing

            ' Takes each series' own minimum or maximum and then the extreme of those. Example:
            ' minima 2 and 5 on the same axis give "2". The result is "" when no series on the
            ' axis has values.
            For Each series In xc.Series
                If series.IsDisplayedOnAxis(s) Then
                    seriesminmaxvalue = MinMaxSeriesValue(series, ReturnMinValue)
                    If Not seriesminmaxvalue Is Nothing Then
                        If seriesminmaxvalue < value1 Or value1 Is Nothing Then
                            value1 = seriesminmaxvalue
                        End If
                        If seriesminmaxvalue > value2 Or value2 Is Nothing Then
                            value2 = seriesminmaxvalue
                        End If
                    End If
                End If
            Next
            If ReturnMinValue Then
                If Not value1 Is Nothing Then
                    result = value1.ToString
                End If
            Else
                If Not value2 Is Nothing Then
                    result = value2.ToString
                End If
            End If
        Catch ex As Exception

        End Try
        Return result
    End Function

    ''' <summary>
    ''' finds the minimum or maximum value of a series
    ''' </summary>
    ''' <param name="series"></param>
    ''' <param name="ReturnMinValue"></param>
    ''' <returns>object containing minimum or maximum value</returns>
    ''' <remarks></remarks>
    Public Function MinMaxSeriesValue(ByVal series As Xceed.Chart.Core.Series, ByVal ReturnMinValue As Boolean) As Object
        Dim value1 As Object
        Dim value2 As Object
        Dim value As Double

        Try
            value1 = Nothing
            value2 = Nothing

            ' Values are read as Double. An empty series returns Nothing, and so does an error.
            For Each value In series.Values
                If value < value1 Or value1 Is Nothing Then
                    value1 = value
                End If
                If value > value2 Or value2 Is Nothing Then
                    value2 = value
                End If
            Next
            If ReturnMinValue Then
                Return value1
            Else
                Return value2
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' sets scaling using the dates in the lable column and the axis scales both date and numeric
    ''' </summary>
    ''' <param name="axis"></param>
    ''' <remarks></remarks>
    Private Sub SetScalingMode(ByVal axis As Xceed.Chart.Core.Axis)
        Try
            ' ScalingUsed is set here and read later by ReloadData. "D" and "S" use a time scale
            ' with the configured date format, plus the time format for "S". "T" shows times, and
            ' "N" gives a linear scale. Without scaling, the axis is by category.
            ScalingUsed = ScalingSelected And CanUseScaling()
            If ScalingUsed Then
                Select Case LabelColType
                    Case "D"
                        axis.ScaleMode = AxisScaleMode.Time
                        axis.ValueFormatting.Format = ValueFormat.Date
                        axis.ValueFormatting.CustomFormat = opt.date_format.value
                    Case "S"
                        axis.ScaleMode = AxisScaleMode.Time
                        axis.ValueFormatting.Format = ValueFormat.Date
                        axis.ValueFormatting.CustomFormat = opt.date_format.value & " " & opt.time_format.value
                    Case "T"
                        axis.ScaleMode = AxisScaleMode.Time
                        axis.ValueFormatting.Format = ValueFormat.Time
                    Case "C", "N"
                        axis.ScaleMode = AxisScaleMode.Linear
                        axis.ValueFormatting.Format = ValueFormat.Normal
                End Select
            Else
                axis.ScaleMode = AxisScaleMode.Category
                axis.ValueFormatting.Format = ValueFormat.Normal
            End If
        Catch ex As Exception
            err_msg_simple("dbachart > chkScaling: ", ex.Message, "")
        End Try

    End Sub
    Private Sub Unused_SetUseZAxis(ByVal UseZAxis As Boolean)
        Dim serie As Xceed.Chart.Core.Series
        Dim chartseries As AQTChartSeries
        For Each chartseries In chart_series_active()
            serie = chartseries.Series
            If Not serie Is Nothing Then
                If TypeOf serie Is Xceed.Chart.Core.PointSeries Then
                    CType(serie, Xceed.Chart.Core.PointSeries).UseZValues = UseZAxis
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' gets the Header or the Footer from a Chart.
    ''' Makes the assumption that the Header and Footer are different in that the footer is lower down.
    ''' </summary>
    ''' <param name="xc"></param>
    ''' <param name="getheader"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHeaderFooter(ByVal xc As Xceed.Chart.ChartControl, ByVal getheader As Boolean) As Xceed.Chart.Standard.ChartLabel
        Dim label As Xceed.Chart.Standard.ChartLabel

        Try
            ' Returns the first label in order whose VerticalMargin is below 50 for a header, or
            ' above 50 for a footer. A label at exactly 50 is neither. The automatic footer is a
            ' label too and can be returned here.
            For Each label In xc.Labels
                If label.VerticalMargin < 50 And getheader Then
                    Return label
                End If
                If label.VerticalMargin > 50 And Not getheader Then
                    Return label
                End If
            Next
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    Public Function GetFooterAuto(ByVal xc As Xceed.Chart.ChartControl) As Xceed.Chart.Standard.ChartLabel
        Dim label As Xceed.Chart.Standard.ChartLabel

        Try
            For Each label In xc.Labels
                ' The automatic footer is the label whose TabSizeInSpaces is 1, the mark
                ' do_auto_label sets.
                If label.TextProps.TabSizeInSpaces = 1 Then
                    Return label
                End If
            Next
        Catch ex As Exception

        End Try
        Return Nothing
    End Function


    Public Function GetHeaderFooterText(ByVal xc As Xceed.Chart.ChartControl, ByVal getheader As Boolean) As String
        Dim label As Xceed.Chart.Standard.ChartLabel

        Try
            ' Returns Nothing when no matching label exists. ToScript then writes no header or
            ' footer entry.
            label = GetHeaderFooter(xc, getheader)
            If Not label Is Nothing Then
                Return label.Text
            End If

        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    Public Sub SetHeaderFooterText(ByVal xc As Xceed.Chart.ChartControl, ByVal setheader As Boolean, ByVal text As String)
        Dim label As Xceed.Chart.Standard.ChartLabel

        Try
            ' Blank text changes nothing, so an existing label keeps its text.
            If text.Trim = "" Then
                Exit Try
            End If

            label = GetHeaderFooter(xc, setheader)
            If label Is Nothing Then
                AddHeaderFooter(xc, setheader, text)
            Else
                label.Text = text
            End If

        Catch ex As Exception

        End Try
    End Sub
    Public Sub AddHeaderFooter(ByVal xc As Xceed.Chart.ChartControl, ByVal setheader As Boolean, ByVal text As String)
        Dim label As Xceed.Chart.Standard.ChartLabel

        Try
            If text.Trim = "" Then
                Exit Try
            End If


            If setheader Then
                ' The new label is created as a header or footer, the margins GetHeaderFooter uses
                ' to tell them apart.
                label = xc.Labels.AddHeader(text)
            Else
                label = xc.Labels.AddFooter(text)
            End If
            'so this isn't confused with the other labels
            label.TextProps.Backplane.Visible = False
            label.Text = text
        Catch ex As Exception
        End Try

    End Sub
    Public Sub CopyProperties(ByVal fromSeries As Xceed.Chart.Core.Series, ByVal toSeries As Xceed.Chart.Core.Series)

        Try
            'Copies basic properties from one series to another

            If fromSeries Is Nothing Or toSeries Is Nothing Then Exit Try

            ' Properties are copied only between series of the same kind. For any other pair,
            ' toSeries is left unchanged.
            If TypeOf (fromSeries) Is Xceed.Chart.Core.LineSeries Then

                If Not TypeOf (toSeries) Is Xceed.Chart.Core.LineSeries Then Exit Try

                Dim xcFromLine As Xceed.Chart.Core.LineSeries = CType(fromSeries, Xceed.Chart.Core.LineSeries)
                Dim xcToLine As Xceed.Chart.Core.LineSeries = CType(toSeries, Xceed.Chart.Core.LineSeries)
                xcToLine.LineWidth = xcFromLine.LineWidth
                xcToLine.LineBorder.Width = xcFromLine.LineBorder.Width
                xcToLine.LineStyle = xcFromLine.LineStyle
                xcToLine.Markers.Visible = xcFromLine.Markers.Visible
                xcToLine.Markers.Style = xcFromLine.Markers.Style
                xcToLine.Markers.Width = xcFromLine.Markers.Width
                xcToLine.Markers.Depth = xcFromLine.Markers.Depth

            ElseIf TypeOf (fromSeries) Is Xceed.Chart.Core.AreaSeries Then

                If Not TypeOf (toSeries) Is Xceed.Chart.Core.AreaSeries Then Exit Try

                Dim xcFromArea As Xceed.Chart.Core.AreaSeries = CType(fromSeries, Xceed.Chart.Core.AreaSeries)
                Dim xcToArea As Xceed.Chart.Core.AreaSeries = CType(toSeries, Xceed.Chart.Core.AreaSeries)
                xcToArea.DepthPercent = xcFromArea.DepthPercent
                xcToArea.DropLines = xcFromArea.DropLines

            ElseIf TypeOf (fromSeries) Is Xceed.Chart.Core.BarSeries Then

                If Not TypeOf (toSeries) Is Xceed.Chart.Core.BarSeries Then Exit Try

                Dim xcFromBar As Xceed.Chart.Core.BarSeries = CType(fromSeries, Xceed.Chart.Core.BarSeries)
                Dim xcToBar As Xceed.Chart.Core.BarSeries = CType(toSeries, Xceed.Chart.Core.BarSeries)
                xcToBar.WidthPercent = xcFromBar.WidthPercent
                xcToBar.DepthPercent = xcFromBar.DepthPercent

            ElseIf TypeOf (fromSeries) Is Xceed.Chart.Core.PointSeries Then

                If Not TypeOf (toSeries) Is Xceed.Chart.Core.PointSeries Then Exit Try

                Dim xcFromPoint As Xceed.Chart.Core.PointSeries = CType(fromSeries, Xceed.Chart.Core.PointSeries)
                Dim xcToPoint As Xceed.Chart.Core.PointSeries = CType(toSeries, Xceed.Chart.Core.PointSeries)
                xcToPoint.PointStyle = xcFromPoint.PointStyle
                xcToPoint.Size = xcFromPoint.Size

            End If

        Catch ex As Exception

        End Try

    End Sub
    Public Function Get_PreDefined_TextLayout(ByVal axis As Xceed.Chart.Core.Axis) As Xceed.Chart.Core.PredefinedTextLayout
        'gets the predefined axis text layout from the axis angle

        Try
            ' Maps the axis text angle back to a layout. Angle 0 gives Normal, or a staggered
            ' layout with 1 or 2 levels. 45, 90 and 315 have their own layouts, and any other
            ' angle gives Normal.
            Select Case axis.Text.Orientation
                Case 0 'Most Common
                    If axis.StaggerTexts Then
                        If axis.StaggerLevels = 2 Then
                            Return Xceed.Chart.Core.PredefinedTextLayout.LetterStaggered2
                        End If
                        Return Xceed.Chart.Core.PredefinedTextLayout.LetterStaggered1
                    Else
                        Return Xceed.Chart.Core.PredefinedTextLayout.Normal
                    End If
                Case 45
                    Return Xceed.Chart.Core.PredefinedTextLayout.Angled45
                Case 90
                    Return Xceed.Chart.Core.PredefinedTextLayout.Rotate90
                Case 315
                    Return Xceed.Chart.Core.PredefinedTextLayout.Angled315
            End Select
        Catch ex As Exception
        End Try
        Return Xceed.Chart.Core.PredefinedTextLayout.Normal
    End Function
    Public Sub SetExcludeCols()
        Dim colno As Short
        Dim exval As AQTChartEx
        Dim col As System.Data.DataColumn
        'Set column numbers for exclude cols
        For Each exval In ExcludeVals
            ' Each rule's column name is looked up with an exact match among datatab's columns,
            ' and its 0-based position is stored. ExcludeColno is reset to 0 before each search
            ' and keeps that value when no name matches.
            colno = 0
            exval.ExcludeColno = 0
            For Each col In datatab.Columns
                If col.ColumnName = exval.ExcludeCol Then
                    exval.ExcludeColno = colno
                    Exit For
                End If
                colno = colno + 1
            Next
        Next
    End Sub

    Public Function GetPredefinedLegendStyle(ByVal leg As Xceed.Chart.Core.Legend) As Short
        'gets the predefined legend style from the legend alignment

        Select Case leg.HorzAlign
            ' Maps legend alignment to a style number: Left/Center 0, Left/Bottom 1, Center/Top 2,
            ' Right/Top 3, Right/Center 4, Center/Center 5. Any other combination gives 0.
            Case Xceed.Chart.GraphicsCore.HorzAlign.Left
                Select Case leg.VertAlign
                    Case Xceed.Chart.GraphicsCore.VertAlign.Center
                        Return 0
                    Case Xceed.Chart.GraphicsCore.VertAlign.Bottom
                        Return 1
                End Select
            Case Xceed.Chart.GraphicsCore.HorzAlign.Center
                Select Case leg.VertAlign
                    Case Xceed.Chart.GraphicsCore.VertAlign.Top
                        Return 2
                    Case Xceed.Chart.GraphicsCore.VertAlign.Center
                        Return 5
                End Select
            Case Xceed.Chart.GraphicsCore.HorzAlign.Right
                Select Case leg.VertAlign
                    Case Xceed.Chart.GraphicsCore.VertAlign.Top
                        Return 3
                    Case Xceed.Chart.GraphicsCore.VertAlign.Center
                        Return 4
                End Select
        End Select
        Return 0

    End Function

    ''' <summary>
    ''' displays the values in the chart in a grid
    ''' </summary>
    ''' <param name="xc">The chart control</param>
    ''' <param name="xg">the grid</param>
    ''' <remarks></remarks>
    Public Sub DisplayValues(ByVal xc As Xceed.Chart.ChartControl, ByVal xg As GridControl)
        Dim chart As Xceed.Chart.Core.Chart
        Dim series As Xceed.Chart.Core.Series
        Dim gcol As Column
        Dim seriesnum As Integer
        Dim valnum As Integer
        Dim axisval As String
        Dim seriesval As Object
        Dim seriesname As String
        Dim row As Xceed.Grid.DataRow

        Try
            ' Fills the grid from what is charted, not from datatab, so excluded rows are absent
            ' and any Other point appears as a row.
            chart = xc.Charts(0)

            'first col is labels, rest are series values, col headers are the series names

            'set up the grid
            grid_setup_xg(xg, True, True, "simple")

            'set labelcol
            seriesname = LabelColumnName
            If seriesname = "" Then
                seriesname = "Label"
            End If
            ' The first grid column holds the labels and is named after the label column, or
            ' "Label" when there is none. All grid columns are string columns.
            gcol = New Column(seriesname, grid_set_coltype("s"))
            xg.Columns.Add(gcol)

            seriesnum = 1
            For Each series In chart.Series
                seriesname = series.Name
                If seriesname = "" Then
                    seriesname = "Value"
                End If
                ' A duplicate series name gets the series' position appended. Example: two series
                ' named "Value" become "Value" and "Value2".
                If Not xg.Columns.Item(seriesname) Is Nothing Then
                    seriesname = seriesname & seriesnum.ToString
                End If
                gcol = New Column(seriesname, grid_set_coltype("s"))
                xg.Columns.Add(gcol)
                seriesnum = seriesnum + 1
            Next

            seriesnum = 0
            For Each series In chart.Series
                seriesnum = seriesnum + 1
                'the first series includes the axis values

                If seriesnum = 1 Then
                    'add in the x-axis values
                    For Each axisval In series.Labels
                        ' The first series' labels create the rows, one per charted point. Later
                        ' series only fill cells in those rows.
                        row = xg.DataRows.AddNew()
                        row.Cells(0).Value = axisval
                        row.EndEdit()
                        row = Nothing
                    Next
                End If

                'add the series values
                If seriesnum <= xg.Columns.Count Then
                    valnum = 0
                    For Each seriesval In series.Values
                        If valnum <= xg.DataRows.Count Then
                            ' Series values are written as text into the column at the series'
                            ' position; column 0 holds the labels.
                            xg.DataRows.Item(valnum).Cells(seriesnum).Value = seriesval.ToString
                        End If
                        valnum = valnum + 1

                    Next
                End If

                GridSetColWidth(xg, 1000, False, -1)

            Next

        Catch ex As Exception
            err_msg_simple("AQTChart > DisplayValues", ex.Message, "")

        End Try
    End Sub
End Class
