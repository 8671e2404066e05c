' Builds the explorer side of the form: the toolbars above the object tree, the tree's top-level
' nodes taken from the configured object list, and a history dropdown of earlier viewed entries.
' Each toolbar builder picks a comma-separated tool list from the fav_displayed and
' query_displayed flags and passes it to setup_toolbar_ts. Where a "history" item results,
' history_build refills its dropdown from ExplorerHistory each time it opens, and history_show
' reloads the chosen entry and moves it to the front of that collection. adm_do_action packs the
' current object's names into a parameter array before handing an action to admin_show_object.
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.DocToML
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports Syncfusion.Windows.Tools
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form

    Public WithEvents txtfilters As TextBox
    ''' <summary>
    ''' Row and column-manager objects for the two grids, declared WithEvents so their events can be
    ''' bound with Handles clauses.
    ''' </summary>
    Private WithEvents xgtab_drt As Xceed.Grid.DataRow
    Private WithEvents xgtab_colmgr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgdata_drt As Xceed.Grid.DataRow
    Private WithEvents xgdata_colmgr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgdata As Xceed.Grid.GridControl
    Private WithEvents xgtab As Xceed.Grid.GridControl

    ''' <summary>
    ''' Both trees are cleared, but only the view now shown is rebuilt, with True passed to either
    ''' builder, so the hidden view is left empty here.
    ''' </summary>
    Public Sub do_refresh()
        tvfav.Nodes.Clear()
        tv.Nodes.Clear()
        If explorer_displayed Then tv_refresh(True) Else show_explorer_fav(True)
    End Sub

    ''' <summary>
    ''' An empty favourites tree means it was never filled, so nothing is done. Otherwise it is
    ''' rebuilt at once when visible, or fav_rebuild is set so the rebuild can wait.
    ''' </summary>
    Public Sub fav_folder_changed()
        Try
            If tvfav.Nodes.Count = 0 Then Exit Sub
            If fav_displayed Then show_fav_tree() Else fav_rebuild = True
        Catch ex As Exception
            err_msg_simple("dbatnew > fav_folder_changed: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Linear search returning the first ExplorerHistory entry whose queryno, creator and
    ''' creator_id all match, or Nothing; dbname takes no part in the match. creator_id is ByRef, so
    ''' turning Nothing into "" also changes the caller's variable. On an error the message is
    ''' reported and Nothing is returned.
    ''' </summary>
    Private Function hist_find_entry(ByRef queryno As Short, ByRef creator As String, ByRef creator_id As String, ByRef dbname As String) As ExplorerHist
        Dim h As ExplorerHist = Nothing
        Dim hobj As ExplorerHist
        Try
            h = Nothing
            If creator_id Is Nothing Then creator_id = ""
            For Each hobj In ExplorerHistory
                If hobj.queryno = queryno And hobj.creator = creator And hobj.creator_id = creator_id Then
                    h = hobj
                    Exit For
                End If
            Next
        Catch ex As Exception
            err_msg_simple("dbatnew > hist_find_entry: ", ex.Message, "")
        End Try
        Return h
    End Function
    ''' <summary>
    ''' Runs on DropDownOpening and rebuilds the menu from scratch, so it always follows the current
    ''' order of ExplorerHistory. cnt counts every entry, skipped ones included, so item names such
    ''' as "Hist3" follow the entry's position in the collection rather than in the menu. Entries
    ''' with no node or an empty caption are skipped, and the button is disabled when none are left.
    ''' </summary>
    Private Sub history_build(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The implicit conversion fails for a sender of another type, and that failure is
            ' reported through the Catch.
            Dim ddb As ToolStripDropDownButton = sender
            If ddb Is Nothing Then Exit Sub
            ddb.DropDownItems.Clear()
            Dim hobj As ExplorerHist
            Dim cnt As Integer = 0
            Dim dditem As ToolStripMenuItem
            For Each hobj In ExplorerHistory
                cnt = cnt + 1
                If hobj.nd IsNot Nothing And hobj.Caption <> "" Then
                    dditem = add_toolbar_dropdownitem(ddb, hobj.Caption, hobj.image, "Hist" & cnt, False, "", True)
                    ' The history object rides on the item's Tag so that history_show can get it
                    ' back from the clicked item.
                    dditem.Tag = hobj
                End If
            Next
            ddb.Enabled = ddb.DropDownItems.Count > 0
        Catch ex As Exception
            err_msg_simple("dbatnew > history_build: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the clicked entry into xgtab, using the current tree, table combo and filter text,
    ''' then moves it to the front of the collection. Example: with entries A, B, C and B clicked, B
    ''' is removed by its key and re-added before index 1, giving B, A, C.
    ''' </summary>
    Private Sub history_show(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        On Error GoTo showerror
        Dim dditem As ToolStripDropDownItem
        dditem = e.ClickedItem
        If dditem Is Nothing Then Exit Sub
        If dditem.Tag Is Nothing Then Exit Sub
        If Not TypeOf dditem.Tag Is ExplorerHist Then Exit Sub
        Dim ddb As ToolStripDropDownButton
        ddb = tstv.Items("history")
        ' The dropdown is closed before the load begins.
        ddb.DropDown.Close()
        Dim h As ExplorerHist = dditem.Tag
        history_load_xg(h, xgtab, ToolStripStatusLabel1, tv, cmbtab, txtfilter.Text, True)
        ExplorerHistory.Remove(h.itemkey)
        ' Collection indexes start at 1, and Add with Before 1 raises an error on an empty
        ' collection, so that case uses a plain Add.
        If ExplorerHistory.Count = 0 Then ExplorerHistory.Add(h, h.itemkey) Else ExplorerHistory.Add(h, h.itemkey, 1)
        Exit Sub
showerror:
        err_msg_simple("histshow", Err.Description, "")
    End Sub
    ''' <summary>
    ''' An action number of 0 does nothing. The registration dialog and the trial notice each clear
    ''' msgflag(4), so each shows at most once while the flag stays cleared, and the registration
    ''' dialog blocks the trial notice in the same call. An action not found for the group ends the
    ''' call silently, and an empty mode defaults to "prop".
    ''' </summary>
    Private Sub adm_do_action(ByRef action_number As Short, ByVal obtype As String, ByVal selected_item As Collection, Optional ByRef pass_fullname As Boolean = True, Optional ByVal rightgrid As Boolean = False)
        Dim sql As String
        Dim parmx(10) As String
        Try
            Dim fullname1 As String = ""
            If action_number = 0 Then Exit Sub
            If regtype <> "X" And msgflag(4) Then
                msgflag(4) = False
                dbaregx.ShowDialog()
            End If
            If days_left_in_ee_trial >= 0 And msgflag(4) Then
                MsgBox("Note: you have " & format_word("day", days_left_in_ee_trial, True) & " left in your trial of the Extended Edition")
                msgflag(4) = False
            End If
            Dim ac As admactionobj = adm_get_action(db_group, action_number)
            If ac Is Nothing Then Exit Sub
            Dim a As String = adm_get_one_parm_obj(ac, "mode")
            If a = "" Then a = "prop"
            ' For the right grid the names come from detail1 and detail2, and the shared fullname
            ' field is recomputed from them. Otherwise creator and Tname are used with the
            ' existing fullname. Example: fullname "S.T" gives fullname1 "Select * from S.T". When
            ' pass_fullname is False both texts are blanked, so no object name is passed on.
            If rightgrid Then
                fullname = get_tabname(db, detail1, detail2, True, "", False, False, "")
                If fullname <> "" Then fullname1 = "Select * from " & fullname
                If pass_fullname Then
                    sql = fullname
                Else
                    sql = ""
                    fullname1 = ""
                End If
                adm_set_passparms(parmx, detail1, detail2, sql, detail1_id, detail2_id, fullname1, switchdb, "")
            Else
                If fullname <> "" Then fullname1 = "Select * from " & fullname
                If pass_fullname Then
                    sql = fullname
                Else
                    sql = ""
                    fullname1 = ""
                End If
                adm_set_passparms(parmx, creator, Tname, sql, creator_id, tname_id, fullname1, switchdb, tname_id2)
            End If
            admin_show_object(db.db_group, db, parmx, action_number, a, obtype, selected_item, False, Me, rightgrid)
        Catch ex As Exception
            err_msg_simple("dbatnew > adm_do_action: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills tsexp with a tool list chosen by the current view. Entries are comma-separated, and
    ''' their colon-separated suffixes are read by setup_toolbar_ts. A history button, if present,
    ''' is enabled only when ExplorerHistory has entries, and it gets the build and click handlers.
    ''' </summary>
    Private Sub build_tsexp_old()
        Try
            tsexp.Items.Clear()
            Dim targetts As ToolStrip
            targetts = tsexp
            ' The toolbar goes through a local variable and is assigned back, the same round trip
            ' used around setup_toolbar_ts.
            init_ts(targetts)
            tsexp = targetts
            Dim ddb As ToolStripDropDownItem
            Dim tssmenu As Short

            If fav_displayed Then
                toollist_exp = "favadd,favorg"
                ' tssmenu is 3 for the favourites view and 0 otherwise, and is passed unchanged to
                ' setup_toolbar_ts.
                tssmenu = 3
            ElseIf query_displayed Then
                toollist_exp = "refresh"
                tssmenu = 0
            Else
                toollist_exp = "refresh,collapse,history:a,sep:s:1:0,newtab:d:1:0,prop:d:1:0,alter:d:1:0,cancel:d:1:0,tools:a:1:0"
                ' no tssmenu necessary
                tssmenu = 0
            End If
            toolbar_id_exp = "exp"
            targetts = tsexp
            setup_toolbar_ts(targetts, toolbar_id_exp, toollist_exp, tssmenu)
            tsexp = targetts
            If Not tsexp.Items("history") Is Nothing Then
                tsexp.Items("history").Enabled = ExplorerHistory.Count > 0
                ddb = tsexp.Items("history")
                AddHandler ddb.DropDownOpening, AddressOf history_build
                AddHandler ddb.DropDownItemClicked, AddressOf history_show

            End If


        Catch ex As Exception
            err_msg_simple("dbatnew > build_tsexp_old: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds tsexp with a fixed list of object actions whatever the view, while the navigation
    ''' tools (collapse, history, refresh) are built by build_tstv.
    ''' </summary>
    Private Sub build_tsexp()
        Try
            tsexp.Items.Clear()

            Dim targetts As ToolStrip
            targetts = tsexp
            init_ts(targetts)
            tsexp = targetts
            toollist_exp = "newtab:d:1:0,prop:d:1:0,alter:d:1:0,cancel:d:1:0,tools:a:1:0"
            Dim tssmenu As Short
            tssmenu = 0
            toolbar_id_exp = "exp"
            targetts = tsexp
            setup_toolbar_ts(targetts, toolbar_id_exp, toollist_exp, tssmenu)
            tsexp = targetts
        Catch ex As Exception
            err_msg_simple("dbatnew > build_tsexp: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the tree toolbar: add and organise in the favourites view, only refresh in the query
    ''' view, and otherwise collapse, history and refresh. The toolbar id passed is "tsexp", and
    ''' every item's margin is set to zero.
    ''' </summary>
    Private Sub build_tstv()
        Try
            tstv.Items.Clear()
            Dim toollist1 As String
            Dim ddb As ToolStripDropDownItem
            Dim tssmenu As Short
            If fav_displayed Then
                toollist1 = "favadd,favorg"
                tssmenu = 3
            ElseIf query_displayed Then
                toollist1 = "refresh"
                tssmenu = 0
            Else
                toollist1 = "collapse,history:a,refresh"
                tssmenu = 0
            End If
            Dim targetts As ToolStrip
            Dim tsname As String
            targetts = tstv
            tsname = "tsexp"
            setup_toolbar_ts(targetts, tsname, toollist1, tssmenu)
            tstv = targetts
            Dim i As Short
            Dim item As ToolStripItem

            For i = 0 To tstv.Items.Count - 1
                item = tstv.Items(i)
                item.Margin = New Padding(0, 0, 0, 0)
            Next
            If Not tstv.Items("history") Is Nothing Then
                tstv.Items("history").Enabled = ExplorerHistory.Count > 0
                ddb = tstv.Items("history")
                AddHandler ddb.DropDownOpening, AddressOf history_build
                AddHandler ddb.DropDownItemClicked, AddressOf history_show
            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > build_tstv: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the tree as one database root plus one child per configured entry. A child is added
    ''' only if its system query exists, has columns and non-empty text, and its ShowIf condition,
    ''' when given, passes. setting_up stays "Y" during the build and is reset to "N" on both the
    ''' normal and the error exit.
    ''' </summary>
    Private Sub build_tv()
        On Error GoTo showerror
        setting_up = "Y"
        tv.Nodes.Clear()
        tv.ImageList = dbamdi.imglAQT
        Dim rootnode As TreeNode
        rootnode = tv.Nodes.Add("db", db.Name, "database", "database")
        rootnode.EnsureVisible()
        Dim c As Short = 0
        Dim imagekey As String
        Dim nodex As TreeNode
        Dim t As aqt_objtree
        Dim cx As AQTCfgObjTree
        Dim AQTSysQuery As ExSysQuery
        Dim msg As String
        For Each cx In db_group.ObjTree
            AQTSysQuery = Get_System_Query(db, cx.query)
            ' c grows for every configured entry, skipped ones included, so node names can have
            ' gaps. Example: with the second of three entries skipped, the nodes are T1 and T3.
            c = c + 1
            If Not AQTSysQuery Is Nothing AndAlso AQTSysQuery.cols.Count > 0 AndAlso AQTSysQuery.text <> "" Then
                If cx.ShowIf <> "" Then
                    If Not adm_showif(db, cx.ShowIf) Then Continue For
                End If
                nodex = New TreeNode
                nodex.Name = "T" & c
                imagekey = AQTLcase(grid_get_cell_icon_xg(db_group, cx.type), True)
                ' An image key that is missing from the image list falls back to "unknown". The
                ' message appears only when ralmevel is set, and the trace only when dbug is set.
                If tv.ImageList.Images(imagekey) Is Nothing Then
                    msg = "Build_TV: image key " & imagekey & " not found in dbamdi.imglAQT"
                    If ralmevel Then MsgBox(msg)
                    If dbug Then mod_trace(msg, "", "", "", "", "", "", "", "")
                    imagekey = "unknown"
                End If

                nodex.ImageKey = imagekey
                nodex.SelectedImageKey = imagekey

                ' Ampersands are removed, so "&Tables" becomes "Tables", and that stripped text is
                ' also the key for the schema filter lookup below.
                nodex.Text = Replace(cx.title, "&", "")
                rootnode.Nodes.Add(nodex)
                ' The Tag marks the node as a parent item with an empty creator, and carries the
                ' config key, the image key used and the schema filter.
                t = New aqt_objtree
                t.creator = ""
                t.creatorid = ""
                t.is_parentitem = True
                t.objkey = cx.key
                t.imagekey = imagekey
                t.nodefilter = db.GetSchemaFilter(nodex.Text, opt.RememberSchemaFilters(db))
                nodex.Tag = t
            End If
        Next
        setting_up = "N"
        Exit Sub
showerror:
        setting_up = "N"
        err_msg_simple("build_tv", Err.Description, "")
        Exit Sub
        Resume Next
    End Sub
    ''' <summary>
    ''' Skipped when the group's loaded_cfg is already set. The base ini file is loaded first, then
    ''' the user file, if it exists, with True, so user settings are read after the base ones.
    ''' </summary>
    Private Sub load_admcfg_file()
        Try
            If Not db_group.actions.loaded_cfg Then
                load_admin_info(db.db_group, db.adm_inifile, db, False)
                If fileexists(db.adm_inifile_usr, True) = True Then load_admin_info(db.db_group, db.adm_inifile_usr, db, True)
            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > load_admcfg_file: ", ex.Message, "")
        End Try
    End Sub
End Class
