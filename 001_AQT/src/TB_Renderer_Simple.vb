''' <summary>
''' Draws checked buttons with a filled background and, on window-list buttons tagged with
''' buttontag, a close image.
''' </summary>
Friend Class TB_Renderer_Simple
    Inherits ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        ' Remove the border, but do not call
        ' MyBase.OnRenderToolStripBorder(e)
    End Sub

    Protected Overrides Sub OnRenderButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderButtonBackground(e)

        Try

            ' An item that is not a ToolStripButton fails this cast and ends in the Catch, which
            ' only skips the drawing.
            Dim lclTS As ToolStripButton = e.Item

            'Create a new Rectangle instance from the bounds of the calling ToolStripButton
            Dim r As Rectangle
            r = lclTS.Bounds
            ' The item Graphics uses the button's own coordinates, so the origin is zeroed.
            r.Location = New Point(0, 0)

            'If the toolstrip button is checked, draw a filled rectangle
            If lclTS.Checked Then
                ' Inset by one pixel on each side so the button edge stays visible.
                e.Graphics.FillRectangle(Brushes.Lavender, New Rectangle(r.X + 1, r.Y + 1, r.Width - 2, r.Height - 2))
            End If

            If Not opt.WindowListBarCloseButton.value Then Exit Sub

            'get tag for this button - if no tag can't do anything
            If Not TypeOf lclTS.Tag Is buttontag Then Exit Sub
            Dim lclTag As buttontag = CType(lclTS.Tag, buttontag)

            Dim m_CloseImage As Image

            If lclTag.MouseIsOver Then
                m_CloseImage = My.Resources.close2
            Else
                m_CloseImage = My.Resources.close1
            End If

            'Calculate an appropriate x and y location for m_CloseImage
            'We start with r.Width minus the width of the image
            'We subtract an additional few pixels to provide margins
            If r.Width > 20 Then
                ' Buttons 20 pixels wide or less get no close image. For width 80 and a 16-pixel
                ' image, x is 80 - 16 - 4 = 60.
                Dim l As New Point((r.Width - m_CloseImage.Width) - 4, 2)
                'Draw the image to the toolstrip
                e.Graphics.DrawImage(m_CloseImage, l)
            End If

        Catch ex As Exception
            'not essential - just don't draw close button
        End Try

    End Sub

End Class
