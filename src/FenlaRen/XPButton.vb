' Draws a custom-painted push button with a gradient face, clipped corners and an optional image,
' and takes part in form default-button and dialog-result handling through IButtonControl. Mouse,
' focus and key overrides change CurrentState and call Invalidate, and OnPaint then picks a
' drawing path from Enabled and CurrentState. OnParentChanged, which OnResize also calls, computes
' the corner and overlay rectangles and the clipping region from the current size, then rebuilds
' the pens and brushes through InitColors. Until it first runs, overlayRects and cornerRects hold
' empty rectangles, so those fills draw nothing.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace FenlaRen
Partial Public Class XPButton
    Inherits System.Windows.Forms.Control
    Implements IButtonControl

    ''' <summary>
    ''' Placement of the image relative to the text; OnPaint uses it only when both an image and
    ''' non-empty text are set.
    ''' </summary>
    Enum ImageAligns
        Left
        Top
        Bottom
        Right
        ''' <summary>
        ''' MiddleLeft and VCenterHLeft take the value of Left, so choosing either one takes
        ''' OnPaint's Left branch.
        ''' </summary>
        MiddleLeft = Left
        VCenterHLeft = Left
    End Enum
    ''' <summary>
    ''' Visual state cycle: entering sets MouseOn, leaving sets Normal, a left press (or Enter key)
    ''' sets Clicked, a left release sets MouseOn, and OnClick turns Clicked back into Normal.
    ''' </summary>
    Enum States
        Normal
        MouseOn
        Clicked
    End Enum

#Region " Member Variables "
    ''' <summary>
    ''' Set only by NotifyDefault; while true and the state is Normal, OnPaint adds the side
    ''' overlays and the extra top and bottom lines.
    ''' </summary>
    Private _isDefault As Boolean
    ''' <summary>
    ''' Zero (DialogResult.None) means OnClick leaves the form's DialogResult alone.
    ''' </summary>
    Private _DialogResult As DialogResult
    Private Button_ToolTip As TipTextMark
    ''' <summary>
    ''' Read by OnPaint to choose the face drawing and by OnKeyUp and OnClick to tell whether a
    ''' press is pending.
    ''' </summary>
    Private CurrentState As States = States.Normal


    ' property values

    Private _image As Image
    Private _imageAlign As ImageAligns = ImageAligns.Left

    Private _ButtonTipText As String

    ' drawing stuff

    Private overlayRects(1) As Rectangle
    ''' <summary>
    ''' Eight 2x2 squares, two per corner, filled last by OnPaint to round off the border; filled in
    ''' by OnParentChanged.
    ''' </summary>
    Private cornerRects(7) As Rectangle

    ''' <summary>
    ''' Every brush and pen below is created in InitColors and replaced on each resize or parent
    ''' change.
    ''' </summary>
    Private OverlayBrush As LinearGradientBrush
    Private overlayInnerBrush, ButtonBackGroundBrush1 As LinearGradientBrush
    Private bottomBrush As LinearGradientBrush
    Private clickedOverlayInnerBrush, clickedOverlayBrush As LinearGradientBrush

    Private _disabledInnerBrush As LinearGradientBrush
    Private textBrush As SolidBrush
    Private cornerBrush, _colorBrush, disabledBrush, _disabledCornerBrush As SolidBrush

    Private topPen, bottomPen, highInnerRightPen As Pen
    Private highTopPen, highBottomPen, highLeftPen, highRightPen As Pen
    Private _borderPen, _toppen, _bottompen, _disabledpeninner As Pen
    Private _disabledpen, _cornerPen As Pen
    Private _edgePen, bottomOverlayLeftHigh As Pen
    Private mouseOnBottomPen, mouseOnBottomOuterPen, _bottomOverlayLeft, clickedOverlayTopPen As Pen
    Private clickedOverlayLeftPen, clickedOverlayBottomPen, clickedOverlayLeftHighPen As Pen
    Private clickedOverlayInnerTopPen, clickedOverlayBottomOuterPen As Pen

#End Region

    ''' <summary>
    ''' Builds the tip window and a first set of brushes at the default size; geometry waits for
    ''' OnParentChanged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' UserPaint with AllPaintingInWmPaint sends all drawing through OnPaint, and double
        ' buffering avoids flicker when Invalidate is called on each state change.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Button_ToolTip = New TipTextMark
        InitColors()
    End Sub

    ''' <summary>
    ''' Builds the pens and brushes OnPaint draws with; the gradients follow the current size.
    ''' </summary>
    Private Sub InitColors()
        ' A LinearGradientBrush cannot be built on a zero-width or zero-height rectangle, so the
        ' size is kept at least 1 wide and 8 high.
        Dim h As Integer = Math.Max(Height, 8)
        Dim full As New Rectangle(0, 0, Math.Max(Width, 1), h)
        ButtonBackGroundBrush1 = New LinearGradientBrush(full, Color.FromArgb(255, 255, 255), Color.FromArgb(240, 240, 234), LinearGradientMode.Vertical)
        bottomBrush = New LinearGradientBrush(full, Color.FromArgb(255, 255, 255), Color.FromArgb(214, 208, 197), LinearGradientMode.Vertical)
        OverlayBrush = New LinearGradientBrush(full, Color.FromArgb(206, 231, 255), Color.FromArgb(105, 130, 238), LinearGradientMode.Vertical)
        overlayInnerBrush = New LinearGradientBrush(full, Color.FromArgb(255, 240, 207), Color.FromArgb(229, 151, 0), LinearGradientMode.Vertical)
        clickedOverlayBrush = New LinearGradientBrush(full, Color.FromArgb(229, 228, 221), Color.FromArgb(226, 226, 218), LinearGradientMode.Vertical)
        ' The clicked inner brush is the same object as the clicked overlay brush, not a copy.
        clickedOverlayInnerBrush = clickedOverlayBrush
        ' Start and end colours match, so this gradient fills one flat colour.
        _disabledInnerBrush = New LinearGradientBrush(full, Color.FromArgb(245, 244, 234), Color.FromArgb(245, 244, 234), LinearGradientMode.Vertical)
        textBrush = New SolidBrush(Color.Black)
        cornerBrush = New SolidBrush(Color.FromArgb(122, 149, 168))
        _colorBrush = New SolidBrush(Color.FromArgb(0, 60, 116))
        disabledBrush = New SolidBrush(Color.FromArgb(245, 244, 234))
        _disabledCornerBrush = New SolidBrush(Color.FromArgb(201, 199, 186))
        topPen = New Pen(Color.FromArgb(206, 231, 255))
        _toppen = New Pen(Color.FromArgb(188, 212, 246))
        bottomPen = New Pen(Color.FromArgb(226, 223, 214))
        _bottompen = New Pen(Color.FromArgb(214, 208, 197))
        _borderPen = New Pen(Color.FromArgb(0, 60, 116))
        _cornerPen = New Pen(Color.FromArgb(122, 149, 168))
        _edgePen = New Pen(Color.FromArgb(0, 60, 116))
        _disabledpen = New Pen(Color.FromArgb(216, 213, 199))
        _disabledpeninner = New Pen(Color.FromArgb(201, 199, 186))
        highTopPen = New Pen(Color.FromArgb(255, 240, 207))
        highBottomPen = New Pen(Color.FromArgb(202, 199, 184))
        highLeftPen = New Pen(Color.FromArgb(253, 216, 137))
        highRightPen = New Pen(Color.FromArgb(226, 223, 214))
        highInnerRightPen = New Pen(Color.FromArgb(214, 208, 197))
        bottomOverlayLeftHigh = New Pen(Color.FromArgb(137, 173, 228))
        _bottomOverlayLeft = New Pen(Color.FromArgb(105, 130, 238))
        mouseOnBottomPen = New Pen(Color.FromArgb(248, 179, 48))
        mouseOnBottomOuterPen = New Pen(Color.FromArgb(229, 151, 0))
        clickedOverlayTopPen = New Pen(Color.FromArgb(209, 204, 193))
        clickedOverlayInnerTopPen = New Pen(Color.FromArgb(220, 216, 207))
        clickedOverlayLeftPen = New Pen(Color.FromArgb(216, 212, 203))
        clickedOverlayLeftHighPen = New Pen(Color.FromArgb(209, 204, 193))
        clickedOverlayBottomPen = New Pen(Color.FromArgb(234, 233, 227))
        clickedOverlayBottomOuterPen = New Pen(Color.FromArgb(242, 241, 238))
    End Sub

#Region " Properties "

    ' Image for button

    <Category(" Button Image"), Description("Image to display on button.")> _
    Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal Value As Image)
            _image = Value
            ' Repaints so the new image and the layout computed from its size show at once.
            Invalidate()
        End Set
    End Property

    ' Image alignment

    <Category(" Button Image"), Description("Alignment of image relative to text."), Browsable(True)> _
    Property ImageAlign() As ImageAligns
        Get
            Return _imageAlign
        End Get
        Set(ByVal Value As ImageAligns)
            ' Alignment changes move both image and text, so the whole face is repainted.
            _imageAlign = Value
            Invalidate()
        End Set

    End Property

    <Category("XPButton"), Description("Tool-tip text for current Button.")> _
  Property ButtonTipText() As String
        Get
            Return _ButtonTipText
        End Get

        Set(ByVal Value As String)
            _ButtonTipText = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Overridden only to place Text under the Appearance category; get and set go straight to the
    ''' base control.
    ''' </summary>
    <Category("Appearance")> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Returning False stops focus rectangles from being drawn; focus shows instead as the image
    ''' drawn at full brightness.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region " Overrides "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Hides the tip window before the control goes away so it is not left on screen.
        Button_ToolTip.Hide()
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        ' Hover look is set before the base handler raises MouseEnter.
        CurrentState = States.MouseOn
        Invalidate()
        MyBase.OnMouseEnter(e)
        ' VB string comparison treats Nothing as empty, so an unset tip text also skips the tip.
        If _ButtonTipText <> String.Empty Then
            With Button_ToolTip
                ' Places the tip below and right of the pointer: for a 32x32 cursor at (100, 200)
                ' it lands at Left 111 (100 + 10.67 rounded) and Top 216.
                .Left = CInt(Cursor.Position.X + Cursor.Size.Width / 3)
                .Top = CInt(Cursor.Position.Y + Cursor.Size.Height / 2)
                .Label1.Text = " " & _ButtonTipText & "  "
                .Show()
                .Height = .Label1.Font.Height + 3
                .Width = .Label1.Width
                .Refresh()
            End With
            ' The button takes keyboard focus on hover only when it has tip text.
            Focus()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If _ButtonTipText <> String.Empty Then
            Button_ToolTip.Hide()
        End If

        ' Leaving always drops back to Normal, even in the middle of a press.
        CurrentState = States.Normal
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Only the left button shows the pressed look; other buttons still hide the tip and reach
        ' the base handler.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            CurrentState = States.Clicked
            ' Focusing on press makes OnPaint draw the image at full brightness once the press
            ' ends.
            Focus()
            Invalidate()
        End If

        If _ButtonTipText <> String.Empty Then
            Button_ToolTip.Hide()
        End If

        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        ' Focus changes the image brightness in OnPaint, so entering and leaving both repaint.
        Invalidate()
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Invalidate()
        If _ButtonTipText <> String.Empty Then
            Button_ToolTip.Hide()
        End If
        MyBase.OnLeave(e)
    End Sub


    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Returns to the hover look because the pointer is still over the button after the
        ' release.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            CurrentState = States.MouseOn
            Invalidate()
        End If

        If _ButtonTipText <> String.Empty Then
            Button_ToolTip.Hide()
        End If
        MyBase.OnMouseUp(e)
    End Sub


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Layout uses a 7-pixel margin between the edge, the image and the text; every position is
        ' computed again on each paint.
        Dim w As Integer = Me.Width
        Dim h As Integer = Me.Height

        '  Calculate image and text position

        Dim txtSize As Size = e.Graphics.MeasureString(Me.Text, Font).ToSize
        Dim txtWidth As Integer = txtSize.Width

        Dim txtLocation As Point
        Dim xImg, yImg As Integer

        ' With no image the text is centred; xImg and yImg stay 0 and are unused.
        If _image Is Nothing Then
            xImg = 0
            yImg = 0
            ' CInt rounds halves to even, so w = 75 and a 30-pixel text give (75 - 30) / 2 = 22.5,
            ' which becomes 22.
            txtLocation = New Point(CInt((w - txtWidth) / 2), CInt((h - Font.Height) / 2))
        Else
            ' With empty text the image is centred on both axes and the text position does not
            ' matter.
            If Text.Length = 0 Then
                xImg = CInt((w - _image.Width) / 2)
                yImg = CInt((h - _image.Height) / 2)

                txtLocation = New Point(7 + _image.Width + 7, CInt((h - Font.Height) / 2))
            Else

                ' With text and image together, the image sits 7 pixels from one edge and the text
                ' starts past the image plus another 7-pixel gap.
                Select Case _imageAlign
                    Case ImageAligns.Left
                        ' For a 16-pixel-wide image the text starts at x = 7 + 16 + 7 = 30.
                        xImg = 7
                        yImg = CInt((h - _image.Height) / 2)

                        txtLocation = New Point(7 + _image.Width + 7, CInt((h - Font.Height) / 2))

                    Case ImageAligns.Right
                        ' Right alignment puts the image against the right margin and starts the
                        ' text at the left margin, not centred.
                        xImg = w - 7 - _image.Width
                        yImg = CInt((h - _image.Height) / 2)

                        txtLocation = New Point(7, CInt((h - Font.Height) / 2))

                    Case ImageAligns.Top
                        ' Top alignment centres both horizontally and puts the text 7 pixels below
                        ' the image.
                        xImg = CInt((w - _image.Width) / 2)
                        yImg = 7

                        txtLocation = New Point(CInt((w - txtWidth) / 2), 7 + _image.Height + 7)

                    Case ImageAligns.Bottom
                        xImg = CInt((w - _image.Width) / 2)
                        ' Bottom alignment puts the image 7 pixels above the bottom edge and the
                        ' text at y = 7.
                        yImg = h - 7 - _image.Height

                        txtLocation = New Point(CInt((w - txtWidth) / 2), 7)

                End Select
            End If
        End If

        ' Gamma-corrected compositing applies to every blended fill below.
        e.Graphics.CompositingQuality = CompositingQuality.GammaCorrected

        ' draw if control is disabled
        If Enabled = False Then

            ' The disabled path fills a flat face, draws a lighter border and returns early, so
            ' CurrentState and the default overlay are ignored while disabled.
            e.Graphics.FillRectangle(disabledBrush, 2, 2, w - 4, h - 4)

            e.Graphics.DrawLine(_disabledpeninner, 3, 1, w - 4, 1)
            e.Graphics.DrawLine(_disabledpeninner, 3, h - 2, w - 4, h - 2)
            e.Graphics.DrawLine(_disabledpeninner, 1, 3, 1, h - 4)
            e.Graphics.DrawLine(_disabledpeninner, w - 2, 3, w - 2, h - 4)

            e.Graphics.DrawLine(_disabledpen, 1, 2, 2, 1)
            e.Graphics.DrawLine(_disabledpen, 1, h - 3, 2, h - 2)
            e.Graphics.DrawLine(_disabledpen, w - 2, 2, w - 3, 1)
            e.Graphics.DrawLine(_disabledpen, w - 2, h - 3, w - 3, h - 2)

            ' Corner squares come from OnParentChanged and get the disabled colour here.
            e.Graphics.FillRectangles(_disabledCornerBrush, Me.cornerRects)

            ' paint image

            If Not _image Is Nothing Then
                ' ControlPaint renders a greyed image over the BackColor that OnParentChanged
                ' sets.
                ControlPaint.DrawImageDisabled(e.Graphics, Me.Image, xImg, yImg, Me.BackColor)
            End If

            e.Graphics.DrawString(Me.Text, Font, SystemBrushes.ControlText, txtLocation.X, txtLocation.Y)

            ' Returning here skips the enabled background, state drawing and border below.
            Return
        End If

        ' if control is enabled, paint:

        ' paint backcolor
        e.Graphics.FillRectangle(Me.ButtonBackGroundBrush1, 0, 0, w, h)

        ' Each state paints over the full-face gradient; the border drawn afterwards covers the
        ' outer pixels of each state's fill.
        Select Case CurrentState
            Case States.Normal
                ' paint button bottom
                e.Graphics.FillRectangle(bottomBrush, 2, 2, w - 4, h - 7)

                ' Normal draws three shading lines near the bottom and two on the right, giving a
                ' raised look.
                e.Graphics.DrawLine(bottomPen, 2, h - 5, w - 2, h - 5)
                e.Graphics.DrawLine(Me._bottompen, 2, h - 4, w - 2, h - 4)
                e.Graphics.DrawLine(Me.highBottomPen, 2, h - 3, w - 2, h - 3)
                e.Graphics.DrawLine(Me.highRightPen, w - 4, 4, w - 4, h - 5)
                e.Graphics.DrawLine(Me.highInnerRightPen, w - 3, 4, w - 3, h - 5)

                ' paint overlay of the default button
                If _isDefault Then
                    ' Default-button overlay: two thin vertical strips from overlayRects plus two
                    ' lines at the top and two at the bottom.
                    e.Graphics.FillRectangles(Me.OverlayBrush, Me.overlayRects)
                    e.Graphics.DrawLine(topPen, 2, 2, w - 3, 2)
                    e.Graphics.DrawLine(_toppen, 2, 3, w - 3, 3)
                    e.Graphics.DrawLine(bottomOverlayLeftHigh, 2, h - 4, w - 3, h - 4)
                    e.Graphics.DrawLine(_bottomOverlayLeft, 2, h - 3, w - 3, h - 3)
                End If

            ' MouseOn repeats the Normal shading with bottom lines ending two pixels sooner, then
            ' adds the hover overlay in the same places as the default overlay.
            Case States.MouseOn
                ' paint button bottom
                e.Graphics.FillRectangle(bottomBrush, 2, 2, w - 4, h - 7)

                e.Graphics.DrawLine(bottomPen, 2, h - 5, w - 4, h - 5)
                e.Graphics.DrawLine(Me._bottompen, 2, h - 4, w - 4, h - 4)
                e.Graphics.DrawLine(Me.highBottomPen, 2, h - 3, w - 4, h - 3)
                e.Graphics.DrawLine(Me.highRightPen, w - 4, 4, w - 4, h - 5)
                e.Graphics.DrawLine(Me.highInnerRightPen, w - 3, 4, w - 3, h - 5)

                ' paint button overlay
                e.Graphics.FillRectangles(Me.overlayInnerBrush, Me.overlayRects)
                e.Graphics.DrawLine(highTopPen, 2, 2, w - 3, 2)
                e.Graphics.DrawLine(highLeftPen, 2, 3, w - 3, 3)
                e.Graphics.DrawLine(mouseOnBottomPen, 2, h - 4, w - 3, h - 4)
                e.Graphics.DrawLine(mouseOnBottomOuterPen, 2, h - 3, w - 3, h - 3)

            Case States.Clicked
                ' button is clicked
                e.Graphics.FillRectangle(clickedOverlayBrush, 2, 4, w - 4, h - 8)

                ' Clicked replaces the bottom shading with a flat fill starting at y = 4 and
                ' darker lines along the left and top, giving a pressed-in look.
                e.Graphics.DrawLine(clickedOverlayLeftHighPen, 2, 3, 2, h - 4)
                e.Graphics.DrawLine(clickedOverlayLeftPen, 3, 3, 3, h - 4)
                e.Graphics.DrawLine(clickedOverlayTopPen, 2, 2, w - 3, 2)
                e.Graphics.DrawLine(clickedOverlayInnerTopPen, 2, 3, w - 3, 3)
                e.Graphics.DrawLine(clickedOverlayBottomPen, 2, h - 4, w - 3, h - 4)
                e.Graphics.DrawLine(clickedOverlayBottomOuterPen, 2, h - 3, w - 3, h - 3)
        End Select


        ' paint button border
        e.Graphics.DrawLine(_borderPen, 1, 3, 3, 1)
        e.Graphics.DrawLine(_borderPen, w - 2, 3, w - 4, 1)
        e.Graphics.DrawLine(_borderPen, 1, h - 4, 3, h - 2)
        e.Graphics.DrawLine(_borderPen, w - 2, h - 4, w - 4, h - 2)
        e.Graphics.DrawLine(_cornerPen, 1, 2, 2, 1)
        e.Graphics.DrawLine(_cornerPen, 1, h - 3, 2, h - 2)
        e.Graphics.DrawLine(_cornerPen, w - 2, 2, w - 3, 1)
        e.Graphics.DrawLine(_cornerPen, w - 2, h - 3, w - 3, h - 2)
        ' Straight edges stop three pixels short of each corner, where the diagonals and corner
        ' squares take over.
        e.Graphics.DrawLine(_edgePen, 3, 1, w - 4, 1)
        e.Graphics.DrawLine(_edgePen, 3, h - 2, w - 4, h - 2)
        e.Graphics.DrawLine(_edgePen, 1, 3, 1, h - 4)
        e.Graphics.DrawLine(_edgePen, w - 2, 3, w - 2, h - 4)

        ' Corner squares go last so they sit on top of the edge and diagonal lines.
        e.Graphics.FillRectangles(cornerBrush, Me.cornerRects)

        ' paint image

        If Not _image Is Nothing Then
            ' The image is drawn at full strength when hovered or focused; otherwise it is drawn
            ' through a gamma adjustment of 0.6.
            If Me.CurrentState = States.MouseOn Or Me.Focused Then
                e.Graphics.DrawImage(Me.Image, xImg, yImg)
            Else
                Dim imgatt As Imaging.ImageAttributes = New Imaging.ImageAttributes
                imgatt.SetGamma(0.6F)
                Dim drect As Rectangle = New Rectangle(xImg, yImg, Image.Width, Image.Height)
                e.Graphics.DrawImage(Me.Image, drect, 0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, imgatt)
                imgatt.Dispose()
            End If
        End If

        ' Text goes last so nothing covers it, in the system control-text colour.
        e.Graphics.DrawString(Me.Text, Font, System.Drawing.SystemBrushes.ControlText, txtLocation.X, txtLocation.Y)

    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' this makes the button enter correctly even when clicked
        If CurrentState = States.Clicked Then
            ' Clearing Clicked here lets keyboard and mnemonic clicks leave the pressed look,
            ' since no mouse-up follows them.
            CurrentState = States.Normal
            Invalidate()
        End If

        ' Comparing with Nothing compares with zero, which is DialogResult.None.
        If _DialogResult <> Nothing Then
            Dim form As Form = Me.FindForm
            ' Setting a modal form's DialogResult to anything but None closes that form.
            form.DialogResult = _DialogResult
        End If

        MyBase.OnClick(e)

    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' Rebuilds all size-dependent drawing data; OnResize calls this too, so it runs on every
        ' size change as well as on a parent change.
        Dim w As Integer = Me.Width
        Dim h As Integer = Me.Height

        Me.Bounds = New Rectangle(Me.Left, Me.Top, w, h)

        ' calculate bounding rectangles

        Me.overlayRects(0) = New Rectangle(2, 4, 2, h - 8)
        ' The two overlay strips are 2 pixels wide at x = 2 and x = w - 4, from y = 4 with height
        ' h - 8; for 75x23 they are (2,4,2,15) and (71,4,2,15).
        Me.overlayRects(1) = New Rectangle(w - 4, 4, 2, h - 8)

        ' Two overlapping 2x2 squares per corner, one shifted right and one shifted down, fill the
        ' pixels inside the diagonal corner lines.
        Me.cornerRects(0) = New Rectangle(2, 1, 2, 2)
        Me.cornerRects(1) = New Rectangle(1, 2, 2, 2)
        Me.cornerRects(2) = New Rectangle(w - 4, 1, 2, 2)
        Me.cornerRects(3) = New Rectangle(w - 3, 2, 2, 2)
        Me.cornerRects(4) = New Rectangle(2, h - 3, 2, 2)
        Me.cornerRects(5) = New Rectangle(1, h - 4, 2, 2)
        Me.cornerRects(6) = New Rectangle(w - 4, h - 3, 2, 2)
        Me.cornerRects(7) = New Rectangle(w - 3, h - 4, 2, 2)

        ' Twelve points trace the outline with a one-pixel step cut at each corner, for example (w
        ' - 1, 0), (w - 1, 1), (w, 1) at the top right.
        Dim pts(11) As Point

        pts(0) = New Point(1, 0)
        pts(1) = New Point(w - 1, 0)
        pts(2) = New Point(w - 1, 1)
        pts(3) = New Point(w, 1)
        pts(4) = New Point(w, h - 1)
        pts(5) = New Point(w - 1, h - 1)
        pts(6) = New Point(w - 1, h)
        pts(7) = New Point(1, h)
        pts(8) = New Point(1, h - 1)
        pts(9) = New Point(0, h - 1)
        pts(10) = New Point(0, 1)
        pts(11) = New Point(1, 1)

        ' Region gets rid of big control borders
        Dim gp As New GraphicsPath
        ' The closed path becomes the control's Region, so the cut corner pixels are neither
        ' painted nor hit-tested.
        gp.AddLines(pts)
        gp.CloseFigure()
        ' The old region is kept until the new one is set, then disposed so each rebuild does not
        ' leave one behind.
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(gp)
        gp.Dispose()
        If oldRegion IsNot Nothing Then oldRegion.Dispose()

        ' Sets the colour that DrawImageDisabled uses as the background for the disabled image.
        Me.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' Brushes are rebuilt after the size is known so the gradients span the current height.
        InitColors()
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal ke As System.Windows.Forms.KeyEventArgs)
        ' KeyData equals Keys.Enter only with no modifier held, so Shift+Enter or Ctrl+Enter does
        ' not press the button.
        If ke.KeyData = Keys.Enter Then
            ' Enter gives the same Clicked look as a left mouse press at (2,2); OnKeyUp clicks.
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        End If

        MyBase.OnKeyDown(ke)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter released after it gave the Clicked look clicks the button, as a mouse click does.
        If e.KeyData = Keys.Enter And CurrentState = States.Clicked Then PerformClick()
        MyBase.OnKeyUp(e)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' Geometry and region are rebuilt through OnParentChanged, then the whole control is
        ' invalidated.
        Me.Bounds = New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)
        OnParentChanged(e)
        Me.Invalidate(Me.Bounds)
        MyBase.OnResize(e)
    End Sub

    Protected Overrides Function ProcessMnemonic(ByVal charCode As Char) As Boolean
        ' IsMnemonic matches charCode against the character marked with an ampersand in Text, and
        ' a match clicks the button.
        If Control.IsMnemonic(charCode, MyBase.Text) Then
            PerformClick()
            Return True
        End If
        Return MyBase.ProcessMnemonic(charCode)
    End Function

#End Region

#Region " Implement IButtonControl "

    ''' <summary>
    ''' The default of 0 is DialogResult.None, so the designer writes no value when none is chosen.
    ''' </summary>
    <Browsable(False), DefaultValue(GetType(DialogResult), "0")> _
  Property DialogResult() As DialogResult Implements IButtonControl.DialogResult
        Get
            Return _DialogResult
        End Get
        Set(ByVal Value As DialogResult)
            _DialogResult = Value
        End Set
    End Property

    ''' <summary>
    ''' The form calls this when the button becomes or stops being its default button; the repaint
    ''' shows or removes the default overlay.
    ''' </summary>
    Sub NotifyDefault(ByVal value As Boolean) Implements IButtonControl.NotifyDefault
        _isDefault = value
        Invalidate()
    End Sub

    Sub PerformClick() Implements IButtonControl.PerformClick
        ' CanSelect is false when the control is disabled or hidden, so keyboard, mnemonic and
        ' form-driven clicks do nothing then.
        If CanSelect Then
            Me.OnClick(EventArgs.Empty)
        End If
    End Sub

#End Region

End Class
End Namespace
