''' <summary>
''' Edits the shared CompExportOptions settings for a comparison export to Excel. On load the form
''' fills its fields from those settings. OK writes the fields back and sets dialogok to True, while
''' Cancel only sets dialogok to False. The caller can read dialogok after the form closes to tell
''' whether the stored values were confirmed.
''' </summary>
Public Class dbadatacompexp
    Private Sub btnsel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsel.Click
        Try
            Dim xf As String
            Dim efilt As String

            ' The filter order puts the current name's extension first, so an .xlsx name opens the
            ' dialog on the Excel 2007 filter and any other name opens it on .xls.
            If ModString.file_ext(txtfname.Text) = "xlsx" Then
                efilt = "Excel 2007 Files (*.xlsx)|*.xlsx|Excel Files (*.xls)|*.xls|XML Spreadsheet (*.xml)|*.xml"
            Else
                efilt = "Excel Files (*.xls)|*.xls|Excel 2007 Files (*.xlsx)|*.xlsx|XML Spreadsheet (*.xml)|*.xml"
            End If

            xf = ModFile.get_save_file_name(txtfname.Text, efilt, 1, "Select Excel File", "", True)
            ' An empty result means nothing was chosen, so the typed name is kept.
            If xf <> "" Then
                txtfname.Text = xf
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dbadatacompexp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cmbformat.Items.Clear()
            cmbformat.Items.Add("2013")
            cmbformat.Items.Add("2010")
            cmbformat.Items.Add("2007")
            cmbformat.Items.Add("1997")

            txtfname.Text = CompExportOptions.fname
            txtsheet.Text = CompExportOptions.sheet
            cmbformat.Text = CompExportOptions.format
            chknew.Checked = CompExportOptions.newfilemode

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Try
            CompExportOptions.fname = txtfname.Text
            CompExportOptions.sheet = txtsheet.Text
            CompExportOptions.format = cmbformat.Text
            CompExportOptions.newfilemode = chknew.Checked
            CompExportOptions.dialogok = True
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btncan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncan.Click
        ' Cancel leaves the fname, sheet, format and newfilemode values as they were.
        CompExportOptions.dialogok = False
        Me.Close()
    End Sub
End Class
