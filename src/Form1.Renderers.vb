' Gives the form's tool strips and menus a fixed color scheme. CustomToolStripRenderer hands a
' CustomColorTable to the ToolStripProfessionalRenderer base, and the base renderer reads the
' table's Color properties whenever it paints strips, menus, buttons, grips, separators and
' margins. Most overrides return a constant ARGB color. Several highlight and border overrides
' instead return another overridden property, so one change can recolor several states. MyRenderer
' adds nothing to ToolStripProfessionalRenderer and so paints with the base class's own colors
' unless another part of the class supplies members for it.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assign an instance of this to a ToolStrip's or MenuStrip's Renderer property to apply the
    ''' colors in CustomColorTable.
    ''' </summary>
    Class CustomToolStripRenderer : Inherits ToolStripProfessionalRenderer
        Sub New()
            ' The table is fixed at construction. Each renderer gets its own new table, and the
            ' base renderer reads it through ColorTable for every color it paints.
            MyBase.New(New CustomColorTable)
        End Sub
    End Class

    ''' <summary>
    ''' Properties not overridden here keep the base ProfessionalColorTable values.
    ''' </summary>
    Class CustomColorTable

        Inherits ProfessionalColorTable

        ''' <summary>
        ''' Returns the selected gradient's middle color, so the hover highlight matches the flat
        ''' selected fill (213, 225, 243).
        ''' </summary>
        Public Overrides ReadOnly Property ButtonSelectedHighlight() As Color
            Get
                Return ButtonSelectedGradientMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedHighlightBorder() As Color
            Get
                ' ButtonSelectedBorder is overridden below, so the virtual call returns White, not
                ' the base value.
                Return ButtonSelectedBorder
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedHighlight() As Color
            Get
                Return ButtonPressedGradientMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedHighlightBorder() As Color
            Get
                ' This goes through two overrides: ButtonPressedBorder returns
                ' ButtonSelectedBorder, which is White. Changing ButtonSelectedBorder therefore
                ' recolors four borders: the selected, pressed and checked highlight borders and
                ' the pressed border.
                Return ButtonPressedBorder
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedHighlight() As Color
            Get
                ' Checked buttons highlight in the near-white checked fill (254, 254, 254).
                Return ButtonCheckedGradientMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedHighlightBorder() As Color
            Get
                ' Checked highlight borders share the selected border color, not a separate
                ' checked border.
                Return ButtonSelectedBorder
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedBorder() As Color
            Get
                ' The pressed border takes the selected border, so hovering and pressing show the
                ' same White outline.
                Return ButtonSelectedBorder
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedBorder() As Color
            Get
                ' FromName gives the known color White (255, 255, 255). Color.Equals also compares
                ' known-color state, so a FromArgb white would not compare equal to it.
                Return Color.FromName("White")
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As Color
            Get
                ' Begin, middle and end are all equal, so the checked gradient paints as a flat
                ' fill. To get a real gradient, change at least one of the three.
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As Color
            Get
                ' The selected (hover) button fill is a flat light blue. MenuItemSelected and
                ' CheckPressedBackground use the same value.
                Return Color.FromArgb(255, 213, 225, 243)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 213, 225, 243)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 213, 225, 243)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientBegin() As Color
            Get
                ' The pressed fill is a darker blue than the selected one (166, 191, 230 against
                ' 213, 225, 243), so a press shows up during hover.
                Return Color.FromArgb(255, 166, 191, 230)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 166, 191, 230)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 166, 191, 230)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckBackground() As Color
            Get
                ' The check background uses the same near-white as the checked button fill.
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckSelectedBackground() As Color
            Get
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckPressedBackground() As Color
            Get
                ' A pressed check mark area uses the hover blue rather than the pressed blue.
                Return Color.FromArgb(255, 213, 225, 243)
            End Get
        End Property

        Public Overrides ReadOnly Property GripDark() As Color
            Get
                ' GripDark is lighter than GripLight here (221, 226, 236 against 204, 204, 219).
                Return Color.FromArgb(255, 221, 226, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property GripLight() As Color
            Get
                Return Color.FromArgb(255, 204, 204, 219)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientBegin() As Color
            Get
                ' A White image margin blends into the White drop-down background set in
                ' ToolStripDropDownBackground.
                Return Color.FromName("White")
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientMiddle() As Color
            Get
                Return Color.FromName("White")
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientEnd() As Color
            Get
                Return Color.FromName("White")
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin() As Color
            Get
                ' The revealed margin uses the same grey as the pressed menu item gradient.
                Return Color.FromArgb(255, 231, 232, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 231, 232, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 231, 232, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuStripGradientBegin() As Color
            Get
                ' Begin and end are equal, so the menu strip is flat. The value matches the tool
                ' strip, panel and overflow colors, and the strips blend together.
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuStripGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelected() As Color
            Get
                ' MenuItemSelected and MenuItemBorder are equal, so the border of a selected item
                ' cannot be told apart from its fill.
                Return Color.FromArgb(255, 213, 225, 243)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemBorder() As Color
            Get
                Return Color.FromArgb(255, 213, 225, 243)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuBorder() As Color
            Get
                ' StatusStripBackColor has no override here, so the menu border follows the base
                ' table's status strip color, not the blue StatusStripGradient values below.
                Return StatusStripBackColor
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelectedGradientBegin() As Color
            Get
                ' There is no middle color for this gradient. Begin and end are equal, so the fill
                ' is flat near-white.
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelectedGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 254, 254, 254)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As Color
            Get
                ' Pressed menu items use the same grey as ImageMarginRevealedGradient.
                Return Color.FromArgb(255, 231, 232, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 231, 232, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 231, 232, 236)
            End Get
        End Property

        Public Overrides ReadOnly Property RaftingContainerGradientBegin() As Color
            Get
                ' Begin and end match, so the rafting container is flat.
                Return Color.FromArgb(255, 186, 192, 201)
            End Get
        End Property

        Public Overrides ReadOnly Property RaftingContainerGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 186, 192, 201)
            End Get
        End Property

        Public Overrides ReadOnly Property SeparatorDark() As Color
            Get
                ' SeparatorDark and SeparatorLight are separate colors. Changing one alone changes
                ' the contrast of separator lines.
                Return Color.FromArgb(255, 204, 206, 219)
            End Get
        End Property

        Public Overrides ReadOnly Property SeparatorLight() As Color
            Get
                Return Color.FromArgb(255, 246, 246, 246)
            End Get
        End Property

        Public Overrides ReadOnly Property StatusStripGradientBegin() As Color
            Get
                ' A flat blue status strip, with begin and end equal.
                Return Color.FromArgb(255, 79, 146, 219)
            End Get
        End Property

        Public Overrides ReadOnly Property StatusStripGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 79, 146, 219)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripBorder() As Color
            Get
                ' Alpha is 0, so this color is fully transparent and drawing the tool strip border
                ' with it leaves the background showing.
                Return Color.FromArgb(0, 0, 0, 0)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripDropDownBackground() As Color
            Get
                ' Drop-down backgrounds are White, so they match the image margin.
                Return Color.FromName("White")
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientBegin() As Color
            Get
                ' The tool strip begin, middle and end colors are equal, so the strip is flat, in
                ' the same color as the menu strip.
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripContentPanelGradientBegin() As Color
            Get
                ' Content panel areas use the strip color, so no seam shows between strips and
                ' their container.
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripContentPanelGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripPanelGradientBegin() As Color
            Get
                ' ToolStripPanel surfaces share the same flat color.
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripPanelGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientBegin() As Color
            Get
                ' Overflow buttons match the strip background, so the button is visible only
                ' through its glyph and its hover or press colors.
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientMiddle() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientEnd() As Color
            Get
                Return Color.FromArgb(255, 239, 239, 242)
            End Get
        End Property
    End Class

    Partial Public Class MyRenderer
        Inherits System.Windows.Forms.ToolStripProfessionalRenderer

    End Class

End Class
