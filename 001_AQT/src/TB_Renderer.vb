' Customizes Windows Forms tool strip painting by overriding ToolStripProfessionalRenderer hooks
' with fixed colors. Menu items, buttons and drop-down buttons get a light fill and a blue outline
' when selected, strip backgrounds are filled according to their width, and the grip area is
' replaced by a seven-line blue gradient band. The framework calls each override once an instance
' is set as a ToolStrip's Renderer. The overrides share only the Shared color fields and the
' Base64 grip data, and OnRenderGrip is the one hook that delegates to another method,
' DrawTitleBar.
Imports System.IO

Friend Class TB_Renderer

    Inherits ToolStripProfessionalRenderer
    ''' <summary>
    ''' Stays Nothing until the first grip is painted, then is replaced by a newly decoded Bitmap on
    ''' every DrawTitleBar call.
    ''' </summary>
    Private Shared titleBarGripBmp As Bitmap = Nothing

    ' string is the grip image created from running  the code 
    '   Dim ims As MemoryStream = New MemoryStream
    '  bmp.Save(ims, bmp.RawFormat)
    ' and saving to a text file, then moving the text to here
    ' since RawFormat is the same for both BMP and PNG I cannot change the format of my BMP grip so I 
    ' have to develop with Visual Studio 2005 then port to .NET 1.1

    Private Shared titleBarGripEnc As String = "Qk16AQAAAAAAADYAAAAoAAAAIwAAAAMAAAABABgAAAAAAAAAAADEDgAAxA4AAAAAAAAAAAAAuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5uGMyuGMy+/n5+/n5ANj+RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5wm8/RzIomHRh+/n5ANj+RzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMRzIoRzIozHtMzHtMANj+"

    ' the 7 band colors of the titlebar 
    Private Shared titlebarColor1 As Color = Color.FromArgb(89, 135, 214)
    ''' <summary>
    ''' Together with titlebarColor1 above, the bands darken from top to bottom by about 12-13 red,
    ''' 11-12 green and 10 blue units per step, going from 89,135,214 down to 12,64,154.
    ''' </summary>
    Private Shared titlebarColor2 As Color = Color.FromArgb(76, 123, 204)
    Private Shared titlebarColor3 As Color = Color.FromArgb(63, 111, 194)
    Private Shared titlebarColor4 As Color = Color.FromArgb(50, 99, 184)
    Private Shared titlebarColor5 As Color = Color.FromArgb(38, 88, 174)
    Private Shared titlebarColor6 As Color = Color.FromArgb(25, 76, 164)
    Private Shared titlebarColor7 As Color = Color.FromArgb(12, 64, 154)
    Private Shared borderColor As Color = Color.FromArgb(0, 0, 128)

    ''' <summary>
    ''' Paints one 1-pixel horizontal line per color at rect.Y through rect.Y+6, each from rect.X to
    ''' rect.X+rect.Width, so the band is always 7 pixels tall whatever rect.Height is; OnRenderGrip
    ''' passes a height of 7 to match. It then decodes titleBarGripEnc into a MemoryStream and
    ''' builds titleBarGripBmp from it.
    ''' </summary>
    Private Sub DrawTitleBar(ByVal g As Graphics, ByVal rect As Rectangle)

        Dim ims As MemoryStream

        Dim ls As Image = titleBarGripBmp

        ' draw horizontal lines across the toolstrip background
        g.DrawLine(New Pen(titlebarColor1), rect.X, rect.Y, _
        rect.X + rect.Width, rect.Y)
        g.DrawLine(New Pen(titlebarColor2), rect.X, rect.Y + 1, _
        rect.X + rect.Width, rect.Y + 1)
        g.DrawLine(New Pen(titlebarColor3), rect.X, rect.Y + 2, _
        rect.X + rect.Width, rect.Y + 2)
        g.DrawLine(New Pen(titlebarColor4), rect.X, rect.Y + 3, _
        rect.X + rect.Width, rect.Y + 3)
        g.DrawLine(New Pen(titlebarColor5), rect.X, rect.Y + 4, _
        rect.X + rect.Width, rect.Y + 4)
        g.DrawLine(New Pen(titlebarColor6), rect.X, rect.Y + 5, _
        rect.X + rect.Width, rect.Y + 5)
        g.DrawLine(New Pen(titlebarColor7), rect.X, rect.Y + 6, _
        rect.X + rect.Width, rect.Y + 6)

        ' initialize the grip image for the title bar header
        ims = New MemoryStream(Convert.FromBase64String(titleBarGripEnc))
        ' Bitmap detects the image format from the stream's header, so the Base64 text must hold a
        ' complete image file; malformed text makes FromBase64String or the Bitmap constructor
        ' throw.
        titleBarGripBmp = New Bitmap(ims)
        ls = titleBarGripBmp
    End Sub

    ''' <summary>
    ''' Only selected items are painted: the content rectangle is filled light blue and a blue
    ''' outline is drawn around it. Unselected items get nothing, so the strip background shows
    ''' through.
    ''' </summary>
    Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As ToolStripItemRenderEventArgs)

        ' Get rectangles.

        Dim menuRectangle As Rectangle = _
                Rectangle.Inflate(e.Item.ContentRectangle, 0, 0)

        ' Inflate by 0 only copies the rectangle, while Inflate by 1,1 grows each side by one
        ' pixel. For example, content at (4,2) sized 60x18 gives a border at (3,1) sized 62x20, so
        ' the outline sits just outside the fill.
        Dim borderRectangle As Rectangle = _
            Rectangle.Inflate(menuRectangle, 1, 1)

        ' Draw the background.

        If e.Item.Selected Then

            ' Draw background.
            e.Graphics.FillRectangle( _
                New SolidBrush(Color.LightBlue), menuRectangle)

            ' Draw borders.
            e.Graphics.DrawRectangle( _
                New Pen(Color.Blue), borderRectangle) ' Outer border

        Else

            Using p As Pen = New Pen(Color.YellowGreen)
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Chooses the fill by the width of the painted area. Above 200 pixels (for example a 600-pixel
    ''' strip) it uses the system ButtonFace color; at 200 or less (for example a 150-pixel
    ''' drop-down) it uses white.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

        If e.AffectedBounds.Width > 200 Then
            e.Graphics.FillRectangle(New SolidBrush(SystemColors.ButtonFace), e.AffectedBounds)
        Else
            e.Graphics.FillRectangle(New SolidBrush(Color.White), e.AffectedBounds)
        End If

    End Sub


    Protected Overrides Sub OnRenderToolStripPanelBackground( _
               ByVal e As ToolStripPanelRenderEventArgs)
        ' The fill is sized from the panel itself and starts at its origin, not from any event
        ' bounds.
        e.Graphics.FillRectangle( _
                New SolidBrush(Color.Blue), _
                New Rectangle(0, 0, _
                    e.ToolStripPanel.Width, _
                    e.ToolStripPanel.Height))
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder( _
                ByVal e As ToolStripRenderEventArgs)


        ' The 2-pixel pen is centered on the outline, so the drawn line straddles the edges of
        ' AffectedBounds.
        e.Graphics.DrawRectangle(New Pen(Color.Blue, 2), e.AffectedBounds) '  outline toolstrip


    End Sub

    ''' <summary>
    ''' Selected takes priority over Checked: a hovered button gets a SeparatorLight fill and a blue
    ''' outline, a checked one gets a light blue fill and a blue outline, and any other button gets
    ''' only a SeparatorLight outline. e.Item must be a ToolStripButton, because DirectCast throws
    ''' InvalidCastException for any other item type.
    ''' </summary>
    Protected Overrides Sub OnRenderButtonBackground( _
                ByVal e As ToolStripItemRenderEventArgs)

        Dim rectangle As Rectangle = _
            Rectangle.Inflate(e.Item.ContentRectangle, 1, 1)
        Dim out_rectangle As Rectangle = _
            Rectangle.Inflate(e.Item.ContentRectangle, 0, 0)
        Dim btn As ToolStripButton = DirectCast(e.Item, ToolStripButton)

        If (e.Item.Selected) Then
            ' Draw  selected 
            Using b As SolidBrush = New SolidBrush(ProfessionalColors.SeparatorLight)
                Dim p As Pen = New Pen(Color.Blue)
                e.Graphics.FillRectangle(b, out_rectangle)
                e.Graphics.DrawRectangle(p, rectangle)
            End Using
        Else
            If btn.Checked Then
                'draw checked
                Try
                    e.Graphics.FillRectangle( _
                        New SolidBrush(Color.LightBlue), out_rectangle)
                    e.Graphics.DrawRectangle( _
                        New Pen(Color.Blue), rectangle)
                Finally

                End Try
            Else
                Using p As Pen = New Pen(ProfessionalColors.SeparatorLight)
                    e.Graphics.DrawRectangle(p, rectangle)
                End Using


            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same selected styling as buttons but with wider rectangles. The outline grows the
    ''' content by 9 pixels left and right and 1 up and down, and the fill grows by 8 left and right
    ''' only; a 20x16 content area gives a 38x18 outline and a 36x16 fill. Unselected drop-down
    ''' buttons get no painting.
    ''' </summary>
    Protected Overrides Sub OnRenderDropDownButtonBackground( _
           ByVal e As ToolStripItemRenderEventArgs)

        Dim rectangle As Rectangle = _
            Rectangle.Inflate(e.Item.ContentRectangle, 9, 1) 'narrower element for the dropdown
        Dim outRectangle As Rectangle = _
            Rectangle.Inflate(e.Item.ContentRectangle, 8, 0)

        If e.Item.Selected Then

            ' Draw  selected 
            Using b As SolidBrush = New SolidBrush(ProfessionalColors.SeparatorLight)
                Dim p As Pen = New Pen(Color.Blue)
                e.Graphics.FillRectangle(b, outRectangle)
                e.Graphics.DrawRectangle(p, rectangle)
            End Using
        Else


            Using p As Pen = New Pen(ProfessionalColors.SeparatorLight)

            End Using


        End If

    End Sub


    ''' <summary>
    ''' The base renderer paints first and is then covered by ButtonFace across AffectedBounds, so
    ''' only base drawing outside those bounds stays visible.
    ''' </summary>
    Protected Overrides Sub OnRenderImageMargin(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

        MyBase.OnRenderImageMargin(e)

        ' Renders the drop-down facets

        e.Graphics.FillRectangle( _
                    New SolidBrush(SystemColors.ButtonFace), e.AffectedBounds)

    End Sub


    Protected Overrides Sub OnRenderItemBackground(ByVal e As ToolStripItemRenderEventArgs)
        ' Only the item's content rectangle is filled, not its full bounds.
        e.Graphics.FillRectangle(New SolidBrush(Color.Yellow), e.Item.ContentRectangle)

    End Sub

    ''' <summary>
    ''' The base grip is never drawn. The band starts at the strip's top-left corner, is 7 pixels
    ''' tall and spans the whole ToolStrip width rather than e.GripBounds.
    ''' </summary>
    Protected Overrides Sub OnRenderGrip(ByVal e As ToolStripGripRenderEventArgs)

        DrawTitleBar(e.Graphics, New Rectangle(0, 0, e.ToolStrip.Width, 7))

    End Sub


End Class  ' TB_Renderer
