' Builds and maintains the program's tool strips, context menus and tab headers from short text
' keys. A toolbar is stored as a comma list of entries such as "load:a:1:1:0" in the Toolbars ini
' section. get_toolbar_info reads that list, reconciles it against the caller's default list
' through toolbar_check and writes it back. setup_toolbar_ts then splits each entry with
' toolbar_split_line, and button_setup_ts fetches tooltip and caption from toolbar_info before
' passing the item to one of the add_toolbar_* builders, which use the key as the item's Name and
' image key so the butt_* and cm_* helpers can later find items by the same SM_ constants. init_ts
' or init_ts_simple should run first, because they attach the image list, choose the renderer and
' clear the strip, while the TabControl_* routines draw close and display icons on owner-drawn tab
' headers and track the hovered icon through the MousePosition value of each grid's tag object.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Drawing.Drawing2D

Imports System.IO.Path

Imports Xceed.Grid
Imports Xceed.Grid.Columns
Imports Xceed.Grid.Cells
Imports Xceed.Grid.ColumnManager
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Implementation
Imports Xceed.DateTime.Editors
Imports Xceed.Utils
Imports Xceed.Utils.Collections
Imports Xceed.Utils.Data
Imports Xceed.Utils.Win32
Imports Xceed.Utils.Math
Imports Xceed.Utils.Files
Imports Xceed.Utils.Design
Imports Xceed.Utils.Serializing


''' <summary>
''' Holds only shared constants, interop declarations and stateless helpers, so every routine works
''' on the strip, menu or tab control it is given plus a few program-wide settings such as
''' opt_use_xp_toolbar and opt.
''' </summary>
Module ModMenuToolBar
    'Shortmessage definitions for toolbars and their order
    'loadtoolbar must use these to save shortkey in ini
    '<summary>
    'call loadtoolbar for each and store captions and 
    'default icon index
    '
    'to add a new tool
    '   add new constant to table here
    '   add toolbar details to cust_toolbar here
    '</summary>

    '
    'basics... if combined must appear in select form
    Public Const SM_Alter As String = "alter"
    ''' <summary>
    ''' Each SM_ value does several jobs at once: it is the key written in toolbar list strings, the
    ''' Name given to the created item, the image key looked up in the shared image list, and the
    ''' case label in toolbar_info. Changing a value therefore needs the same change to stored ini
    ''' lists, image keys and every caller that finds an item by name.
    ''' </summary>
    Public Const SM_Analyse As String = "anal"
    Public Const SM_Assistant As String = "assistant"
    Public Const SM_AnalCol As String = "analcol"
    Public Const SM_Back As String = "back"
    Public Const SM_Blank As String = "blank"
    Public Const SM_Bracket As String = "brak"
    Public Const SM_BracketSelect As String = "braksel"
    Public Const SM_Cancel As String = "cancel"
    Public Const SM_Cascade As String = "cascade"
    Public Const SM_CCase As String = "ccase"
    Public Const SM_ChangeFont As String = "changefont"
    Public Const SM_CloseQuery As String = "closequery"
    Public Const SM_Closed As String = "closed"
    Public Const SM_Collapse As String = "collapse"
    Public Const SM_Comment As String = "comment"
    Public Const SM_Compare As String = "compare"
    Public Const sm_convertLF As String = "convertlf"
    Public Const SM_New_Conn As String = "conn"
    Public Const SM_Copy As String = "copy"
    Public Const SM_Copy_RTF As String = "copyrtf"
    Public Const SM_Cut As String = "cut"
    Public Const SM_DB2 As String = "db2"
    Public Const SM_Distinct As String = "distinct"
    Public Const SM_DirUp As String = "dirup"
    Public Const SM_DirNew As String = "dirnew"
    Public Const SM_DataComp As String = "datacomp"
    Public Const SM_Dbs As String = "dbs"
    Public Const SM_DbsList As String = "dbslist"
    Public Const SM_DDL As String = "ddl"
    Public Const SM_Display As String = "display"
    Public Const SM_Down As String = "down"
    Public Const SM_DupCol As String = "dupcol"
    Public Const SM_Edit As String = "edit"
    Public Const SM_EditFile As String = "editfile"
    Public Const SM_Expand As String = "expand"
    Public Const SM_Explorer As String = "explorer"
    Public Const SM_Export As String = "export"
    Public Const SM_FavAdd As String = "favadd"
    Public Const SM_FavAddMult As String = "favaddm"
    Public Const SM_FavOrg As String = "favorg"
    Public Const SM_FavDel As String = "favdel"
    Public Const SM_Favorites As String = "fav"
    Public Const SM_Find As String = "find"
    Public Const SM_FindTxt As String = "findtxt"
    Public Const SM_FindNext As String = "findnext"
    Public Const SM_ReFind As String = "refind"
    Public Const SM_FontBigger As String = "fontbig"
    Public Const SM_FontSmaller As String = "fontsmall"
    Public Const SM_Format As String = "format"
    Public Const SM_FormatGrid As String = "formgrid"
    Public Const SM_Forward As String = "forward"
    Public Const SM_First As String = "first"
    Public Const SM_GetVals As String = "getvals"
    Public Const SM_GotoLine As String = "goto"
    Public Const SM_GotoStart As String = "gotostart"
    Public Const SM_GotoEnd As String = "gotoend"
    Public Const SM_Grant As String = "grant"
    Public Const SM_GridMid As String = "gridmid"
    Public Const SM_GridRight As String = "gridright"
    Public Const SM_Group As String = "group"
    Public Const SM_GroupBy As String = "groupbar"
    Public Const SM_Help As String = "help"
    Public Const SM_Home As String = "home"
    Public Const SM_HomeSet As String = "homeset"
    Public Const SM_Hex As String = "hex"
    Public Const SM_History As String = "history"
    Public Const SM_IconView As String = "iconview"
    Public Const SM_Info As String = "info"
    Public Const SM_Key As String = "key"
    Public Const SM_Last As String = "last"
    Public Const SM_Layout As String = "layout"
    Public Const SM_LCase As String = "lcase"
    Public Const SM_Left As String = "left"
    Public Const SM_ListView As String = "listview"
    Public Const SM_Link As String = "link"
    Public Const SM_Load As String = "load"
    Public Const SM_More As String = "more"
    Public Const SM_MoreA As String = "moreA"
    Public Const SM_MoreR As String = "moreR"
    Public Const SM_NewTab As String = "newtab"
    Public Const SM_NewTabs As String = "newtabs"
    Public Const SM_Next As String = "next"
    Public Const SM_NonProp As String = "nonprop"
    Public Const SM_NoWrap As String = "nowrap"
    Public Const SM_OK As String = "OK"
    Public Const SM_Open As String = "open"
    Public Const SM_Paste As String = "paste"
    Public Const SM_PasteAll As String = "pasteall"
    Public Const SM_Pivot As String = "pivot"
    ''' <summary>
    ''' toolbar_info exits early for this key, so the item gets neither a tooltip nor a caption
    ''' derived from one.
    ''' </summary>
    Public Const SM_PlaceHolder As String = "place"
    Public Const SM_Print As String = "print"
    Public Const SM_Properties As String = "prop"
    Public Const SM_Query As String = "query"
    Public Const SM_Quote As String = "quote"
    Public Const SM_ReConn As String = "reconn"
    Public Const SM_Redo As String = "redo"
    Public Const SM_Refresh As String = "refresh"
    Public Const SM_Rename As String = "rename"
    Public Const SM_Replace As String = "replace"
    Public Const SM_Reset As String = "reset"
    Public Const SM_Right As String = "right"
    Public Const SM_RowDel As String = "rowdel"
    Public Const SM_RowDisp As String = "rowdisp"
    Public Const SM_RowDup As String = "rowdup"
    Public Const SM_RowNew As String = "rownew"
    Public Const SM_RowNum As String = "rownum"
    Public Const SM_RowUpd As String = "rowupd"
    Public Const SM_Run As String = "run"
    Public Const SM_SelCurrent As String = "selcurrent"
    Public Const SM_Save As String = "save"
    Public Const SM_SaveAs As String = "saveas"
    Public Const SM_Sort As String = "sort"
    Public Const SM_Search As String = "search"
    Public Const SM_Security As String = "security"
    ''' <summary>
    ''' Separators created here carry this value in their Tag, and butt_setvis_sep recognises a
    ''' separator by comparing the Tag with it.
    ''' </summary>
    Public Const SM_Separator As String = "sep"
    Public Const SM_SQL As String = "sql"
    Public Const SM_SQLA As String = "sqla"
    Public Const SM_Stop As String = "stop"
    Public Const SM_Sum As String = "sum"
    Public Const SM_SubTotals As String = "subtotals"
    Public Const SM_Table As String = "table"
    Public Const SM_Text As String = "text"
    Public Const SM_TileHoriz As String = "tileh"
    Public Const SM_TileVert As String = "tilev"
    Public Const SM_Tools As String = "tools" 'menubar only
    Public Const SM_TwoColor As String = "twocolor"
    Public Const SM_UCase As String = "ucase"
    Public Const SM_UnComment As String = "uncomment"
    Public Const SM_RemComment As String = "remcomment"
    Public Const SM_UnFind As String = "unfind"
    Public Const SM_Undo As String = "undo"
    Public Const SM_UnFormat As String = "unformat"
    Public Const SM_Wrap60 As String = "wrap60"
    Public Const SM_Up As String = "up"
    ''' <summary>
    ''' The stored value is "varwidth", and that text, not the constant's name, is what appears in
    ''' toolbar lists and is used as the image key.
    ''' </summary>
    Public Const SM_VarHeight As String = "varwidth"
    Public Const SM_ViewGrid As String = "viewg"   'moresqlview (mon check name)
    Public Const SM_ViewList As String = "viewl"   'gridlist
    Public Const SM_Wrap As String = "wrap"

    '
    'added for tabs 22/2/05
    Public Const SM_Book As String = "book"
    Public Const SM_BookPrev As String = "bookprev"
    Public Const SM_BookNext As String = "booknext"
    Public Const SM_CommentBlock As String = "commb"
    Public Const SM_UnCommentBlock As String = "uncommb"
    '
    Public Const SM_OraDBMS As String = "oradbms"
    Public Const SM_SysMon As String = "sysmon"
    Public Const SM_SelAll As String = "selall"
    Public Const SM_CopyAll As String = "copyall"
    Public Const SM_Repl_Invalid As String = "invchars"
    '
    Public Const SM_Mon_Appl As String = "appl"
    Public Const SM_Mon_Lock As String = "lock"
    ''' <summary>
    ''' Has the same value as SM_Table, so toolbar_info cannot tell the two apart; both reach the
    ''' SM_Table branch, which picks the monitor wording when the toolbar id is "mon".
    ''' </summary>
    Public Const SM_Mon_Tab As String = "table"
    Public Const SM_Mon_Tspace As String = "tablespace"
    Public Const SM_Mon_Bpool As String = "bufferpool"
    Public Const SM_Mon_Config As String = "config"
    Public Const SM_Mon_Other As String = "other"
    Public Const SM_Saved_Query As String = "squery"
    Public Const SM_Totals As String = "totals"
    Public Const SM_Abort As String = "abort"
    Public Const SM_UpDown As String = "updown"
    Public Const SM_Pause As String = "pause"

    'needed for storeobject
    Public Const SM_Chart As String = "chart"

    'needed for new grid code
    Public Const SM_CellHigh As String = "cellhigh"

    'needed for single chart types
    Public Const SM_ChartType As String = "charttype"
    Public Const SM_chart3d As String = "chart3d"
    Public Const SM_chartHorizontal As String = "charthor"
    Public Const SM_chartBar As String = "chartbar"
    Public Const SM_chartLine As String = "chartline"
    Public Const SM_chartPie As String = "chartpie"
    Public Const SM_chartArea As String = "chartarea"
    Public Const SM_chartPoint As String = "chartpoint"
    Public Const SM_Summary As String = "summary"
    Public Const SM_chartRefresh As String = "ChartRefresh"
    Public Const SM_chartLocked As String = "ChartLock"

    Public Const SM_ObjSearch As String = "objsearch"
    'grid control
    Public Const SM_XML As String = "xml"


    Public Const SM_ColSplit As String = "colsplit"

    Public Const SM_CollapseAll As String = "collapseA"
    Public Const SM_ExpandAll As String = "expandA"
    Public Const SM_ReWrite As String = "rewrite"


    'Class to hold the info for dropped Combo 
    <StructLayoutAttribute(LayoutKind.Sequential)> Private Class COMBOBOXINFO
        ''' <summary>
        ''' Fields must stay in this order because the class is marshalled with sequential layout to
        ''' the Win32 COMBOBOXINFO structure; cbSize has to be set to the marshalled size before the
        ''' call, as GetComboEditHandle does.
        ''' </summary>
        Public cbSize As Int32 = 0
        Public rcItem As New RECT
        Public rcButton As New RECT
        Public stateButton As Int32 = 0
        Public hwndCombo As IntPtr = IntPtr.Zero
        Public hwndEdit As IntPtr = IntPtr.Zero
        Public hwndList As IntPtr = IntPtr.Zero
    End Class 'COMBOBOXINFO 

    ''' <summary>
    ''' Field order follows the sequential layout used when the class is marshalled, with a size
    ''' field first as in the other interop class.
    ''' </summary>
    <StructLayoutAttribute(LayoutKind.Sequential)> Private Class EDITBALLOONTIP
        Public cbStruct As Int32
        Public pszTitle As String
        Public pszText As String
        Public ttiIcon As Int32
    End Class 'EDITBALLOONTIP

    'declaration for screen location
    <StructLayoutAttribute(LayoutKind.Sequential)> Private Class RECT
        ''' <summary>
        ''' Left, top, right, bottom order matches the Win32 RECT; the _Renamed suffixes only avoid
        ''' clashing with Left and Right in the surrounding code.
        ''' </summary>
        Public Left_Renamed As Int32
        Public Top As Int32
        Public Right_Renamed As Int32
        Public Bottom As Int32
    End Class 'RECT

    'Declare for the combobox
    Private Declare Function GetComboBoxInfo Lib "user32" (ByVal hwndCombo As Int32, <[In](), Out()> ByVal CBInfo As COMBOBOXINFO) As Int32

    ''' <summary>
    ''' Returns the comma list of toolbar entries for toolbar_id and sets showcaption, falling back
    ''' to the supplied defaults when the ini holds nothing. A stored value has the form
    ''' list;showcaption;version, and whenever one exists it is reconciled with default_toollist and
    ''' saved back stamped with the current aqtver. After that it runs the registration tag checks,
    ''' which may change regtype and related settings before returning.
    ''' </summary>
    Public Function get_toolbar_info(ByRef toolbar_id As String, ByRef default_toollist As String, ByRef showcaption As Short, _
              Optional ByRef default_showcaption As Short = 1) As String
        Dim w_toollist As String
        Dim loop_s As String
        Dim test As String
        Dim words(3) As String
        Dim toolnum As Short
        Dim i1 As Short
        '
        'get info for this screen from Ini
        test = Get_Setting("Toolbars", toolbar_id, "", False, False)
        ' An empty or missing setting returns the defaults untouched and writes nothing, so a
        ' toolbar is only persisted once some other path has saved it.
        If test = "" Then
            get_toolbar_info = default_toollist
            showcaption = default_showcaption
        Else
            ' Splits the stored value on ";" into the local words array, which shadows the shared
            ' words array that toolbar_check uses: words(1) is the tool list and words(2) the
            ' caption mode.
            Call splitup_line_simple(test, ";", 3, words, True, False, False, False, "", False, False, False)
            w_toollist = words(1)
            ' Only the first character of the caption field is used, so "1" gives 1 and an empty
            ' field gives 0, which means icons only.
            showcaption = Val(Mid(words(2), 1, 1))
            ' For the "tab" toolbar, plain load and datacomp entries are rewritten to type "a" so
            ' they are built as dropdown buttons. The match needs a comma on both sides, so an
            ' entry at the very start of the list is not rewritten; for example ",load," in
            ' "run,load,save" becomes ",load:a,".
            If toolbar_id = "tab" Then
                If InStr(w_toollist, ",load,") > 0 Then w_toollist = Replace(w_toollist, ",load,", ",load:a,")
                If InStr(w_toollist, ",datacomp,") > 0 Then w_toollist = Replace(w_toollist, ",datacomp,", ",datacomp:a,")
            End If
            ' Brings the saved list in line with the current defaults, adding new tools and
            ' dropping ones no longer offered, before the list is used or saved.
            w_toollist = toolbar_check(default_toollist, w_toollist)
            ' Saves the reconciled list back on every read that found a setting, so the version
            ' field always shows the release that last loaded it.
            Call Save_Setting("Toolbars", toolbar_id, w_toollist & ";" & showcaption & ";" & aqtver, False, False, False)
            get_toolbar_info = w_toollist
        End If

        ' From here on, any failing statement is skipped and execution carries on with the next
        ' line; a failed image lookup leaves loop_s empty on the first check, which ends the
        ' function through the length test.
        On Error Resume Next
        ' Registration checks run only when regtype is "R" or "X"; any other type returns with the
        ' toolbar list unchanged.
        If regtype = "R" Or regtype = "X" Then
            '
            'if edition is marked as silent, ensure it does not work indefinitely
            loop_s = AQT.dbamdi.imagetab.Images(3).Tag
            ' An empty tag ends the check without changing anything, and a tag that is not numeric
            ' jumps straight to the downgrade path.
            If Len(loop_s) = 0 Then Exit Function
            If Not IsNumeric(loop_s) Then GoTo loop_check_x
            ' Computes a weighted digit sum where each digit is multiplied by its 1-based
            ' position; for example a tag "123" gives 1*1 + 2*2 + 3*3 = 14. The total is then
            ' compared with fixed accepted values.
            toolnum = 0
            For i1 = 1 To Len(loop_s)
                toolnum = toolnum + Val(Mid$(loop_s, i1, 1)) * i1
            Next i1
            ' A total outside the two accepted values takes the downgrade path, which resets the
            ' registration.
            If toolnum <> 746 And toolnum <> 599 Then GoTo loop_check_x
            ' Only type "X" with a regkeyU value gets this second check against another image tag;
            ' failing it lowers the type to "R" instead of resetting it.
            If regtype = "X" And Len(regkeyU) <> 0 Then
                loop_s = AQT.dbamdi.imagetab.Images(4).Tag
                If Len(loop_s) = 0 Then Exit Function
                If Not IsNumeric(loop_s) Then GoTo loop_check_L
                toolnum = 0
                For i1 = 1 To Len(loop_s)
                    toolnum = toolnum + Val(Mid$(loop_s, i1, 1)) * i1
                Next i1
                If toolnum <> 502 Then GoTo loop_check_L
            End If

            ' The release check runs only while licensed_for_this_release is set and regkeyV is
            ' non-empty; a non-numeric tag lowers the type to "R".
            If licensed_for_this_release And Len(regkeyV) <> 0 Then
                loop_s = AQT.dbamdi.imagetab.Images(5).Tag
                If Len(loop_s) = 0 Then Exit Function
                If Not IsNumeric(loop_s) Then GoTo loop_check_L
                toolnum = 0
                For i1 = 1 To Len(loop_s)
                    toolnum = toolnum + Val(Mid$(loop_s, i1, 1)) * i1
                Next i1
                ' A wrong total clears licensed_for_this_release, and the downgrade path is taken
                ' only when get_upgrade_days reports more than 30.
                If toolnum <> 746 Then
                    licensed_for_this_release = False
                    If get_upgrade_days() > 30 Then GoTo loop_check_x
                End If
            End If

            Exit Function
        End If
        Exit Function

' Downgrade path: the type becomes "F", the row limit is set to 50, the stored key and name
' entries are blanked, and the "k" activation codes are deleted.
loop_check_x:
        regtype = "F"
        opt.maxrows.value = 50
        Call Save_Registration_Key("Key4", "")
        Call Save_Registration_Key("Name4", "")
        Call reg_del_activation_code_all("k")
        Exit Function

' Reached when only the secondary check fails; it keeps the registration but lowers the type to
' "R".
loop_check_L:
        regtype = "R"
        Exit Function


    End Function

    ''' <summary>
    ''' Prepares a strip for setup_toolbar_ts: attaches the shared image list so ImageKey values
    ''' resolve, applies the renderer for the current style option, hides the grip and removes all
    ''' items.
    ''' </summary>
    Public Sub init_ts(ByRef ts As ToolStrip)
        Try
            ts.ImageList = AQT.dbamdi.imglAQT
            ' "c" gives the system look, "o" the professional look and "x" the professional
            ' renderer with the program's own colour table; any other option value leaves the
            ' strip's renderer as it was.
            Select Case opt_use_xp_toolbar
                Case "c"
                    ts.RenderMode = ToolStripRenderMode.System
                Case "o"
                    ts.RenderMode = ToolStripRenderMode.Professional
                Case "x"
                    ts.RenderMode = ToolStripRenderMode.ManagerRenderMode
                    ts.Renderer = New ToolStripProfessionalRenderer(New Toolstrip_Colors)
            End Select

            ts.GripStyle = ToolStripGripStyle.Hidden
            ' Clearing here means callers always rebuild the strip from scratch; items added
            ' before this call are lost.
            ts.Items.Clear()

        Catch ex As Exception
            ' Errors are reported and swallowed, so a failure can leave the strip half set up with
            ' its old items still present.
            Call err_msg_simple("ModMenuToolBar > init_ts: ", ex.Message, "")
        End Try
    End Sub

    'set up a toolstip
    Public Sub init_ts_simple(ByRef ts As ToolStrip)

        ' Unlike init_ts, this ignores the style option and always uses TB_Renderer_Simple, and it
        ' has no error handling, so any exception reaches the caller.
        ts.ImageList = AQT.dbamdi.imglAQT
        ts.RenderMode = ToolStripRenderMode.ManagerRenderMode
        ts.Renderer = New TB_Renderer_Simple

        ts.GripStyle = ToolStripGripStyle.Hidden
        ts.Items.Clear()
    End Sub

    ''' <summary>
    ''' Applies the same style-option mapping as init_ts to a context menu; it sets no image list
    ''' and leaves the items alone.
    ''' </summary>
    Public Sub init_context_menu(ByVal mn As ContextMenuStrip)
        Select Case opt_use_xp_toolbar
            Case "c"
                mn.RenderMode = ToolStripRenderMode.System
            Case "o"
                mn.RenderMode = ToolStripRenderMode.Professional
            Case "x"
                mn.RenderMode = ToolStripRenderMode.ManagerRenderMode
                mn.Renderer = New ToolStripProfessionalRenderer(New Toolstrip_Colors)
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the strip from a comma list of entries, where each entry is split into key, type,
    ''' show, visible and alignment flags, and the hidden-by-show entries are skipped entirely
    ''' rather than created invisible. The list should normally come from get_toolbar_info so it has
    ''' already been reconciled with the defaults.
    ''' </summary>
    Public Sub setup_toolbar_ts(ByRef ts As ToolStrip, ByRef toolbar_id As String, ByRef toollist As String, ByRef showcaption As Short)
        Dim buttontype As String
        Dim right_align As Boolean
        Dim lineinfo As String
        Dim key As String
        Dim k_list As Collection
        Dim i As Short
        Dim toolshow As Boolean
        Dim toolvis As Boolean

        Try
            ' These values are overwritten by toolbar_split_line for every entry before they are
            ' used.
            buttontype = False
            key = False

            ts.Items.Clear()
            ' Empty pieces are kept in the collection, and toolbar_split_line turns each empty
            ' piece into a separator.
            k_list = splitup_line_coll(toollist, ",", True, False, False, "", False, False, False, True)

            For Each lineinfo In k_list
                ' The always-show flag is not needed here, so False is passed for that ByRef slot.
                Call toolbar_split_line(lineinfo, buttontype, key, toolshow, toolvis, False, right_align)
                ' Entries whose show field is "0" never become items, so later lookups by name for
                ' them return nothing; entries with visible "0" are created but hidden.
                If toolshow Then button_setup_ts(ts, toolbar_id, i, key, buttontype, showcaption, toolvis, right_align)
            Next

        Catch ex As Exception
            ' The index shown in the message is the value of i passed to button_setup_ts, not a
            ' count of the entries processed.
            Call err_msg_simple("ModMenuToolbar > setup_toolbar_ts: (Index= " & i.ToString & ") ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns one parsed entry into a strip item: fetches tooltip and caption for the key, applies
    ''' the caption mode, then dispatches on the type letter to the matching builder. Errors are not
    ''' raised to the caller; they are only reported when philc or dbug is set.
    ''' </summary>
    Public Sub button_setup_ts(ByRef ts As ToolStrip, ByRef toolbar_id As String, ByRef ind As Short, ByRef key As String, ByRef buttontype As String, ByRef showcap As Short, ByRef vis As Boolean, ByRef right_align As Boolean)
        On Error GoTo L0

        Dim buttext As String
        Dim buticon As String
        Dim tooltip As String = ""
        Dim butname As String


        buttext = ""
        ' toolbar_info fills both outputs, deriving the caption from the tooltip's first word when
        ' no explicit caption exists.
        Call toolbar_info(toolbar_id, key, tooltip, buttext)       'buttext set to caption if not available...need default
        buticon = key
        butname = key

        ' Caption mode 0 removes the text, 1 keeps text and icon, and 2 removes the icon key so
        ' only text shows; mode 3 is handled inside the builders, which place the icon before the
        ' text.
        Select Case showcap
            Case 0
                buttext = ""
            Case 1
                'do nothing
            Case 2
                buticon = ""
        End Select

        ' Type letters: s separator, r split button, d plain button, c combo box, m menu item, a
        ' dropdown button. An unknown letter creates nothing and raises no error.
        Select Case buttontype
            Case "s"
                Call add_toolbar_separator(ts, buticon, vis, right_align)
            Case "r"
                Call add_toolbar_splitbutton(ts, buttext, buticon, tooltip, vis, showcap, butname, right_align)
            Case "d"
                Call add_toolbar_button(ts, buttext, buticon, tooltip, vis, showcap, butname, right_align)
            Case "c"
                Call add_toolbar_combo(ts, butname, tooltip, vis, showcap, right_align)
            Case "m"
                Call add_toolbar_menu(ts, buttext, buticon, tooltip, vis, showcap, butname, right_align)
            Case "a"
                Call add_toolbar_dropdown(ts, buttext, buticon, tooltip, vis, showcap, butname, right_align)
        End Select
        Exit Sub

' With philc and dbug both off, a failure here is silent and the item is simply missing from the
' strip.
L0:
        If philc Then Call err_msg_simple("button_setup_ts", Err().Description, key)
        If dbug Then Call mod_trace("button_setup_ts", key, buttext, Err().Description, "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' vis is a string converted with CBool, so "True", "False" or numeric text such as "0" and "1"
    ''' work, while any other text raises a conversion error. A missing name does nothing.
    ''' </summary>
    Public Sub butt_setvis(ByVal ts As ToolStrip, ByVal butt As String, ByVal vis As String)
        Dim i As Short
        i = ts.Items.IndexOfKey(butt)
        If i >= 0 Then
            ts.Items.Item(i).Visible = CBool(vis)
            '
            'assume separator following item should be handled the same
            i = i + 1
            ' Only the single item directly after the button is checked, and it is changed only
            ' when it is a separator, so a button and its trailing separator appear and disappear
            ' together.
            If i < ts.Items.Count Then
                If TypeOf ts.Items.Item(i) Is ToolStripSeparator Then ts.Items.Item(i).Visible = CBool(vis)
            End If

        End If
    End Sub



    ''' <summary>
    ''' Looks the item up by Name; an absent item reports False rather than raising an error.
    ''' </summary>
    Public Function butt_isvis(ByVal ts As ToolStrip, ByVal butt As String) As Boolean

        If ts.Items.Item(butt) IsNot Nothing Then
            Return ts.Items.Item(butt).Visible
        End If
        Return False
    End Function


    ''' <summary>
    ''' Looks the item up by Name and does nothing when no item has that name.
    ''' </summary>
    Public Sub cm_setvis(ByVal cm As ContextMenuStrip, ByVal butt As String, ByVal vis As Boolean)

        If cm.Items.Item(butt) IsNot Nothing Then cm.Items.Item(butt).Visible = vis

    End Sub

    ''' <summary>
    ''' Missing names are ignored, so callers can use the same routine for menus that lack some
    ''' entries.
    ''' </summary>
    Public Sub cm_setenab(ByVal cm As ContextMenuStrip, ByVal butt As String, ByVal enab As Boolean)
        If cm.Items.Item(butt) IsNot Nothing Then
            cm.Items.Item(butt).Enabled = enab
        End If
    End Sub

    ''' <summary>
    ''' The named item must be a ToolStripMenuItem; DirectCast raises an error for a separator or
    ''' any other item type with that name.
    ''' </summary>
    Public Sub cm_setchecked(ByVal cm As ContextMenuStrip, ByVal butt As String, ByVal chk As Boolean)

        If cm.Items.Item(butt) IsNot Nothing Then
            DirectCast(cm.Items.Item(butt), ToolStripMenuItem).Checked = chk
        End If
    End Sub

    ''' <summary>
    ''' Relies on the item being a ToolStripButton, because the implicit conversion raises an error
    ''' for other item types with the same name.
    ''' </summary>
    Public Sub butt_setchecked(ByVal ts As ToolStrip, ByVal butt As String, ByVal chk As Boolean)

        If ts.Items.Item(butt) IsNot Nothing Then
            Dim btn As ToolStripButton
            btn = ts.Items.Item(butt)
            btn.Checked = chk
        End If
    End Sub

    ''' <summary>
    ''' Changes only the text; the display style set at creation still decides whether that text is
    ''' shown.
    ''' </summary>
    Public Sub butt_settext(ByVal ts As ToolStrip, ByVal butt As String, ByVal txt As String)

        If ts.Items.Item(butt) IsNot Nothing Then
            ts.Items.Item(butt).Text = txt
        End If
    End Sub
    ''' <summary>
    ''' The variant for strips that hold menu items; the named item must be a ToolStripMenuItem or
    ''' the assignment raises an error.
    ''' </summary>
    Public Sub butt_ToolStripMenuItem_setchecked(ByVal ts As ToolStrip, ByVal butt As String, ByVal chk As Boolean)

        If ts.Items.Item(butt) IsNot Nothing Then
            Dim tsi As ToolStripMenuItem
            tsi = ts.Items.Item(butt)
            tsi.Checked = chk
        End If
    End Sub

    ''' <summary>
    ''' Changes only the separator directly after the named item, not the item itself. The separator
    ''' is recognised by its SM_Separator tag, so only separators made by add_toolbar_separator
    ''' qualify.
    ''' </summary>
    Public Sub butt_setvis_sep(ByVal ts As ToolStrip, ByVal butt As String, ByVal vis As String)
        'NB seperator must follow button being located!
        Dim i As Integer
        ' Stops one short of the last item so that i + 1 always indexes a real item; a button in
        ' the last slot has no following separator to change.
        For i = 0 To ts.Items.Count - 2
            If ts.Items.Item(i).Name = butt Then
                If ts.Items.Item(i + 1).Tag = SM_Separator Then
                    ts.Items.Item(i + 1).Visible = CBool(vis)
                    Exit Sub
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Looks the item up by Name and leaves the strip unchanged when nothing matches.
    ''' </summary>
    Public Sub butt_setenabled(ByVal ts As ToolStrip, ByVal butt As String, ByVal enab As Boolean)

        If ts.Items.Item(butt) IsNot Nothing Then
            ts.Items.Item(butt).Enabled = enab
        End If
    End Sub

    ''' <summary>
    ''' Adds an icon-and-text item to a context menu and returns it so the caller can attach
    ''' handlers. The image is taken from the shared image list by key, and an unknown key leaves
    ''' the item without an image.
    ''' </summary>
    Public Function add_contextmenustrip_item(ByVal cm As ContextMenuStrip, ByVal buttext As String, ByVal buticon As String _
             , ByVal tooltip As String, ByVal buttag As String) As ToolStripMenuItem
        Dim butt As New ToolStripMenuItem
        butt.Text = buttext
        butt.Image = AQT.dbamdi.imglAQT.Images(buticon)
        butt.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        butt.TextImageRelation = TextImageRelation.ImageBeforeText

        butt.Tag = buttag

        cm.Items.Add(butt)

        Return butt
    End Function

    ''' <summary>
    ''' Creates a plain button for button_setup_ts and returns it, or Nothing after reporting an
    ''' error. Caption modes 0 to 3 select icon only, icon above text, text only and icon beside
    ''' text.
    ''' </summary>
    Public Function add_toolbar_button(ByVal ts As ToolStrip, ByVal buttext As String, ByVal buticon As String _
    , ByVal tooltip As String, ByVal vis As Boolean, ByVal showcap As Short, ByVal butname As String, ByVal right_align As Boolean) As ToolStripButton
        Dim tsb As ToolStripButton
        Dim temp_index As Short

        Try
            ' Items.Add with text creates the strip's default item type, which for a plain
            ' ToolStrip is a ToolStripButton; the implicit conversion to tsb depends on that.
            tsb = ts.Items.Add(buttext)
            tsb.AutoSize = True
            '
            tsb.ImageKey = buticon
            tsb.Name = butname
            ' An empty tooltip is stored as Nothing rather than as an empty string.
            If tooltip <> "" Then
                tsb.ToolTipText = tooltip
            Else
                tsb.ToolTipText = Nothing
            End If

            ' Adds 3 pixels above and below so plain buttons line up with the other item types.
            tsb.Margin = New Padding(0, 3, 0, 3)

            Select Case showcap
                Case 0
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.Image
                Case 1
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tsb.TextImageRelation = TextImageRelation.ImageAboveText
                Case 2
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.Text
                Case 3
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tsb.TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
            '
            'can set this to save ini if success

            tsb.Visible = vis
            ' Right alignment only has an effect on a horizontal strip, where such items are laid
            ' out from the right end.
            If right_align Then tsb.Alignment = ToolStripItemAlignment.Right
            Return tsb
        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > add_toolbar_button: ", ex.Message, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same settings as add_toolbar_button but builds a dropdown button with an arrow; the returned
    ''' item is where callers attach dropdown entries through add_toolbar_dropdownitem.
    ''' </summary>
    Public Function add_toolbar_dropdown(ByVal ts As ToolStrip, ByVal buttext As String, ByVal buticon As String, ByVal tooltip As String, ByVal vis As Boolean, ByVal showcap As Short, ByVal butname As String, ByVal right_align As Boolean) As ToolStripDropDownButton
        Dim tdd As New ToolStripDropDownButton
        Dim i As Short

        Try

            tdd.ShowDropDownArrow = True
            tdd.Text = buttext
            tdd.AutoSize = True
            tdd.ImageKey = buticon
            tdd.Name = butname
            tdd.ToolTipText = tooltip

            Select Case showcap
                Case 0
                    tdd.DisplayStyle = ToolStripItemDisplayStyle.Image
                Case 1
                    tdd.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tdd.TextImageRelation = TextImageRelation.ImageAboveText
                Case 2
                    tdd.DisplayStyle = ToolStripItemDisplayStyle.Text
                Case 3
                    tdd.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tdd.TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
            '
            'can set this to save ini if success
            ts.Items.Add(tdd)
            add_toolbar_dropdown = tdd

            ' Visibility and alignment are set after the item is added to the strip.
            tdd.Visible = vis
            If right_align Then tdd.Alignment = ToolStripItemAlignment.Right
        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > add_toolbar_dropdown: ", ex.Message, "")
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds a split button, whose main part and arrow part act separately; the returned item
    ''' receives entries through the add_toolbar_dropdownitem overload for split buttons.
    ''' </summary>
    Public Function add_toolbar_splitbutton(ByVal ts As ToolStrip, ByVal buttext As String, ByVal buticon As String, ByVal tooltip As String, ByVal vis As Boolean, ByVal showcap As Short, ByVal butname As String, ByVal right_align As Boolean) As ToolStripSplitButton
        Dim tsb As ToolStripSplitButton
        Dim i As Short

        Try
            tsb = New ToolStripSplitButton
            tsb.Text = buttext
            tsb.AutoSize = True
            tsb.ImageKey = buticon
            tsb.Name = butname
            tsb.ToolTipText = tooltip

            Select Case showcap
                Case 0
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.Image
                Case 1
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tsb.TextImageRelation = TextImageRelation.ImageAboveText
                Case 2
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.Text
                Case 3
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tsb.TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
            '
            'can set this to save ini if success
            ts.Items.Add(tsb)
            add_toolbar_splitbutton = tsb

            tsb.Visible = vis
            If right_align Then tsb.Alignment = ToolStripItemAlignment.Right
        Catch ex As Exception
            Call err_msg_simple("ModMenutoolbar > add_toolbar_splitbutton: ", ex.Message, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds a child entry under an existing menu item. The image is assigned directly rather than
    ''' by key because the child sits in the parent's own dropdown, which is not given the shared
    ''' image list by this code.
    ''' </summary>
    Public Function add_menuitem_item(ByVal ti As ToolStripMenuItem, ByVal buttext As String, ByVal buticon As String _
     , ByVal tooltip As String, ByVal butname As String, ByVal buttag As String) As ToolStripMenuItem

        Dim butt As New ToolStripMenuItem

        butt.Text = buttext
        butt.AutoSize = True
        menu_set_image(butt, buticon)
        butt.Name = butname
        butt.ToolTipText = tooltip
        butt.Tag = buttag
        butt.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        butt.TextImageRelation = TextImageRelation.ImageBeforeText

        ti.DropDownItems.Add(butt)

        Return butt
    End Function

    ''' <summary>
    ''' Builds a top-level menu item placed on a tool strip; since the strip has the image list, its
    ''' icon can be given by key, unlike the child entries added below it.
    ''' </summary>
    Public Function add_toolbar_menu(ByVal ts As ToolStrip, ByVal buttext As String, ByVal buticon As String _
                         , ByVal tooltip As String, ByVal vis As Boolean, ByVal showcap As Short _
                         , ByVal butname As String, ByVal right_align As Boolean) As ToolStripMenuItem

        'changed background to drop shadow to get rid of white border at 
        'bottom when dropdown enabled
        '
        'ComCtl32.dll version 6 on machine gets rid of black square corners
        'manifest reference to version 6.0.0.0 and manifest file moves this
        '
        Dim tsm As New ToolStripMenuItem
        Dim i As Short

        Try
            tsm.Text = buttext
            tsm.AutoSize = True
            tsm.ImageKey = buticon
            tsm.Name = butname
            tsm.ToolTipText = tooltip

            Select Case showcap
                Case 0
                    tsm.DisplayStyle = ToolStripItemDisplayStyle.Image
                Case 1
                    tsm.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tsm.TextImageRelation = TextImageRelation.ImageAboveText
                Case 2
                    tsm.DisplayStyle = ToolStripItemDisplayStyle.Text
                Case 3
                    tsm.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    tsm.TextImageRelation = TextImageRelation.ImageBeforeText
            End Select


            '
            'can set this to save ini if success
            ts.Items.Add(tsm)
            If right_align Then tsm.Alignment = ToolStripItemAlignment.Right
            add_toolbar_menu = tsm
            tsm.Visible = vis
        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > add_toolbar_menu: ", ex.Message, "")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same result as add_toolbar_dropdownitem for dropdown buttons, except that the entry is
    ''' always enabled.
    ''' </summary>
    Public Function add_toolbar_dropdownitem_unused(ByVal td As ToolStripDropDownButton, ByVal buttext As String, ByVal buticon As String _
    , ByVal butname As String, ByVal setchecked As Boolean, Optional ByVal ttip As String = "") As ToolStripMenuItem

        Dim tsm As New ToolStripMenuItem

        tsm.AutoSize = True
        menu_set_image(tsm, buticon)
        tsm.Text = buttext
        tsm.Name = butname
        tsm.ToolTipText = ttip
        tsm.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        tsm.TextImageRelation = TextImageRelation.ImageBeforeText

        tsm.Checked = setchecked

        td.DropDown.Items.Add(tsm)

        Return tsm
    End Function

    ''' <summary>
    ''' Accepts any ToolStripDropDownItem, so it serves dropdown buttons, split buttons and menu
    ''' items alike; the entry's icon is copied in through menu_set_image.
    ''' </summary>
    Public Function add_toolbar_dropdownitem(ByVal td As ToolStripDropDownItem, ByVal buttext As String, ByVal buticon As String _
    , ByVal butname As String, ByVal setchecked As Boolean, Optional ByVal ttip As String = "", Optional ByVal enabled As Boolean = True) As ToolStripMenuItem

        Dim tsm As New ToolStripMenuItem

        tsm.AutoSize = True
        menu_set_image(tsm, buticon)
        tsm.Text = buttext
        tsm.Name = butname
        tsm.ToolTipText = ttip
        tsm.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        tsm.TextImageRelation = TextImageRelation.ImageBeforeText
        ' Enabled is only ever cleared here, never set, so a new entry starts enabled unless the
        ' caller passes False.
        If enabled = False Then tsm.Enabled = False
        tsm.Checked = setchecked

        td.DropDown.Items.Add(tsm)

        Return tsm
    End Function

    ''' <summary>
    ''' Split-button overload with the same body; overload resolution picks it for a
    ''' ToolStripSplitButton argument because that type is more specific than ToolStripDropDownItem.
    ''' </summary>
    Public Function add_toolbar_dropdownitem(ByVal td As ToolStripSplitButton, ByVal buttext As String, ByVal buticon As String _
    , ByVal butname As String, ByVal setchecked As Boolean, Optional ByVal ttip As String = "", Optional ByVal enabled As Boolean = True) As ToolStripMenuItem

        Dim tsm As New ToolStripMenuItem

        tsm.AutoSize = True
        menu_set_image(tsm, buticon)
        tsm.Text = buttext
        tsm.Name = butname
        tsm.ToolTipText = ttip
        tsm.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        tsm.TextImageRelation = TextImageRelation.ImageBeforeText
        If enabled = False Then tsm.Enabled = False
        tsm.Checked = setchecked

        td.DropDown.Items.Add(tsm)

        Return tsm
    End Function

    ''' <summary>
    ''' Looks the key up in the shared image list; an unknown key yields Nothing, which leaves the
    ''' item without an image.
    ''' </summary>
    Public Sub menu_set_image(ByVal mn As ToolStripItem, ByVal imagekey As String)
        mn.Image = AQT.dbamdi.imglAQT.Images(imagekey)
    End Sub
    ''' <summary>
    ''' Adds an empty combo box named by key; the caller fills its items later. Caption mode does
    ''' not affect it, and errors are reported and swallowed.
    ''' </summary>
    Public Sub add_toolbar_combo(ByVal ts As ToolStrip, ByVal butname As String _
                         , ByVal tooltip As String, ByVal vis As Boolean, ByVal showcap As Short _
                         , ByVal right_align As Boolean)
        Dim tsm As ToolStripComboBox

        Try
            tsm = New ToolStripComboBox
            tsm.AutoSize = True

            tsm.Name = butname
            tsm.ToolTipText = tooltip

            ts.Items.Add(tsm)
            tsm.Visible = vis
            If right_align Then tsm.Alignment = ToolStripItemAlignment.Right
        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > add_toolbar_combo: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The separator is named after the key passed in, which is blank in caption mode 2, and tagged
    ''' with SM_Separator so butt_setvis_sep can recognise it.
    ''' </summary>
    Public Sub add_toolbar_separator(ByVal ts As ToolStrip, ByVal butname As String, ByVal vis As Boolean, ByVal right_align As Boolean)
        Dim tss As ToolStripSeparator
        Try

            tss = New ToolStripSeparator
            ts.Items.Add(tss)
            tss.Name = butname
            tss.Tag = SM_Separator
            tss.Visible = vis
            If right_align Then tss.Alignment = ToolStripItemAlignment.Right
            tss.BackColor = Color.Black
        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > add_toolbar_separator: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Adds a tagged separator inside a dropdown button's list instead of on the strip itself.
    ''' </summary>
    Public Sub add_toolbar_dropdown_separator(ByVal tdd As ToolStripDropDownButton, ByVal butname As String, ByVal vis As Boolean, ByVal right_align As Boolean)

        Dim tss As New ToolStripSeparator
        tss.Name = butname
        tss.Tag = SM_Separator

        tss.Visible = vis
        tss.BackColor = Color.Black

        If right_align Then tss.Alignment = ToolStripItemAlignment.Right
        tdd.DropDown.Items.Add(tss)

    End Sub

    ''' <summary>
    ''' Creates a text-only button whose Name is the icon key, so callers later find it by that key
    ''' rather than by its caption.
    ''' </summary>
    Public Sub add_toolbar_commandbutton(ByVal ts As ToolStrip, ByVal buttext As String, ByVal buticon As String _
    , ByVal tooltip As String, ByVal vis As Boolean, ByVal showcap As Short, ByVal right_align As Boolean)
        '
        'dont come here unless showcap wanted as image name is showncaption
        Dim tsb As New ToolStripButton
        tsb.Text = buttext
        tsb.AutoSize = True
        tsb.ImageKey = buticon
        tsb.Name = buticon
        tsb.DisplayStyle = ToolStripItemDisplayStyle.Text
        If right_align Then tsb.Alignment = ToolStripItemAlignment.Right
        ts.Items.Add(tsb)
        tsb.Visible = vis

    End Sub


    ''' <summary>
    ''' Opens the customise dialog preloaded with the current and default settings and returns True
    ''' only when the list, the caption mode or the style option changed. In that case toollist and
    ''' showcaption are updated through ByRef; otherwise the function ends without a Return and
    ''' gives False.
    ''' </summary>
    Public Function show_toolbar_customise(ByRef toollist As String, ByRef showcaption As Short _
                , ByRef default_toollist As String, ByRef toolbar_id As String, Optional ByRef default_showcaption As Short = 1) As Boolean

        dbatoolbar.toollist = toollist
        dbatoolbar.ShowCaptions = showcaption
        dbatoolbar.default_toollist = default_toollist
        dbatoolbar.default_showcaption = default_showcaption
        dbatoolbar.toolbar_id = toolbar_id
        dbatoolbar.ShowDialog()
        ' The list comparison is exact and case-sensitive, so reordering entries in the dialog
        ' counts as a change.
        If toollist <> dbatoolbar.toollist Or showcaption <> dbatoolbar.ShowCaptions _
                          Or dbatoolbar.changed_style_option Then
            toollist = dbatoolbar.toollist
            showcaption = dbatoolbar.ShowCaptions
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reconciles a saved toolbar list with the current default list: default tools missing from
    ''' the saved list are inserted after their nearest default predecessor, and saved tools no
    ''' longer in the defaults are dropped. Names are compared case-insensitively on the part before
    ''' ":". For example defaults "run:d,stop:d,save:d" and saved "run:d,save:d" give
    ''' "run:d,stop:d,save:d,".
    ''' </summary>
    Public Function toolbar_check(ByRef toolbar_default As String _
                        , ByRef toolbar_list As String) As String
        'use version in ini to decide
        'new ini version includes changed toolbar settings
        'so changes must be applied to existing user files
        'store current ver last save in upgrades for now
        'returns (toolbar_list) updated
        Dim added As Boolean
        Dim l_name, c_name As String
        Dim p_name As String
        Dim def_list(50) As String
        Dim i_s As Short
        Dim l_s As Short
        Dim e_s As Short
        Dim put_pos As Short
        Dim num_defaults As Short

        ' An empty saved list returns an empty string, not the defaults.
        toolbar_check = ""
        If toolbar_list = "" Then Exit Function

        ' Both lists are limited to 50 entries by these splits; def_list is local, but words and
        ' words_count are not, so this call overwrites whatever they held before.
        num_defaults = splitup_line_simple(toolbar_default, ",", 50, def_list, True, False, False, False, "", False, False, True)
        words_count = splitup_line_simple(toolbar_list, ",", 50, words, True, False, False, False, "", False, False, True)

        ' First pass: for each named default entry, look for it by name in the saved list.
        For i_s = 1 To num_defaults
            c_name = text_before(def_list(i_s), ":")
            ' Empty default entries stand for separators and are never inserted or matched.
            If c_name = "" Then Continue For 'item is just a separator
            For l_s = 1 To words_count
                l_name = text_before(words(l_s), ":")
                If StrComp(c_name, l_name, CompareMethod.Text) = 0 Then GoTo found_word
            Next l_s

            ' Finds the nearest earlier non-empty default entry and its position in the saved
            ' list; only that one predecessor is tried, and when it is absent put_pos stays 0.
            put_pos = 0
            For l_s = i_s - 1 To 1 Step -1
                If def_list(l_s) <> "" Then
                    p_name = text_before(def_list(l_s), ":")
                    For e_s = 1 To words_count
                        l_name = text_before(words(e_s), ":")
                        If StrComp(p_name, l_name, CompareMethod.Text) = 0 Then
                            put_pos = e_s
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next l_s

            ' With no placed predecessor, an entry that is not the first default goes to the end
            ' of the list. The first default, or an entry whose predecessor was found, shifts the
            ' later items right by one and goes in after put_pos, which for the first default
            ' means the front.
            If put_pos = 0 And i_s > 1 Then
                'put at end
                put_pos = words_count
            Else
                For l_s = words_count To put_pos + 1 Step -1
                    words(l_s + 1) = words(l_s)
                Next
            End If

            ' For the example, stop's predecessor run sits at position 1, so save moves from 2 to
            ' 3 and stop is written at 2.
            words_count = words_count + 1
            words(put_pos + 1) = def_list(i_s)
            added = True
found_word:
        Next i_s

        'remove any items not in default list
        For i_s = 1 To words_count
            ' Second pass: every named entry that is absent from the defaults is marked "*" for
            ' removal, while empty separator entries are always kept.
            c_name = text_before(words(i_s), ":")
            If c_name = "" Then Continue For
            For l_s = 1 To num_defaults
                l_name = text_before(def_list(l_s), ":")
                If StrComp(c_name, l_name, CompareMethod.Text) = 0 Then GoTo keep_word
            Next
            words(i_s) = "*"
            added = True
keep_word:
        Next
        ' Rebuilding puts a comma after every kept entry, so a changed list ends with a trailing
        ' comma, which the comma splitters read as one more empty entry.
        If added Then
            c_name = ""
            For l_s = 1 To words_count
                If words(l_s) <> "*" Then c_name = c_name & words(l_s) & ","
            Next l_s
            toolbar_check = c_name
        Else
            ' An unchanged list is returned exactly as it was given, with no trailing comma added.
            toolbar_check = toolbar_list
        End If

    End Function

    ''' <summary>
    ''' Parses one toolbar entry of the form key:type:show:visible:align. For example "load:a:1:0:1"
    ''' gives key load, a dropdown type, shown, initially hidden and right-aligned. Missing fields
    ''' count as "not 0", so they read as shown and visible.
    ''' </summary>
    Public Sub toolbar_split_line(ByRef inline As String, ByRef tooltype As String, ByRef toolkey As String, ByRef toolshow As Boolean, ByRef toolvis As Boolean, ByRef tool_always_show As Boolean, ByRef right_align As Boolean)

        Dim words(5) As String
        ' An empty entry means a plain separator that is shown and visible; tool_always_show is
        ' not assigned on this path.
        If inline = "" Then
            toolkey = ""
            tooltype = "s"
            toolshow = True
            toolvis = True
            right_align = False
            Exit Sub
        End If

        ' The entry is split on ":" into at most five fields.
        Call splitup_line_simple(inline, ":", 5, words, True, True, False, False, "", False, False, True)
        toolkey = words(1)
        tooltype = words(2)
        toolshow = words(3) <> "0"
        toolvis = words(4) <> "0"
        ' A show value of "2" marks a tool that is always shown.
        tool_always_show = words(3) = "2"
        ' A key with no type letter becomes a plain button.
        If toolkey <> "" And tooltype = "" Then tooltype = "d"
        ' A key of "s" is always a separator, whatever type letter follows it.
        If toolkey = "s" Then tooltype = "s"
        right_align = words(5) = "1"

    End Sub


    ''' <summary>
    ''' Gives the tooltip and caption for a key, where many keys word them differently depending on
    ''' toolbar_id. When no caption is set explicitly, the caption becomes the first word of the
    ''' tooltip, and a caption of "*" is turned into no caption.
    ''' </summary>
    Public Sub toolbar_info(ByRef toolbar_id As String, ByRef tag As String, ByRef tooltip As String, ByRef Caption As String)
        On Error GoTo L1
        tooltip = ""
        Caption = ""
        Dim i As Short

        ' Keys beginning with "mon" return blank text at once and skip the caption fallback.
        If Left(tag, 3) = "mon" Then Exit Sub
        ' Select Case takes the first matching label, so keys sharing a value, such as SM_Table
        ' and SM_Mon_Tab, always land in the first branch.
        Select Case tag
            Case SM_Abort
                tooltip = "Abort query"
                Caption = "Abort"
            Case SM_AnalCol
                tooltip = "Analyse column"
                Caption = "Analyse"
            Case SM_Analyse
                tooltip = "Analyse table"
                Caption = "Analyse"
            ' For "admin" and "exp" no caption is set, so the fallback derives "Alter" from the
            ' tooltip.
            Case SM_Alter
                Select Case toolbar_id
                    Case "admin"
                        tooltip = "Alter object"
                    Case "exp"
                        tooltip = "Alter Database"
                    Case "tsobj"
                        tooltip = "Administer object"
                        Caption = "Admin"
                    Case Else
                        tooltip = "Show Admin toolbar"
                        Caption = "Admin"
                End Select
            Case SM_Assistant
                tooltip = "Query Assistant on/off"
                Caption = "Assistant"
            Case SM_Back
                tooltip = "Back"
            Case SM_Book
                tooltip = "Toogle Bookmark"
                Caption = "Mark"
            Case SM_BookPrev
                tooltip = "Prev Bookmark"
                Caption = "Prev"
            Case SM_BookNext
                tooltip = "Next Bookmark"
                Caption = "Next"
            Case SM_Bracket
                tooltip = "Find matching bracket"
                Caption = "Bracket"
            Case SM_BracketSelect
                tooltip = "Select to matching bracket"
            ' toolbar_id is compared with SM_Save here, so the id "save" chooses the delete-file
            ' wording.
            Case SM_Cancel
                Select Case toolbar_id
                    Case SM_Save
                        tooltip = "Delete file"
                    Case "admin"
                        tooltip = "Drop object"
                    Case "sqls", "adm"
                        tooltip = "Clear text"
                    Case "ora"
                        tooltip = "Clear entries"
                    Case Else
                        tooltip = "Cancel"
                End Select
            Case SM_CloseQuery
                tooltip = "Close query"
            Case SM_Collapse
                Select Case toolbar_id
                    Case "smexp"
                        tooltip = "Collapse groups"
                    Case Else
                        tooltip = "Collapse"
                End Select
            Case SM_CollapseAll
                tooltip = "Collapse All"
            Case SM_Comment
                tooltip = "Comment line"
                Caption = "Comm"
            Case SM_Compare
                tooltip = "Compare object"
            Case SM_Copy
                Select Case toolbar_id
                    Case "data9"
                        tooltip = "Copy cells"
                    Case Else
                        tooltip = "Copy selected text"
                End Select
            Case SM_Cut
                tooltip = "Cut selected text"
            Case SM_DataComp
                Caption = "Compare"
                tooltip = "Compare data"
            Case SM_DB2
                tooltip = "Run as DB2 Command"
                Caption = "DB2"
            Case SM_DbsList
                ' "*" marks that the button has no caption; it is turned into an empty caption
                ' after the Select.
                Caption = "*"
                Select Case toolbar_id
                    Case SM_SQL
                        tooltip = "Database list"
                    Case Else
                        tooltip = "Select database"
                End Select
            Case SM_DDL
                tooltip = "Generate DDL"
                Caption = "DDL"
            Case SM_Distinct
                tooltip = "Number of distinct values of column"
                Caption = "#Distinct"
            Case SM_DirNew
                tooltip = "Create new directory"
                Caption = "New"
            Case SM_DirUp
                tooltip = "Up one level"
                Caption = "Up"
            Case SM_DupCol
                tooltip = "Duplicate values of column"
                Caption = "Dups"
            Case SM_Down
                tooltip = "Next row"
                Caption = "Down"
            Case SM_Edit
                tooltip = "Edit Mode"
                Caption = "Edit"
            Case SM_EditFile
                Select Case toolbar_id
                    Case "sqls", "adm"
                        tooltip = "Edit SQL in External Editor"
                    Case Else
                        tooltip = "Edit File"
                End Select
            Case SM_Expand
                tooltip = "Expand groups"
            Case SM_ExpandAll
                tooltip = "Expand All"
            Case SM_Explorer
                Select Case toolbar_id
                    Case Else
                        tooltip = "Show object tree"
                        Caption = "Objects"
                End Select
            Case SM_Export
                Select Case toolbar_id
                    Case "tab"
                        tooltip = "Export table"
                    Case Else
                        tooltip = "Export data"
                End Select
            Case SM_FavOrg
                tooltip = "Organize Favorites"
            Case SM_FavAdd
                tooltip = "Add to Favorites"
                Select Case toolbar_id
                    Case "tab"
                        Caption = "Add Fav"
                    Case Else
                        Caption = "Add"
                End Select
            Case SM_FavDel
                tooltip = "Delete from Favorites"
            Case SM_FavAddMult
                tooltip = "Add Multiple objects to Favorites"
                Caption = "Mult Fav"
            Case SM_Favorites
                Select Case toolbar_id
                    Case Else
                        tooltip = "Show Favorites"
                        Caption = "Favorites"
                End Select

            ' Caption is set before the inner Select, and only the "tab" id replaces it.
            Case SM_Find
                Caption = "Find"
                Select Case toolbar_id
                    Case "data9"
                        tooltip = "Find rows"
                    Case "tab"
                        tooltip = "Filter entries"
                        Caption = "Filter"
                    Case Else
                        tooltip = "Find"
                End Select
            Case SM_FindNext
                tooltip = "Find next"
                Caption = "Next"
            Case SM_First
                tooltip = "First row"
            Case SM_FontBigger
                tooltip = "Bigger font"
            Case SM_FontSmaller
                tooltip = "Smaller font"
            Case SM_Format
                tooltip = "Format SQL"
            Case SM_FormatGrid
                Caption = "Layout"
                tooltip = "Customize layout"
            Case SM_Forward
                tooltip = "Forward"
            Case SM_GetVals
                tooltip = "Get values"
                Caption = "Values"
            Case SM_GotoLine
                tooltip = "Goto Line"
            Case SM_GridMid
                tooltip = "Middle grid"
                Caption = "Grid"
            Case SM_GridRight
                tooltip = "Right grid"
                Caption = "Grid"
            Case SM_GroupBy
                tooltip = "Show Group-by Box"
                Caption = "Group"
            Case SM_History
                tooltip = "History"
            Case SM_Help
                tooltip = "Help"
            Case SM_Hex
                tooltip = "View data in Hex"
                Caption = "Hex"
            Case SM_Home
                tooltip = "Go to Home directory"
                Caption = "Home"
            Case SM_HomeSet
                tooltip = "Set this as Home directory"
                Caption = "Set Home"
            Case SM_IconView
                tooltip = "List View"
                Caption = tooltip
            Case SM_Info
                tooltip = "AQT Properties"
            Case SM_Key
                tooltip = "Show Primary Keys"
                Caption = "Keys"
            Case SM_Last
                tooltip = "Last row"
            Case SM_Layout
                tooltip = "Apply Layout"
                Caption = "Apply"
            Case SM_Left
                Select Case toolbar_id
                    Case "msg"
                        tooltip = "Previous column"
                        Caption = "Down"
                    Case Else
                        tooltip = "Previous row"
                        Caption = "Prev"
                End Select
            Case SM_Link
                tooltip = "Link to Related Tables"
            Case SM_ListView
                tooltip = "Detail View"
                Caption = tooltip
            Case SM_Load
                Caption = "Load"
                tooltip = "Load data"
            Case SM_New_Conn
                tooltip = "New database connection"
                Caption = "Connect"
            Case SM_ReConn
                tooltip = "Reconnect to database"
            Case SM_NonProp
                tooltip = "Non-proportional font"
                Caption = "Non prop"
            Case SM_NoWrap
                tooltip = "Do not wrap text"
                Caption = "No Wrap"
            Case SM_More
                tooltip = "Get more rows"
                Caption = "More"
            Case SM_NewTab
                Select Case toolbar_id
                    Case "admin"
                        tooltip = "Create"
                    Case "exp"
                        tooltip = "New Database"
                    Case Else
                        tooltip = "Add another table"
                        Caption = "Add Table"
                End Select
            Case SM_NewTabs
                tooltip = "Add all related tables"
                Caption = "Related Tables"
            Case SM_Open
                Select Case toolbar_id
                    Case "adm"
                        tooltip = "Open Text"
                    Case Else
                        tooltip = "Open Query"
                End Select
            Case SM_Paste
                tooltip = "Paste"
            Case SM_Pivot
                tooltip = "Pivot data"
            ' Leaves by Exit Sub, so the caption fallback is skipped and both outputs stay empty.
            Case SM_PlaceHolder
                Exit Sub
            Case SM_Print
                Select Case toolbar_id
                    Case "data9"
                        tooltip = "Print grid"
                    Case "msg"
                        tooltip = "Print screen"
                    Case SM_Chart
                        tooltip = "Print chart"
                    Case Else
                        tooltip = "Print"
                End Select
            Case SM_Properties
                Caption = "Properties"
                Select Case toolbar_id
                    Case "row"
                        tooltip = "Show data types"
                        Caption = "Types"
                    Case "tab"
                        tooltip = "Database properties"
                    Case "admin"
                        tooltip = "Properties of object"
                    Case "exp"
                        tooltip = "Properites of Database"
                    Case Else
                        tooltip = "AQT Properties"
                End Select
            Case SM_Query
                Caption = "Query Builder"
                Select Case toolbar_id
                    Case "tab"
                        tooltip = "Open a Query Builder window"
                    Case Else
                        tooltip = "Edit SQL in Query Builder"
                End Select
            Case SM_Quote
                tooltip = "Show values with quotes"
                Caption = "Quotes"
            Case SM_Redo
                tooltip = "Redo"
            Case SM_Refresh
                Caption = "Refresh"
                Select Case toolbar_id
                    Case "data9"
                        tooltip = "Refresh Data"
                    Case "row"
                        tooltip = "Reload row from grid"
                        Caption = "Reload"
                    Case "data"
                        tooltip = "Refresh Query"
                    Case "sqlcol"
                        tooltip = "Build list-of-tables from SQL"
                    Case Else
                        tooltip = "Refresh"

                End Select
            Case SM_Rename
                tooltip = "Rename file"
                Caption = SM_Rename
            Case SM_Replace
                tooltip = "Replace"
            Case SM_Reset
                tooltip = "Reset SQL"
            Case SM_Right
                Select Case toolbar_id
                    Case "msg"
                        tooltip = "Next column"
                        Caption = "Down"
                    Case Else
                        tooltip = "Next row"
                        Caption = "Next"
                End Select
            Case SM_RowDisp
                tooltip = "Row details"
                Caption = "Detail"
            Case SM_RowDel
                tooltip = "Delete row"
                Caption = "Del"
            Case SM_RowUpd
                tooltip = "Update row"
                Caption = "Upd"
            Case SM_RowNew
                tooltip = "Insert new row"
                Caption = "New"
            Case SM_RowDup
                tooltip = "Insert duplicate row"
                Caption = "Dup"
            Case SM_RowNum
                tooltip = "Show Row Numbers"
                Caption = "Numbers"
            Case SM_Run
                Select Case toolbar_id
                    Case SM_SQL
                        tooltip = "Run SQL"
                    Case "tab"
                        tooltip = "Run Procedure"
                    Case Else
                        tooltip = "Run Query"
                End Select
            Case SM_SelCurrent
                tooltip = "Select Current Statement"
            Case SM_Security
                Select Case toolbar_id
                    Case "admin"
                        tooltip = "Administer authorities"
                        Caption = "Auth"
                    Case Else
                        tooltip = "Lock Window"
                End Select
            Case SM_Save
                Select Case toolbar_id
                    Case "adm"
                        tooltip = "Save Text"
                    Case "msg"
                        tooltip = "Save"
                    Case SM_Chart
                        tooltip = "Save Chart"
                    Case Else
                        tooltip = "Save Query"

                End Select
            Case SM_SaveAs
                tooltip = "Save Query As"
                Caption = "Save As"
            Case SM_Search
                tooltip = "Search table"
            ' Separators get no text and skip the caption fallback.
            Case SM_Separator
                Exit Sub
            Case SM_Sort
                tooltip = "Sort cols"
            Case SM_Stop
                Select Case toolbar_id
                    Case SM_SQL
                        tooltip = "Abort SQL"
                    Case Else
                        tooltip = "Abort Query"
                End Select
            Case SM_Sum
                Select Case toolbar_id
                    Case Else
                        tooltip = "Number of rows in table"
                        Caption = "#Rows"
                End Select
            Case SM_SubTotals
                tooltip = "Group calculations"
                Caption = "SubTotals"
            Case SM_SQL
                Select Case toolbar_id
                    Case SM_SQL
                        tooltip = "Open another SQL window"
                        Caption = "New"
                    Case Else
                        tooltip = "Open an SQL window"
                        Caption = "SQL"
                End Select
            Case SM_SQLA
                tooltip = "Edit SQL in SQL Window"
                Caption = "SQL"
            ' The caption set here is replaced in every branch of the inner Select.
            Case SM_Table
                tooltip = "Switch to another table"
                Caption = SM_Table
                Select Case toolbar_id
                    Case SM_SQL
                        tooltip = "Switch to another table"
                        Caption = "Table"
                    Case "mon"
                        tooltip = "Monitor Tables"
                        Caption = "Tables"
                    Case Else
                        tooltip = "Display table"
                        Caption = "Display"
                End Select
            Case SM_Text
                Select Case toolbar_id
                    Case "tab"
                        tooltip = "Generate text"
                        Caption = "Generate"
                    Case Else
                        tooltip = "Extended edit"
                        Caption = "Edit"
                End Select
            Case SM_Tools
                tooltip = "Tools"
            Case SM_TwoColor
                tooltip = "Two-color display"
                Caption = "2-color"
            Case SM_Undo
                tooltip = "Undo"
            Case SM_UnFind
                tooltip = "UnHide all rows"
            Case SM_UnComment
                tooltip = "UnComment line"
                Caption = "UnComm"
            Case SM_UnFormat
                tooltip = "UnFormat SQL"

            Case SM_Up
                tooltip = "Previous row"
                Caption = "Up"
            Case SM_VarHeight
                tooltip = "Variable row height"
                Caption = "Height"
            Case SM_ViewGrid
                Select Case toolbar_id
                    Case "mon"
                        tooltip = "Items Grid"
                        Caption = "Items"
                    Case "gui"
                        tooltip = "Display query results in grid at bottom of window"
                        Caption = "Results"
                    Case Else
                        tooltip = "Show Data Grid"
                        Caption = "Grid"
                End Select
            Case SM_ViewList
                Select Case toolbar_id
                    Case "mon"
                        tooltip = "Details grid"
                        Caption = "Details"
                    Case Else
                        tooltip = "Listbox position"
                End Select
            Case SM_Wrap
                tooltip = "Wrap text"
                Caption = "Wrap"
            Case SM_CommentBlock
                tooltip = "Comment Selected Text"
                Caption = "Comm"
            Case SM_UnCommentBlock
                tooltip = "UnComment Text"
                Caption = "UnComm"
            Case SM_SysMon
                tooltip = "System Monitor"
                Caption = "Monitor"

            Case SM_Mon_Appl
                tooltip = "Show Activity"
                Caption = "Activity"
            Case SM_Mon_Config
                tooltip = "Show Configuration"
                Caption = "Config"
            Case SM_Mon_Other
                tooltip = "Other"
            Case SM_Mon_Tspace
                tooltip = "Monitor Tablespaces"
                Caption = "Tablespaces"
            Case SM_Mon_Bpool
                tooltip = "Monitor Bufferpools"
                Caption = "Bufferpools"
            Case SM_Saved_Query
                tooltip = "Display Queries"
                Caption = "Queries"
            Case SM_Mon_Lock
                tooltip = "Display Locks"
                Caption = "Locks"
            Case SM_Totals
                tooltip = "Calculate Column Totals"
                Caption = "Totals"
            Case SM_UpDown
                tooltip = "Location of panel"
            Case SM_Pause
                tooltip = "Pause Query"
            Case SM_Chart
                tooltip = "Chart data"
            Case SM_ChartType
                tooltip = "Chart type"
                Caption = tooltip
            Case SM_chart3d
                tooltip = "Chart 3D"
                Caption = "3D"
            Case SM_chartHorizontal
                tooltip = "Rotate Chart"
                Caption = "Horizontal"
            Case SM_chartBar
                tooltip = "Bar Series"
            Case SM_chartLine
                tooltip = "Line Series"
            Case SM_chartPie
                tooltip = "Pie Series"
            Case SM_chartArea
                tooltip = "Area Series"
            Case SM_chartPoint
                tooltip = "Point Series"
            Case SM_Summary
                tooltip = "Summarize Data"
            Case SM_chartRefresh
                tooltip = "Refresh Chart"
            Case SM_chartLocked
                tooltip = "Lock Chart"
            Case SM_ObjSearch
                tooltip = "Find Objects"
            Case SM_XML
                tooltip = "XML Viewer"
            Case SM_ColSplit
                tooltip = "Fixed-column splitter"
                Caption = "Splitter"
            ' The "s" key used in toolbar lists for separators gets blank text, and since the
            ' fallback takes the first word of an empty tooltip, the caption stays blank too.
            Case "s"        'use SM_Separator one day
                tooltip = ""
                Caption = ""
            Case Else
                ' An unknown key leaves both outputs blank, and the message box appears only when
                ' philc is set.
                If philc And tag <> "" Then MsgBox("Toolbar info not found for: " & tag)
        End Select

        ' Example: "Cut selected text" has its first space at position 4, so the caption becomes
        ' "Cut"; a single-word tooltip such as "Paste" is used whole.
        If Caption = "" Then
            i = InStr(tooltip, " ")        'make the caption the 1st word of tooltip if not otherwise defined
            If i = 0 Then Caption = tooltip Else Caption = Left(tooltip, i - 1)
        End If
        ' Runs after the fallback so that "*" can suppress a caption that would otherwise have
        ' been derived.
        If Caption = "*" Then Caption = ""
        Exit Sub

' Errors are reported and the sub returns normally, leaving whatever text had been assigned before
' the failure.
L1:
        Call err_msg_simple("toolbar_info", Err().Description, "")
    End Sub

    ''' <summary>
    ''' Returns the handle of the edit part of a combo box by asking Win32 GetComboBoxInfo to fill a
    ''' COMBOBOXINFO for the control. If the call fails, the handle fields keep their initial zero,
    ''' so the result is 0.
    ''' </summary>
    Public Function GetComboEditHandle(ByRef ctl As ComboBox) As Integer
        'Location for gripping onto dropped combo
        'for winproc subclassing
        GetComboEditHandle = 0
        Dim CBInfo As New COMBOBOXINFO

        ' GetComboBoxInfo expects cbSize to hold the structure size before the call.
        CBInfo.cbSize = Marshal.SizeOf(CBInfo)
        GetComboBoxInfo(ctl.Handle.ToInt32, CBInfo)
        ' The handle is returned as a 32-bit integer.
        GetComboEditHandle = CBInfo.hwndEdit.ToInt32
    End Function

    ''' <summary>
    ''' Rebuilds a context menu as a copy of a menu's dropdown entries, using new objects so the
    ''' source menu keeps its own items. Name, text, tag, image and check state are copied, plus
    ''' enabled and visible state when honour_visible is set. One level of sub-entries is copied
    ''' with text, tag and image only, so click handlers must be attached to the copies, not relied
    ''' on from the source.
    ''' </summary>
    Public Sub FillContextMenuFromMenu(ByVal cm As ContextMenuStrip, ByVal mn As ToolStripMenuItem, Optional ByVal honour_visible As Boolean = False)
        'use to generate a context menu from normal dropdown menu (no sub-menus)
        Dim ss As ToolStripSeparator
        Dim tss As ToolStripMenuItem
        Dim tms As ToolStripMenuItem
        Dim mms As ToolStripMenuItem
        Dim i_s As Short
        Dim smi As ToolStripMenuItem

        ' Existing entries in the context menu are removed first, so the result holds only the
        ' copied entries.
        cm.Items.Clear()
        For i_s = 0 To mn.DropDownItems.Count - 1
            ' A separator is copied as a new separator that keeps only its name.
            If TypeOf mn.DropDownItems(i_s) Is ToolStripSeparator Then
                ss = New ToolStripSeparator
                ss.Name = mn.DropDownItems(i_s).Name
                cm.Items.Add(ss)
            ElseIf mn.DropDownItems(i_s).Text <> "" Then
                tms = mn.DropDownItems(i_s)
                mms = New ToolStripMenuItem
                mms.Name = tms.Name
                mms.Text = tms.Text
                mms.Tag = tms.Tag
                mms.Image = tms.Image
                mms.Checked = tms.Checked
                ' Without honour_visible the copies keep their defaults, so hidden or disabled
                ' source entries show as visible and enabled.
                If honour_visible Then
                    mms.Enabled = tms.Enabled
                    mms.Visible = tms.Visible
                End If
                cm.Items.Add(mms)
                ' Every sub-entry must be a ToolStripMenuItem because of the loop variable's type,
                ' and only one level is copied; deeper children are not.
                For Each smi In tms.DropDownItems
                    tss = New ToolStripMenuItem
                    tss.Text = smi.Text
                    tss.Tag = smi.Tag
                    tss.Image = smi.Image
                    mms.DropDownItems.Add(tss)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Paints a vertical gradient from the configured back colour at the top to white at the bottom
    ''' over the whole form. The drawing is made on a temporary Graphics, so the next repaint erases
    ''' it and callers must repeat the call from their paint handling.
    ''' </summary>
    Public Sub FormBackground(ByVal f As Form) 'optional for XP style background
        Dim top_color As Color = opt.backcolor.value
        Dim grBrush As System.Drawing.Drawing2D.LinearGradientBrush
        Dim grRect As RectangleF
        Dim form_graphics As Graphics

        ' Uses the form's outer size, so the gradient spans the whole form; a form with zero width
        ' or height makes the brush constructor throw before the Try is reached.
        grRect = New RectangleF(0, 0, f.Width, f.Height)
        grBrush = New System.Drawing.Drawing2D.LinearGradientBrush _
                 (grRect, top_color, Color.White, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        Try
            ' The graphics object and the brush are disposed in nested Finally blocks, so both are
            ' released even if the fill fails.
            form_graphics = f.CreateGraphics
            Try
                form_graphics.FillRectangle(grBrush, New RectangleF(0, 0, f.Width, f.Height))
            Finally
                form_graphics.Dispose()
            End Try
        Finally
            grBrush.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Colours a status label by its message: a Color stored in Tag wins outright, otherwise the
    ''' text picks light blue, yellow, orange, pink or the default face colour. The tests run in
    ''' order, so for example "Error: warning: x" turns orange because the "warning:" test comes
    ''' before the "error" prefix test.
    ''' </summary>
    Public Sub set_toolstrip_color(ByVal ts As ToolStripStatusLabel)
        ' A non-colour Tag is ignored and the text rules apply.
        If Not ts.Tag Is Nothing Then
            If TypeOf ts.Tag Is Color Then
                ts.BackColor = CType(ts.Tag, Color)
                Exit Sub
            End If
        End If

        ' Prefix tests ignore case and are anchored at the start of the text, while the note and
        ' warning tests match anywhere in it.
        If ts.Text.StartsWith("processing error", StringComparison.CurrentCultureIgnoreCase) Then
            ts.BackColor = Color.LightBlue
        ElseIf InStr(1, ts.Text, "note:", CompareMethod.Text) <> 0 Then
            ts.BackColor = Color.Yellow
        ElseIf InStr(1, ts.Text, "warning:", CompareMethod.Text) <> 0 Then
            ts.BackColor = Color.Orange
        ElseIf ts.Text.StartsWith("error", StringComparison.CurrentCultureIgnoreCase) Then
            ts.BackColor = Color.Pink
        Else
            ts.BackColor = SystemColors.ButtonFace
        End If
    End Sub

    ''' <summary>
    ''' Counts the visible dropdown entries. Non-menu entries such as separators are skipped.
    ''' </summary>
    Public Function get_dropdown_items_vis(ByVal tb As ToolStripMenuItem) As Short
        Dim tmi As ToolStripItem
        get_dropdown_items_vis = 0
        ' Any exception ends the count early and returns the number counted so far.
        Try
            For Each tmi In tb.DropDownItems
                If TypeOf tmi Is ToolStripMenuItem AndAlso tmi.Visible Then get_dropdown_items_vis = get_dropdown_items_vis + 1
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads from imagetab, not from the toolbar image list, and returns Nothing when the key is
    ''' missing or the lookup fails.
    ''' </summary>
    Public Function get_image(ByVal imagename As String) As Image
        Dim il_image As Image = Nothing
        Try
            ' Looking up a missing key returns Nothing, and other failures are caught and also
            ' give Nothing.
            il_image = AQT.dbamdi.imagetab.Images(imagename)
        Catch ex As Exception

        End Try
        Return il_image
    End Function

    ''' <summary>
    ''' keys is a comma list of name:keycode pairs; for example "copy:131139" gives the item named
    ''' copy Ctrl+C, since 131139 is Control (131072) plus C (67). Each entry in menuCol must be a
    ''' ToolStripMenuItem, and only its direct child menu items are cleared when
    ''' ClearExistingEntries is set; deeper items are only assigned, never cleared.
    ''' </summary>
    Public Sub ApplyMenuShortCutKeys(ByRef menuCol As ToolStripItemCollection, ByVal keys As String, Optional ByVal ClearExistingEntries As Boolean = True)
        'Apply keyboard shortcuts to menu items
        Try
            Dim r As Integer
            Dim tmi As ToolStripMenuItem
            Dim x As ToolStripMenuItem
            Dim tslm As Collection

            tslm = New Collection
            Dim ItemName As String = ""
            Dim ShortcutKey As String = ""
            ' Empty pieces are dropped from the collection, so stray commas do no harm.
            tslm = splitup_line_coll(keys, ",", True, False, False, "", False, False, False, False)

            ' Top-level items never receive shortcuts themselves; only their dropdown entries are
            ' processed.
            For Each x In menuCol
                For r = 0 To x.DropDownItems.Count - 1
                    If TypeOf x.DropDownItems(r) Is ToolStripMenuItem Then
                        tmi = x.DropDownItems(r)
                        ' Clearing happens before the name check, so unnamed items also lose any
                        ' earlier shortcut.
                        If ClearExistingEntries Then tmi.ShortcutKeys = Nothing
                        If tmi.Name <> "" Then
                            Call AddShortCut(tmi, tslm)
                        End If
                    End If
                Next r
            Next

            Exit Sub

        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > ApplyMenuShortCutKeys: ", ex.Message, "")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Items with children never get a shortcut themselves; their children are searched
    ''' recursively. Leaves are matched by exact Name; a leaf with no name never is. When a name
    ''' appears more than once, the last numeric entry wins. Non-numeric key values are ignored.
    ''' </summary>
    Private Sub AddShortCut(ByVal tsmItemRef As ToolStripMenuItem, ByVal ShortcutCol As Collection)
        'Lookup Id of item and add Shortcut
        Dim i As Short
        Dim ShortCutKey As String = ""
        Dim ShortCutItem As String = ""
        Dim tmi As ToolStripMenuItem

        Dim keys As String
        Try
            ' The descent only happens when the parent has a name, so children of an unnamed
            ' submenu are never searched.
            If tsmItemRef.DropDownItems.Count > 0 Then
                For i = 0 To tsmItemRef.DropDownItems.Count - 1
                    If TypeOf tsmItemRef.DropDownItems(i) Is ToolStripMenuItem Then
                        If tsmItemRef.Name <> "" Then
                            tmi = tsmItemRef.DropDownItems(i)
                            AddShortCut(tmi, ShortcutCol)
                        End If
                    End If
                Next
            Else
                For Each keys In ShortcutCol
                    ' split_two breaks each pair at ":" into the item name and the key text.
                    Call ModString.split_two(keys, ":", ShortCutItem, ShortCutKey, True)  'new version returns short cut key as words
                    If tsmItemRef.Name <> "" And tsmItemRef.Name = ShortCutItem Then
                        ' The name comparison is case-sensitive, and a matching pair whose key
                        ' text is not numeric leaves the current shortcut unchanged.
                        If IsNumeric(ShortCutKey) Then tsmItemRef.ShortcutKeys = CType(ShortCutKey, Keys)
                    End If
                Next
            End If
            Exit Sub
        Catch ex As Exception
            Call err_msg_simple("ModMenuToolBar > AddShortCut: ", ex.Message, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Turns the item's shortcut value into readable text through KeysConverter, for example
    ''' "Ctrl+C" for Control plus C.
    ''' </summary>
    Public Function ShortCutName(ByVal mi As ToolStripMenuItem) As String
        Dim mics As New KeysConverter

        Return mics.ConvertToString(mi.ShortcutKeys)
    End Function

    ''' <summary>
    ''' Pads the tab caption with spaces and a trailing x to leave room on the tab for the icons
    ''' TabControl_DrawButton paints: one icon normally, two when the display button option is on.
    ''' TabControl_DrawButton strips the x again before drawing the text.
    ''' </summary>
    Public Function set_tabcontrol_button_name(ByVal caption As String) As String
        If opt.SQLShowDisplayButton.value Then Return caption & "         x"
        Return caption & "    x"
    End Function

    ''' <summary>
    ''' Owner-draws one tab header. Tabs whose page Tag is not a grid are drawn as plain buttons in
    ''' black on white, while grid tabs also get a close icon and, when the option is on, a display
    ''' icon. Hover state comes from MousePosition on the object held in the grid's Tag, which
    ''' TabControl_MouseMove sets, with 1 meaning close and 2 meaning display.
    ''' </summary>
    Public Sub TabControl_DrawButton(ByVal tcgrid As TabControl, ByVal e As DrawItemEventArgs)

        Dim If_appbtn As Boolean
        Dim il_rect As Rectangle
        Dim il_font As Font
        Dim il_tp As TabPage
        Dim li_sqlinfo As aqtsqlgridinfo
        Dim li_Point As Point
        Dim il_image As Image
        Dim ts_text As String
        Dim ti_fore As Brush
        Dim gc As Xceed.Grid.GridControl

        Try
            il_rect = e.Bounds
            il_font = tcgrid.Font
            il_tp = tcgrid.TabPages(e.Index)
            ' The rectangle is taken from GetTabRect, replacing the event bounds read just before,
            ' so text and icons are placed by the control's own tab layout.
            il_rect = tcgrid.GetTabRect(e.Index)
            ' The page Tag decides the tab type: any value other than a grid, including Nothing,
            ' marks a plain button tab.
            If_appbtn = Not TypeOf il_tp.Tag Is Xceed.Grid.GridControl

            ts_text = tcgrid.TabPages(e.Index).Text
            ' Removes the trailing x padding added by set_tabcontrol_button_name and trims the
            ' spaces.
            ts_text = ModString.remove_last_char(ts_text, "x").Trim


            ' The selected tab and plain button tabs get a white background with black text; other
            ' tabs draw dark grey text over the background the control already painted.
            If e.Index = tcgrid.SelectedIndex Or If_appbtn Then
                ti_fore = New SolidBrush(System.Drawing.Color.Black)
                Using bg_brush As New SolidBrush(System.Drawing.Color.White)
                    e.Graphics.FillRectangle(bg_brush, il_rect)
                End Using
            Else
                ti_fore = New SolidBrush(System.Drawing.Color.DarkGray)
            End If

            Try
                e.Graphics.DrawString(ts_text, il_font _
                                      , ti_fore, New PointF(il_rect.X + 2, il_rect.Y + 2))
            Finally
                ti_fore.Dispose()
            End Try

            ' Plain button tabs end here, so the grid-only icon code below never runs for them.
            If If_appbtn Then Exit Sub

            gc = CType(il_tp.Tag, Xceed.Grid.GridControl)
            li_sqlinfo = gc.Tag  'has table name in it

            '
            'if mouse is over close btton then use colour image... else grey
            If li_sqlinfo.MousePosition = 1 Then
                il_image = My.Resources.close2
            Else
                il_image = My.Resources.close1
            End If

            ' Places the 16-pixel close icon 18 pixels in from the right edge and centres it
            ' vertically with a 2-pixel offset. For a tab at X 100, width 120 and height 20 the
            ' icon goes at (202, 4). An odd height such as 21 gives 4.5, which rounds to the even
            ' value 4 when converted to an integer.
            li_Point = New Point(il_rect.X + il_rect.Width - 18, (il_rect.Height - 16) / 2 + 2)
            e.Graphics.DrawImage(il_image, li_Point)

            If opt.SQLShowDisplayButton.value Then
                If li_sqlinfo.MousePosition = 2 Then
                    il_image = My.Resources.table
                Else
                    il_image = My.Resources.tableG
                End If
                ' The display icon sits 16 pixels left of the close icon, matching the 20 to 39
                ' pixel hover band in TabControl_MouseMove.
                li_Point.Offset(-16, 0)
                e.Graphics.DrawImage(il_image, li_Point)
            End If

            Exit Sub

        Catch ex As Exception
            Call err_msg_simple("DrawTabControlButton", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tracks which tab icon the cursor is over and records it on the grid's tag object so
    ''' TabControl_DrawButton can highlight it. The tab state is only updated when the zone changes,
    ''' which avoids a repaint on every mouse move; errors are swallowed.
    ''' </summary>
    Public Sub TabControl_MouseMove(ByVal tcgrid As TabControl, ByVal tooltip As ToolTip)

        Dim tc As TabPage
        Dim gc As Xceed.Grid.GridControl
        Dim xpos As Short
        Dim k As Short
        Dim sql_info As aqtsqlgridinfo
        Dim ts_text As String
        Dim filehead As String
        Dim i As Short
        Try
            '
            'get tab under mouse
            tc = TabControl_GetTabUnderCursor(tcgrid, xpos)
            ' Leaves when the cursor is not over a tab or the tab is a plain button with no icons.
            If tc Is Nothing Then Exit Sub
            If Not TypeOf tc.Tag Is Xceed.Grid.GridControl Then Exit Sub
            ' Clears the hover state of at most one other grid tab before the current one is
            ' updated.
            Call TabControl_ResetImages(tcgrid, tc)
            gc = CType(tc.Tag, Xceed.Grid.GridControl)
            sql_info = gc.Tag  'has table name in it


            '
            'check X position from right end of tab
            k = 0
            ' xpos is the distance from the tab's right edge: below 20 is the close zone, 20 to 39
            ' is the display zone only when that button is shown, and anything else is 0, meaning
            ' no icon.
            If xpos < 20 Then
                k = 1
            ElseIf xpos < 40 Then
                If opt.SQLShowDisplayButton.value Then k = 2
            End If
            '
            'change image for button and let mousemove clear upon movement away
            'any other panel focus will hide
            If k <> sql_info.MousePosition Then
                filehead = tc.Text
                ts_text = ""
                Select Case k
                    Case 1
                        ts_text = "Close"
                    Case 2
                        ts_text = "Copy to Data Display window"
                End Select

                tc.ToolTipText = ts_text


                ' For TabControl_DrawButton to see this value, the object changed here must be the
                ' same one held in the grid's Tag.
                sql_info.MousePosition = k
                tc.Refresh()
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the hover state on grid tabs other than current_tp and repaints the control. It stops
    ''' after the first tab it finds with a nonzero state, so one call clears at most one tab; that
    ''' is enough when only one tab can be highlighted at a time. Errors are swallowed.
    ''' </summary>
    Public Sub TabControl_ResetImages(ByVal tc As TabControl, ByVal current_tp As TabPage)
        Dim gc As Xceed.Grid.GridControl
        Dim ti As TabPage
        Dim sql_info As aqtsqlgridinfo
        Try
            For Each ti In tc.TabPages
                If TypeOf ti.Tag Is Xceed.Grid.GridControl Then
                    ' The current tab is skipped so its hover state can be set by the caller
                    ' without being cleared first.
                    If Not Object.Equals(ti, current_tp) Then
                        '
                        'reset this even if newly displayed tp
                        'so can follow through to top of sub
                        'and ensure common code not missed
                        gc = CType(ti.Tag, Xceed.Grid.GridControl)
                        sql_info = gc.Tag  'has table name in it

                        If sql_info.MousePosition <> 0 Then
                            sql_info.MousePosition = 0
                            tc.Refresh()
                            ' Refresh repaints every tab header, which is why the loop stops after
                            ' the first reset.
                            Exit Sub
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the tab page under the mouse, or Nothing when the cursor is over no tab, in which
    ''' case xpos keeps its old value. The cursor's screen position is converted to the control's
    ''' client coordinates before the tab rectangles are tested.
    ''' </summary>
    Public Function TabControl_GetTabUnderCursor(ByVal tc As TabControl, Optional ByRef xpos As Short = 0) As TabPage
        Dim point As Drawing.Point = tc.PointToClient(Cursor.Position)
        Dim i As Integer
        For i = 0 To tc.TabCount - 1
            If tc.GetTabRect(i).Contains(point) Then
                ' Measures from the right edge: for a tab with Left 100 and Width 120 and the
                ' cursor at X 205, xpos is 15, which lies in the close-icon zone.
                xpos = tc.GetTabRect(i).Left + tc.GetTabRect(i).Width - point.X
                Return tc.TabPages(i)
            End If
        Next
        Return Nothing
    End Function
End Module
