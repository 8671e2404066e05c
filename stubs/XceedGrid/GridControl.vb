' Stands in for the Xceed Grid library: written from the calls the program makes.
Namespace Xceed.Grid
    Public Class GridControl
        Inherits System.Windows.Forms.Control
    End Class
End Namespace
