' Compares one database object between two databases and presents the result. adm_compare_xg loads
' the properties of both sides, compares the object's own parms, then compares each subobject and
' related object against the partner chosen by index. It writes one row of status images to a grid
' and can append a text report and offer the resync file. The status bitmaps are module-level and
' shared across calls, and the global abort flags can cut a compare short. The report title must
' be written before the per-object report lines, and every compare_obj list is read from index 1
' up to the first Nothing, at most 20.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Runtime.Remoting
Imports System.Management
Imports aqtdbinterface.aqtdbinterface
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Xceed.Grid
Imports System.Data.Common
Imports System.Data
Imports System.Math

Partial Module sysadmin
    ''' <summary>
    ''' Status images for grid cells. They are built once from the main form's image list on the
    ''' first call of adm_compare_set_result_xg and then reused, and each Tag holds the label for
    ''' that status.
    ''' </summary>
    Public BMnotok As System.Drawing.Bitmap
    Public BMzero As System.Drawing.Bitmap
    Public BMnotcomp As System.Drawing.Bitmap
    Public BMnormal As System.Drawing.Bitmap

    ''' <summary>
    ''' Compares adm(0) with adm(1), the same object in db(0) and db(1), and fills one grid row.
    ''' Returns the value of adm_compare_set_result_xg, which is True unless some compared column
    ''' reported a difference. It stays False if an error is raised before the grid step.
    ''' </summary>
    Public Function adm_compare_xg(ByRef db() As AQTDatabase, _
                                    ByRef action_number() As Short, _
                                    ByRef adm() As admobj, _
                                    ByRef stat As System.Windows.Forms.ToolStripStatusLabel, _
                                      ByRef comabort As System.Windows.Forms.Button, _
                                    ByRef objname As String, _
                                    ByRef xg As GridControl, _
                                    ByRef compare_obj() As admobj, _
                                    ByRef use_fullname As Boolean, _
                                    ByRef do_report_title As Boolean, _
                                    ByVal objcomp As aqtobjcomp, _
                                    ByVal single_compare As Boolean, _
                                    ByVal report_file As String) As Boolean
        ' Set first so that an error raised before the grid step returns False.
        adm_compare_xg = False
        Dim errmsg As String
          Dim relobj, relobj2 As admrelobj
        Dim subobj As admsubobj
        Dim obj1, obj2 As admobj
        Dim ref As String
        Dim msg2, msg3 As String
        Dim compcols_by_name As Boolean
        Dim thisobj As Short
        Dim obj2no As Short
        Dim ignorecase As Boolean
        Dim subobj2no As Short
        Dim sname, rname As String
        Dim ok As String
        Dim result As String
        Dim common As String
        Dim timetaken As Double


        ' A run-time error skips every later step, including the grid row, the report and the
        ' resync display, and is shown through err_msg_simple.
        On Error GoTo err_handler ' *************

        ' With no explicit report file, one is derived from objcomp.report_filename with the first
        ' schema and object name substituted. report_file is ByVal, so the caller's value is
        ' unchanged.
        If report_file = "" Then
            report_file = export_replace_parms(objcomp.report_filename, _
            adm(0).Schema, objname)

        End If

        errmsg = "adm_compare"
        ' abort2 is cleared so that a stop left over from an earlier run does not end this one,
        ' while abort is not reset here.
        abort2 = False
        compcols_by_name = objcomp.compcols_by_name
        ignorecase = objcomp.ignorecase

        ' ** swap these over so that error messages are more meaningful
        For thisobj = 0 To 1 ' ** do both
            ' objcomp gets the current pair so that routines that read objcomp.adm or objcomp.db,
            ' such as the report title's resync description, see this compare.
            objcomp.adm(thisobj) = adm(thisobj)
            objcomp.db(thisobj) = db(thisobj)
        Next

        If dbug Then
            mod_trace(errmsg, "----------> Objname=" & adm(0).objname, "Parms1=" & adm(0)(1) & "," & _
            adm(0)(2), "Parms2=" & _
            adm(1)(1) & "," & _
            adm(1)(2), "", "", "", "", "")

        End If

        msg2 = "Comparing " & adm(0).fullname & ". "
        ' Timer gives seconds since midnight, so timetaken ends up as the seconds spent fetching
        ' both sides.
        timetaken = Timer()

        ' ** 1. Get the object values and stuff them in objects as properties
        For thisobj = 0 To 1

            If dbug Then mod_trace(errmsg, "----------> Get object values", "db=" & db(thisobj).Name, "", "", "", "", "", "")
            ' ********** This routine gets all the properties etc.
            adm_get_object_values_obj(db(thisobj), adm(thisobj), stat, _
                                      comabort, _
            True, False, True, msg2, True, False)

        Next
        timetaken = Timer() - timetaken

        ' ***********************************************************************************
        ' ******* Now do the compare *******
        ' The object (and its subobject) properties are held in objects, e.g:
        ' has obj(0).Column("col1").desc
        ' and obj(1).Column("col1").desc

        If objcomp.do_report And report_file <> "" And do_report_title Then
            ' ** this must be done as a procedure because of possible reentrancy
            ' ** caused by DoEvents.
            adm_compare_do_report_title_obj(report_file, compare_obj, "", objname, _
            adm(0).fullname, adm(1).fullname, _
            db(0).Name, db(1).Name, False, objcomp)

        End If

        ' ***** Compare all the object Parms first and save in objects as properties
        ' *******************************************************
        ' ** Default
        ' ***************************************************
        common = adm_compare_one_obj(adm, True, True, ignorecase, objcomp, db)

        ' ** HAS AND BELONGS AND USED BY
        ' ** THESE ARE RECURSIVE: EG alow tbl2.col1 is object (fks) of table tbl 1
        ' ************ subobject loop *******************8

        For Each subobj In adm(0).SubObjects
            ' Checked on each subobject. The jump goes to errhopp rather than out of the function,
            ' so the grid row and report are still produced from the partial results.
            If abort Or abort2 Then GoTo errhopp

            ' ** SUBOBJECTS
            obj1 = subobj.subobj
            ' ********** check in the compcols on which col* or key is being compared *********
            If obj1 Is Nothing Then GoTo nextsubobj
            ' Subobjects not flagged compare_this keep whatever Compare_OK and Compare_Result they
            ' already hold.
            If Not obj1.compare_this Then GoTo nextsubobj

            ' compare_to_subobjno is a 1-based index into adm(1).SubObjects. Any value outside
            ' 1..Count means there is no partner.
            obj2no = subobj.compare_to_subobjno

            ' A subobject with no partner, for example a column present only in the first object
            ' with compare_to_subobjno 0, gets Compare_OK 0 and shows as a difference.
            If obj2no < 1 Or obj2no > adm(1).SubObjects.Count Then
                obj1.Compare_OK = 0
                obj1.Compare_Result = ""
                GoTo nextsubobj
            End If
            ' The flattened names of both sides are passed along so that result text can name the
            ' subobjects.
            sname = subobj.flattened_object
            rname = adm(1).SubObjects(obj2no).flattened_object
            adm_compare_subobj_obj(db(0), db(1), _
            obj1, adm(1).SubObjects(obj2no).subobj, sname, rname, objname, _
            compcols_by_name, ignorecase, objcomp)

nextsubobj:    Next subobj

        ' Related objects follow the same pairing rules as subobjects. The whole adm and db arrays
        ' and the status controls are passed because each related object is compared in full.
        For Each relobj In adm(0).RelObjects
            If abort Or abort2 Then GoTo errhopp
            If relobj Is Nothing Then GoTo nextrelobj
            obj1 = relobj.relobj
            If obj1 Is Nothing Then GoTo nextrelobj
            If Not obj1.compare_this Then GoTo nextrelobj
            obj2no = relobj.compare_to_relno
            ' An index outside 1..adm(1).RelObjects.Count leaves the related object without a
            ' partner, so it is marked as a difference with empty result text.
            If obj2no < 1 Or obj2no > adm(1).RelObjects.Count Then
                obj1.Compare_OK = 0
                obj1.Compare_Result = ""
                GoTo nextrelobj
            End If
            relobj2 = adm(1).RelObjects(obj2no)
            adm_compare_relobj_obj(db, adm, objname, relobj, relobj2, stat, comabort, ignorecase, objcomp)

nextrelobj:    Next relobj


' Reached both after normal completion and after an abort, so results are always displayed.
errhopp:    '==============================================================
            ' ************* Now display results on screen if not show table *******

        ' ***** display the results in the grid, what isn't done here is logged to file
        If use_fullname Then
            ' use_fullname chooses between the full names and the Tname values for the two name
            ' cells of the grid row.
            adm_compare_xg = adm_compare_set_result_xg(adm(0).fullname, adm(1).fullname, xg, compare_obj)

        Else
            adm_compare_xg = adm_compare_set_result_xg(adm(0).Tname, adm(1).Tname, xg, compare_obj)

        End If

        ' ========================================================================== 
        ' ** DO THE REPORT to file
        ' *********************************************************************
        If objcomp.do_report And report_file <> "" Then adm_compare_do_report_obj(adm(0), adm(0).fullname, adm(1).fullname, compare_obj, report_file, objcomp)

        ' Only a single compare offers the resync file here, after the report has been written.
        If single_compare Then Call adm_show_resync_file(objcomp)

        Exit Function
err_handler:
        err_msg_simple("adm_compare", Err.Description, "")
        Exit Function
        Resume Next
    End Function

    ''' <summary>
    ''' Offers the generated resync file according to resync_show_file: 0 never, 1 ask, 2 always,
    ''' and any other value never. Nothing happens in batch mode, when resync generation is off, or
    ''' when the file size is not above zero.
    ''' </summary>
    Public Sub adm_show_resync_file(ByVal objcomp As aqtobjcomp)
        Dim ok As Boolean

        If batchmode Then Exit Sub

        If objcomp.gen_resync = False Then Exit Sub

        ok = FileSize(objcomp.resync_file) > 0
        If ok = False Then Exit Sub

        Dim show_file As Boolean
        Select Case objcomp.resync_show_file
            Case 0
                show_file = False
            Case 1
                show_file = (MsgBox("Do you wish to view the Resync File?", vbYesNo) = MsgBoxResult.Yes)

            Case 2 : show_file = True

        End Select

        If show_file Then Call edit_file(objcomp.resync_file)
    End Sub

    ''' <summary>
    ''' Adds one grid row: cells 0 and 1 hold the two names and cell colno+1 holds the status of
    ''' compare_obj(colno). For example, with compare_obj(1..3) set and compare_obj(4) Nothing,
    ''' cells 2 to 4 are filled. Returns False as soon as any column reports "0", and True
    ''' otherwise.
    ''' </summary>
    Public Function adm_compare_set_result_xg(ByRef name1 As String, ByRef name2 As String, _
    ByRef xgresults As GridControl, ByRef compare_obj() As admobj) As Boolean
        Dim colno As Short
        Dim ctcol As System.Drawing.Color
        Dim ok As String
        Dim parms As String
        Dim common As String = ""

        On Error GoTo err_handler
        adm_compare_set_result_xg = False
        Dim names_ok As Boolean
        Dim firstrow As Xceed.Grid.DataRow
        Dim result_detail As String = ""

        ' Each bitmap is created only when still Nothing, so the image list is read once per
        ' session.
        If bmok Is Nothing Then
            bmok = New Drawing.Bitmap(dbamdi.imglAQT.Images.Item("ok"))
            bmok.Tag = "OK"
        End If

        If BMnotok Is Nothing Then
            BMnotok = New Drawing.Bitmap(dbamdi.imglAQT.Images.Item("notok"))
            BMnotok.Tag = "Difference"
        End If

        If BMzero Is Nothing Then
            BMzero = New Drawing.Bitmap(dbamdi.imglAQT.Images.Item("zero"))
            BMzero.Tag = "No Objects"
        End If


        If BMnotcomp Is Nothing Then
            BMnotcomp = New Drawing.Bitmap(dbamdi.imglAQT.Images.Item("notcomp"))
            BMnotcomp.Tag = "Not Compared"
        End If
        If BMnormal Is Nothing Then
            BMnormal = New Drawing.Bitmap(dbamdi.imglAQT.Images.Item("Normal"))
            BMnormal.Tag = "-"

        End If

        ' Assumed true until a column reports a difference. An error after this line still returns
        ' True.
        adm_compare_set_result_xg = True
        names_ok = True
        firstrow = Nothing

        ' With no grid, no row is added, and only the return value and the per-column loop are
        ' computed.
        If Not (xgresults Is Nothing) Then
            firstrow = xgresults.DataRows.AddNew()
            firstrow.EndEdit()
            firstrow.Cells(0).Value = name1
            firstrow.Cells(1).Value = name2

        End If

        ' compare_obj must reach index 20 unless a Nothing entry ends the loop earlier, because
        ' the loop stops at the first Nothing.
        For colno = 1 To 20
            If compare_obj(colno) Is Nothing Then Exit For
            ' When either name is empty, the object is missing on one side. Every cell shows "Not
            ' Compared" and the name cell loses its "ok" tag, but the return value stays True.
            If name1 = "" Or name2 = "" Then
                If Not (firstrow Is Nothing) Then firstrow.Cells(colno + 1).Value = BMnotcomp
                names_ok = False
            Else
                ' "0" means difference, "1" means OK and "2" means no objects. Any other value
                ' leaves the cell empty but still stores its detail tag.
                ok = compare_obj(colno).Compare_OK()
                If ok = "0" Then
                    If Not (firstrow Is Nothing) Then firstrow.Cells(colno + 1).Value = BMnotok
                    adm_compare_set_result_xg = False
                    names_ok = False
                ElseIf ok = "1" Then
                    If Not (firstrow Is Nothing) Then firstrow.Cells(colno + 1).Value = bmok
                ElseIf ok = "2" Then
                    If Not (firstrow Is Nothing) Then firstrow.Cells(colno + 1).Value = BMzero
                End If


                parms = compare_obj(colno).Compare_Result()

                ' The text after the Chr(1) separator becomes the cell's Tag, so the detail can be
                ' shown later for that cell.
                split_two(parms, Chr(1), common, result_detail, True)
                If Not (firstrow Is Nothing) Then firstrow.Cells(colno + 1).Tag = result_detail


            End If
            ' Rewritten on each pass, so after the loop the name cell is tagged "ok" only if both
            ' names exist and no column reported "0".
            If Not (firstrow Is Nothing) Then firstrow.Cells(0).Tag = IIf(names_ok, "ok", "")

            ' Keeps the UI responsive during long compares. Event handlers can run here, which is
            ' why the report title is written in its own procedure.
            Application.DoEvents()
        Next
        If Not (xgresults Is Nothing) Then
            ' When this is the first row in the grid, index 1 of admcompare.ss is selected.
            If xgresults.DataRows.Count = 1 Then
                admcompare.ss.SelectedIndex = 1
            End If
        End If
        Exit Function
err_handler:
        err_msg_simple("adm_compare_set_result_obj", Err.Description, "")
        
    End Function

    ''' <summary>
    ''' Writes one object's comparison lines to the report. In detailed mode (computed), titles are
    ''' 20 wide and names unpadded, and parm counts and a dashed separator are added. Otherwise
    ''' names are padded to 30. With report_only_diffs set, objects without differences write
    ''' nothing.
    ''' </summary>
    Private Sub adm_compare_do_report_obj(ByRef adm As admobj, ByRef name1 As String, ByRef name2 As String, _
    ByRef compare_obj() As admobj, ByRef report_file As String, ByVal objcomp As aqtobjcomp)
        Dim row As admobj
        Dim computed As Boolean
        Dim result As String
        Dim colno As Short
        Dim ok As String
        Dim cols(5) As String
        Dim common As String
        Dim colLength As Short
        Dim numcols, diffcols As Short
        Dim msg As String
        Dim parms As String
        Dim tit As String
        Dim rowtit As String
        Dim diffonly As Boolean
        Dim title_len As Short
        Dim output As String

        On Error GoTo err_handler
        common = ""
        result = ""

        ' ** do report
        tit = compare_obj(1).title & " "
        computed = objcomp.detailed_report
        diffonly = objcomp.report_only_diffs
        ' ** if 'report on everything' then only move across by the title length
        ' ** not the entire width of 3 colnames (in a report this would be too much info)
        If computed Then
            title_len = 20
            colLength = 0
        Else
            title_len = Len(tit)
            colLength = 30
        End If

        ' An object missing on one side produces a single "not present in schemaN" line. In
        ' detailed mode it is followed by the separator.
        If name1 = "" Or name2 = "" Then
            If name1 = "" Then
                msg = tit & fixedlen(name2, colLength) & " is not present in schema1"
            Else
                msg = tit & fixedlen(name1, colLength) & " is not present in schema2"
            End If

            Call save_file(report_file, msg, True, True, False, False, False, False)
            GoTo endreport
        End If

        ' *************** Comparison report file requested *****************
        ' objno = form position in xg
        For colno = 1 To 20
            ' Scans the columns only to find whether any reported a difference, and jumps to
            ' hasdiffs at the first one.
            If compare_obj(colno) Is Nothing Then Exit For
            row = compare_obj(colno)
            If row.Compare_OK() = 0 Then GoTo hasdiffs


errcol:        Next colno
        ' ** no diffs in the columns
        ' ** if you only want those with differences then return
        If Not diffonly Then
            msg = tit & fixedlen(name1, colLength) & " is the same as " & name2
            Call save_file(report_file, msg, True, True, False, False, False, False)
            If computed Then GoTo details
        End If
        ' Leaving here also skips the dashed separator at endreport.
        Exit Sub

' In detailed mode the "details follow" suffix is dropped because the counts follow anyway.
hasdiffs:   ' ** else
        ' ** if doing detailed report then name1 will be added later
        msg = tit & fixedlen(name1, colLength) & " is different from " & name2 & _
        IIf(computed, "", " - details follow")
        Call save_file(report_file, msg, True, True, False, False, False, False)

details:
        For colno = 1 To 20

            If compare_obj(colno) Is Nothing Then Exit For
            row = compare_obj(colno)

            rowtit = LCase(row.title())
            ' Makes the title singular by removing a trailing "s", for example "columns" becomes
            ' "column". "alias" is kept whole.
            If rowtit <> "alias" Then rowtit = ModString.remove_last_char(rowtit, "s")

            parms = row.Compare_Result()

            Call split_two(parms, Chr(1), common, result, True)

            ' The row for the object itself is reported on one line through
            ' adm_compare_do_report_one. The counts it prints come from numcols and diffcols
            ' passed to that call.
            If row.Caption = adm.Caption Then
                ' ** nice to be straight forward and go from max to min with the columns on one line

                output = adm_compare_do_report_one(result, report_file, _
                Space(title_len), False, name1, Trim(tit), "", numcols, diffcols)

                If computed Then
                    msg = tit & "details: "
                    msg = fixedlen(msg, 20) & numcols & " parms compared, " & _
                    diffcols & " different"
                    Call save_file(report_file, msg, True, True, False, False, False, False)
                End If

                If Len(output) > 0 Then Call save_file(report_file, output, True, True, False, False, False, False)

            Else

                ' ** face the other way (they are vertically arranged instead of horisontally)
                Dim finished As Boolean
                Dim pos As Integer

                finished = False
                pos = 1
                numcols = 0
                diffcols = 0
                Dim output_parms As String
                output_parms = ""

                ' result holds lines separated by Chr(1), and each line has up to five fields
                ' separated by Chr(2): status, message, name, alternate name and detail. Only
                ' lines with a non-empty fifth field are counted.
                While Not finished

                    msg = get_line(result, Chr(1), pos, finished, True, False, False, "", False)
                    ' ** if these are comparing indexes then the col parm will also be comma separated (not just spaces)

                    Call splitup_line_simple(msg, Chr(2), 5, cols, True, True, False, False, "", False, False, False)
                    If cols(5) <> "" Then
                        ' col1 = table1 col1,...number1,number2,msg
                        If cols(1) <> "" Then numcols += 1
                        If cols(1) = "notok" Then
                            diffcols += 1

                            ' For example, the fields "notok", "not in schema2", "col1", "" and
                            ' "x" give title_len spaces followed by "column col1 is not in
                            ' schema2".
                            If Left(LCase(cols(2)), 6) = "not in" Then
                                ' ** not in, this col was not in schema1/2
                                msg = cols(3)
                                ' The fourth field supplies the name when the third is empty.
                                If msg = "" Then msg = cols(4)
                                msg = Space(title_len) & rowtit & " " & msg & " is " & LCase(cols(2))
                            Else
                                ' Other differences are expanded by adm_compare_do_report_one,
                                ' using the fifth field as the detail, after the "is different - "
                                ' prefix.
                                msg = Space(title_len) & rowtit & " " & cols(3) & " is different - "
                                msg = adm_compare_do_report_one(cols(5), report_file, _
                                msg, True, name1, rowtit, cols(3), 0, 0)
                            End If

                            ' Difference lines are gathered with CR/LF and written in one save
                            ' after the counts line.
                            output_parms = concat(output_parms, msg, vbCrLf)


                        End If
                    End If
                End While


                ' Counts are written only in detailed mode. Otherwise only the difference lines
                ' appear.
                If computed Then
                    msg = fixedlen(rowtit & ": ", 20) & numcols & " compared, " & diffcols & " different"
                    Call save_file(report_file, msg, True, True, False, False, False, False)
                End If

                If Len(output_parms) > 0 Then Call save_file(report_file, output_parms, True, True, False, False, False, False)


            End If


        Next colno

endreport:
        ' A line of 50 dashes closes each object's block in detailed mode.
        If computed Then
            msg = "".PadLeft(50, "-")
            Call save_file(report_file, msg, True, True, False, False, False, False)
        End If

        Exit Sub
err_handler:
        err_msg_simple("adm_compare_do_report", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Writes the report header: a title line with the run time, the Comparing, To and Objects
    ''' lines, an optional filter line, the resync settings, a font note and a line of 50 "="
    ''' characters. Nothing is written if compare_obj(1) is Nothing or report_file is empty.
    ''' </summary>
    Public Sub adm_compare_do_report_title_obj(ByRef report_file As String, ByRef compare_obj() As admobj, _
    ByRef filt As String, _
    ByRef objname As String, ByRef tit1 As String, ByRef tit2 As String, _
    ByRef dbs1 As String, ByRef dbs2 As String, _
    ByRef doschemamsg As Boolean, ByVal objcomp As aqtobjcomp)
        Dim msg As String
        Dim msg2 As String
        Dim ref As String
        Dim sd, sd2 As String

        Try

            If compare_obj(1) Is Nothing Then Exit Sub

            ' ** first line of comparison report should be the title of the objects
            If report_file <> "" Then
                If doschemamsg Then
                    ref = "Schema"
                Else
                    ref = compare_obj(1).title
                End If

                msg = ref & " comparison report" & " (run at: " & Now & ")"
                Call save_file(report_file, msg, True, True, False, False, False, False)
                msg = ""

                Dim index As Short

                ' The plural titles of compare_obj(2) onward are joined with ", " and shown inside
                ' "(plus related ...)" after the main object title.
                For index = 2 To 20

                    If compare_obj(index) Is Nothing Then Exit For

                    ref = adm_get_object_title_plural(compare_obj(index).title)
                    msg = concat(msg, docase(ref, 3, False), ", ")

                Next index
                If msg <> "" Then
                    msg = " (plus related " & msg & ")"
                End If

                If doschemamsg Then
                    ref = " (this is referred to as schema1)"
                Else
                    ref = ""
                End If

                ' Replace turns " (this is referred to as schema1)" into its schema2 form for the
                ' second line. When ref is empty, the line gets no suffix.
                msg2 = "Comparing: " & tit1 & " in database " & dbs1 & ref & vbCrLf & _
                "To:        " & tit2 & " in database " & dbs2 & Replace(ref, "1", "2") & vbCrLf & _
                "Objects:   " & docase(adm_get_object_title_plural(compare_obj(1).title), 3, False) & msg

                If filt <> "" Then msg2 = msg2 & vbCrLf & "Filter:    " & filt
                Call save_file(report_file, msg2, True, True, False, False, False, False)

                ' ** NOW DOING RESYNCS IN THIS COMPARISON PROGRAM
                ' ****************************************************
                If objcomp.gen_resync Then

                    ' ** this is generalized comparison function, so any command can be done from
                    ' ** objcomp definition (originally intended as a toolbox for other app comparison functions)

                    msg2 = vbCrLf & "Generating script to resync schema"
                    If objcomp.resync_schema1 Then
                        msg2 = msg2 & "1 to schema2"
                    Else
                        msg2 = msg2 & "2 to schema1"
                    End If

                    Dim resync_to_schemano As Short
                    ' resync_schema1 True means schema1 is brought into line with schema2, so the
                    ' target number is 1.
                    If objcomp.resync_schema1 Then resync_to_schemano = 1 Else resync_to_schemano = 2

                    Dim objname1, objname2, resync_file_actual As String

                    ' Each name is formatted for its own database, because the two sides may quote
                    ' or case names differently.
                    objname1 = format_col_name(objcomp.db(0), objcomp.objname, False, False)
                    objname2 = format_col_name(objcomp.db(1), objcomp.objname, False, False)
                    msg2 = adm_CompareResyncDesc(False, resync_to_schemano, objname1, objname2, _
                    objcomp.schema(0), objcomp.schema(1), objcomp.db(0).Name, objcomp.db(1).Name)

                    ' A schema-level report names resync_file, while an object report names
                    ' resync_file_actual.
                    If doschemamsg Then resync_file_actual = objcomp.resync_file Else resync_file_actual = objcomp.resync_file_actual

                    msg2 = "Resync: " & msg2 & vbCrLf
                    msg2 = msg2 & "Resync file: " & resync_file_actual & vbCrLf
                    msg2 = msg2 & "Resync delimiter: " & objcomp.resync_delim & vbCrLf
                    msg2 = msg2 & "Generate Create statements? " & IIf(objcomp.resync_create, "yes", "no") & vbCrLf
                    msg2 = msg2 & "Generate Drop statements? " & IIf(objcomp.resync_drop, "yes", "no") & vbCrLf
                    Call save_file(report_file, msg2, True, True, False, False, False, False)

                    ' ***************************************************

                End If

                msg2 = "Note: this report is best viewed using a non-proportional font such as Courier New or Fixedsys"
                Call save_file(report_file, msg2, True, True, False, False, False, False)
                msg2 = "".PadLeft(50, "=")
                Call save_file(report_file, msg2, True, True, False, False, False, False)

            End If

        Catch ex As Exception
            err_msg_simple("adm_compare_do_report_title", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Maps type names to a common spelling before comparison, matching case-insensitively.
    ''' "NUMBER" and "numeric" become "decimal", and "double" and "double precision" become "float".
    ''' Any other name is returned unchanged with its original case.
    ''' </summary>
    Private Function adm_fiddle_coltype(ByRef coltype As String) As String
        Select Case LCase(coltype)
            Case "number" : adm_fiddle_coltype = "decimal"
            Case "numeric" : adm_fiddle_coltype = "decimal"
            Case "double precision" : adm_fiddle_coltype = "float"
            Case "double" : adm_fiddle_coltype = "float"

            Case Else : adm_fiddle_coltype = coltype
        End Select
    End Function
End Module
