''' <summary>
''' Supplies the colour table for a professional-style tool strip renderer by mapping each
''' overridden colour slot to one of a few shared values: TS_BackColor, TS_SelectColor,
''' TS_SelectColorBorder, TS_PressedColor and TS_CheckedColor, plus fixed gray, black and white.
''' Begin, middle and end stops of each gradient return the same value, so every gradient paints as
''' a flat fill. Each getter reads the shared value when it is called and keeps no copy, so a
''' renderer built on this table uses any changed value the next time it paints.
''' </summary>
Friend Class Toolstrip_Colors
    Inherits ProfessionalColorTable

    ''' <summary>
    ''' All three background stops return TS_BackColor, so the strip shows one flat colour instead
    ''' of a gradient.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripGradientBegin() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ToolStripGradientMiddle() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ToolStripGradientEnd() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    ''' <summary>
    ''' Menu strips return the same background as tool strips, so a menu bar and a tool bar painted
    ''' with this table share one colour.
    ''' </summary>
    Public Overrides ReadOnly Property MenuStripGradientBegin() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property MenuStripGradientEnd() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    ''' <summary>
    ''' The pressed border takes the background colour, so a pressed button shows no visible
    ''' outline, while a hovered button gets TS_SelectColorBorder below.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedBorder() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedBorder() As System.Drawing.Color
        Get
            Return TS_SelectColorBorder
        End Get
    End Property

    'mouseover and selected (but when selected the GradientBegin = ButtonCheckedGradientBegin)
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As System.Drawing.Color
        Get
            Return TS_SelectColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As System.Drawing.Color
        Get
            Return TS_SelectColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As System.Drawing.Color
        Get
            Return TS_SelectColor
        End Get
    End Property

    ''' <summary>
    ''' The image margin beside drop-down menu items also gets the background colour, so no
    ''' separately shaded column appears down the left of the menu.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientBegin() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ImageMarginGradientMiddle() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ImageMarginGradientEnd() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property

    'pressed
    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As System.Drawing.Color
        Get
            ' A left-button press fills the button with TS_PressedColor across all three stops.
            Return TS_PressedColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As System.Drawing.Color
        Get
            Return TS_PressedColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As System.Drawing.Color
        Get
            Return TS_PressedColor
        End Get
    End Property

    'the next two propeties set the colours when you RIGHT click on a button
    Public Overrides ReadOnly Property ButtonPressedHighlightBorder() As System.Drawing.Color
        Get
            Return TS_PressedColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedHighlight() As System.Drawing.Color
        Get
            Return TS_PressedColor
        End Get
    End Property

    'The next three properties set the colours of selected or checked (including when right mouse clicked). As both
    '   the GradientBegin and GradientEnd properties are set, any gradients in ButtonSelectedGradientBegin
    '   and ButtonSelectedGradientEnd are MASKED.
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As System.Drawing.Color
        Get
            Return TS_CheckedColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As System.Drawing.Color
        Get
            Return TS_CheckedColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As System.Drawing.Color
        Get
            Return TS_CheckedColor
        End Get
    End Property

    ''' <summary>
    ''' From here on the menu border, tool strip border and drop-down background are fixed colours
    ''' that do not follow the TS_* values.
    ''' </summary>
    Public Overrides ReadOnly Property MenuBorder() As System.Drawing.Color
        Get
            Return Color.Gray
        End Get
    End Property


    ''' <summary>
    ''' An opened top-level menu item keeps the background colour, so it does not change shade while
    ''' its drop-down is showing.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientMiddle() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As System.Drawing.Color
        Get
            Return TS_BackColor
        End Get
    End Property

    ''' <summary>
    ''' Hovered menu items use the same selection fill and border as hovered buttons.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemSelected() As System.Drawing.Color
        Get
            Return TS_SelectColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder() As System.Drawing.Color
        Get
            Return TS_SelectColorBorder
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin() As System.Drawing.Color
        Get
            Return TS_SelectColor
        End Get
    End Property
    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd() As System.Drawing.Color
        Get
            Return TS_SelectColor
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripBorder() As System.Drawing.Color
        Get
            Return Color.Black
        End Get
    End Property

    ''' <summary>
    ''' Drop-down menus are painted white whatever TS_BackColor holds.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property

    'This property is used to dispay the checkbox on a menu item 
    Public Overrides ReadOnly Property CheckBackground() As System.Drawing.Color
        Get
            ' Menu check marks sit on TS_CheckedColor whether the item is idle, hovered or
            ' pressed, the same colour used for checked buttons.
            Return TS_CheckedColor
        End Get
    End Property

    Public Overrides ReadOnly Property CheckSelectedBackground() As System.Drawing.Color
        Get
            Return TS_CheckedColor
        End Get
    End Property

    Public Overrides ReadOnly Property CheckPressedBackground() As System.Drawing.Color
        Get
            Return TS_CheckedColor
        End Get
    End Property

End Class
