' Parses a one-line export command into the shared export_options, output_html_options and
' output_html_style_options settings used by the export code. The command must begin with "aqt
' output" or "aqt export", optionally preceded by "--". The rest is a comma-separated list of
' name=value pairs, applied left to right. The function returns an empty string on success, or a
' message naming the first fatal problem or the last unknown parameter.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module ModExport

    Public Function export_set_options(ByVal s As String) As String
        Dim parts(10) As String
        Dim parameter_name, param_value As String
        Dim fd As Integer
        Dim style_no As Integer
        Dim stat As Boolean
        On Error GoTo Err_Handler
        ' export_options is created on first use so the field assignments below never act on
        ' Nothing.
        If export_options Is Nothing Then
            export_options = New export_options_type
        End If
        export_set_options = ""
        parameter_name = ""
        param_value = ""
        fd = 0
        stat = False
        Dim export_type As String = ""
        Dim crap As String = ""
        ModString.init_array(parts)
        ' Defaults are applied before any pair is parsed, so every call starts fresh and each
        ' value given in the command overrides them.
        export_set_defaults()
        ' The leading "--" is optional, so "--AQT EXPORT ..." and "AQT EXPORT ..." are handled the
        ' same way.
        If Left$(s, 2) = "--" Then
            s = Mid$(s, 3)
        End If
        ' Only the first ten characters are compared, case-insensitively. Mid$(s, 12) then skips
        ' those ten plus one separator. For example, "aqt output file=a.csv,type=csv" leaves
        ' "file=a.csv,type=csv".
        export_type = LCase(Left$(s, 10))
        If export_type = "aqt output" Or export_type = "aqt export" Then
            s = Mid$(s, 12)
        Else
            ' not an output command
            Return "Not an AQT export spec"
        End If
        ' get_line advances through s using fd and sets stat, and the loop ends once stat becomes
        ' True. Because pairs are applied in order, a later pair overrides an earlier one. For
        ' example, "nulls=null,type=html" ends with outnull set to "" because the html type sets
        ' it again.
        Do While Not stat
            ' Each comma-separated item is split at its "=" into the parameter name and its value.
            ' Double quotes are then stripped from the value on the next line.
            ModString.split_two(Module1.get_line(s, ",", fd, stat, True, True, True, "", False), "=", parameter_name, param_value, True)
            param_value = removechar(param_value, """", False)
            ' Parameter names are matched case-insensitively. Values are compared in lower case
            ' only where a nested Select uses LCase.
            Select Case LCase(parameter_name)
                Case "file"
                    ' A value is treated as relative unless it has a drive letter (":" as the
                    ' second character), starts with "\\", is rooted, or IsDLFile accepts it. Relative names
                    ' go under the current directory in batch mode, otherwise under the query
                    ' directory.
                    If Mid$(param_value, 2, 1) <> ":" And Left$(param_value, 2) <> "\\" And Not IO.Path.IsPathRooted(param_value) And Not IsDLFile(param_value) Then
                        If batchmode Then
                            export_options.filename = GetCurrDir() & "\" & param_value
                        Else
                            export_options.filename = ModString.remove_last_char(opt.querydir.value, "\") & "\" & param_value
                        End If
                    Else
                        export_options.filename = param_value
                    End If
                Case "type"
                    ' The named formats set delim to a single-letter code ("H", "I", "X", "M") or
                    ' to a real separator character. Several of them also reset outnull or
                    ' write_as_unicode. Any other value is taken literally as the delimiter, so
                    ' "type=|" gives a pipe-separated file.
                    Select Case LCase(param_value)
                        Case "fixed"
                            export_options.delim = " "
                            export_options.write_as_unicode = False
                        Case "csv"
                            export_options.delim = ","
                            export_options.write_as_unicode = False
                        Case "tab"
                            export_options.delim = Chr(9)
                        Case "html"
                            export_options.delim = "H"
                            export_options.outnull = ""
                        Case "insert"
                            export_options.delim = "I"
                            export_options.outnull = "NULL"
                            export_options.write_as_unicode = opt.do_unicode.value
                        Case "excel"
                            export_options.delim = "X"
                            export_options.outnull = ""
                        Case "xml"
                            export_options.delim = "M"
                            export_options.outnull = "NULL"
                        Case "delim"
                            export_options.delim = ""
                        Case Else
                            export_options.delim = param_value
                    End Select
                Case "filemode"
                    ' Each accepted mode sets only its own flag; none clears the others. An
                    ' unrecognised mode stops parsing at once and returns the message, leaving the
                    ' pairs already applied in place.
                    Select Case LCase(param_value)
                        Case "append"
                            export_options.append = True
                        Case "replace"
                            export_options.overwrite = True
                        Case "new"
                            export_options.newfile = True
                        Case Else
                            export_set_options = "FILEMODE invalid, must be APPEND or REPLACE"
                            GoTo Ext
                    End Select
                Case "delim"
                    ' batch_delim_decode turns the written form of a delimiter into the character
                    ' to use. The same decoding is applied to sdelim below.
                    export_options.delim = batch_delim_decode(param_value)
                Case "prompt"
                    export_options.prompt = ModString.is_yes(param_value)
                Case "header"
                    export_options.inc_colheaders = ModString.is_yes(param_value)
                Case "colheader"
                    export_options.colheaders = param_value
                Case "maxrows"
                    ' Val returns 0 for non-numeric text and reads only the leading digits, so
                    ' "maxrows=50x" gives 50. The other numeric parameters below behave the same
                    ' way.
                    export_options.maxrows = Val(param_value)
                Case "nulls"
                    ' Only three spellings are accepted, in any letter case. Anything else stops
                    ' parsing and returns the message.
                    Select Case LCase(param_value)
                        Case "null"
                            export_options.outnull = "NULL"
                        Case "blank"
                            export_options.outnull = ""
                        Case "(null)"
                            export_options.outnull = "(null)"
                        Case Else
                            export_set_options = "NULLS invalid, must be NULL, (null) or blank"
                            GoTo Ext
                    End Select
                Case "sheet"
                    export_options.sheetname = param_value
                Case "insert_tab"
                    export_options.insert_tabname = param_value
                Case "stext"
                    export_options.start_text = param_value
                Case "etext"
                    export_options.end_text = param_value
                Case "sdelim"
                    export_options.stringdelimval = batch_delim_decode(param_value)
                    ' String delimiting is turned on only when the decoded value is non-empty, so
                    ' "sdelim=" switches it off.
                    export_options.stringdelim = (export_options.stringdelimval <> "")
                Case "startrow"
                    export_options.startrow = Val(param_value)
                    ' Giving either a start row or a start column turns on startfrom. The
                    ' coordinate that is not given keeps its default value.
                    export_options.startfrom = True
                Case "startcol"
                    export_options.startcol = Val(param_value)
                    export_options.startfrom = True
                Case "remdel"
                    export_options.remdel = ModString.is_yes(param_value)
                Case "remlf"
                    export_options.remlf = ModString.is_yes(param_value)
                Case "incblank"
                    export_options.include_blank = ModString.is_yes(param_value)
                Case "userdate"
                    export_options.user_defined_dates = ModString.is_yes(param_value)
                Case "todate"
                    export_options.insert_todate = ModString.is_yes(param_value)
                Case "uniwrite"
                    export_options.write_as_unicode = ModString.is_yes(param_value)
                Case "maxlen"
                    export_options.insert_maxlen = Val(param_value)
                Case "isrtcols"
                    export_options.insert_inc_cols = ModString.is_yes(param_value)
                Case "colnames"
                    ' Naming the columns also forces insert_inc_cols on, overriding an earlier
                    ' "isrtcols=no". removebrak is applied to the list before it is stored.
                    export_options.insert_inc_cols = True
                    export_options.insert_colname = ModString.removebrak(param_value)
                Case "insert_delim"
                    export_options.insert_stmt_delim = param_value
                Case "border"
                    output_html_options.cellborder = Val(param_value)
                Case "padding"
                    output_html_options.cellpadding = Val(param_value)
                Case "spacing"
                    output_html_options.cellspacing = Val(param_value)
                Case "styletype"
                    output_html_options.styletype = Val(param_value)
                Case "stylefile"
                    output_html_options.stylefile = param_value
                Case "title"
                    output_html_options.title = param_value
                Case "style"
                    ' The bracketed style value is split on commas into parts. parts(1) is the
                    ' style number, and parts(2) to parts(8) are the font name, size, bold,
                    ' italic, alignment, fore colour and back colour. An example is
                    ' "style=(1,Arial,10,yes,no,left,0,255)".
                    splitup_line_simple(ModString.removebrak(param_value), ",", 10, parts, True, True, True, False, "", False, False, False)
                    style_no = Val(parts(1))
                    ' Only styles 0 to 3 are stored. Any other number is ignored without a
                    ' message.
                    If style_no >= 0 And style_no <= 3 Then
                        output_html_style_options(style_no).fontname = parts(2)
                        output_html_style_options(style_no).fontsize = Val(parts(3))
                        output_html_style_options(style_no).fontbold = ModString.is_yes(parts(4))
                        output_html_style_options(style_no).fontitalic = ModString.is_yes(parts(5))
                        output_html_style_options(style_no).alignment = parts(6)
                        output_html_style_options(style_no).forecolor = Val(parts(7))
                        output_html_style_options(style_no).backcolor = Val(parts(8))
                    End If
                Case "xmlformat"
                    export_options.xml_format = param_value
                Case "dtdname"
                    export_options.xml_dtd_filename = param_value
                    export_options.xml_gen_dtd = True
                Case "showlobs"
                    export_options.show_blobs_as_files = ModString.is_yes(param_value)
                Case "lobtype"
                    export_options.lob_filetype = param_value
                Case "lobdir"
                    export_options.lob_subdir = param_value
                Case "lobpref"
                    export_options.lob_prefix = param_value
                Case "lobqual"
                    export_options.lob_use_qualified_filenames = ModString.is_yes(param_value)
                Case "bulkmode"
                    export_options.xl_fastmode = ModString.is_yes(param_value)
                Case "genctl"
                    export_options.gen_ctl_file = ModString.is_yes(param_value)
                Case "ctlfile"
                    export_options.ctlfile_name = param_value
                Case "fastmode"
                    export_options.fastmode = ModString.is_yes(param_value)
                Case "batchonly"
                    export_options.batchonly = ModString.is_yes(param_value)
                Case "xlpwd"
                    ' A value whose first character is one of "*", "@", "$" or "#" is passed
                    ' through do_dec before being stored. Any other value is stored exactly as
                    ' written.
                    If InStr("*@$#", Left$(param_value, 1)) > 0 Then
                        export_options.worksheet_password = do_dec(param_value)
                    Else
                        export_options.worksheet_password = param_value
                    End If
                Case "xlnative"
                    export_options.xl_native_export = ModString.is_yes(param_value)
                Case "xlfiletype"
                    export_options.xl_native_filetype = param_value
                Case "replacex00"
                    export_options.replace_x00 = ModString.is_yes(param_value)
                Case "xlpwdopen"
                    export_options.open_with_worksheet_password = ModString.is_yes(param_value)
                Case "xlmacro"
                    export_options.run_macro = param_value
                Case "spacenull"
                    export_options.export_nulls_as_space = ModString.is_yes(param_value)
                Case "dlmode"
                    export_options.DL_mode = param_value
                Case "dlprof"
                    export_options.DL_profile = param_value
                Case "dldesc"
                    export_options.DL_desc = ModString.removechar(param_value, """", False)
                Case "dlvernotes"
                    export_options.DL_keywords = ModString.removechar(param_value, """", False)
                Case "dlprop"
                    export_options.DL_properties = ModString.removebrak(param_value)
                Case Else
                    ' An unknown name does not stop parsing. Only the most recent unknown name is
                    ' kept, and it becomes the return value if a file name was given.
                    crap = "Unknown parameter: " & parameter_name
            End Select
        Loop
        ' The file name check runs only after all pairs are applied. A missing file name takes
        ' precedence over any unknown-parameter message.
        If Trim$(export_options.filename) = "" Then
            export_set_options = "File name not specified"
        Else
            Return crap
        End If
' Execution reaches this label by GoTo after an invalid FILEMODE or NULLS value, or by falling
' through after the file name message. In each case the function result already holds the message.
Ext:
        ' error occured
        Exit Function
Err_Handler:
        ' A runtime error is reported through err_msg_simple. The function then returns crap,
        ' which is empty unless an unknown parameter was met before the error.
        err_msg_simple("export_set_options", Err.Description, "")
        Return crap
    End Function

End Module
