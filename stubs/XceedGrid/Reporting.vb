' Stands in for the Xceed Grid library's report window (Xceed.Grid.Reporting.GenerateReportForm),
' written from the program's call: a dialog that previews or prints the grid through
' GridPrintDocument under a title the user types.
Imports System.Drawing.Printing

Namespace Xceed.Grid.Reporting

    Public Class GenerateReportForm
        Inherits Form

        Private ReadOnly m_grid As GridControl
        Private ReadOnly m_title As New TextBox
        Private m_doc As GridPrintDocument

        Public Sub New(ByVal grid As GridControl, ByVal reportStylesDirectory As String)
            m_grid = grid
            ' In this stub the report-styles directory is only stored, and nothing reads it; the
            ' library's report form uses this directory for its report styles.
            Me.ReportStylesDirectory = reportStylesDirectory
            Text = "Generate Report"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False
            ClientSize = New Size(360, 90)
            Dim lbl As New Label With {.Text = "Report title:", .Location = New Point(10, 14), .AutoSize = True}
            m_title.SetBounds(90, 10, 260, 20)
            Dim f = grid.FindForm()
            If f IsNot Nothing Then m_title.Text = f.Text
            Dim preview As New Button With {.Text = "Preview", .Location = New Point(110, 52)}
            Dim print As New Button With {.Text = "Print", .Location = New Point(190, 52)}
            Dim close As New Button With {.Text = "Close", .Location = New Point(270, 52), .DialogResult = DialogResult.Cancel}
            AddHandler preview.Click, AddressOf Preview_Click
            AddHandler print.Click, AddressOf Print_Click
            Controls.AddRange({lbl, m_title, preview, print, close})
            CancelButton = close
        End Sub

        Public ReadOnly Property ReportStylesDirectory As String

        Private Function Document() As GridPrintDocument
            If m_doc Is Nothing Then
                m_doc = New GridPrintDocument(m_grid)
                AddHandler m_doc.PrintPage, AddressOf Doc_PrintPage
            End If
            m_doc.DocumentName = m_title.Text
            Return m_doc
        End Function

        ''' <summary>The title goes in the top margin of each page.</summary>
        Private Sub Doc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            If m_title.Text = "" Then Return
            Using f As New Font(Font.FontFamily, 12, FontStyle.Bold)
                e.Graphics.DrawString(m_title.Text, f, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top - f.Height - 8)
            End Using
        End Sub

        Private Sub Preview_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using p As New PrintPreviewDialog With {.Document = Document()}
                p.ShowDialog(Me)
            End Using
        End Sub

        Private Sub Print_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using d As New PrintDialog With {.Document = Document(), .UseEXDialog = True}
                If d.ShowDialog(Me) = DialogResult.OK Then Document().Print()
            End Using
        End Sub
    End Class

End Namespace
