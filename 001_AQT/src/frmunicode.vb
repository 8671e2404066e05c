''' <summary>
''' Shows a grid of the characters from code 0 to FFFF, 32 to a row, and builds a string from the
''' ones the user picks. On load, load_grid fills the grid, greys the first cell and stores it in
''' m_previousCurrentCell. Each change of current cell moves the grey through that field, inserts
''' the character at UniText1's caret and shows its code. Command1 passes the built text to
''' clipboard_copy.
''' </summary>
Friend Class frmunicode
    Inherits System.Windows.Forms.Form

    ' build grid
    ' toggle cell background colours
    ' clipboard_copy

    Private m_previousCurrentCell As Xceed.Grid.Cell

    ''' <summary>
    ''' With 2048 rows of 32 cells, the grid holds 65536 codes, 0 to FFFF; errors are resumed, so a
    ''' failing step is skipped and the rest still runs.
    ''' </summary>
    Sub load_grid()
        On Error Resume Next

        grid_setup_xg(xg, True, True, "simple")
        GroupByRow1.Visible = False

        Dim c As Short, r As Integer
        Dim cc As Short

        xg.Columns.Add(New Xceed.Grid.Column(" "))

        For c = 1 To 32
            xg.Columns.Add(New Xceed.Grid.Column(Hex(c - 1)))
            xg.Columns(c).Width = 40
        Next c

        xg.Columns(0).ReadOnly = True
        xg.Columns(0).Width = 80
        xg.Columns(0).Fixed = True

        For r = 0 To 2047

            xg.DataRows.AddNew().EndEdit()
            ' The label gives the row's range of codes; for example, row 2 reads 40-5F.
            xg.DataRows(r).Cells(0).Value = Hex(r * 32 + 0) & "-" & Hex(r * 32 + 31)

            For cc = 1 To 32
                ' Column cc holds code r*32+cc-1, so row 2, column 5 gives 68 (hex 44).
                xg.DataRows(r).Cells(cc).Value = ChrW(r * 32 + cc - 1).ToString
            Next cc
        Next r

        xg.CurrentCell = xg.DataRows(0).Cells(0)
        ToolStripStatusLabel1.Text = ""

        If Not xg.CurrentCell Is Nothing Then
            xg.CurrentCell.BackColor = System.Drawing.Color.LightGray()
            m_previousCurrentCell = xg.CurrentCell
        End If
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        clipboard_copy((UniText1.Text))
    End Sub

    Private Sub frmunicode_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        load_grid()
    End Sub

    Private Sub frmunicode_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        On Error Resume Next
        Dim str1 As String
        Dim str2 As String
        Dim pos As Integer
        Dim w As Integer
        If Not m_previousCurrentCell Is Nothing Then
            m_previousCurrentCell.BackColor = System.Drawing.Color.White
            m_previousCurrentCell = xg.CurrentCell
            xg.CurrentCell.BackColor = System.Drawing.Color.LightGray()
        End If
        ' The label column keeps the highlight but inserts nothing.
        If xg.Columns.IndexOf(xg.CurrentColumn) = 0 Then
            Exit Sub
        End If


        pos = UniText1.SelectionStart
        If pos = 0 Then
            str1 = ""
            str2 = UniText1.Text
        Else
            str1 = Microsoft.VisualBasic.Left(UniText1.Text, pos)
            ' Mid counts from 1, so pos+1 takes the text after the first pos characters.
            str2 = Mid(UniText1.Text, pos + 1)
        End If

        UniText1.Text = str1 & xg.CurrentCell.Value & str2
        ' The caret goes after the inserted character: "ab" with the caret at 1 becomes "aXb" with
        ' the caret at 2.
        UniText1.SelectionStart = Len(str1) + 1
        UniText1.SelectionLength = 0

        w = AscW(xg.CurrentCell.Value)
        ' A negative code is raised by 65536, so -1 shows as FFFF and 65535.
        If w < 0 Then
            w = 32767 + w + 1
            w = w + 32767 + 1
        End If

        ToolStripStatusLabel1.Text = "hex=" & Hex(w) & " " & "dec=" & CStr(w)
    End Sub

End Class
