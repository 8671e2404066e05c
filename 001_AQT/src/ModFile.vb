' Provides the file helpers for a desktop SQL tool: linking editor text to an external editor,
' reading and writing text files, running file dialogs, and copying, moving and deleting files and
' folders. The editor link works in three steps: save_file writes the text to a temporary file,
' FileTime records its modification time, and a polling loop calls read_file whenever that time
' changes. get_file_encoding reads byte-order marks and is shared by file_open, read_file and
' save_file, so an append keeps the file's existing encoding. Most helpers catch their own errors
' and report them through an empty result or a returned message string instead of throwing.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.XlsIO
Module ModFile
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As Short = &H1000S
    Public Const LANG_NEUTRAL As Short = &H0S
    Public Const SUBLANG_DEFAULT As Short = &H1S
    Public Const ERROR_BAD_USERNAME As Short = 2202 'invalid username
    ''' <summary>
    ''' Declares the ANSI entry point of the Win32 FormatMessage function, which writes the system
    ''' message text for an error code into lpBuffer.
    ''' </summary>
    Public Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByRef lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByRef Arguments As Integer) As Integer
    Public Sub EditFileUsingEditor_Net(ByRef ec As EditControl, ByRef stat As ToolStripStatusLabel, ca As Button, ab As ToolStripButton)
        On Error GoTo oops
        Dim tfile As String 'temporary file where SQL will be copied
        Dim tfile_sig, newsql, cursign, sq2, fsetting As String
        ' fileno comes from FreeFile but is used only by FileClose in the error handler.
        Dim fileno As Short = FreeFile()
        Dim position As Point = ec.CurrentPosition
        ' The name uses a 12-hour clock time, so at 14:05:09 the file is aqt020509.txt in the temp
        ' folder.
        tfile = Module1.wintempdir & "\aqt" & Now().ToString("hhmmss") & ".txt"
        ' Removes the doubled separator that appears when wintempdir already ends in a backslash,
        ' e.g. C:\Temp\\aqt020509.txt becomes C:\Temp\aqt020509.txt.
        tfile = Replace(tfile, "\\", "\")
        sq2 = ec.Text
        ' Bare LF endings are widened to CRLF only when the text contains no CRLF at all; text
        ' with mixed endings is written unchanged.
        If InStr(sq2, vbCrLf) = 0 Then
            sq2 = Replace(sq2, vbLf, vbCrLf)
        End If
        ' Writes the temp file with the Unicode scan on, so it becomes UTF-16 only when save_file
        ' decides the text needs it; read_file detects that mark when it reads the file back.
        Call save_file(tfile, sq2, False, True, True)
        ' tfile_sig holds the last modification time seen, and the loop compares against it on
        ' each pass to detect a save made in the editor.
        tfile_sig = FileTime(tfile)
        If fileexists(opt.EditorProgram.value) Then
            Dim starti As New ProcessStartInfo
            starti.FileName = opt.EditorProgram.value
            ' The default argument is the quoted temp path; a non-empty EditorProgramArgs setting
            ' replaces it, either with <1> swapped for the quoted path or with the path appended,
            ' e.g. -n becomes -n "C:\Temp\aqt020509.txt".
            starti.Arguments = """" & tfile & """"

            fsetting = opt.EditorProgramArgs.value
            If fsetting <> "" Then
                If InStr(fsetting, "<1>") > 0 Then
                    starti.Arguments = Replace(fsetting, "<1>", """" & tfile & """")
                Else
                    starti.Arguments = fsetting & " " & """" & tfile & """"
                End If
            End If
            Dim MyEditorProcess As Process = System.Diagnostics.Process.Start(starti)
            ' Nothing in this loop sets abort to True, so the loop ends only when abort becomes
            ' True during DoEvents or, for Notepad, when its process exits.
            abort = False
            Dim is_notepad As Boolean
            ' CompareMethod.Text makes the match case-insensitive, so C:\Windows\NOTEPAD.EXE also
            ' counts.
            is_notepad = InStr(starti.FileName, "\notepad.exe", CompareMethod.Text) > 0
            If dbug Then mod_trace("EditorWait")
            ' Every 100 ms the status text is rewritten and the Abort controls are re-enabled, and
            ' DoEvents lets the form handle clicks while this sub keeps control.
            Do
                Call Sleep(100)
                stat.Tag = Color.Yellow
                stat.Text = "Note: AQT is linked to an external editor. Hit Save in the Editor to update the SQL in AQT. Close the link by clicking on Abort in AQT" & IIf(is_notepad, " or by closing the editor", "") & "."
                If ca IsNot Nothing Then ca.Enabled = True
                If ab IsNot Nothing Then ab.Enabled = True
                DoEvents()
                If is_notepad And MyEditorProcess.HasExited Then
                    Exit Do
                End If
                If abort Then
                    Exit Do
                End If
                ' If the read fails, e.g. while the editor still holds the file, tfile_sig is left
                ' as it was, so the next pass retries the read.
                If FileTime(tfile) <> tfile_sig Then
                    Dim readok As Boolean = True
                    ' maxbytes 0 takes read_file's whole-file branch, which returns before the
                    ' line that clears abort, so this call cannot undo an Abort click.
                    newsql = read_file(tfile, 0, False, True, False, readok, True)
                    If readok Then
                        tfile_sig = FileTime(tfile)
                        ec.Text = newsql
                        ' Putting back the caret position saved before the link started keeps the
                        ' cursor in place after each reload.
                        ec.CurrentPosition = position
                    End If
                    DoEvents()
                End If
            Loop
            stat.Tag = Nothing
            stat.Text = ""
            MyEditorProcess.Close()
        Else
            MsgBox("Editor program " & opt.EditorProgram.value & " not found. Set this in Options > General")
        End If
        ' A final check picks up a save made between the last poll and the end of the loop.
        If FileTime(tfile) <> tfile_sig Then
            newsql = read_file(tfile, 0, False, True)
            ec.Text = newsql
        End If
        ' DeleteFile ignores errors, so a temp file that is still locked is simply left behind.
        DeleteFile(tfile)
        If ca IsNot Nothing Then ca.Enabled = False
        If ab IsNot Nothing Then ab.Enabled = False
        stat.Text = ""
        Exit Sub
oops:
        FileClose(fileno)
        MsgBox("Error editing file " & tfile & vbCrLf & Err.Description)
    End Sub
    ''' <summary>
    ''' Builds the command line that edit_file passes to Shell, using the same &lt;1&gt; placeholder
    ''' rule as the linked editor in EditFileUsingEditor_Net.
    ''' </summary>
    Public Function Get_EditFile_Command(filename As String) As String
        Dim command As String
        command = opt.EditorProgram.value & " "
        Dim v As String = opt.EditorProgramArgs.value
        ' Quotes the program path so spaces in it survive Shell. Example: program C:\Ed\ed.exe,
        ' args -n <1>, file a.sql gives "C:\Ed\ed.exe" -n "a.sql".
        command = """" & Trim(command) & """ "
        If v <> "" Then
            If InStr(v, "<1>") > 0 Then
                Return command & Replace(v, "<1>", """" & filename & """")
            Else
                Return command & v & " " & """" & filename & """"
            End If
        Else
            Return command & """" & filename & """"
        End If
    End Function
    ''' <summary>
    ''' Returns True when the folder exists or was just created, and False when the user declines or
    ''' MkDir raises an error.
    ''' </summary>
    Public Function check_dir(ByRef fdir As String) As Boolean
        ' Check that given directory can be found
        ' If it's not found, ask the user if it should be created
        On Error GoTo oops
        If Not direxists(fdir) Then
            If MsgBox("Directory " & fdir & " does not exist. Would you like to create it?", vbQuestion + vbYesNo) = vbYes Then
                If fdir Is Nothing Or fdir = "" Then GoTo oops 'shouldn't happen
                MkDir(fdir)
                check_dir = True
            End If
        Else
            check_dir = True
        End If
        Exit Function
oops:
        MsgBox("Invalid directory path " & fdir & vbCrLf & "This is probably because directory " & file_dir(remove_last_char(fdir, "\")) & " doesn't exist")
    End Function
    Public Sub DeleteFile(ByVal filename As String)
        On Error Resume Next
        My.Computer.FileSystem.DeleteFile(filename)
    End Sub

    ''' <summary>
    ''' Without delete_even_if_files only an empty folder is removed, because Directory.Delete here
    ''' is not recursive and fails on content. Every error is swallowed, so after a failed recursive
    ''' call the parent's own Delete fails quietly too.
    ''' </summary>
    Public Sub DeleteDirectory(ByVal dirname As String, ByVal delete_even_if_files As Boolean)
        Dim filename As String
        Dim dir As String
        Try
            If System.IO.Directory.Exists(dirname) Then
                If delete_even_if_files Then
                    For Each filename In System.IO.Directory.GetFiles(dirname)
                        System.IO.File.Delete(filename)
                    Next

                    ' recurse if desired
                    For Each dir In System.IO.Directory.GetDirectories(dirname)
                        DeleteDirectory(dir, delete_even_if_files)
                    Next
                End If
                System.IO.Directory.Delete(dirname)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copy errors are swallowed and never reported, which is why movefile checks the target's size
    ''' after copying.
    ''' </summary>
    Public Sub CopyFile(sourcefile As String, targetfile As String, FailIfExists As Boolean)
        Try
            If FailIfExists Then If fileexists(targetfile) Then Exit Sub
            ' An existing target is replaced unless FailIfExists made the sub exit above.
            My.Computer.FileSystem.CopyFile(sourcefile, targetfile, True)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies fname to the name it gets with extension ext and returns that name: the text after
    ''' the last dot of the file name is replaced, e.g. "data.csv" with "xls" gives "data.xls", and
    ''' a name without a dot gets "." and ext added. A dot in a folder name is not taken as the
    ''' extension. An earlier copy is deleted first; when fname already has ext (in any case),
    ''' nothing is copied and the name returned is fname's own.
    ''' </summary>
    Public Function copy_file_with_ext(ByVal fname As String, ByVal ext As String) As String
        Dim target As String
        Dim pos As Integer = InStrRev(fname, ".")
        If pos > Math.Max(InStrRev(fname, "\"), InStrRev(fname, "/")) Then
            target = Left(fname, pos) & ext
        Else
            target = fname & "." & ext
        End If
        If StrComp(target, fname, CompareMethod.Text) <> 0 Then
            DeleteFile(target)
            CopyFile(fname, target, False)
        End If
        Return target
    End Function
    ''' <summary>
    ''' MkDir errors are only traced when dbug is set; the caller is not told whether the folder
    ''' exists.
    ''' </summary>
    Public Sub Create_Dir_If_Doesnt_Exist(ByRef fdir As String)
        On Error GoTo oops
        If Not direxists(fdir) Then
            If dbug Then mod_trace("Creating directory " & fdir)
            MkDir(fdir)
        End If
        Exit Sub
oops:
        If dbug Then mod_trace("Error creating directory " & fdir, Err.Description)
    End Sub
    ''' <summary>
    ''' Unlike EditFileUsingEditor_Net, this starts the editor through Shell and returns at once,
    ''' with no tracking of later changes.
    ''' </summary>
    Public Sub edit_file(ByVal fname As String)
        'Uses the editor program to edit a file
        On Error GoTo oops
        ' The name passes through DLGetFile before the existence check, so the editor opens the
        ' name returned by that call.
        fname = ModDocLoc.DLGetFile(fname)
        If fileexists(fname) Then
            Dim proclist() As Process
            If fileexists(opt.EditorProgram.value) Then
                proclist = System.Diagnostics.Process.GetProcesses
                Call Shell(Get_EditFile_Command(fname), AppWinStyle.NormalFocus)
            Else
                MsgBox("Editor program " & opt.EditorProgram.value & " not found")
            End If
        Else
            MsgBox("File " & fname & " does not exist")
        End If
        Exit Sub
oops:
        Call err_msg_simple("edit_file", Err.Description)
    End Sub
    Public Sub view_file(ByRef fname As String, f As Form)
        'Views a file in text format using MsgBox
        On Error GoTo oops
        Dim filetext As String
        Dim is_too_long As Boolean = False
        If fileexists(fname) Then
            ' maxbytes 100000 selects read_file's chunked branch, and is_too_long fills its
            ' not_all_file_read argument.
            filetext = read_file(fname, 100000, False, True, is_too_long)
            If Len(filetext) = 0 Then
                MsgBox("File is empty")
            Else
                If is_too_long Then
                    msg_box(filetext, f, "Sample of " & fname & " (first 100K bytes shown)")
                Else
                    msg_box(filetext, f, fname)
                End If
            End If
        Else
            MsgBox("File " & fname & " does not exist")
        End If
        Exit Sub
oops:
        Call err_msg_simple("view_file", Err.Description)
    End Sub
    ''' <summary>
    ''' Returns False for a missing file and also after an error, since the result is never set on
    ''' those paths.
    ''' </summary>
    Public Function FileReadOnly(ByRef f As String) As Boolean
        On Error GoTo oops
        Dim fso As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(f)
        If fso.Exists Then
            Return fso.IsReadOnly
        End If
        Exit Function
oops:
        Call err_msg_simple("FileRO", Err.Description, f)
    End Function
    ''' <summary>
    ''' On any error the result stays empty. Callers only test it for equality with an earlier
    ''' value, so any stable format is enough.
    ''' </summary>
    Public Function FileTime(ByRef f As String) As String
        'Date and time when file last changed
        On Error Resume Next
        Dim dd As String = ""
        dd = FileDateTimeS(f)
        Return dd
    End Function
    ''' <summary>
    ''' Returns an empty string on success and the exception message otherwise; the other writers
    ''' here follow the same rule.
    ''' </summary>
    Public Function file_write(fw As StreamWriter, outline As String) As String
        Dim msg As String = ""
        Try
            fw.WriteLine(outline)
        Catch ex As Exception
            msg = ex.Message
        End Try
        Return msg
    End Function
    Public Function file_write_one_line(filename As String, outline As String, append As Boolean, unicode As Boolean) As String
        Dim fw As StreamWriter = Nothing
        Dim msg As String = ""
        Try
            ' When the open fails fw stays Nothing and msg keeps the open error; when the open
            ' works, the write's result replaces it.
            msg = file_open(fw, filename, append, unicode)
            If fw IsNot Nothing Then
                msg = file_write(fw, outline)
                Call file_close(fw)
            End If
        Catch ex As Exception

        End Try
        Return msg
    End Function
    Public Function file_open(ByRef fw As StreamWriter, fname As String, append As Boolean, unicode As Boolean) As String
        Dim enc As System.Text.Encoding
        Dim msg As String = ""
        Try
            ' An append keeps the encoding found from the existing file's byte-order mark. A new
            ' or overwritten file, or one with fewer than two bytes, uses UTF-16 when unicode is
            ' set and ASCII otherwise, and ASCII writes any character above 127 as '?'.
            If append Then
                enc = get_file_encoding(fname)
            Else
                enc = Nothing
            End If
            If enc Is Nothing Then
                If unicode Then enc = System.Text.Encoding.Unicode Else enc = System.Text.Encoding.ASCII
            End If
            fw = New StreamWriter(fname, append, enc)
        Catch ex As Exception
            msg = ex.Message
        End Try
        Return msg
    End Function
    ''' <summary>
    ''' get_file_encoding chooses the reader's encoding; any exception from opening the reader, such
    ''' as a missing file, comes back as its message.
    ''' </summary>
    Public Function file_open(ByRef fr As StreamReader, fname As String) As String
        Dim enc As System.Text.Encoding = get_file_encoding(fname)
        Dim msg As String = ""
        Try
            fr = New StreamReader(fname, enc)
        Catch ex As Exception
            msg = ex.Message
        End Try
        Return msg
    End Function
    Public Sub file_close(ByRef fw As StreamWriter)
        If fw IsNot Nothing Then
            Try
                fw.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Sub file_close(ByRef fw As StreamReader)
        If fw IsNot Nothing Then
            Try
                fw.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Function get_save_file_name(ByRef filename As String, Optional ByRef filetype As String = "", Optional ByRef filterindex As Short = 1, Optional ByRef Caption As String = "", Optional InitialDirectory As String = "", Optional MayUseDLDirectory As Boolean = True) As String
        'Uses SaveFile common dialog to get file name
        On Error GoTo oops
        If dbug Then mod_trace("get_save_filename", filename, filetype, Caption)
        ' When the DL interface is enabled and allowed, its dialog answers alone, and filename,
        ' Caption and InitialDirectory are not used.
        If opt.DLEnableInterface.value And MayUseDLDirectory Then
            Dim InitialFolder As String
            InitialFolder = ""
            Return ModDocLoc.DLShowSaveDialog(filetype, filterindex, False, InitialFolder)
        End If
        'dbamdi is lazy-loaded for efficiency
        dbamdi.dlgSave.ValidateNames = False
        ' An explicit InitialDirectory wins; otherwise the folder of the suggested filename is
        ' used, and with neither the dialog keeps its previous folder.
        If InitialDirectory <> "" Then
            dbamdi.dlgSave.InitialDirectory = InitialDirectory
        Else
            If filename <> "" Then
                dbamdi.dlgSave.InitialDirectory = file_dir(filename)
            End If
        End If
        If Caption <> "" Then dbamdi.dlgSave.Title = Caption
        dbamdi.dlgSave.Filter = filetype
        dbamdi.dlgSave.FilterIndex = filterindex
        dbamdi.dlgSave.FileName = filename
        dbamdi.dlgSave.AddExtension = True
        If dbamdi.dlgSave.ShowDialog() = DialogResult.OK Then
            get_save_file_name = dbamdi.dlgSave.FileName
        Else
            get_save_file_name = ""
        End If
        ' filterindex is copied back even when the user cancels, so the caller always sees the
        ' dialog's last filter choice.
        filterindex = dbamdi.dlgSave.FilterIndex
        Exit Function
oops:
        If dbug Then mod_trace("get_save_filename", Err.Description)
    End Function
    Public Function get_open_file_name(ByRef filename As String, Optional ByRef filetype As String = "", Optional ByRef filterindex As Short = 1, Optional ByRef Caption As String = "", Optional ByRef dlg As OpenFileDialog = Nothing, Optional start_dir As String = "") As String
        'Uses OpenFile common dialog to get file name
        On Error GoTo oops
        ' errmsg is not declared in this function; any message it holds after the DL dialog is
        ' shown before returning.
        If opt.DLEnableInterface.value Then
            get_open_file_name = ModDocLoc.DLShowOpenDialog(filetype, filterindex, False, errmsg)
            If errmsg <> "" Then MsgBox(errmsg)
            Exit Function
        End If
        'dbamdi is lazy-loaded for efficiency
        dbamdi.dlgOpen.FilterIndex = filterindex
        dbamdi.dlgOpen.Filter = filetype
        dbamdi.dlgOpen.ValidateNames = False
        dbamdi.dlgOpen.CheckPathExists = False
        dbamdi.dlgOpen.FileName = filename
        ' Without start_dir the dialog starts in the folder of the suggested filename.
        If start_dir = "" Then
            dbamdi.dlgOpen.InitialDirectory = file_dir(filename)
        Else
            dbamdi.dlgOpen.InitialDirectory = start_dir
        End If
        If dbamdi.dlgOpen.ShowDialog() = DialogResult.OK Then
            get_open_file_name = dbamdi.dlgOpen.FileName
            ' Unlike get_save_file_name, filterindex changes only when the user presses OK.
            filterindex = dbamdi.dlgOpen.FilterIndex
        Else
            get_open_file_name = ""
        End If
        Exit Function
oops:
    End Function
    Public Function movefile(ByRef fname As String, ByRef fromdir As String, ByRef todir As String, Optional ByRef delete_files As Boolean = True) As Boolean
        Dim fromfile As String = fromdir & "\" & fname
        Dim tofile As String = todir & "\" & fname
        ' A missing or empty source counts as moved: True is returned and nothing is copied.
        If FileSize(fromfile) = 0 Then Return True
        ' A same-named file in todir is never replaced; the move fails and the source stays.
        If fileexists(tofile) Then Return False
        ' Success is judged by the copied file's size, because CopyFile swallows errors.
        Call CopyFile(fromfile, tofile, True)
        If FileSize(tofile) > 0 Then
            If delete_files Then Call DeleteFile(fromfile)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True when every matching file moved. numfiles counts only the files moved before the
    ''' first failure, and the files after that failure stay where they are.
    ''' </summary>
    Public Function move_files(ByRef filemask As String, ByRef fromdir As String, ByRef todir As String, Optional ByRef numfiles As Short = 0, Optional ByRef delete_files As Boolean = True) As Boolean
        'Copies all files in given directory to new directory (and deletes files in iniital directory)
        On Error GoTo oops
        Dim nextfile As String
        ' Dir$ with a pattern starts the enumeration and each Dir$() without arguments returns the
        ' next match, until an empty string ends it.
        nextfile = Dir$(fromdir & "\" & filemask)
        numfiles = 0
        Do Until nextfile = ""
            If Not movefile(nextfile, fromdir, todir, delete_files) Then
                Return False
            End If
            numfiles = numfiles + 1
            nextfile = Dir$()
        Loop
        Return True
oops:
        ' After an error the result stays False.
        Call err_msg_simple("move_files", Err.Description)
    End Function
    Public Function NumFilesInDir(ByRef fdir As String, ByRef filemask As String) As Short
        'Returns the number of files in a directory
        Dim filenames() As String  'create an array to hold our file names
        Dim nfiles As Short
        Try
            ' A missing folder makes GetFiles throw, which returns 0; a count above 32767 does not
            ' fit in Short and also ends in 0.
            filenames = System.IO.Directory.GetFiles(fdir, filemask)
            nfiles = filenames.Length
            Return nfiles
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns full paths in the order GetFiles gives them, and returns Nothing rather than an
    ''' empty collection when the folder cannot be read.
    ''' </summary>
    Public Function GetFilesInDir(ByRef fdir As String, ByRef filemask As String) As Collection
        Try
            Dim nextfile As String
            GetFilesInDir = New Collection
            For Each nextfile In System.IO.Directory.GetFiles(fdir, filemask)
                GetFilesInDir.Add(nextfile)
            Next nextfile
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function GetDirectoriesInDir(ByRef fdir As String) As Collection
        Try
            Dim dirname As String
            GetDirectoriesInDir = New Collection
            For Each dirname In System.IO.Directory.GetDirectories(fdir)
                GetDirectoriesInDir.Add(dirname)
            Next dirname
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Sub SetFileReadOnly(ByRef f As String, ByRef ro As Boolean)
        'Sets a file to readonly
        On Error Resume Next
        My.Computer.FileSystem.GetFileInfo(f).IsReadOnly = ro
    End Sub
    Public Function SetFileSystem(ByRef f As String) As Boolean
        'Sets a file to system file (to protect it from moving)
        Try
            ' Or adds the System flag while keeping the file's existing attributes.
            File.SetAttributes(f, File.GetAttributes(f) Or FileAttributes.System)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns 0 both for a missing file and for an empty one. A length too large for Integer makes
    ''' the assignment fail, and Resume Next then leaves 0.
    ''' </summary>
    Public Function FileSize(ByRef f As String) As Integer
        'Length of file in bytes
        On Error Resume Next
        Dim fso As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(f)
        If fileexists(f, False) Then
            FileSize = fso.Length
        Else
            FileSize = 0
        End If
    End Function
    Public Function read_file_old(ByRef f As String, Optional ByRef maxbytes As Integer = 0, Optional ByRef is_unicode As Boolean = False, Optional ByRef do_convert As Boolean = True, Optional ByRef not_all_file_read As Boolean = False) As String
        Return ""
    End Function
    ''' <summary>
    ''' Returns the text with readok True, or an empty string with readok False; errmsg is filled
    ''' only for a blank name or an error, not for a missing file. maxbytes 0 reads the whole file;
    ''' any other value reads at most 100000 bytes, and at most maxbytes.
    ''' </summary>
    Public Function read_file(ByRef f As String, Optional ByRef maxbytes As Integer = 0, Optional ByRef is_unicode As Boolean = False, Optional ByRef do_convert As Boolean = True, Optional ByRef not_all_file_read As Boolean = False, Optional ByRef readok As Boolean = True, Optional DoDoevents As Boolean = True, Optional ByRef errmsg As String = "", Optional ByVal Show_Error_msgs As Boolean = False) As String
        'Reads all of a file ( up to maxbytes bytes) into a string
        On Error GoTo oops
        read_file = ""
        readok = False
        errmsg = ""
        If f = "" Then
            errmsg = "File name is blank"
            Exit Function
        End If
        Dim ff As String
        ' An empty result from DLGetFile ends the read, leaving any message it set in errmsg.
        ff = ModDocLoc.DLGetFile(f, errmsg)
        If ff = "" Then
            readok = False
            Exit Function
        End If
        If Not System.IO.File.Exists(ff) Then Exit Function
        If maxbytes = 0 Then
            ' The encoding comes from the byte-order mark and also sets is_unicode; a missing or
            ' very short file falls back to the 8-bit encoding.
            Dim enc1 As System.Text.Encoding = get_file_encoding(ff, is_unicode)
            If enc1 Is Nothing Then enc1 = enc_8bit_Ascii
            read_file = My.Computer.FileSystem.ReadAllText(ff, enc1)
            readok = True
            Exit Function
        End If

        Dim numread, n, fsize, nt As Integer
        Dim finished As Boolean
        Dim v As String
        Dim q As Byte()
        n = 0
        is_unicode = False
        ' Clearing the shared abort flag lets an abort raised during this read end the loop, but
        ' it also wipes any earlier abort.
        abort = False
        Dim ts As New System.IO.FileStream(ff, IO.FileMode.Open, IO.FileAccess.Read)
        If ts Is Nothing Then Exit Function
        fsize = FileSize(ff)
        If fsize = 0 Then ts.Close() : readok = True : Exit Function
        ' fsize is the chunk size: the file size capped at 100000 and then at maxbytes. ReDim
        ' q(fsize) allocates fsize+1 bytes.
        If fsize > 100000 Then fsize = 100000
        If maxbytes > 0 And fsize > maxbytes Then fsize = maxbytes
        ReDim q(fsize)
        finished = False
        Do While Not (finished Or abort)
            numread = ts.Read(q, 0, fsize)
            If numread > 0 Then
                If n = 0 Then
                    ' The UTF-16 LE mark is only looked for in the first chunk.
                    If q(0) = &HFF And q(1) = &HFE Then
                        is_unicode = True
                    End If
                End If
                ' The whole buffer is decoded and then cut to numread/2 characters, e.g. 10 bytes
                ' read gives 5 UTF-16 characters.
                If do_convert And is_unicode Then
                    v = System.Text.Encoding.Unicode.GetString(q)
                    v = Left(v, numread)
                    v = Left(v, numread / 2)
                Else
                    v = enc_8bit_Ascii.GetString(q)
                End If
                ' Each 8-bit byte is one character, so cutting to numread drops stale bytes left
                ' in the buffer by an earlier, longer read.
                read_file = read_file & Left(v, numread)
                n = n + numread
            Else
                finished = True
            End If
            ' The flag is only ever set to True here, so callers must start it at False. Example:
            ' with maxbytes 100000 and a 250000-byte file, one pass reads 100000 bytes and stops
            ' with not_all_file_read True.
            If maxbytes > 0 Then
                If n >= maxbytes Then finished = True : not_all_file_read = True
            End If
            If DoDoevents Then Application.DoEvents()
        Loop
        ts.Close()
        ' Drops the first character, which is the decoded byte-order mark.
        If do_convert And is_unicode Then read_file = Mid(read_file, 2) 'remove unicode indicator
        readok = True
        Exit Function
oops:
        If Not ts Is Nothing Then ts.Close()
        errmsg = Err.Description
        readok = False
        If Show_Error_msgs Then err_msg_simple("read_file", errmsg)
    End Function
    ''' <summary>
    ''' Returns an empty collection for a blank or missing name, and the lines read so far if an
    ''' error occurs.
    ''' </summary>
    Public Function read_file_lines(f As String) As Collection
        'Reads file lines into a collection
        On Error GoTo oops
        Dim tline1 As String
        Dim cc As Collection
        Dim msg As String = "Read file " & f
        cc = New Collection
        Dim tfile As StreamReader
        f = ModDocLoc.DLGetFile(f)
        If f = "" Then Return cc
        If Not fileexists(f) Then Return cc
        ' This StreamReader constructor still detects byte-order marks, so Encoding.Default
        ' applies only to files without one.
        tfile = New StreamReader(f, System.Text.Encoding.Default)
        Do
            tline1 = tfile.ReadLine
            If Not tline1 Is Nothing Then
                cc.Add(tline1)
            End If
        Loop Until tline1 Is Nothing
        tfile.Close()
        tfile = Nothing
        If dbug Then mod_trace(msg & " lines=" & cc.Count)
        Return cc
oops:
        If dbug Then mod_trace(msg & " " & Err.Description)
        If Not tfile Is Nothing Then tfile.Close()
        Return cc
    End Function
    ''' <summary>
    ''' colno is 1-based. A line with fewer than colno columns stops the read, sets errmsg and
    ''' returns the values collected so far. With an empty delim each whole line is taken.
    ''' </summary>
    Public Function read_file_lines_onecol(f As String, delim As String, colno As Integer, ByRef errmsg As String) As Collection
        'Reads a column from a file which may have multiple columns (separated by delim)
        errmsg = ""
        read_file_lines_onecol = New Collection
        Try
            ' Existence is checked on f itself, before read_file_lines passes it through
            ' DLGetFile.
            If Not fileexists(f) Then
                errmsg = "File " & f & " not found"
                Exit Try
            End If
            Dim line1, val1 As String
            For Each line1 In read_file_lines(f)
                If delim = "" Then
                    val1 = line1
                Else
                    Dim v2 As Boolean = False
                    Dim v4 As String = ""
                    Dim cols As Collection = splitup_line_coll(line1, delim, False, True, False, v4, False, v2, False, False)
                    If colno > 0 And colno <= cols.Count Then
                        val1 = cols(colno)
                    Else
                        errmsg = "Invalid colno=" & colno
                        Exit Try
                    End If

                    ' Strips double-quote characters from the chosen value, e.g. "abc" becomes
                    ' abc.
                    v4 = """"
                    v2 = False
                    val1 = removechar(val1, v4, v2)
                End If
                read_file_lines_onecol.Add(val1)
            Next line1    'check all lines of file

        Catch ex As Exception
            errmsg = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Returns the display text of column colno for every row from 1 to the last used row, with the
    ''' header row included and empty cells as empty strings.
    ''' </summary>
    Public Function read_file_lines_onecol_xl(f As String, sheetname As String, colno As Integer, ByRef errmsg As String) As Collection
        'Reads a column from excel file
        Dim xlengine As ExcelEngine
        Dim xlapp As IApplication
        Dim workbook As IWorkbook = Nothing
        Dim worksheet As IWorksheet
        Dim firstrow, lastrow, lastcol As Integer
        Dim val1 As String
        errmsg = ""
        read_file_lines_onecol_xl = New Collection
        Try
            If Not fileexists(f) Then
                errmsg = "File " & f & " not found"
                Exit Try
            End If
            xlengine = New ExcelEngine
            xlapp = xlengine.Excel
            Call ModLoad.excel_open_workbook(f, xlapp, workbook, errmsg, Nothing, Nothing, True)
            If errmsg <> "" Then Exit Try
            worksheet = ModLoad.excel_open_sheet(workbook, sheetname, errmsg)
            If errmsg <> "" Then Exit Try
            lastrow = excel_get_lastrow(worksheet)
            lastcol = excel_get_lastcol(worksheet)
            If colno < 1 Or colno > lastcol Then
                errmsg = "Invalid colno=" & colno
                Exit Try
            End If
            For firstrow = 1 To lastrow
                val1 = worksheet.Range(firstrow, colno).DisplayText
                If val1 Is Nothing Then val1 = ""
                read_file_lines_onecol_xl.Add(val1)
            Next firstrow    'check all lines of file
        Catch ex As Exception
            errmsg = ex.Message
        Finally
            ' Finally closes the workbook on every path, including a failed sheet lookup.
            If workbook IsNot Nothing Then workbook.Close()
        End Try
    End Function
    Public Function save_file_old(ByRef f As String, s As String, Optional ByRef append As Boolean = False, Optional ByRef do_unicode_scan As Boolean = True, Optional ByRef full_unicode_scan As Boolean = False, Optional ByRef always_write_as_unicode As Boolean = False, Optional ByRef file_is_not_empty As Boolean = False, Optional ByRef message_if_error As Boolean = False) As String
        Return ""
    End Function
    ''' <summary>
    ''' Returns Nothing for a blank or missing name, a file under two bytes, a stream that cannot
    ''' seek, or an error that comes before any encoding is set.
    ''' </summary>
    Public Function get_file_encoding(ByVal fname As String, Optional ByRef is_unicode As Boolean = False) As System.Text.Encoding
        On Error GoTo L5
        Dim fs As FileStream
        Dim enc As System.Text.Encoding = Nothing
        is_unicode = False
        If fname = "" Then Return enc
        If Not fileexists(fname, False) Then Return enc
        fs = New IO.FileStream(fname, IO.FileMode.Open, IO.FileAccess.Read)
        If fs.CanSeek Then
            Dim numread As Integer
            ' q holds four bytes that start at zero, so a two-byte file with FF FE still matches
            ' the UTF-16 LE test.
            Dim q(3) As Byte
            numread = fs.Read(q, 0, 4)
            If numread < 2 Then
                fs.Close()
                Return enc
            End If
            ' Any of these byte-order marks counts as Unicode, and the encoding returned matches
            ' the mark. Files without a mark get the 8-bit encoding.
            If (q(0) = 239 AndAlso q(1) = 187 AndAlso q(2) = 191) Then
                ' Tests run in order, so FF FE 00 00 is taken as UTF-16 LE because that test comes
                ' before the UTF-32 one.
                enc = System.Text.Encoding.UTF8
                is_unicode = True
            ElseIf (q(0) = 255 AndAlso q(1) = 254) Then
                enc = System.Text.Encoding.Unicode
                is_unicode = True
            ElseIf (q(0) = 254 AndAlso q(1) = 255) Then
                enc = System.Text.Encoding.BigEndianUnicode
                is_unicode = True
            ElseIf (q(0) = 0 AndAlso q(1) = 0 AndAlso q(2) = 254 AndAlso q(3) = 255) Then
                enc = New System.Text.UTF32Encoding(True, True)
                is_unicode = True
            Else
                enc = enc_8bit_Ascii
            End If
        End If
L5:     If Not fs Is Nothing Then fs.Close()
        Return enc
    End Function
    ''' <summary>
    ''' Returns an empty string on success and a message otherwise. For a DL file the text is
    ''' written to a local copy, which is then saved back to the repository.
    ''' </summary>
    Public Function save_file(ByRef f As String, s As String, Optional ByRef append As Boolean = False, Optional ByRef do_unicode_scan As Boolean = True, Optional ByRef full_unicode_scan As Boolean = False, Optional ByRef always_write_as_unicode As Boolean = False, Optional ByRef file_is_not_empty As Boolean = False, Optional ByRef message_if_error As Boolean = False) As String
        Dim saveok As Boolean = False
        Dim tstream As StreamWriter = Nothing
        Dim enc As System.Text.Encoding = Nothing
        Dim is_unicode As Boolean = False
        Dim msg As String = ""
        Dim is_dl As Boolean = False
        Dim localfile As String = f
        If IsDLFile(f) Then is_dl = True : localfile = DLGetLocalFile(f)
        ' An append takes the existing file's encoding; otherwise the encoding depends on
        ' always_write_as_unicode, then on opt.do_unicode together with the full or quick scan of
        ' s.
        If append Then
            enc = get_file_encoding(localfile, is_unicode)
        End If
        If enc Is Nothing Then
            If always_write_as_unicode Then
                is_unicode = True
            ElseIf opt.do_unicode.value And do_unicode_scan Then
                If full_unicode_scan Then
                    is_unicode = modunicode.is_unicode(s, Len(s))
                Else
                    is_unicode = modunicode.has_unicode_strings(s)
                End If
            End If
            If is_unicode Then
                enc = System.Text.Encoding.Unicode
            Else
                enc = enc_8bit_Ascii
            End If
        End If
        If append Then
            Dim nbytes As Integer = FileSize(localfile)
            ' An append to a non-empty file starts with CRLF, so s begins on a new line.
            If nbytes > 0 Then s = vbCrLf & s
        End If
        Try
            ' With Encoding.Unicode, StreamWriter writes the FF FE mark only at the start of the
            ' file, and get_file_encoding reads that mark on later appends.
            tstream = New StreamWriter(localfile, append, enc)
            tstream.Write(s)
            saveok = True
            tstream.Close()
            tstream = Nothing
            If is_dl Then
                Dim resultmsg As String = ""
                ModDocLoc.DLSaveFileToRepository(localfile, "replace", opt.DLProfileName.value, f, "", "", "", resultmsg)
                If resultmsg <> "" Then msg = "Unable to save file to repository " & resultmsg
            End If
        Catch ex As Exception
            msg = ex.Message
            If message_if_error Then MsgBox("Unable to write to " & localfile & vbCrLf & msg)
        Finally
            If Not tstream Is Nothing Then tstream.Close()
        End Try
        Return msg
    End Function
    Public Function save_file_history(ByRef f As String, s As String) As String
        ' Appends s as a new line to file f
        Dim tstream As StreamWriter = Nothing
        Dim msg As String = ""
        On Error GoTo oops
        Dim msg2 As String = ""
        ' Opens for append with UTF-16 for a new file, and stops with the open error if that
        ' fails.
        msg = file_open(tstream, f, True, True)
        If msg <> "" Then Return msg
        msg = file_write(tstream, s)
        Call file_close(tstream)
        If msg <> "" Then Return msg
        ' msg2 is never assigned, so success returns an empty string.
        Return msg2
oops:
        Return msg
    End Function
    Public Sub init_SHFILEINFO_Type_unused(ByRef sh As String)

    End Sub
    Public Sub OpenDirectoryInExplorer(ByVal dirname As String)
        'opens a directory in windows explorer
        Try
            Dim si As New ProcessStartInfo("explorer")
            ' Start the Windows Explorer application and
            ' scope to the c:\dirname directory.
            si.Arguments = dirname
            ' Any failure to start Explorer is ignored.
            Call System.Diagnostics.Process.Start(si)
        Catch ex As Exception
        End Try
    End Sub
    Public Function save_file_coll(ByVal filename As String, ByVal coll As Collection) As String
        Dim tstream As StreamWriter
        Dim ss As String
        Try
            ' Overwrites filename using StreamWriter's default UTF-8 encoding with no byte-order
            ' mark, one line per item; an item that cannot convert to String fails the write with
            ' a message.
            tstream = New StreamWriter(filename)
            For Each ss In coll
                tstream.WriteLine(ss)
            Next ss
        Catch ex As Exception
            Call file_close(tstream)
            Return "Error writing to " & filename & " " & ex.Message
        End Try
        Try
            If Not tstream Is Nothing Then tstream.Close()
        Catch ex As Exception

        End Try
        Return ""
    End Function
    Public Sub OpenDirectory(ByVal dirname As String)
        Try
            ' A blank name is ignored without a message, and a missing folder gets a message
            ' instead of opening Explorer.
            If dirname = "" Then Exit Sub
            If direxists(dirname) Then
                OpenDirectoryInExplorer(dirname)
            Else
                MsgBox("Directory " & dirname & " does not exist")
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
