' Stand-in for Microsoft.Office.Interop.Excel (Excel's automation interface), written from the program's calls.
Namespace Microsoft.Office.Interop.Excel
    Public Class Application
    End Class
End Namespace
