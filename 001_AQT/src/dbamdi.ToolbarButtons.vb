Option Strict Off
Option Explicit On
Imports System.Runtime.Remoting
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Web
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class dbamdi
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents imagetab As System.Windows.Forms.ImageList
#End Region

    ''' <summary>
    ''' Sets up .NET Remoting so that later `New` calls on the listed aqtdbinterface types return
    ''' proxies to objects on the given host, not local instances. It first registers one HTTP
    ''' channel with binary formatters on both sides, then maps each type to its own URL.
    ''' </summary>
    Private Sub setRemoting(ByVal hostname As String)
        Try

            Dim httpchp As Runtime.Remoting.Channels.Http.HttpChannel
            Dim clip As New Runtime.Remoting.Channels.BinaryClientFormatterSinkProvider
            Dim serp As New Runtime.Remoting.Channels.BinaryServerFormatterSinkProvider
            Dim props As IDictionary
            Dim uri As String
            serp.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Low
            props = New Hashtable
            ' The "port" property also makes the channel listen on 8080 in this process, so
            ' registration fails if that port is already taken.
            props("port") = 8080
            ' A fresh GUID is used as the channel name because registering a second channel under
            ' an already registered name throws.
            uri = System.Guid.NewGuid.ToString
            props("name") = uri
            props("typeFilterLevel") = Runtime.Serialization.Formatters.TypeFilterLevel.Low
            httpchp = New Runtime.Remoting.Channels.Http.HttpChannel(props, clip, serp)
            Runtime.Remoting.Channels.ChannelServices.RegisterChannel(httpchp, False)

            uri = "http://" & hostname & "/aqtdbinterface"
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtcolinfo), uri & "1.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb), uri & "2.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Column), uri & "3.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_DataSource), uri & "4.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Driver), uri & "5.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_ForeignKey), uri & "6.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_ForeignKeyCol), uri & "7.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Index), uri & "8.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_IndexColumn), uri & "9.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_PrimaryIndex), uri & "10.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_PrimaryKey), uri & "11.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_ProcedureParm), uri & "12.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Properties), uri & "13.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Schema), uri & "14.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Table), uri & "15.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_TablePrivilege), uri & "16.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdb_Type), uri & "17.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtdbenv), uri & "18.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtoptions), uri & "19.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtparminfo), uri & "20.rem")
            RemotingConfiguration.RegisterWellKnownClientType(GetType(aqtdbinterface.aqtquery), uri & "21.rem")

        Catch ex As System.Exception
            ' Any exception stops the sequence where it occurs, leaving the later types
            ' unregistered, and is reported instead of rethrown.
            Call err_msg_simple("err - setRemoting ", ex.Message, "")
        End Try
    End Sub

    Function unused_add_button_ts(ByRef f As System.Windows.Forms.Form, ByRef icon_renamed As String, ByRef cap As String, ByRef pref As String, ByRef ctlafter As String, ByRef butt As System.Windows.Forms.ToolStripButton) As Short
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates a toolbar button for form f and inserts it in name order, not caption order. It
    ''' returns the new button's name and hands the button back through butt. Returns "" if anything
    ''' throws.
    ''' </summary>
    Function add_button(ByRef f As System.Windows.Forms.Form, ByRef icon_id As String, ByRef cap As String, ByRef button_pref As String, ByVal button_seq As Short, ByRef butt As System.Windows.Forms.ToolStripButton, Optional ByVal parent_button_id As String = "") As String
        Dim b As System.Windows.Forms.ToolStripButton
        Try
            Dim loc As Integer = 0
            Dim tb As System.Windows.Forms.ToolStripItem
            Dim idx As Short
            Dim bt As buttontag
            Dim sz As Size
            Dim button_id As String
            If opt.GroupWindowList.value Then
                ' Six zero-padded digits make string order match numeric order, e.g. prefix "q"
                ' with seq 12 gives "q000012". When grouping is on, prefixing the parent's id such
                ' as "d000003" gives "d000003q000012", which sorts straight after its parent.
                button_id = parent_button_id & button_pref & button_seq.ToString("000000")
            Else
                button_id = button_pref & button_seq.ToString("000000")
            End If

            'wie suchen den button immer erst richtig ein
            ' anstelle von nach caption der reihe nach einzufügen
            add_button = button_id
            ' idx counts every item, separators included, so idx - 1 is the zero-based position of
            ' the first button whose name sorts after the new one. When none does, loc stays 0 and
            ' the button is appended at the end.
            idx = 0
            For Each tb In ts.Items
                idx = idx + 1
                If TypeOf tb Is ToolStripButton Then
                    If button_id < tb.Name Then
                        loc = idx - 1
                        Exit For
                    End If
                End If
            Next
            ' The flag stays True for the whole build and is cleared on both the normal path and
            ' the error path.
            keypress_renamed = True
            b = New System.Windows.Forms.ToolStripButton
            If loc = 0 Then
                ts.Items.Add(b)
                loc = ts.Items.Count
            Else
                ts.Items.Insert(loc, b)
            End If
            b.AutoSize = True
            b.ImageKey = icon_id
            b.Text = cap
            b.Name = button_id
            b.TextAlign = Drawing.ContentAlignment.TopLeft
            b.ImageAlign = Drawing.ContentAlignment.TopLeft
            b.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            ' A size option of 0 puts the icon above the caption. Any other value puts it beside
            ' the caption.
            If optmdisize = 0 Then
                b.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            Else
                b.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
            End If
            b.Visible = True
            AddHandler b.MouseDown, AddressOf ts_MouseDown
            AddHandler b.MouseMove, AddressOf tb_MouseMove
            AddHandler b.MouseLeave, AddressOf tb_MouseLeave
            ' The tag links the button back to its form. get_button_db and build_window_list_ts
            ' read it to find the button's database.
            bt = New buttontag(f)
            b.Tag = bt
            butt = b

            'Neuberechnung des captionsize
            sz = System.Windows.Forms.TextRenderer.MeasureText(cap, ts.Font)
            b.AutoSize = False

            set_button_caption(b, cap, False)

            ' Runs after the button is in the strip, so the checked state, caption and widths all
            ' see it.
            set_button_checked_ts(f)
            keypress_renamed = False
            set_caption(Nothing)


            check_toolbar_size_ts()


        Catch ex As Exception
            keypress_renamed = False
            ' Errors are shown only when philc is set. Otherwise the failure only shows as the
            ' empty return.
            If philc Then Call err_msg_simple("add_button", ex, "")
            Return ""
        End Try
        Exit Function

    End Function

    Sub change_toolbar_size(ByRef ratio As Double)

    End Sub

    Public Sub set_caption_length_ts(ByRef tsb As System.Windows.Forms.ToolStripButton)

    End Sub


    ''' <summary>
    ''' Rebuilds the dropdown from the toolbar, one group per database in collection order, with
    ''' toolbar order kept inside each group. A button whose form maps to no database has no
    ''' matching entry and is left out.
    ''' </summary>
    Public Sub build_window_list_ts(ByRef tsd As System.Windows.Forms.ToolStripDropDownButton)
        Dim db_act As AQTDatabase
        Dim tb As System.Windows.Forms.ToolStripItem
        Dim i As Short
        Dim added_sep As Boolean
        Dim sep_pending As Boolean
        Dim db As AQTDatabase
        tsd.DropDownItems.Clear()
        i = 0
        sep_pending = False
        For Each db In Databases.Databases
            ' A separator is owed once any earlier database produced entries. It is written only
            ' in front of the next database that actually has buttons, so databases with no
            ' buttons add no empty groups. E.g. databases A (2 buttons), B (0), C (1) give A, A,
            ' separator, C.
            sep_pending = sep_pending Or added_sep
            added_sep = False
            For Each tb In ts.Items
                If TypeOf tb.Tag Is buttontag Then
                    db_act = get_button_db(CType(tb.Tag, buttontag).f)
                Else
                    db_act = Nothing
                End If
                If TypeOf tb Is System.Windows.Forms.ToolStripButton And Object.Equals(db, db_act) Then
                    Dim bt As System.Windows.Forms.ToolStripButton = tb
                    If sep_pending Then
                        ' Item names are the button name prefixed with "sep" or "x", keeping them
                        ' distinct from the toolbar buttons.
                        add_toolbar_dropdown_separator(tsd, "sep" & bt.Name, True, False)
                        sep_pending = False
                    End If
                    Dim mnu As System.Windows.Forms.ToolStripMenuItem = add_toolbar_dropdownitem(tsd, bt.Text, bt.ImageKey, "x" & bt.Name, False, bt.ToolTipText, True)
                    ' Copying the tag lets the menu item reach the same form as the button.
                    mnu.Tag = tb.Tag
                    added_sep = True
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns the database of the six form kinds checked. Any other form, or Nothing, yields
    ''' Nothing.
    ''' </summary>
    Private Function get_button_db(ByVal f As Form) As AQT.AQTDatabase
        get_button_db = Nothing
        If TypeOf f Is dbatab Then
            get_button_db = CType(f, dbatab).db
        ElseIf TypeOf f Is dbadata Then
            get_button_db = CType(f, dbadata).db
        ElseIf TypeOf f Is dbagui Then
            get_button_db = CType(f, dbagui).db
        ElseIf TypeOf f Is dbasql Then
            get_button_db = CType(f, dbasql).db
        ElseIf TypeOf f Is admmon Then
            get_button_db = CType(f, admmon).db

        ElseIf TypeOf f Is dbaoraout Then
            get_button_db = CType(f, dbaoraout).db
        End If
    End Function

    Public Sub check_toolbar_size_ts()
        set_button_widths()
    End Sub

    ''' <summary>
    ''' Only visible items are redrawn with their current text. Hidden ones keep their old rendering
    ''' until redrawn while visible.
    ''' </summary>
    Public Sub redraw_buttons()
        Dim tb As System.Windows.Forms.ToolStripItem
        For Each tb In ts.Items
            If tb.Visible = True Then
                set_button_caption(tb, tb.Text, False)
                tb.Invalidate()
            End If
        Next
    End Sub

    Sub unused_check_toolbar_size()

    End Sub

    Sub save_dbamdi_options()
        ' The values are joined with no separator, so their order and widths form the stored
        ' record. For example, a caption width of 5 is formatted as "05" to keep two characters.
        Call Save_Setting("Options", "Main", oldoptmdialign & optmdisize & set_yn(optmwrap, False) & set_yn(opt_display_windowlist_icon, False) & set_yn(optmdishrink, False) & optmdicap & VB6.Format(opt.taskbar_cap_width.value, "00") & optmdialign, False, False, False)
    End Sub

    ''' <summary>
    ''' Keeps the menu check and the "x" item's visibility in step. Widths are then recomputed
    ''' because showing or hiding that item changes the space left for the buttons.
    ''' </summary>
    Sub set_windowlist_icon()
        menwin.Checked = opt_display_windowlist_icon
        ts.Items("x").Visible = opt_display_windowlist_icon
        set_button_widths()
    End Sub

End Class
