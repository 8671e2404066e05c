' This partial form fills the bottom grid xgBot from the monitor picked in the lstbot combo box,
' and sets the window title and taskbar button caption. get_data_bot needs adm and a current row
' in xgMon. Without them it clears xgBot. It does nothing while xgmon_loading is set, when not
' connected, or when nothing is selected. do_close_msg and monclosemsg together limit the reopen
' hint to one showing.
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Syncfusion.XlsIO
Imports Xceed.Grid

Partial Friend Class admmon
    Inherits System.Windows.Forms.Form

    Public WithEvents picbotx As System.Windows.Forms.PictureBox
    Public WithEvents lstbot As System.Windows.Forms.ComboBox
    Public WithEvents lbldescb As System.Windows.Forms.Label
    Public WithEvents pictrefr As System.Windows.Forms.PictureBox
    Public WithEvents pictrefB As System.Windows.Forms.PictureBox
    Private WithEvents xgMon As Xceed.Grid.GridControl
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents xgmon_colmgr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgDet As Xceed.Grid.GridControl
    Private WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Private WithEvents dataRowTemplate3 As Xceed.Grid.DataRow
    Private WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Private WithEvents ColumnManagerRow3 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgBot As Xceed.Grid.GridControl

    Private Sub do_caption(ByRef cap As String)
        Dim newcap As String
        Try
            Me.Text = cap & " for " & db.Name
            sbutt.ToolTipText = Me.Text
            Me.Label1.Text = cap
            newcap = adm.Caption
            ' An empty adm.Caption falls back to the caption passed in, so the button never gets a
            ' blank name.
            If newcap = "" Then
                newcap = cap
            End If

            dbamdi.set_button_caption(sbutt, newcap & " (" & db.Name & ")", False)
        Catch ex As Exception
            err_msg_simple("admmon > do_caption: ", ex.Message, "")
        End Try
    End Sub
    Private Sub do_close_msg(ByRef gridname As String)
        ' The hint appears only while monclosemsg is False. Setting the flag afterwards suppresses
        ' it on later closes.
        If Not monclosemsg Then
            MsgBox("You can reopen this window with View > Show " & gridname & " Grid", MsgBoxStyle.Information)
            monclosemsg = True
        End If

    End Sub
    Private Sub get_data_bot(ByRef setupgrid As Boolean)
        Dim li As ListItemObj
        Dim ao As admmonobj
        Dim i As Short
        Dim rowa As Integer = Nothing
        On Error GoTo errhand
        If adm Is Nothing Then
            GoTo nodisplay
        End If
        If xgMon.CurrentRow Is Nothing Then
            GoTo nodisplay
        End If
        If xgmon_loading Then
            Exit Sub
        End If
        If Not is_connected() Then
            Exit Sub
        End If
        If lstbot.SelectedIndex < 0 Then
            Exit Sub
        End If
        li = lstbot.SelectedItem
        ' Only the conb menu item whose index matches the combo selection is checked, so both
        ' lists must keep the same item order.
        For i = 0 To conb.DropDownItems.Count - 1
            CType(conb.DropDownItems.Item(i), ToolStripMenuItem).Checked = (i = lstbot.SelectedIndex)
        Next i
        ao = li.Data
        admbot = ao.monobj
        lbldescb.Text = admbot.Desc
        ' rowa is declared with Nothing, which for an Integer is 0.
        get_data_sub(xgBot, ao, setupgrid, admbot, rowa, ec)
        ' The column-manager mouse-down handler is attached again after the grid is refilled.
        grid_set_colmgr_mousedown_event(xgBot, AddressOf xgbot_colmgr_MouseDown)
        Exit Sub
errhand:
        err_msg_simple("admmon_getdata_b", Err.Description, "")
        On Error GoTo 0

        Exit Sub
nodisplay:
        ' Reached when there is no adm or no current top-grid row, so the grid is emptied.
        xgBot.DataRows.Clear()

    End Sub

End Class
