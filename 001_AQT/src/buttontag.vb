' Holds the state attached to one button: its owning form, two widths, whether the mouse is over
' it, and a saved tooltip.
Option Strict On
Option Explicit On
Public Class buttontag
    Public f As Form
    Public textsize As Short
    Public originalsize As Short
    Public MouseIsOver As Boolean
    Public SaveToolTip As String

    Public Sub New(ByVal frm As Form)
        f = frm
        textsize = 0
        originalsize = 0
        MouseIsOver = False
        SaveToolTip = ""
    End Sub
    ''' <summary>
    ''' A narrow button uses textsize with a floor of 40, so 25 gives 40. Otherwise originalsize is
    ''' returned.
    ''' </summary>
    Public Function GetSize(ByVal NarrowButton As Boolean) As Short
        If NarrowButton Then
            If textsize < 40 Then Return 40
            Return textsize
        Else
            Return originalsize
        End If
    End Function
End Class
