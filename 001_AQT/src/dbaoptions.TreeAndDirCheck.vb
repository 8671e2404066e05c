' Builds the options dialog's navigation tree and checks that a directory typed into the dialog
' exists. build_tv fills the tree with keyed section nodes, then gathers the Panel controls
' sitting directly on the form and on each tab page into the shared panels collection. check_dir
' takes a directory from the text box picked by index, falls back to defaults when it is blank,
' and offers to create it, and its parent if needed, when it is missing. If creation fails, it
' sets invalid_dir and moves the user back to the tree's first node and that text box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class dbaoptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' WithEvents lets event handlers elsewhere in the partial class bind to these controls with
	''' Handles clauses.
	''' </summary>
	Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents chkgetall As System.Windows.Forms.CheckBox
    Public WithEvents chkexecdirect As System.Windows.Forms.CheckBox
    Public WithEvents chknative As System.Windows.Forms.CheckBox
	Public WithEvents Label92 As System.Windows.Forms.Label
    Public WithEvents chkbindts As System.Windows.Forms.CheckBox
	Public WithEvents chkteradatatop As System.Windows.Forms.CheckBox
	Public WithEvents txtdbscript As System.Windows.Forms.TextBox
	Public WithEvents chkmultresult As System.Windows.Forms.CheckBox
    Public WithEvents btndebug As System.Windows.Forms.Button
	Public WithEvents txtsqlrecent As System.Windows.Forms.TextBox
    Public WithEvents chkrememberparms As System.Windows.Forms.CheckBox
    Public WithEvents txtadjcolwidth As System.Windows.Forms.TextBox
    Public WithEvents Label99 As System.Windows.Forms.Label
    Public WithEvents txthicolor As System.Windows.Forms.TextBox
    Public WithEvents chkhighline As System.Windows.Forms.CheckBox
    Public WithEvents chksqlblocksel As System.Windows.Forms.CheckBox
#End Region 

    ''' <summary>
    ''' Rebuilds the tree from scratch on each call, so calling it again does not create duplicate
    ''' nodes or panel entries.
    ''' </summary>
    Private Sub build_tv(ByVal show_DL_tab As Boolean)

        Dim ctl As System.Windows.Forms.Control
        Dim tp As System.Windows.Forms.TabPage
        Dim tb As System.Windows.Forms.Control

        On Error GoTo build_err

        tvopt.Nodes.Clear()

        Dim n1 As System.Windows.Forms.TreeNode
        n1 = tvopt.Nodes.Add("opt", "Options")

        Dim n2 As System.Windows.Forms.TreeNode
        n2 = n1.Nodes.Add("gen", "General")
        n2.EnsureVisible()
        n2.Nodes.Add("win", "Window Behaviour")
        n2.Nodes.Add("winlist", "Window-List bar")
        n2.Nodes.Add("assoc", "File Associations")
        ' The Document Locator node exists only when the caller asks for it, so code that looks
        ' nodes up by the key "dl" must allow for it being absent.
        If show_DL_tab Then
            n2.Nodes.Add("dl", "Document Locator")
        End If
        n2.Expand()

        n2 = tvopt.Nodes.Add("tabinfo", "Database Explorer")
        n2.Nodes.Add("expdisp", "Appearance")
        n2.Expand()

        n2 = tvopt.Nodes.Add("sql", "Run SQL")
        n2.Nodes.Add("synt", "Syntax Highlighting")
        n2.Nodes.Add("int", "Intellisense")
        n2.Nodes.Add("hist", "History")
        n2.Nodes.Add("edit", "Table Editing")
        n2.Nodes.Add("aud", "Auditing")
        n2.Nodes.Add("explain", "Explain Plan")
        n2.Nodes.Add("can", "Cancel Queries")
        n2.Expand()

        n2 = tvopt.Nodes.Add("disp", "Display Options")
        n2.Nodes.Add("dispa", "Grid Appearance")
        n2.Nodes.Add("lim", "Display Limits")
        n2.Nodes.Add("data", "Display Format")
        n2.Nodes.Add("lob", "LOB Options")
        n2.Expand()

        ' This section is added with no child nodes.
        n2 = tvopt.Nodes.Add("rowupdate", "Row Display / Update")

        n2 = tvopt.Nodes.Add("stmt", "Technical Parameters")
        n2.Nodes.Add("diag", "Diagnostics")
        n2.Nodes.Add("loc", "File Locations")
        n2.Nodes.Add("config", "Config Files")
        n2.Nodes.Add("unicode", "Unicode Options")
        n2.Nodes.Add("user", "User Rights")
        n2.Nodes.Add("techadv", "Advanced")
        n2.Expand()

        n2 = tvopt.Nodes.Add("prof", "Database Profiles")
        n2.Nodes.Add("profopt", "Options for Profile")
        n2.Expand()

        ' Need to build up a collection of panels that will apear on the form.
        ' need to find all the panels on all the tabs of the form
        panels = New Collection

        ' Only direct children are collected: a Panel nested inside another container on the form
        ' or on a tab page is not added.
        For Each ctl In Me.Controls
            If TypeOf ctl Is Panel Then
                panels.Add(ctl)
            End If
        Next ctl

        For Each tp In tc.TabPages
            For Each tb In tp.Controls
                If TypeOf tb Is Panel Then
                    panels.Add(tb)
                End If
            Next tb
        Next tp

        Exit Sub

' Any failure is reported once through err_msg_simple, and the tree and panels are left as far as
' they got.
build_err:

        err_msg_simple("build_tv", Err.Description, "")

    End Sub
    ''' <summary>
    ''' Returns the chosen directory. It returns no value when the user declines to create a missing
    ''' directory, or when creation fails.
    ''' </summary>
    Private Function check_dir(ByRef index As Short, ByRef invalid_dir As Boolean, Optional ByRef defdir As String = "") As String

        ' Subroutine to check if the directory exists - if not then ask if AQT is meant to create it

        On Error Resume Next

        Dim dir, msg As String
        Dim d As Boolean
        Dim parent_dirtemp As String
        Dim parent_dir, parent3 As String

        ' Need to remove any trailing "\" from the directory in the text box.

        With GetDirTextBox(index)
            ' The trimmed text is written back to the box, so the user sees the normalized path.
            .Text = remove_last_char(.Text, "\")
            dir = .Text
        End With

        d = False

        ' If directory name is empty (not set) then need to check default directory

        If dir = "" Then
            ' For example, index 1 with a blank box uses get_default_directory("c"). Index 3 uses
            ' the caller's defdir, and any other index keeps the blank value.
            Select Case index
                Case 0
                    dir = get_default_directory("d")
                Case 1
                    dir = get_default_directory("c")
                Case 2
                    dir = get_default_directory("q")
                Case 3
                    dir = defdir
            End Select
        End If

        ' Last resort for audit log
        If dir = "" Then
            ' If the default is also blank, the application's own folder is used, so dir is rarely
            ' still empty below.
            dir = My.Application.Info.DirectoryPath
        End If

        ' Only do try to create dir if name not blank
        If dir <> "" Then
            If Not direxists(dir) Then
                If MsgBox("Directory " & dir & " does not exist. Would you like AQT to create it?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    MkDir(dir)
                    msg = Err.Description

                    ' See if the parent directory exists - if not may be a problem
                    parent_dirtemp = remove_last_char(dir, "\")
                    parent_dir = file_dir(parent_dirtemp)
                    parent3 = remove_last_char(parent_dir, "\")

                    ' Only these two error numbers lead to the offer to create the parent
                    ' directory. Other MkDir errors just report the failure.
                    If (Err.Number = 75) Or (Err.Number = 76) Then
                        msg = msg & vbNewLine & "This error can happen if the parent directory (" & parent3 & ") doesn't exist"
                        d = True        ' Try to create parent directory
                    End If

                    ' Success is judged by checking that the directory exists after the attempt,
                    ' not by Err.
                    If Not direxists(dir) Then
                        MsgBox("Could not create directory: " & dir & vbNewLine & msg)
                        If d Then
                            ' Only one level of parent is created. If the parent's own parent is
                            ' missing, this attempt fails as well.
                            If MsgBox("Would you like AQT to create directory " & parent3 & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                                MkDir(parent3)
                                msg = Err.Description

                                If direxists(parent3) = True Then
                                    MsgBox("Succeeded in creating directory: " & parent3)

                                    MkDir(dir)
                                    msg = Err.Description
                                    If direxists(dir) = True Then
                                        'Succeeded
                                        MsgBox("Succeeded in creating directory: " & dir)
                                        check_dir = dir
                                        Exit Function
                                    Else
                                        MsgBox("Failed to create directory: " & dir & vbNewLine & msg)
                                    End If
                                Else            ' Failed to create parent directory
                                    MsgBox("Failed to create directory " & parent3 & vbNewLine & msg)
                                End If
                            End If
                        End If

                        ' Every failed path ends here, including when the user declines to create
                        ' the parent.
                        GoTo buildtv_err    ' Can't exit the sub, so revert to messy old GOTO
                    End If
                Else
                    ' Don't create directory
                    Exit Function
                End If
            End If
        End If

        check_dir = dir

        Exit Function

buildtv_err:

        ' invalid_dir is only ever set to True here, so the caller must reset it before calling
        ' check_dir.
        invalid_dir = True

        ' If bad directory then default to the first page and put cursor on it
        nodeclick(tvopt.Nodes(0))
        GetDirTextBox(index).Focus()

        Exit Function

    End Function
End Class
