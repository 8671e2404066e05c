' Sets up and fills the grids and the object-type selector of the admconfig form. init_grids lays
' out the columns of most grids once and attaches drop-down cell editors, keeping the text/value
' pairs for several of them in the xref_ fields. The action grid xgact gets its columns on demand
' from init_xgact_act or init_xgact_obj, which clear the columns first and build two slightly
' different layouts. load_actions_act rebuilds xgact in the act layout, empties the detail grids
' and lists the actions of dbg that apply to the current objtype, with loading_act raised while it
' works. load_cmb fills cmbotype from dbg.object_types between fixed entries.
Partial Friend Class admconfig
    Inherits System.Windows.Forms.Form

    Private Sub init_grids()
        ' Any runtime error below jumps to err_, so every grid after the failing step is left
        ' unconfigured and only a message is shown.
        On Error GoTo err_
        Dim col As Xceed.Editors.WinComboBox
        Dim xitem As aqtxref_item
        Dim i As Integer

        grid_setup_xg(xgact, True, True, "simple")
        grid_setup_xg(xgparm, True, True, "simple")

        grid_setcols_xg(xgparm, "Parm", "10000", False, "", "", "", False, "", False, "")

        With xgparm
        End With

        grid_setup_xg(xgcols, True, True, "simple")

        ' The column indexes used below follow the order of this caption list: index 3 is Type, 8
        ' Datatype, 9 Tab, 14 Special Type and 18 Compare.
        grid_setcols_xg(xgcols, "Name,Id,Source,Type,Datavals,Default,Mand,Readonly,Datatype,Tab,Desc,Format,AltSQL,ShowParm,Special Type,ShowIf,Enabled, Alt-Enabled,Compare,Warn,Crit,Save", "", False, "s,s,s,s,s,s,b,b,s,s,s,s,s,s,s,s,s,s,s,s,s,b", "", "f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f,f", False, "", False, "")

        With xgcols
            .Columns(0).Fixed = True
            .Columns(1).Fixed = True

            col = New Xceed.Editors.WinComboBox
            .Columns(3).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)

            ' Each Type choice is registered in xref_type as a text plus a second value, but only
            ' the texts are put into the drop-down.
            xref_type = New aqtxref
            xref_type.additem("text", "")
            xref_type.additem("check", "c")
            xref_type.additem("list", "l")
            xref_type.additem("xlist", "xl")
            xref_type.additem("large text", "ed")
            xref_type.additem("objT", "")
            col.Items.Clear()
            For Each xitem In xref_type.items
                col.Items.Add(xitem.text)
            Next
            ' Free text stays allowed, so a Type cell can hold a value that is not one of the
            ' listed texts.
            col.AllowFreeText = True

            col = New Xceed.Editors.WinComboBox
            .Columns(8).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
            xref_datatype = New aqtxref
            xref_datatype.additem("char", "c")
            xref_datatype.additem("num", "n")
            xref_datatype.additem("perc", "p")
            col.Items.Clear()
            For Each xitem In xref_datatype.items
                col.Items.Add(xitem.text)
            Next
            ' Datatype, unlike Type, is restricted to the three listed texts.
            col.AllowFreeText = False

            col = New Xceed.Editors.WinComboBox
            .Columns(9).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
            col.Items.Clear()
            ' The Tab choices are the strings "1" to "5".
            For i = 1 To 5
                col.Items.Add(i.ToString)
            Next
            col.AllowFreeText = False

            col = New Xceed.Editors.WinComboBox
            .Columns(14).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
            xref_special = New aqtxref
            ' The first Special Type entry is an empty text, which gives the list a blank choice.
            xref_special.additem("", "")
            xref_special.additem("schema", "s")
            xref_special.additem("name", "n")
            xref_special.additem("parent", "p")
            xref_special.additem("fk", "f")
            xref_special.additem("enabler", "e")
            xref_special.additem("auth", "a")
            xref_special.additem("auth-name", "an")
            xref_special.additem("auth-user", "u")
            xref_special.additem("auth-usertype", "t")
            col.Items.Clear()
            For Each xitem In xref_special.items
                col.Items.Add(xitem.text)
            Next
            col.AllowFreeText = False

            col = New Xceed.Editors.WinComboBox
            .Columns(18).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
            xref_comp = New aqtxref
            xref_comp.additem("y", "")
            xref_comp.additem("n", "n")
            xref_comp.additem("compare", "c")
            xref_comp.additem("hide", "h")
            col.Items.Clear()
            For Each xitem In xref_comp.items
                col.Items.Add(xitem.text)
            Next
            ' Compare, like Type, also accepts typed values outside the list.
            col.AllowFreeText = True

            .RowSelectorPane.Visible = True
            .SingleClickEdit = False
        End With

        grid_setup_xg(xgquery, True, True, "simple")
        grid_setcols_xg(xgquery, "Number,User?,SQL", "", False, "s,b,s", "", "f,f,f", False, "", False, "")
        With xgquery
            .RowSelectorPane.Visible = True
            .ReadOnly = False
            .SingleClickEdit = False
            .Columns(0).Fixed = True
        End With

        grid_setup_xg(xgsquery, True, True, "simple")
        grid_setcols_xg(xgsquery, "Number,SQL", "", False, "", "", "", False, "", False, "")
        With xgsquery
            .RowSelectorPane.Visible = True
            .Columns(0).Fixed = True
        End With

        grid_setup_xg(xgddl, True, True, "simple")
        grid_setcols_xg(xgddl, "Number,SQL", "", False, "", "", "f,f", False, "", False, "")
        With xgddl
            .RowSelectorPane.Visible = True
            .ReadOnly = False
            .SingleClickEdit = False
            .Columns(0).Fixed = True
        End With

        grid_setup_xg(xginfo, True, True, "simple")
        grid_setcols_xg(xginfo, "Parameter,Value", "", False, "", "", "t,f", False, "", False, "")
        With xginfo
            .ReadOnly = False
        End With

        grid_setup_xg(xgqueries, True, True, "simple")
        grid_setcols_xg(xgqueries, "Query,Parameters,Concat Columns,Concat Delimiter,Flag,Runif", "", False, "", "", "f,f,f,f,f,f", False, "", False, "")
        With xgqueries
            .RowSelectorPane.Visible = True
            .ReadOnly = False
        End With

        grid_setup_xg(xgsql, True, True, "simple")
        grid_setcols_xg(xgsql, "SQL,DDL SQL,Redef SQL", "", False, "", "", "f,f,f", False, "", False, "")
        With xgsql
            .RowSelectorPane.Visible = True
            .ReadOnly = False
        End With

        grid_setup_xg(xgsub, True, True, "simple")
        grid_setcols_xg(xgsub, "Object Name,Parameters,Show,Mandatory,Compare,Showif", "", False, "", "", "f,f,f,f,f,f", False, "", False, "")
        With xgsub
            .RowSelectorPane.Visible = True
            .ReadOnly = False
        End With

        grid_setup_xg(xgrel, True, True, "simple")
        grid_setcols_xg(xgrel, "Object Name,List Query,Query Parms,Cols,Pass Cols,Compare,Parent,Remove Dups,Inline", "", False, "s,s,s,s,s,b,b,b,b", "", "f,f,f,f,f,f,f,f,f", False, "", False, "")
        With xgrel
            .RowSelectorPane.Visible = True
            .ReadOnly = False
            .Columns(0).Fixed = True
        End With

        grid_setup_xg(xgsect, True, True, "simple")
        grid_setcols_xg(xgsect, "Name,Style,Show", "100,100,100", False, "", "", "f,f,f", False, "", False, "")
        With xgsect
            .RowSelectorPane.Visible = True
            .ReadOnly = False
        End With

        grid_setup_xg(xgmon, True, True, "simple")
        grid_setcols_xg(xgmon, "Type,Caption,Obj,Query,Parms,Where,Showif,QueryPrompt", "", False, "", "", "f,f,f,f,f,f,f,f", False, "", False, "")
        With xgmon
            .RowSelectorPane.Visible = True
            .SingleClickEdit = False

            col = New Xceed.Editors.WinComboBox
            .Columns(0).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)

            col.Items.Clear()
            col.Items.Add("det")
            col.Items.Add("item")
            col.Items.Add("butt")
            col.AllowFreeText = True
        End With


        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
err_:
        err_msg_simple("init_grids", Err.Description, "")
    End Sub

    Private Sub init_xgact_act()
        On Error GoTo err_
        Dim i As Short

        ' The columns are cleared before being recreated, so this can run again on the same grid,
        ' for example on each load_actions_act, without doubling the columns.
        xgact.Columns.Clear()
        ' The captions and cell types match init_xgact_obj; the only difference in this call is
        ' the flag for column 5 (id), "t" here and "f" there.
        grid_setcols_xg(xgact, "Obj,Menu-Group,Action,Screen-type,ShowIf,id,Image,User Entry?", "", False, "s,s,s,s,s,i,s,b", "", "f,f,f,f,f,t,f,f", True, "", False, "")
        xgact.ReadOnly = False

        Dim col As Xceed.Editors.WinComboBox
        col = New Xceed.Editors.WinComboBox
        ' Menu-Group offers a longer list here than in init_xgact_obj and also accepts typed
        ' values.
        xgact.Columns(1).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
        col.Items.Clear()
        col.Height = 200
        col.Items.Add("new")
        col.Items.Add("prop")
        col.Items.Add("ddl")
        col.Items.Add("ddl_all")
        col.Items.Add("alt")
        col.Items.Add("action")
        col.Items.Add("drop")
        col.Items.Add("auth")
        col.Items.Add("comp")
        col.Items.Add("mon")
        col.Items.Add("other")
        col.Items.Add("appl")
        col.Items.Add("lock")
        col.Items.Add("table")
        col.Items.Add("tablespace")
        col.Items.Add("bufferpool")
        col.Items.Add("config")
        col.AllowFreeText = True

        col = New Xceed.Editors.WinComboBox
        ' Screen-type is restricted to the listed values.
        xgact.Columns(3).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
        col.Items.Clear()
        col.Items.Add("mult")
        col.Items.Add("sing")
        col.Items.Add("none")
        col.Items.Add("index")
        col.Items.Add("comp")
        col.Items.Add("pk")
        col.Items.Add("fk")
        col.Items.Add("tab")
        col.Items.Add("auth")
        col.Items.Add("mon")
        col.AllowFreeText = False

        col = New Xceed.Editors.WinComboBox
        xgact.Columns(6).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
        ' The Image choices are the keys of the dbamdi.imglAQT image list; the loop counts from 1,
        ' so the key index is i - 1, and an empty image list leaves the drop-down empty.
        For i = 1 To dbamdi.imglAQT.Images.Count
            col.Items.Add(dbamdi.imglAQT.Images.Keys.Item(i - 1))
        Next
        xgact.RowSelectorPane.Visible = True

        Exit Sub
err_:
        err_msg_simple("init_xgact_act", Err.Description, "")
    End Sub

    Private Sub init_xgact_obj()
        On Error GoTo err_

        ' As in init_xgact_act, clearing first lets the layout be swapped on the same grid.
        xgact.Columns.Clear()
        grid_setcols_xg(xgact, "Obj,Menu-Group,Action,Screen-type,ShowIf,id,Image,User Entry?", "", False, "s,s,s,s,s,i,s,b", "", "f,f,f,f,f,f,f,f", True, "", False, "")
        xgact.ReadOnly = False

        Dim col As Xceed.Editors.WinComboBox
        col = New Xceed.Editors.WinComboBox
        xgact.Columns(1).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
        col.Items.Clear()
        col.Items.Add("new")
        col.Items.Add("prop")
        col.Items.Add("ddl")
        col.Items.Add("alt")
        col.Items.Add("action")
        col.Items.Add("other")
        ' In this layout Menu-Group accepts only the six listed values.
        col.AllowFreeText = False

        col = New Xceed.Editors.WinComboBox
        xgact.Columns(3).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(col)
        col.Items.Clear()
        col.Items.Add("tab")
        col.Items.Add("mult")
        col.Items.Add("sing")
        col.Items.Add("none")
        col.Items.Add("index")
        col.Items.Add("auth")
        col.Items.Add("pk")
        col.Items.Add("fk")
        col.Items.Add("mon")
        col.AllowFreeText = False

        ' The id column (index 5) is hidden in this layout.
        xgact.Columns(5).Visible = False

        Exit Sub
err_:
        err_msg_simple("init_xgact_obj", Err.Description, "")
    End Sub

    Private Sub load_actions_act()
        On Error GoTo err_

        Dim a As admactionobj
        Dim obj As String
        Dim actionno As Short
        Dim dr As Xceed.Grid.DataRow

        ' loading_act stays True while the rows are added, and the grid is hidden so it is not
        ' redrawn row by row.
        loading_act = True
        xgact.Visible = False

        xgact.DataRows.Clear()
        ' Rebuilding the columns after clearing the rows puts the new rows into the act layout,
        ' whichever layout xgact had before.
        init_xgact_act()

        ' The detail grids are emptied so that none of them keeps data from a previously selected
        ' action.
        xginfo.DataRows.Clear()
        xgcols.DataRows.Clear()
        xgsql.DataRows.Clear()
        xgqueries.DataRows.Clear()
        xgsect.DataRows.Clear()
        xgsub.DataRows.Clear()
        xgrel.DataRows.Clear()
        xgparm.DataRows.Clear()
        xgmon.DataRows.Clear()

        ' An action gets one row for each entry in its objtypes that equals objtype, so an action
        ' listing the same type twice appears twice; actions with an empty title are skipped.
        For Each a In dbg.actions.admactions
            For Each obj In a.objtypes
                If obj = objtype And a.title <> "" Then
                    dr = xgact.DataRows.AddNew
                    ' The Obj cell is built with delimited_list_obj from the action's full
                    ' objtypes list, not only from the entry that matched.
                    dr.Cells(0).Value = delimited_list_obj(a.objtypes, ",", False)
                    dr.Cells(1).Value = a.menu_group
                    dr.Cells(2).Value = a.title
                    dr.Cells(3).Value = a.actiontype
                    dr.Cells(4).Value = a.ShowIf
                    dr.Cells(5).Value = CInt(a.actionno)
                    dr.Cells(6).Value = a.image
                    ' The image is only drawn into the cell when the action names one.
                    If a.image <> "" Then
                        grid_set_image_imglAQT(dr.Cells(6), a.image, Nothing)
                    End If
                    dr.Cells(7).Value = a.user_entry
                    dr.FitHeightToEditors = True
                    ' The row's Tag holds the action object itself, which links the grid row back
                    ' to its entry in dbg.actions.
                    dr.Tag = a
                    dr.EndEdit()
                    dr = Nothing
                End If
            Next
        Next

        ' Column widths are fitted once, after all rows are in, using opt.maxwidth.
        GridSetColWidth(xgact, opt.maxwidth.value, False, -1)

        xgact.Visible = True
        loading_act = False

        ' If at least one row was added, the first row becomes current; with no matching actions
        ' nothing is selected.
        If xgact.DataRows.Count > 0 Then
            xgact.CurrentRow = xgact.DataRows.Item(0)
        End If
        ' somethingchanged is cleared after the row selection, so the freshly loaded state counts
        ' as unchanged.
        somethingchanged = False

        Exit Sub
err_:
        err_msg_simple("load_actions_act", Err.Description, "")
    End Sub

    Private Sub unused_load_actions_obj()
    End Sub

    Private Sub load_cmb()
        Try
            Dim li As ListItemObj
            Dim ot As AQTCfgObjectTypes

            cmbotype.Items.Clear()

            ' The list starts with a "(objects)" entry that carries no object type.
            li = New ListItemObj("(objects)", Nothing)
            cmbotype.Items.Add(li)
            ' Each object type is listed under its Desc with the AQTCfgObjectTypes object
            ' attached, so the selected entry gives back the type itself.
            For Each ot In dbg.object_types
                li = New ListItemObj(ot.Desc, ot)
                cmbotype.Items.Add(li)
            Next

            ' The two window entries also carry Nothing, so they and "(objects)" can only be told
            ' apart by their text.
            li = New ListItemObj("SQL Window", Nothing)
            cmbotype.Items.Add(li)
            li = New ListItemObj("Monitor Window", Nothing)
            cmbotype.Items.Add(li)

        Catch ex As Exception
            ' Errors here are caught with Try/Catch rather than On Error, and cmbotype keeps
            ' whatever entries were added before the failure.
            err_msg_simple("admconfig > load_cmb: ", ex.Message, "")
        End Try
    End Sub

End Class
