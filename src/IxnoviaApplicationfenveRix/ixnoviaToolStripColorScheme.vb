' Supplies Windows Forms menu, tool strip and status strip colours by overriding
' ProfessionalColorTable properties, which the library's ToolStripProfessionalRenderer reads while
' painting. Each override returns ixnoviaColor or ixnoviaColorLight from the Converter given to
' the constructor, or else the base value. The Converter is read again on every get instead of
' being cached here. Where Begin, Middle and End of a gradient are overridden, all three return
' the same colour, so those areas get flat fills rather than gradients. The table needs a
' non-Nothing Converter; otherwise the first property that reads Parent throws a
' NullReferenceException.
Option Explicit On
Option Strict On

Imports System.Drawing
'Klasse um Farben der Menüs nach dem Datevfarbschema einzustellen
Friend Class ixnoviaToolStripColorScheme

    Inherits System.Windows.Forms.ProfessionalColorTable

    ''' <summary>
    ''' Only the constructor sets this field, so the table stays tied to one Converter for its
    ''' lifetime.
    ''' </summary>
    Private _Converter As Converter = Nothing
    ''' <summary>
    ''' Parent is stored without a check; passing Nothing succeeds here and fails later, when a
    ''' themed colour is read.
    ''' </summary>
    Friend Sub New(Parent As Converter)
        _Converter = Parent
    End Sub

    ''' <summary>
    ''' This read-only view of the stored Converter is the single path through which every themed
    ''' property fetches its colour.
    ''' </summary>
    Friend ReadOnly Property Parent As Converter
        Get
            Return _Converter
        End Get
    End Property

#Region "Grip"
    ''' <summary>
    ''' The grip colours fall through to the base table, so the grip looks as it would without this
    ''' class.
    ''' </summary>
    Public Overrides ReadOnly Property GripLight As Color
        Get

            Return MyBase.GripLight
        End Get
    End Property

    Public Overrides ReadOnly Property GripDark As Color
        Get

            Return MyBase.GripDark
        End Get
    End Property
#End Region
#Region "Overflow Button"
    ''' <summary>
    ''' All three overflow button stops return ixnoviaColorLight, giving the overflow button one
    ''' flat light fill.
    ''' </summary>
    Public Overrides ReadOnly Property OverflowButtonGradientBegin As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientEnd As Color
        Get


            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientMiddle As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property
#End Region
#Region "Buttons"

    ''' <summary>
    ''' Checked buttons use ixnoviaColor for fill, highlight and both borders alike. A checked
    ''' button therefore shows as one solid block of that colour with no distinct edge.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonCheckedHighlight As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    ''' <summary>
    ''' Pressed and selected buttons share one pattern: the fill stops and the highlight return
    ''' ixnoviaColorLight, while the borders return ixnoviaColor. For example, a pressed button gets
    ''' ixnoviaColorLight on Begin, Middle and End inside an ixnoviaColor outline.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientMiddle As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonPressedHighlight As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonPressedHighlightBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonSelectedBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    Public Overrides ReadOnly Property ButtonSelectedHighlight As Color
        Get

            Return Parent.ixnoviaColorLight

        End Get

    End Property

    ''' <summary>
    ''' Like ButtonPressedHighlightBorder, this keeps the border colour, so the highlighted and
    ''' plain outlines match.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property
#End Region
#Region "Checkbox"
    ''' <summary>
    ''' All three check states return ixnoviaColor, so a check background does not change between
    ''' normal, pressed and selected.
    ''' </summary>
    Public Overrides ReadOnly Property CheckBackground As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property CheckPressedBackground As Color
        Get
            Return Parent.ixnoviaColor


        End Get

    End Property

    Public Overrides ReadOnly Property CheckSelectedBackground As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

#End Region
#Region "Image"
    ''' <summary>
    ''' The image margin keeps the base gradient; only the revealed variant below is themed.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
        Get

            Return MyBase.ImageMarginGradientBegin
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
        Get

            Return MyBase.ImageMarginGradientEnd
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
        Get

            Return MyBase.ImageMarginGradientMiddle
        End Get
    End Property

    ''' <summary>
    ''' The revealed margin stops all return ixnoviaColor, a flat fill in place of the base
    ''' gradient.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property
#End Region
#Region "Menu"
    ''' <summary>
    ''' Menu borders use ixnoviaColor, while pressed and selected items use ixnoviaColorLight. An
    ''' item under the pointer is therefore filled with the light colour inside an ixnoviaColor item
    ''' border.
    ''' </summary>
    Public Overrides ReadOnly Property MenuBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property MenuItemBorder As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientBegin As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get

    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get

    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientMiddle As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get

    End Property

    ''' <summary>
    ''' MenuItemSelected and both selected gradient stops return the same value, so a selection
    ''' looks the same whichever of these properties is read.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemSelected As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get

    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get

    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get

    End Property

    ''' <summary>
    ''' Both menu strip stops return ixnoviaColor, so the strip behind the items is one flat colour.
    ''' </summary>
    Public Overrides ReadOnly Property MenuStripGradientBegin As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property

    Public Overrides ReadOnly Property MenuStripGradientEnd As Color
        Get

            Return Parent.ixnoviaColor

        End Get

    End Property
#End Region
#Region "Rafting"

    ''' <summary>
    ''' The rafting container uses the same flat ixnoviaColor as the menu strip and status strip.
    ''' </summary>
    Public Overrides ReadOnly Property RaftingContainerGradientBegin As Color
        Get

            Return Parent.ixnoviaColor
        End Get

    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientEnd As Color
        Get

            Return Parent.ixnoviaColor
        End Get

    End Property
#End Region
#Region "Separator"

    ''' <summary>
    ''' The separators keep the base colours, so they stay visible against the themed strips without
    ''' their own setting.
    ''' </summary>
    Public Overrides ReadOnly Property SeparatorDark As Color
        Get

            Return MyBase.SeparatorDark
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorLight As Color
        Get

            Return MyBase.SeparatorLight
        End Get
    End Property
#End Region
#Region "Statusstrip"

    ''' <summary>
    ''' The status strip is a flat ixnoviaColor fill, matching the menu strip above.
    ''' </summary>
    Public Overrides ReadOnly Property StatusStripGradientBegin As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property

    Public Overrides ReadOnly Property StatusStripGradientEnd As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property
#End Region
#Region "TooltripStrip"

    ''' <summary>
    ''' The tool strip border keeps the base value, while the panels behind strips are themed below.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripBorder As Color
        Get

            Return MyBase.ToolStripBorder
        End Get
    End Property

    ''' <summary>
    ''' The content panel uses ixnoviaColor, whereas ToolStripPanel further down uses
    ''' ixnoviaColorLight.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripContentPanelGradientBegin As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripContentPanelGradientEnd As Color
        Get

            Return Parent.ixnoviaColor
        End Get
    End Property

    ''' <summary>
    ''' The drop-down background and the tool strip's own gradient keep the base colours. Only the
    ''' panels around a tool strip are themed.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
        Get

            Return MyBase.ToolStripDropDownBackground
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientBegin As Color
        Get

            Return MyBase.ToolStripGradientBegin
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd As Color
        Get

            Return MyBase.ToolStripGradientEnd
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
        Get

            Return MyBase.ToolStripGradientMiddle
        End Get
    End Property

    ''' <summary>
    ''' Both ToolStripPanel stops return ixnoviaColorLight, a flat fill distinct from the
    ''' ixnoviaColor content panel.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripPanelGradientBegin As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripPanelGradientEnd As Color
        Get

            Return Parent.ixnoviaColorLight
        End Get
    End Property
#End Region

End Class
