''' <summary>
''' Paints tool strips in the system style but skips drawing their border.
''' </summary>
Public Class toolstrip_noborder_renderer
    Inherits System.Windows.Forms.ToolStripSystemRenderer

    Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        ' do nothing
    End Sub

End Class
