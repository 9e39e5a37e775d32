' Turns image bytes into a GDI+ Image and defines three menu and toolbar color tables. StringImage
' wraps the bytes in a MemoryStream, lets Image.FromStream decode them, and returns Nothing on any
' failure. Each color class derives from the WinForms ProfessionalColorTable, whose properties the
' professional ToolStrip renderer reads while painting. LightColorScheme keeps every base color.
' BlueColorScheme and DarkColorScheme override most properties with fixed Color values or with
' results from GF.StringToColor, computed again on each property read. Each scheme object creates
' its own GlobFunctions instance when it is constructed.
Option Strict Off
Option Explicit On
Imports PDFExport

Namespace RenmeVex
Partial Public Class ImagingVariables
    ''' <summary>
    ''' Decodes an encoded image held in a byte array, such as bytes read from a file or a database
    ''' column, into an Image. Callers get either a usable Image or Nothing and never an exception,
    ''' so they must test for Nothing before drawing or measuring the result.
    ''' </summary>
    Public Function StringImage(ByVal ImgByte() As Byte) As System.Drawing.Image
        ' Declared outside the Try so the stream can be created inside the protected block.
        Dim s As System.IO.MemoryStream
        Try
            ' A Nothing array makes the MemoryStream constructor throw, which the Catch below
            ' turns into a Nothing result.
            s = New System.IO.MemoryStream(ImgByte)
            ' GDI+ needs the source stream to stay open for as long as the Image exists. The
            ' stream is therefore not closed here, and its lifetime follows the returned Image.
            StringImage = System.Drawing.Image.FromStream(s)
        Catch ex As Exception
            ' Any exception, from a missing array or from bytes that are not a format GDI+ can
            ' decode, ends up here. The exception detail is dropped and only Nothing reaches the
            ' caller.
            StringImage = Nothing

        End Try

    End Function
End Class

#Region "Color Schemes"
''' <summary>
''' Overrides no property, so every color it reports is the base ProfessionalColorTable default.
''' </summary>
Public Class LightColorScheme
    Inherits ProfessionalColorTable

End Class

''' <summary>
''' Gives menus and toolbars a white strip background. Margins, dropdowns and overflow buttons get
''' the StringToColor("eaf0ff") color. Hover, pressed and check highlights get the
''' StringToColor("fdf4bf") color. Checked and pressed buttons get fixed RGB blues.
''' </summary>
Public Class BlueColorScheme
    Inherits ProfessionalColorTable

    ''' <summary>
    ''' Needed because most getters below convert a hex-style string through GF.StringToColor rather
    ''' than returning a Color constant.
    ''' </summary>
    Private GF As New GlobFunctions

    ''' <summary>
    ''' The Begin, End and Middle values match, so a checked button is painted as a flat fill with
    ''' no visible gradient. Change all three together to keep it flat.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As System.Drawing.Color
        Get
            Return Color.FromArgb(193, 210, 238)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As System.Drawing.Color
        Get
            Return Color.FromArgb(193, 210, 238)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As System.Drawing.Color
        Get
            Return Color.FromArgb(193, 210, 238)
        End Get
    End Property

    ''' <summary>
    ''' The pressed border uses the same StringToColor("fdf4bf", True) result as the selected-button
    ''' fills, the check backgrounds and the menu highlights further down.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedBorder() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)

        End Get
    End Property

    ''' <summary>
    ''' Pressed buttons use RGB 152,181,226 for all three gradient stops, which is darker than the
    ''' 193,210,238 used for checked buttons.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As System.Drawing.Color
        Get
            Return Color.FromArgb(152, 181, 226)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As System.Drawing.Color
        Get
            Return Color.FromArgb(152, 181, 226)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As System.Drawing.Color
        Get
            Return Color.FromArgb(152, 181, 226)
        End Get
    End Property

    ''' <summary>
    ''' Returns the base value, which makes this override behave the same as leaving the property
    ''' out.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedBorder() As System.Drawing.Color
        Get
            Return MyBase.ButtonSelectedBorder
        End Get
    End Property

    ''' <summary>
    ''' The hover fill for buttons uses one color for all three stops, so it also renders flat.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property CheckBackground() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property CheckPressedBackground() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property CheckSelectedBackground() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    ''' <summary>
    ''' GripDark uses the StringToColor("fdf4bf") color, while GripLight below uses the fixed
    ''' Color.Blue.
    ''' </summary>
    Public Overrides ReadOnly Property GripDark() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property GripLight() As System.Drawing.Color
        Get
            Return Color.Blue
        End Get
    End Property

    ''' <summary>
    ''' All six image-margin properties, normal and revealed, return the same
    ''' StringToColor("eaf0ff", True) result, so the icon column keeps one color whether or not it
    ''' is revealed.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    ''' <summary>
    ''' Menu and menu item borders share the highlight color used for selected and pressed items, so
    ''' a border and the fill it surrounds draw in the same color.
    ''' </summary>
    Public Overrides ReadOnly Property MenuBorder() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemSelected and the selected and pressed gradient stops all return the same value, so
    ''' hovered and pressed menu items look alike.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemSelected() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    ''' <summary>
    ''' The menu strip background uses the same StringToColor input as the image margin and dropdown
    ''' background.
    ''' </summary>
    Public Overrides ReadOnly Property MenuStripGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuStripGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    ''' <summary>
    ''' Overflow button stops match the menu strip color, so the overflow button shows no separate
    ''' gradient.
    ''' </summary>
    Public Overrides ReadOnly Property OverflowButtonGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)

        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    ''' <summary>
    ''' The rafting container stops use the same "eaf0ff" input as the other background surfaces in
    ''' this class.
    ''' </summary>
    Public Overrides ReadOnly Property RaftingContainerGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    ''' <summary>
    ''' Both separator lines are plain Color.Gray, so a separator draws as one shade rather than a
    ''' dark and light pair.
    ''' </summary>
    Public Overrides ReadOnly Property SeparatorDark() As System.Drawing.Color
        Get
            Return Color.Gray
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorLight() As System.Drawing.Color
        Get
            Return Color.Gray
        End Get
    End Property

    ''' <summary>
    ''' The tool strip border takes the highlight input "fdf4bf" rather than the "eaf0ff" background
    ''' input.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripBorder() As System.Drawing.Color
        Get
            Return GF.StringToColor("fdf4bf", True)
        End Get
    End Property

    ''' <summary>
    ''' The dropdown background and the image margin get the same StringToColor("eaf0ff", True)
    ''' result.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground() As System.Drawing.Color
        Get
            Return GF.StringToColor("eaf0ff", True)
        End Get
    End Property

    ''' <summary>
    ''' All three tool strip gradient stops are white, so toolbars render a flat white background in
    ''' this scheme.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripGradientBegin() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientMiddle() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property
End Class

''' <summary>
''' Same structure as BlueColorScheme, with Color.DarkGray replacing the "fdf4bf" highlight and
''' StringToColor("0f0f0f") replacing the "eaf0ff" backgrounds. The checked and pressed button blues
''' and the white tool strip stops are kept.
''' </summary>
Public Class DarkColorScheme
    Inherits ProfessionalColorTable

    ''' <summary>
    ''' Each DarkColorScheme instance holds its own GlobFunctions object, used by the "0f0f0f"
    ''' background getters.
    ''' </summary>
    Private GF As New GlobFunctions

    ''' <summary>
    ''' These are the same RGB 193,210,238 values as in BlueColorScheme, so checked buttons look
    ''' identical in both schemes.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As System.Drawing.Color
        Get
            Return Color.FromArgb(193, 210, 238)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As System.Drawing.Color
        Get
            Return Color.FromArgb(193, 210, 238)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As System.Drawing.Color
        Get
            Return Color.FromArgb(193, 210, 238)
        End Get
    End Property

    ''' <summary>
    ''' Borders and hover fills in this class come from Color.DarkGray constants, so unlike
    ''' BlueColorScheme these getters do not use GF.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedBorder() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As System.Drawing.Color
        Get
            Return Color.FromArgb(152, 181, 226)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As System.Drawing.Color
        Get
            Return Color.FromArgb(152, 181, 226)

        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As System.Drawing.Color
        Get
            Return Color.FromArgb(152, 181, 226)
        End Get
    End Property

    ''' <summary>
    ''' Returns the base value, so the selected-button border matches the base
    ''' ProfessionalColorTable default.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedBorder() As System.Drawing.Color
        Get
            Return MyBase.ButtonSelectedBorder
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As System.Drawing.Color
        Get
            Return Color.DarkGray

        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As System.Drawing.Color
        Get
            Return Color.DarkGray

        End Get
    End Property

    Public Overrides ReadOnly Property CheckBackground() As System.Drawing.Color
        Get
            Return Color.DarkGray

        End Get
    End Property

    Public Overrides ReadOnly Property CheckPressedBackground() As System.Drawing.Color
        Get
            Return Color.DarkGray

        End Get
    End Property

    Public Overrides ReadOnly Property CheckSelectedBackground() As System.Drawing.Color
        Get
            Return Color.DarkGray

        End Get
    End Property

    ''' <summary>
    ''' Grip dots pair Color.Gray for GripDark with Color.Blue for GripLight.
    ''' </summary>
    Public Overrides ReadOnly Property GripDark() As System.Drawing.Color
        Get
            Return Color.Gray
        End Get
    End Property

    Public Overrides ReadOnly Property GripLight() As System.Drawing.Color
        Get
            Return Color.Blue
        End Get
    End Property

    ''' <summary>
    ''' Every image-margin stop returns the same StringToColor("0f0f0f", True) result, so the margin
    ''' renders flat.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    ''' <summary>
    ''' The menu border, item border and selection fills are all DarkGray, so a hovered item's
    ''' outline matches its fill.
    ''' </summary>
    Public Overrides ReadOnly Property MenuBorder() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    ''' <summary>
    ''' This Middle stop is Gray while Begin and End are DarkGray. A pressed menu item is therefore
    ''' the only surface here whose stops differ, shading DarkGray through Gray and back.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemPressedGradientMiddle() As System.Drawing.Color
        Get
            Return Color.Gray
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelected() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    ''' <summary>
    ''' The menu strip, overflow button, rafting container and dropdown background all use the
    ''' "0f0f0f" input, giving them one shared background color.
    ''' </summary>
    Public Overrides ReadOnly Property MenuStripGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuStripGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)

        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientMiddle() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientBegin() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientEnd() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    ''' <summary>
    ''' Both separator lines use DarkGray, matching the borders in this scheme.
    ''' </summary>
    Public Overrides ReadOnly Property SeparatorDark() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorLight() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripBorder() As System.Drawing.Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    ''' <summary>
    ''' Same value as the image margin, so the dropdown body and its icon column share one fill.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground() As System.Drawing.Color
        Get
            Return GF.StringToColor("0f0f0f", True)
        End Get
    End Property

    ''' <summary>
    ''' The tool strip stops stay white as in BlueColorScheme, so toolbars keep a white background
    ''' while menus use the "0f0f0f" color.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripGradientBegin() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientMiddle() As System.Drawing.Color
        Get
            Return Color.White
        End Get
    End Property
End Class
#End Region

End Namespace
