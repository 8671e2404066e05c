Partial Module ModExport
    ' The quote that export_save_settings puts round a value that may hold a comma.
    Private Const q As String = """"
End Module
