' Builds one "--aqt export," settings line from the shared export_options, as comma-separated
' key=value pairs. export_save_settings reads the delim character to choose the export type. It
' then appends only the keys for that type, unless save_all_settings asks for all of them, and
' calls export_save_settings_html for the HTML part. Building the line also writes default LOB
' values back into export_options. The module also holds the option classes, a helper that blanks
' a 2-D string array, worksheet protection checks for Excel interop and Syncfusion sheets, and a
' mapping from a file type string to a Syncfusion default version.
Option Strict Off
Option Explicit On
Imports Syncfusion.Windows.Forms.Grid
Imports VB = Microsoft.VisualBasic

Partial Module ModExport
    ''' <summary>
    ''' The delim field chooses the export type when settings are saved: " " is fixed, "," is csv,
    ''' vbTab is tab, "H" is html, "I" is insert, "X" is excel and "M" is xml. Any other value is
    ''' written as a custom delimiter.
    ''' </summary>
    Public Class export_options_type
        Public delim As String
        Public stringdelim As Boolean
        Public stringdelimval As String
        ''' <summary>
        ''' A value of 0 writes no maxrows key.
        ''' </summary>
        Public maxrows As Integer
        Public filename As String
        Public filename_actual As String 'saves actual filename if it is directory based
        Public filename_excel As String
        Public append As Boolean
        Public overwrite As Boolean
        Public newfile As Boolean
        ''' <summary>
        ''' An empty string is written as nulls=blank.
        ''' </summary>
        Public outnull As String
        Public remdel As Boolean
        Public remlf As Boolean
        Public inc_colheaders As Boolean
        Public colheaders As String
        Public prompt As Boolean
        Public start_text As String
        Public end_text As String
        Public user_defined_dates As Boolean
        Public query_sql As String
        Public include_blank As Boolean
        Public gen_ctl_file As Boolean
        Public ctlfile_name As String
        Public insert_tabname As String
        Public insert_inc_cols As Boolean
        Public insert_colname As String
        ''' <summary>
        ''' The defaults, insert_maxlen 1000 and insert_stmt_delim ";", are left out of the saved
        ''' line.
        ''' </summary>
        Public insert_maxlen As Integer
        Public insert_todate As Boolean
        Public write_as_unicode As Boolean
        Public insert_stmt_delim As String
        Public sheetname As String
        Public startrow As Integer
        Public startcol As Integer
        Public startfrom As Boolean
        Public xl_fastmode As Boolean
        Public worksheet_password As String
        Public open_with_worksheet_password As Boolean
        Public xml_format As String
        Public xml_gen_dtd As Boolean
        Public xml_dtd_filename As String
        Public show_blobs_as_files As Boolean
        Public lob_filetype As String
        Public lob_subdir As String
        Public lob_prefix As String
        Public fastmode As Boolean
        Public querycols As String
        Public batchonly As Boolean
        Public xl_native_export As Boolean
        Public xl_native_filetype As String
        Public replace_x00 As Boolean
        Public lob_use_qualified_filenames As Boolean
        Public run_macro As String

        Public export_nulls_as_space As Boolean
        Public sheetname_actual As String
        Public Is_DL_Export As Boolean
        Public DLinfo As DLdata
        Public DL_mode As String
        Public DL_profile As String
        Public DL_desc As String
        Public DL_keywords As String
        Public DL_properties As String

        Public Function Clone() As export_options_type
        End Function
    End Class

    ''' <summary>
    ''' These are written by export_save_settings_html. When styletype is 2, the per-style entries
    ''' are skipped unless all settings are saved.
    ''' </summary>
    Public Class output_html_options_type
        Public cellborder As String
        Public cellpadding As String
        Public cellspacing As String
        Public styletype As Short
        Public stylefile As String
        Public title As String
    End Class

    ''' <summary>
    ''' export_save_settings_html writes indexes 0 through 3, so output_html_style_options needs at
    ''' least four entries.
    ''' </summary>
    Public Class output_html_style_options_type
        Public fontname As String
        Public fontsize As Short
        Public fontbold As Boolean
        Public fontitalic As Boolean
        Public alignment As String
        Public forecolor As Integer
        Public backcolor As Integer
    End Class

    ''' <summary>
    ''' Returns the settings line without storing it. Keys are added in a fixed order, and most are
    ''' added only when they differ from a default. save_all_settings forces the type-specific
    ''' groups to be written whatever the export type.
    ''' </summary>
    Public Function export_save_settings(ByRef db As AQTDatabase, Optional ByRef save_all_settings As Boolean = False) As String
        Dim m_sendkeys, tcd As String
        Dim write_as_unicode_needed As Boolean
        Dim do_delims As Boolean

        ' The file name is wrapped in q, as colheader, ctlfile and stylefile are below.
        m_sendkeys = "--aqt export,file=" & q & export_options.filename & q & ",type="
        ' Only csv, tab and the custom-delimiter case set do_delims, which later enables the
        ' sdelim, remdel, remlf, uniwrite and lobqual keys.
        tcd = export_options.delim
        If tcd = " " Then 'fixed
            m_sendkeys = m_sendkeys & "fixed"
        ElseIf tcd = "," Then 'csv
            m_sendkeys = m_sendkeys & "csv"
            do_delims = True
        ElseIf tcd = vbTab Then 'tab
            m_sendkeys = m_sendkeys & "tab"
            do_delims = True
        ElseIf tcd = "H" Then 'html
            m_sendkeys = m_sendkeys & "html"
        ElseIf tcd = "I" Then 'insert
            m_sendkeys = m_sendkeys & "insert"
        ElseIf tcd = "X" Then 'excel
            m_sendkeys = m_sendkeys & "excel"
        ElseIf tcd = "M" Then 'xml
            m_sendkeys = m_sendkeys & "xml"
        Else
            ' The custom delimiter goes through batch_delim_encode before it is written.
            m_sendkeys = m_sendkeys & "delim,delim=" & batch_delim_encode(export_options.delim)
            do_delims = True
        End If

        ' Only the first true flag among overwrite, append and newfile is written. If none is
        ' true, no filemode key appears.
        If export_options.overwrite Then
            m_sendkeys = m_sendkeys & ",filemode=replace"
        ElseIf export_options.append Then
            m_sendkeys = m_sendkeys & ",filemode=append"
        ElseIf export_options.newfile Then
            m_sendkeys = m_sendkeys & ",filemode=new"
        End If

        If export_options.maxrows <> 0 Then m_sendkeys = m_sendkeys & ",maxrows=" & export_options.maxrows

        m_sendkeys = m_sendkeys & ",nulls=" & IIf(export_options.outnull = "", "blank", export_options.outnull)

        If export_options.export_nulls_as_space Then m_sendkeys = m_sendkeys & ",spacenull=y"

        m_sendkeys = m_sendkeys & ",prompt=" & IIf(export_options.prompt, "yes", "no")

        ' Header and start/end text apply to every type except insert.
        If export_options.delim <> "I" Or save_all_settings Then
            m_sendkeys = m_sendkeys & ",header=" & IIf(export_options.inc_colheaders, "yes", "no")
            ' colheader is written only when headers are on and the header text is not empty.
            If export_options.inc_colheaders And export_options.colheaders <> "" Then m_sendkeys = m_sendkeys & ",colheader=" & q & export_options.colheaders & q

            If export_options.start_text <> "" Then m_sendkeys = m_sendkeys & ",stext=" & export_options.start_text
            If export_options.end_text <> "" Then m_sendkeys = m_sendkeys & ",etext=" & export_options.end_text
        End If

        ' startrow and startcol are written only when startfrom is set and the value is above 1.
        ' For example, startrow 1 is omitted and startrow 5 adds ",startrow=5".
        If export_options.delim = "X" Or save_all_settings Then
            If export_options.sheetname <> "" Then m_sendkeys = m_sendkeys & ",sheet=" & export_options.sheetname
            If export_options.startfrom Then
                If export_options.startrow > 1 Then m_sendkeys = m_sendkeys & ",startrow=" & export_options.startrow
                If export_options.startcol > 1 Then m_sendkeys = m_sendkeys & ",startcol=" & export_options.startcol
            End If
            If export_options.xl_fastmode Then m_sendkeys = m_sendkeys & ",bulkmode=y"
            If export_options.xl_native_export Then m_sendkeys = m_sendkeys & ",xlnative=y,xlfiletype=" & export_options.xl_native_filetype
        End If

        If do_delims Or save_all_settings Then
            ' sdelim is omitted when string delimiting is on with the value q. When delimiting is
            ' off, it is written as "none". remdel and remlf are written only when false.
            If Not (export_options.stringdelim And export_options.stringdelimval = q) Then
                Dim t As String
                If export_options.stringdelim Then
                    t = batch_delim_encode(export_options.stringdelimval)
                Else
                    t = "none"
                End If
                m_sendkeys = m_sendkeys & ",sdelim=" & t
            End If

            If Not export_options.remdel Then
                m_sendkeys = m_sendkeys & ",remdel=no"
            End If

            If Not export_options.remlf Then
                m_sendkeys = m_sendkeys & ",remlf=no"
            End If
        End If

        ' Fixed-width keys. The control file name is written only when gen_ctl_file is set.
        If export_options.delim = " " Or save_all_settings Then
            If export_options.include_blank Then
                m_sendkeys = m_sendkeys & ",incblank=yes"
            End If
            If export_options.gen_ctl_file Then
                m_sendkeys = m_sendkeys & ",genctl=yes,ctlfile=" & q & export_options.ctlfile_name & q
            End If
        End If

        If export_options.user_defined_dates Then
            m_sendkeys = m_sendkeys & ",userdate=yes"
        End If

        ' insert_tab is always written for inserts, even when empty. todate is written only when
        ' db.aqt_type is "O".
        If export_options.delim = "I" Or save_all_settings Then
            m_sendkeys = m_sendkeys & ",insert_tab=" & export_options.insert_tabname
            If db.aqt_type = "O" Then
                If export_options.insert_todate Then
                    m_sendkeys = m_sendkeys & ",todate=yes"
                End If
            End If
            If export_options.insert_maxlen <> 1000 Then
                m_sendkeys = m_sendkeys & ",maxlen=" & export_options.insert_maxlen
            End If
            If export_options.insert_inc_cols Then
                m_sendkeys = m_sendkeys & ",isrtcols=y,colnames=(" & export_options.insert_colname & ")"
            End If
            If export_options.insert_stmt_delim <> ";" Then
                m_sendkeys = m_sendkeys & ",insert_delim=" & export_options.insert_stmt_delim
            End If
        End If

        ' For insert, uniwrite is written when write_as_unicode differs from opt.do_unicode.value.
        ' For fixed and delimited types, it is written only when write_as_unicode is true. For
        ' example, a tab export with write_as_unicode False adds nothing. Other types never write
        ' it.
        write_as_unicode_needed = False
        If export_options.delim = "I" Then
            write_as_unicode_needed = Not (export_options.write_as_unicode = opt.do_unicode.value)
        End If

        If export_options.delim = " " Or do_delims Then
            write_as_unicode_needed = export_options.write_as_unicode
        End If

        If write_as_unicode_needed Then
            m_sendkeys = m_sendkeys & ",uniwrite=" & IIf(export_options.write_as_unicode, "y", "n")
        End If

        ' The HTML fragment has no leading comma, so one is added here.
        If export_options.delim = "H" Or save_all_settings Then 'html export
            m_sendkeys = m_sendkeys & "," & export_save_settings_html(save_all_settings)
        End If

        If export_options.delim = "M" Or save_all_settings Then 'xml export
            m_sendkeys = m_sendkeys & ",xmlformat=" & export_options.xml_format
            ' dtdname needs both the generate flag and a non-empty file name.
            If export_options.xml_gen_dtd And export_options.xml_dtd_filename <> "" Then
                m_sendkeys = m_sendkeys & ",dtdname=" & export_options.xml_dtd_filename
            End If
        End If

        ' LOB keys apply to every type except fixed. An empty filetype, subdir or prefix is
        ' replaced with jpg, files or aqt inside export_options itself, so callers see the
        ' defaults afterwards.
        If export_options.delim <> " " Then
            If export_options.show_blobs_as_files Then
                m_sendkeys = m_sendkeys & ",showlobs=y"

                If export_options.lob_filetype = "" Then : export_options.lob_filetype = "jpg" : End If
                m_sendkeys = m_sendkeys & ",lobtype=" & export_options.lob_filetype

                If export_options.lob_subdir = "" Then : export_options.lob_subdir = "files" : End If
                m_sendkeys = m_sendkeys & ",lobdir=" & export_options.lob_subdir

                If export_options.lob_prefix = "" Then : export_options.lob_prefix = "aqt" : End If
                m_sendkeys = m_sendkeys & ",lobpref=" & export_options.lob_prefix

                ' lobqual=n is written only for delimited types.
                If do_delims And Not export_options.lob_use_qualified_filenames Then
                    m_sendkeys = m_sendkeys & ",lobqual=n"
                End If
            End If
        End If

        ' The password is passed through do_enc before it is written. The password, replacex00 and
        ' xlmacro keys are written for every export type.
        If export_options.worksheet_password <> "" Then
            m_sendkeys = m_sendkeys & ",xlpwd=" & do_enc(export_options.worksheet_password, 0)
        End If
        If export_options.open_with_worksheet_password Then
            m_sendkeys = m_sendkeys & ",xlpwdopen=y"
        End If

        If export_options.replace_x00 Then
            m_sendkeys = m_sendkeys & ",replacex00=y"
        End If

        If export_options.run_macro <> "" Then
            m_sendkeys = m_sendkeys & ",xlmacro=" & enquoteD(export_options.run_macro)
        End If

        ' DL keys are added only when IsDLFile accepts the file name and opt.DLEnableInterface is
        ' on. The description and keywords go through enquote, and the keywords are written under
        ' the DLvernotes key.
        If IsDLFile(export_options.filename) And opt.DLEnableInterface.value Then
            If export_options.DL_mode <> "" Then
                m_sendkeys = m_sendkeys & ",DLmode=" & export_options.DL_mode
            End If
            If export_options.DL_profile <> "" Then
                m_sendkeys = m_sendkeys & ",DLprof=" & export_options.DL_profile
            End If
            If export_options.DL_desc <> "" Then
                m_sendkeys = m_sendkeys & ",DLdesc=" & enquote(export_options.DL_desc, q, q, q)
            End If
            If export_options.DL_keywords <> "" Then
                m_sendkeys = m_sendkeys & ",DLvernotes=" & enquote(export_options.DL_keywords, q, q, q)
            End If
            If export_options.DL_properties <> "" Then
                ' Properties are wrapped in parentheses, as colnames are for inserts.
                m_sendkeys = m_sendkeys & ",DLprop=(" & export_options.DL_properties & ")"
            End If
        End If

        Return m_sendkeys
    End Function

    ''' <summary>
    ''' Returns HTML settings with no leading comma. border, padding, spacing, styletype, stylefile
    ''' and title are always included.
    ''' </summary>
    Public Function export_save_settings_html(ByRef save_all_settings As Boolean) As String
        Dim s As String
        Dim t As String
        Dim i As Short

        s = ""

        s = s & "border=" & output_html_options.cellborder
        s = s & ",padding=" & output_html_options.cellpadding
        s = s & ",spacing=" & output_html_options.cellspacing
        s = s & ",styletype=" & output_html_options.styletype
        s = s & ",stylefile=" & q & output_html_options.stylefile & q

        ' Any q inside the title becomes a single quote, so it cannot end the quoted value early.
        s = s & ",title=" & q & VB.Replace(output_html_options.title, q, "'") & q

        ' The loop runs i from 0 to 3 and writes four entries. Each is (index,font,size,bold
        ' y/n,italic y/n,alignment,forecolor,backcolor). For example, entry 0 with Arial 10 bold
        ' becomes ",style=(0,Arial,10,y,n,...)".
        If output_html_options.styletype <> 2 Or save_all_settings Then
            i = 0
            Do
                t = "(" & i & "," & output_html_style_options(i).fontname & "," & output_html_style_options(i).fontsize & "," & IIf(output_html_style_options(i).fontbold, "y", "n") & "," & IIf(output_html_style_options(i).fontitalic, "y", "n") & "," & output_html_style_options(i).alignment & "," & output_html_style_options(i).forecolor & "," & output_html_style_options(i).backcolor & ")"

                s = s & ",style=" & t

                i = i + 1
            Loop Until i > 3
        End If

        export_save_settings_html = s
    End Function

    ''' <summary>
    ''' Sets every row to "", but only from column 1 up. Column 0 keeps its values.
    ''' </summary>
    Public Sub init_data_array(ByRef da As String(,))
        Dim i, j As Short

        For i = 0 To UBound(da, 1)
            For j = 1 To UBound(da, 2)
                da(i, j) = ""
            Next j
        Next i
    End Sub

    'DO NOT add .Activate to this procedure because it will give compile errors at end users' sites
    Public Function xl_is_sheet_protected(ByVal xs As Microsoft.Office.Interop.Excel.Worksheet) As Boolean
        ' Interop check: the sheet counts as protected when its Protection does not allow deleting
        ' rows. Any exception, such as failing to read Protection, returns False.
        Dim xp As Microsoft.Office.Interop.Excel.Protection
        Try
            xp = xs.Protection
            xl_is_sheet_protected = Not xp.AllowDeletingRows
        Catch ex As Exception
            xl_is_sheet_protected = False
        End Try
    End Function

    ''' <summary>
    ''' Syncfusion check: reads ProtectContents and returns False if that throws.
    ''' </summary>
    Public Function xl_is_sheet_protected(ByVal xsI As Syncfusion.XlsIO.IWorksheet) As Boolean
        Try
            xl_is_sheet_protected = xsI.ProtectContents
        Catch ex As Exception
            xl_is_sheet_protected = False
        End Try
    End Function

    Friend Sub xl_set_application_type(ByVal xai As Syncfusion.XlsIO.IApplication, ByVal filetype As String)
        ' "1993" and "2003" both map to Excel97to2003. Any unmatched value, including "", falls
        ' back to Excel2007.
        Select Case filetype
            Case "2010" : xai.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2010
            Case "1993" : xai.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel97to2003 'I can't find any way to set any other template with this API.
            Case "2003" : xai.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel97to2003
            Case "2013" : xai.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2013
            Case Else : xai.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2007
        End Select
    End Sub
End Module
