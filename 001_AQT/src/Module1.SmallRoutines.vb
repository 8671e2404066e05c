Imports System.Globalization
Imports System.Threading

''' <summary>
''' Small general routines and constants the modules and forms call.
''' </summary>
Partial Module Module1

    Public Const vbUnchecked As Short = 0
    Public ComPopup As Short

    ''' <summary>
    ''' How the DBMS stores unquoted names (ODBC SQL_IDENTIFIER_CASE).
    ''' </summary>
    Public Enum aqtd_casenames_convention As Short
        ucase = 1
        lcase = 2
    End Enum

    ''' <summary>
    ''' The resync script a data compare writes (gen_sql_flag): none, or one to make table 1 or
    ''' table 2 match the other.
    ''' </summary>
    Public Enum datacomp_resync As Short
        compare_none = 0
        compare_2 = 2
    End Enum

    ''' <summary>
    ''' The kind (fType) and the slot in window_info of a window whose position is saved.
    ''' </summary>
    Public Enum enum_window_action As Short
        aqtwa_newtab = 3
    End Enum
    Public Enum enum_window_posn As Short
        aqtwp_tr_up = 14
    End Enum

    ''' <summary>
    ''' Column data types of the query builder; an unknown type is empty.
    ''' </summary>
    Public Class DTList
        Public Const DTUnknown As String = ""
    End Class

    Public Enum CharTypes As Short
        CHAR_T = Database.davailtypes.CHAR_T
    End Enum

    ''' <summary>
    ''' Bytes as text, one character for each byte.
    ''' </summary>
    Public Class CodeNet
        Public Shared Function UnicodeToString(ByVal v() As Byte, ByVal lngth As Integer) As String
            If v Is Nothing Then Return ""
            If lngth > v.Length Or lngth < 0 Then lngth = v.Length
            Dim sb As New System.Text.StringBuilder(lngth)
            For i As Integer = 0 To lngth - 1
                sb.Append(ChrW(v(i)))
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Switches the thread to the culture named (en-US when none is given) and keeps the one it
    ''' had in CurrentCulture for CultureReset.
    ''' </summary>
    Public Sub CultureSet(Optional ByVal culturename As String = "en-US")
        Try
            If CurrentCulture Is Nothing Then CurrentCulture = Thread.CurrentThread.CurrentCulture
            Thread.CurrentThread.CurrentCulture = New CultureInfo(culturename)
        Catch ex As Exception
            err_msg_simple("CultureSet", ex.Message, culturename)
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the culture CultureSet replaced.
    ''' </summary>
    Public Sub CultureReset()
        If CurrentCulture Is Nothing Then Exit Sub
        Thread.CurrentThread.CurrentCulture = CurrentCulture
        CurrentCulture = Nothing
    End Sub

    ''' <summary>
    ''' The name of the thread's culture in upper case, e.g. "TR-TR".
    ''' </summary>
    Public Function CultureGet() As String
        Return UCase(Thread.CurrentThread.CurrentCulture.Name)
    End Function

    Public Sub swap(ByRef a As String, ByRef b As String)
        Dim t As String = a
        a = b
        b = t
    End Sub

    Public Function is_64bit_mode() As Boolean
        Return IntPtr.Size = 8
    End Function

    ''' <summary>
    ''' The settings section of the recent connections list.
    ''' </summary>
    Public Function recent_signon_entry() As String
        Return "Signon"
    End Function

    ''' <summary>
    ''' The font of the given name, size (points, as text) and script (character set); bold when
    ''' bold is set. An unusable name or size gives the default font of that size or 8.25 points.
    ''' </summary>
    Public Function GetFont(ByVal fontname As String, ByVal fontsize As String, ByVal fontscript As String, ByVal bold As Boolean) As Font
        Dim size As Single = CSng(Val(fontsize))
        Dim script As Byte = 0
        If size <= 0 Then size = 8.25!
        If IsNumeric(fontscript) AndAlso Val(fontscript) >= 0 AndAlso Val(fontscript) <= 255 Then script = CByte(Val(fontscript))
        If Trim(fontname) = "" Then fontname = System.Drawing.SystemFonts.DefaultFont.Name
        Try
            Return New Font(fontname, size, If(bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point, script)
        Catch ex As Exception
            Return New Font(System.Drawing.SystemFonts.DefaultFont.FontFamily, size, If(bold, FontStyle.Bold, FontStyle.Regular))
        End Try
    End Function

    ''' <summary>
    ''' Starts a debug session: names the debug file and writes the heading line.
    ''' </summary>
    Public Sub init_dbug()
        set_debug_file()
        If dbug Then
            mod_trace("-----Debug started", AQT_Version(), Environment.OSVersion.ToString(), IIf(is_64bit_mode(), "64", "32") & "-bit", My.Application.Info.DirectoryPath, "", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Opens the debug file in the editor.
    ''' </summary>
    Public Sub show_debug_file()
        set_debug_file()
        If System.IO.File.Exists(dbugfile) Then
            edit_file(dbugfile)
        Else
            MsgBox("The debug file " & dbugfile & " does not exist", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' The licence key as one text from its stored parts: the digits (regkey) and the letters of
    ''' the hash, which getchars splits apart again.
    ''' </summary>
    Public Function reg_full_key(ByVal regkey As String, ByVal reghash As String) As String
        Return regkey & reghash
    End Function

    ''' <summary>
    ''' The text of a value; "" for Nothing.
    ''' </summary>
    Public Function obj_value(ByVal o As Object) As String
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return o.ToString()
    End Function
End Module
