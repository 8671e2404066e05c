' Grid event handling for the admin form's All Tables tab, plus small helper classes. When the
' current column moves to an insertion-row cell whose editor is a combo box, a one-shot handler is
' attached so the dropdown opens as the editor activates; the handler then detaches itself. Values
' committed in insertion cells are copied both to the row and to the form's values lookup.
' AQTAuditInfo builds an audit file path from configured templates and appends one width-limited
' line per call. aqtcellhigh holds one highlight rule that round-trips through a
' semicolon-delimited key=value string and colours grid cells whose display text satisfies its
' comparison.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft
Imports System.Data
Imports System.Data.OleDb

Imports Xceed.Grid
Imports Xceed.Utils
Imports Xceed.Grid.Collections

Imports Xceed
Imports System.Windows.Forms


Partial Friend Class admtab
    Inherits System.Windows.Forms.Form
#Region "All Tables Tab"
    ''' <summary>
    ''' Copies the committed edit value into the insertion row's cell and into Me.values under the
    ''' same field name, keeping the two in step; senders that are not an InsertionCell are ignored.
    ''' </summary>
    Private Sub insertionCell_LeavingEdit(ByVal sender As Object, ByVal e As LeavingEditEventArgs)
		Try
            Dim inscell As Xceed.Grid.InsertionCell
            inscell = TryCast(sender, Xceed.Grid.InsertionCell)
            If Not inscell Is Nothing Then
                InsertionRow1.Cells(inscell.FieldName).Value = e.NewValue
                Me.values(inscell.FieldName) = e.NewValue
            End If
		Catch ex As Exception
			err_msg_simple("admtab > insertionCell_LeavingEdit: ", ex.Message, "")
		End Try
    End Sub
    ''' <summary>
    ''' Opens the dropdown as soon as a combo editor activates. The handler removes itself after the
    ''' first activation, combo or not, so each AddHandler from xgcol_0_CurrentColumnChanged fires
    ''' at most once and handlers do not pile up on the cell.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Try
            Dim wcombo As Xceed.Editors.WinComboBox = TryCast(e.Control, Xceed.Editors.WinComboBox)
            If Not wcombo Is Nothing Then
                wcombo.OpenDropDown()
            End If
            RemoveHandler e.Cell.CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        Catch ex As Exception
            err_msg_simple("admtab > CellEditorManager_ActivatingControl: ", ex.Message, "")
        End Try
    End Sub

    Private Sub xgcol_0_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcol_0.CurrentColumnChanged
        Try
            ' Ignored while the grid is loading or an insertion edit is active, so programmatic
            ' column changes do not attach handlers.
            If gridLoading Then Exit Sub
            If insertionEdit Then
                Exit Sub
            End If
            Dim icr As Xceed.Grid.InsertionRow
            icr = TryCast(xgcol_0.CurrentCell.ParentRow, Xceed.Grid.InsertionRow)
            If Not icr Is Nothing Then
                Dim cb1 As Xceed.Editors.WinComboBox
                cb1 = TryCast(xgcol_0.CurrentCell.CellEditorManager.TemplateControl, Xceed.Editors.WinComboBox)
                If Not cb1 Is Nothing Then
                    ' Attached per cell and paired with the RemoveHandler in
                    ' CellEditorManager_ActivatingControl.
                    AddHandler xgcol_0.CurrentCell.CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
                End If
            End If
        Catch ex As Exception
            err_msg_simple("admtab > xgcol_0_CurrentColumnChanged: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Writes each data row's position (0 to Count-1) into its "index" cell so the current row
    ''' order is recorded in the data. A grid without an "index" column raises an exception, which
    ''' is reported rather than thrown.
    ''' </summary>
    Private Sub SetSortingIndex(ByRef xg As Xceed.Grid.GridControl)
        Try
            Dim dr1 As Xceed.Grid.DataRow
            Dim ndx As Integer
            For ndx = 0 To xg.DataRows.Count - 1
                dr1 = xg.DataRows(ndx)
                dr1.Cells("index").Value = ndx
            Next ndx
        Catch ex As Exception
            err_msg_simple("admtab > SetSortingIndex: ", ex.Message, "")
        End Try
    End Sub
#End Region
End Class

Class aqt_batch_parms
    Public Name As String
    Public Desc As String
    Public Value As String
    Public pwd As Boolean
    Public dropdown As String
    Public filedir As String
    Public filetype As String
    Sub New()
        Name = ""
        Desc = ""
        Value = ""
        pwd = False
        dropdown = ""
        filedir = ""
        filetype = ""
    End Sub
End Class

Class aqt_objtree
    Public objkey As Short
    Public is_parentitem As Boolean
    Public creator As String
    Public creatorid As String
    Public nodefilter As String
    Public imagekey As String
    Public tag As Object
    Sub New()
        objkey = 0
        is_parentitem = False
        creator = ""
        creatorid = ""
        nodefilter = ""
        imagekey = ""
    End Sub
End Class

Class AQTAuditInfo
    Sub New()
    End Sub
    Public Function SetFileName(ByVal db As AQTDatabase) As String
        Dim auditdir As String
        Dim dt As Date
        ' The template may contain <osuser>, which is replaced first; date tokens are replaced
        ' only when audit_date is enabled for this database.
        Dim fname As String = opt.audit_file(db)
        dt = Now
        fname = Replace(fname, "<osuser>", realuser)
        Dim wk As Short
        If opt.audit_date(db) Then
            fname = Replace(fname, "yyyy", dt.Year.ToString())
            fname = Replace(fname, "mm", dt.Month.ToString("00"))
            fname = Replace(fname, "MM", dt.Month.ToString("00"))
            fname = Replace(fname, "dd", dt.Day.ToString("00"))
            If InStr(fname, "ww") > 0 Then
                ' The week number uses floating-point division and CShort rounds rather than
                ' truncates: DayOfYear 10 with DayOfWeek 3 gives (10-3+6)/7+1 = 2.857, which
                ' becomes week 03.
                wk = CShort((dt.DayOfYear - CInt(dt.DayOfWeek) + 6) / 7 + 1)
                fname = Replace(fname, "ww", wk.ToString("00"))
            End If
        End If
        auditdir = opt.audit_dir(db)
        ' A trailing backslash is added so plain concatenation forms a path, and the directory is
        ' created if missing before the path is returned.
        If Right(auditdir, 1) <> "\" Then auditdir &= "\"
        ModFile.Create_Dir_If_Doesnt_Exist(auditdir)
        Return auditdir & fname
    End Function
    ''' <summary>
    ''' Reopens the file in append mode on every call, so each line is flushed and closed
    ''' immediately. Returns "" on success and also when db is Nothing, and returns the exception
    ''' message on failure after showing an error and closing the writer.
    ''' </summary>
    Public Function WriteLine(ByRef db As AQTDatabase, ByRef s As String, Optional ByRef write_header As Boolean = False) As String
        Dim fname As String
        Dim outline As String
        Dim sw As System.IO.StreamWriter
        Dim wid As Short
        Dim maxwidth As Integer
        If db Is Nothing Then Return ""
        sw = Nothing
        fname = ""
        Try
            fname = SetFileName(db)
            sw = New System.IO.StreamWriter(fname, True)
            If write_header Then
                ' The optional header line records the timestamp, database name, OS user and DBMS
                ' user, separated by commas.
                outline = CStr(Now) & "," & db.Name & ",OSUser=" & realuser & ",DBUser=" & db.dbms_user & vbCrLf
                sw.Write(outline)
            End If
            maxwidth = opt.audit_Width(db)
            ' Capped because wid is a Short; a configured width above 32767 would overflow CShort.
            If maxwidth > 32000 Then
                wid = 32000
            Else
                wid = CShort(maxwidth)
            End If
            outline = ModString.clean_text3(s, wid, False)
            sw.Write(outline & vbCrLf)
            sw.Close()
            Return ""
        Catch ex As Exception
            err_msg("Error writing to audit file " & fname & vbCrLf & ex.Message)
            If Not sw Is Nothing Then sw.Close()
            Return ex.Message
        End Try
    End Function
End Class

Class aqtcellhigh
    Public colname As String
    Public colindex As Short
    Public colvalue As String
    Public colop As String
    Public isnumeric As Boolean
    Public highlight_color_back As System.Drawing.Color
    Public highlight_color_fore As System.Drawing.Color
    Sub New()
        colname = ""
        colvalue = ""
        colop = ""
        ' -1 means no column is bound, and both highlight methods do nothing until a non-negative
        ' index is set; FromString never sets colindex or isnumeric.
        colindex = -1
        isnumeric = False
        highlight_color_back = System.Drawing.Color.Yellow
        highlight_color_fore = System.Drawing.Color.Black
    End Sub
    ''' <summary>
    ''' In numeric mode both sides go through Val, so "12abc" compares as 12 and non-numeric text as
    ''' 0. In text mode only "=" uses case-insensitive StrComp, while the ordering operators use
    ''' plain string comparison. StartsWith and Contains ignore case in both modes, and an
    ''' unrecognised op yields False.
    ''' </summary>
    Private Function MatchesVal(ByVal inval As String) As Boolean
        Dim result As Boolean = False
        Dim v1 As Double
        Dim v2 As Double
        If isnumeric Then
            v1 = Val(inval)
            v2 = Val(colvalue)
            Select Case colop
                Case "="
                    result = (v1 = v2)
                Case "<>"
                    result = (v1 <> v2)
                Case ">"
                    result = (v1 > v2)
                Case "<"
                    result = (v1 < v2)
                Case ">="
                    result = (v1 >= v2)
                Case "<="
                    result = (v1 <= v2)
                Case "StartsWith"
                    result = inval.ToLower().StartsWith(colvalue.ToLower())
                Case "Contains"
                    result = InStr(inval, colvalue, CompareMethod.Text) > 0
            End Select
        Else
            Select Case colop
                Case "="
                    result = StrComp(inval, colvalue, CompareMethod.Text) = 0
                Case "<>"
                    result = (inval <> colvalue)
                Case ">"
                    result = (inval > colvalue)
                Case "<"
                    result = (inval < colvalue)
                Case ">="
                    result = (inval >= colvalue)
                Case "<="
                    result = (inval <= colvalue)
                Case "StartsWith"
                    result = inval.ToLower().StartsWith(colvalue.ToLower())
                Case "Contains"
                    result = InStr(inval, colvalue, CompareMethod.Text) > 0
            End Select
        End If
        Return result
    End Function
    ''' <summary>
    ''' Each non-empty entry is split on "=" into a key and a value; unknown keys are ignored. The
    ''' colour values go through CInt, so non-numeric colour text throws to the caller.
    ''' </summary>
    Public Sub FromString(ByVal vals() As String)
        Dim keyname As String = ""
        Dim keyval As String = ""
        Dim entry As String
        For Each entry In vals
            If entry <> "" Then
                ModString.split_two(entry, "=", keyname, keyval, True)
                Select Case keyname
                    Case "colname"
                        colname = keyval
                    Case "colval"
                        colvalue = repldelim2(keyval)
                    Case "op"
                        colop = keyval
                    Case "colorb"
                        highlight_color_back = System.Drawing.Color.FromArgb(CInt(keyval))
                    Case "colorf"
                        highlight_color_fore = System.Drawing.Color.FromArgb(CInt(keyval))
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Produces the form FromString reads, e.g. a colvalue of ";" is written as colval=&lt;s&gt; so
    ''' it cannot break the entry separators.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim cval As String = repldelim(colvalue)
        Return "colname=" & colname & ";colval=" & cval & ";op=" & colop & ";colorb=" & CStr(highlight_color_back.ToArgb()) & ";colorf=" & CStr(highlight_color_fore.ToArgb()) & ";"
    End Function
    ''' <summary>
    ''' Only values that consist entirely of "", ";" or "=" are encoded; a value that merely
    ''' contains ";" passes through unchanged.
    ''' </summary>
    Public Function repldelim(ByVal inval As String) As String
        Select Case inval
            Case ""
                Return "<b>"
            Case ";"
                Return "<s>"
            Case "="
                Return "<eq>"
            Case Else
                Return inval
        End Select
    End Function
    ''' <summary>
    ''' Inverse of repldelim, so ToString followed by FromString restores those three special
    ''' values.
    ''' </summary>
    Public Function repldelim2(ByVal inval As String) As String
        Select Case inval
            Case "<b>"
                Return ""
            Case "<s>"
                Return ";"
            Case "<eq>"
                Return "="
            Case Else
                Return inval
        End Select
    End Function
    ''' <summary>
    ''' Tests the cell at colindex in the given row and colours it on a match; a non-matching cell
    ''' keeps its current colours. The return value reports whether the cell was highlighted.
    ''' </summary>
    Public Function HighlightCell(ByVal dr As Xceed.Grid.DataRow) As Boolean
        Dim result As Boolean = False
        Dim celltext As String
        If colindex >= 0 Then
            celltext = dr.Cells(colindex).GetDisplayText()
            If MatchesVal(celltext) Then
                dr.Cells(colindex).BackColor = highlight_color_back
                dr.Cells(colindex).ForeColor = highlight_color_fore
                result = True
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Same test applied to a cell supplied by the caller; colindex serves only as the enabled
    ''' check here and is not used to locate the cell.
    ''' </summary>
    Public Function HighlightOneCell(ByVal c As Xceed.Grid.Cell) As Boolean
        Dim result As Boolean = False
        Dim celltext As String
        If colindex >= 0 Then
            celltext = c.GetDisplayText()
            If MatchesVal(celltext) Then
                c.BackColor = highlight_color_back
                c.ForeColor = highlight_color_fore
                result = True
            End If
        End If
        Return result
    End Function
End Class
