' Prints the Xceed grid held in xg through a GridPrintDocument and lets the user choose the
' printer, orientation and page range first. Load wraps xg in oPrintDoc, and showdata copies that
' document's settings into the form's controls. Before printing, previewing or opening the printer
' dialog, set_printer_options writes the controls back into oPrintDoc, so the document always
' carries the user's latest choices.
Imports Xceed.Grid
Imports Xceed.Grid.Reporting
Imports System.Drawing.Printing

Public Class dbaxgprint
    Dim oPrintDoc As GridPrintDocument
    ''' <summary>
    ''' Must be assigned before the form loads, because Load builds oPrintDoc from it.
    ''' </summary>
    Public xg As Xceed.Grid.GridControl
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form closes only when Print raises no exception; otherwise the message is shown and the
    ''' form stays open.
    ''' </summary>
    Private Sub btnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprint.Click
        Try
            set_printer_options()
            oPrintDoc.Print()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprev.Click
        Dim pro As PrintPreviewDialog
        Try
            pro = New PrintPreviewDialog()
            set_printer_options()
            pro.Document = oPrintDoc
            pro.ShowDialog()
            pro.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dbaxgprint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initialise_form(Me)
            oPrintDoc = New GridPrintDocument(xg)
            showdata()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The dialog starts from the document of dbamdi.psd, then takes oPrintDoc's settings after the
    ''' controls are applied, so it opens with the form's current choices; on OK those settings go
    ''' back to oPrintDoc and showdata refreshes the controls.
    ''' </summary>
    Private Sub btnprinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprinter.Click
        Dim ppd As PrintDialog
        Try
            ppd = New PrintDialog
            ppd.Document = dbamdi.psd.Document
            ppd.AllowCurrentPage = True
            ppd.AllowSomePages = True
            ppd.UseEXDialog = True
            set_printer_options()
            ppd.PrinterSettings = oPrintDoc.PrinterSettings
            If ppd.ShowDialog = DialogResult.OK Then
                oPrintDoc.PrinterSettings = ppd.PrinterSettings
                showdata()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub showdata()
        Dim alls As Boolean
        Try
            txtprinter.Text = oPrintDoc.PrinterSettings.PrinterName
            chkland.Checked = oPrintDoc.DefaultPageSettings.Landscape
            alls = oPrintDoc.PrinterSettings.PrintRange = PrintRange.AllPages
            chkall.Checked = alls
            txtfrompage.Enabled = Not alls
            txttopage.Enabled = Not alls
            ' A zero page number falls back to 1 or 9999 so the boxes show a usable range, e.g.
            ' ToPage 0 is shown as 9999.
            If oPrintDoc.PrinterSettings.FromPage = 0 Then oPrintDoc.PrinterSettings.FromPage = 1
            If oPrintDoc.PrinterSettings.ToPage = 0 Then oPrintDoc.PrinterSettings.ToPage = 9999

            txttopage.Text = oPrintDoc.PrinterSettings.ToPage
            txtfrompage.Text = oPrintDoc.PrinterSettings.FromPage
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.Click
        txtfrompage.Enabled = Not chkall.Checked
        txttopage.Enabled = Not chkall.Checked
    End Sub
    Private Sub set_printer_options()
        Dim pgn As Integer
        oPrintDoc.DefaultPageSettings.Landscape = chkland.Checked
        If chkall.Checked Then
            oPrintDoc.PrinterSettings.PrintRange = PrintRange.AllPages
        Else
            oPrintDoc.PrinterSettings.PrintRange = PrintRange.SomePages
            ' Val returns 0 for blank or non-numeric text, such as "abc", and then the existing
            ' page number is kept.
            pgn = Val(txtfrompage.Text)
            If pgn > 0 Then oPrintDoc.PrinterSettings.FromPage = pgn
            pgn = Val(txttopage.Text)
            If pgn > 0 Then oPrintDoc.PrinterSettings.ToPage = pgn
        End If
    End Sub

End Class
