' Draws a Windows Forms button as a glossy shape: a diagonal gradient clipped to a shaped Region,
' an optional blurred text shadow, a translucent sheen over the upper half, then the text and an
' optional image. Each of four visual states (unclicked, clicked, disabled, mouse over) has a
' background and a highlight brush, and OnPaint picks one pair from the Enabled, pressed and hover
' flags. Mouse handlers set those flags and swap ForeColor, saving the previous color so it can be
' put back later. Every Refresh marks the brushes stale so the next paint rebuilds them from the
' style colors. Resize and Shape changes rebuild the Region, which must exist before OnPaint fills
' it.
Option Explicit On 

Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D

<System.Drawing.ToolboxBitmap(GetType(GlassButton), "GlassButton.bmp")> Public Class GlassButton
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' False means OnPaint must rebuild Region from the current shape before filling it; the Shape
    ''' setter clears it and OnPaint sets it again.
    ''' </summary>
    Private bRegionSet As Boolean = False
    ''' <summary>
    ''' Brushes come in background and highlight pairs built from one style each: ucb and hb from
    ''' the unclicked style, cb and chb from the clicked style, db and dhb from the disabled style,
    ''' mob and mohb from the mouse-over style.
    ''' </summary>
    Private ucb As LinearGradientBrush
    Private hb As LinearGradientBrush
    Private chb As LinearGradientBrush
    Private cb As LinearGradientBrush
    Private db As LinearGradientBrush
    Private dhb As LinearGradientBrush
    Private mob As LinearGradientBrush
    Private mohb As LinearGradientBrush
    Private brText As SolidBrush
    ''' <summary>
    ''' OnPaint checks these flags in a fixed order: the disabled state first, then the pressed
    ''' state, then hover, and otherwise the unclicked look.
    ''' </summary>
    Private bUseClick As Boolean = False
    Private bMouseOver As Boolean = False
    ''' <summary>
    ''' Set by every Refresh and by the DropShadowColor setter; OnPaint calls ResetBrushes while it
    ''' is True, and ResetBrushes clears it.
    ''' </summary>
    Private bColorChanged As Boolean = False

    Private _Shape As ButtonShape = ButtonShape.Rounded
    ''' <summary>
    ''' Declared WithEvents so the StyleChanged handler follows whatever object a style property is
    ''' later set to.
    ''' </summary>
    Private WithEvents _UnClickedStyle As ButtonStyle
    Private WithEvents _ClickedStyle As ButtonStyle
    Private WithEvents _DisabledStyle As ButtonStyle
    Private WithEvents _MouseOverStyle As ButtonStyle

    Sub New()
        MyBase.New()
        _UnClickedStyle = New ButtonStyle(System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaption), _
                                        System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ActiveCaption), _
                                        System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaptionText))
        _ClickedStyle = New ButtonStyle(System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ActiveCaption), _
                                        System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaption), _
                                        System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaptionText))
        _DisabledStyle = New ButtonStyle(System.Drawing.Color.DimGray, _
                                        System.Drawing.Color.DimGray, _
                                        System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.InactiveCaptionText))
        _MouseOverStyle = New ButtonStyle(System.Drawing.Color.MidnightBlue, _
                                        System.Drawing.Color.Red, _
                                        System.Drawing.Color.LightGray)
        ' Seeded so that a MouseLeave arriving before any MouseEnter restores the current
        ' ForeColor rather than an empty color.
        MouseRolloverTempColor = Me.ForeColor

        ' The gradient rectangles are fixed when a brush is created, so these brushes match only
        ' the construction-time size; Resize and ResetBrushes replace them.
        ucb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _UnClickedStyle.ColorStart, _UnClickedStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        ' Highlight brushes cover the top half plus 5 pixels and fade from the highlight color to
        ' the same color at alpha 0, so the sheen dissolves toward the lower right.
        hb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _UnClickedStyle.ColorHighlight, Color.FromArgb(0, _UnClickedStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        chb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _ClickedStyle.ColorHighlight, Color.FromArgb(0, _ClickedStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        cb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _ClickedStyle.ColorStart, _ClickedStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        db = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _DisabledStyle.ColorStart, _DisabledStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        dhb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _DisabledStyle.ColorHighlight, Color.FromArgb(0, _DisabledStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        mob = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _MouseOverStyle.ColorStart, _MouseOverStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        mohb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _MouseOverStyle.ColorHighlight, Color.FromArgb(0, _MouseOverStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        ' OnPaint draws all text with this one brush, so OnForeColorChanged has to replace it.
        brText = New SolidBrush(Me.ForeColor)

    End Sub

    ' Note: hiding these so they don't show up in design view - what you see is what you get
    <System.ComponentModel.Browsable(False)> Public Shadows Property Image() As System.Drawing.Image
        Get
        End Get
        Set(ByVal Value As System.Drawing.Image)
        End Set
    End Property
    ''' <summary>
    ''' Like Image, these accessors have empty bodies, so reads return Nothing and assigned values
    ''' are dropped.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Shadows Property ImageAlign() As System.Drawing.Image
        Get
        End Get
        Set(ByVal Value As System.Drawing.Image)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> Public Shadows Property ImageIndex() As System.Drawing.Image
        Get
        End Get
        Set(ByVal Value As System.Drawing.Image)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> Public Shadows Property ImageList() As System.Drawing.Image
        Get
        End Get
        Set(ByVal Value As System.Drawing.Image)
        End Set
    End Property

    Public Property Shape() As ButtonShape
        Get
            Return _Shape
        End Get
        Set(ByVal value As ButtonShape)
            _Shape = value
            ' Clearing the flag makes the next OnPaint call SetGlassButtonRegion, which clips the
            ' control to the new outline.
            Me.bRegionSet = False
            Me.Refresh()
        End Set
    End Property
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> Public Property MouseOverStyle() As ButtonStyle
        Get
            Return _MouseOverStyle
        End Get
        Set(ByVal Value As ButtonStyle)
            ' The Refresh override marks the brushes stale, so the next paint rebuilds them with
            ' the new style's colors.
            _MouseOverStyle = Value
            Me.Refresh()
        End Set
    End Property
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> Public Property UnClickedStyle() As ButtonStyle
        Get
            Return _UnClickedStyle
        End Get
        Set(ByVal Value As ButtonStyle)
            _UnClickedStyle = Value
            Me.Refresh()
        End Set
    End Property
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> Public Property ClickedStyle() As ButtonStyle
        Get
            Return _ClickedStyle
        End Get
        Set(ByVal Value As ButtonStyle)
            _ClickedStyle = Value
            Me.Refresh()
        End Set
    End Property
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> Public Property DisabledStyle() As ButtonStyle
        Get
            Return _DisabledStyle
        End Get
        Set(ByVal Value As ButtonStyle)
            _DisabledStyle = Value
            Me.Refresh()
        End Set
    End Property

    Private _ButtonImage As Image
    ''' <summary>
    ''' When set, the image is drawn centered in the button on every paint, alongside the text.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Image), Nothing)> Public Property ButtonImage() As Image
        Get
            Return _ButtonImage
        End Get
        Set(ByVal Value As Image)
            _ButtonImage = Value
            Me.Refresh()
        End Set
    End Property
    Private _MakeImageTransparent As Boolean = True
    Public Property MakeImageTransparent() As Boolean
        Get
            Return _MakeImageTransparent
        End Get
        Set(ByVal Value As Boolean)
            ' Refreshes only when the value actually changes, which avoids repainting on repeated
            ' assignments.
            If Not Value = _MakeImageTransparent Then
                _MakeImageTransparent = Value
                Me.Refresh()
            End If
        End Set
    End Property
    Private _TextAboveHighlight As Boolean = True
    Public Property TextAboveHighlight() As Boolean
        Get
            Return _TextAboveHighlight
        End Get
        Set(ByVal Value As Boolean)
            If Not Value = _TextAboveHighlight Then
                _TextAboveHighlight = Value
                Me.Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each holds the ForeColor in use before a temporary swap: hover for MouseRolloverTempColor,
    ''' press for ClickTempColor.
    ''' </summary>
    Private MouseRolloverTempColor, ClickTempColor As Color
    Private _DropShadowColor As Color = Color.Black
    Private _ClickForeColor As Color = Color.White
    Private _MouseRolloverForeColor As Color = Color.White
    ''' <summary>
    ''' These offsets are applied inside the half-size shadow bitmap, so 0.5 becomes about one
    ''' screen pixel once the bitmap is stretched back to full size.
    ''' </summary>
    Private _DropShadowOffsetX As Single = 0.5F
    Private _DropShadowOffsetY As Single = 0.5F
    Private _ShowDropShadow As Boolean = True
    ''' <summary>
    ''' Used as the alpha of the shadow brush, so 0 is invisible and 255 is opaque.
    ''' </summary>
    Private _DropShadowStrength As Integer = 128

    ''' <summary>
    ''' Gets or sets the color of the button text when clicked
    ''' </summary>
    ''' <value>Color structure</value>
    Public Property ClickForeColor() As Color
        Get
            Return _ClickForeColor
        End Get
        Set(ByVal Value As Color)
            If Not Value = _ClickForeColor Then
                ' Records the current ForeColor, although OnMouseDown overwrites it again on every
                ' press.
                ClickTempColor = Me.ForeColor
                _ClickForeColor = Value
                Me.Refresh()
            End If
        End Set
    End Property
    Public Property MouseRolloverForeColor() As Color
        Get
            Return _MouseRolloverForeColor
        End Get
        Set(ByVal Value As Color)
            If Not Value = _MouseRolloverForeColor Then
                MouseRolloverTempColor = Me.ForeColor
                _MouseRolloverForeColor = Value
                Me.Refresh()
            End If
        End Set
    End Property
    Public Property DropShadowColor() As Color
        Get
            Return _DropShadowColor
        End Get
        Set(ByVal Value As Color)
            If Not Value = _DropShadowColor Then
                _DropShadowColor = Value
                ' Forces OnPaint to rebuild the brushes, which Refresh would also request.
                Me.bColorChanged = True
                Me.Refresh()
            End If
        End Set
    End Property

    Public Property DropShadowOffsetX() As Single
        Get
            Return _DropShadowOffsetX
        End Get
        Set(ByVal Value As Single)
            If Not Value = _DropShadowOffsetX Then
                _DropShadowOffsetX = Value
                Me.Refresh()
            End If
        End Set
    End Property
    Public Property DropShadowOffsetY() As Single
        Get
            Return _DropShadowOffsetY
        End Get
        Set(ByVal Value As Single)
            If Not Value = _DropShadowOffsetY Then
                _DropShadowOffsetY = Value
                Me.Refresh()
            End If
        End Set
    End Property
    Public Property DropShadowVisible() As Boolean
        Get
            Return _ShowDropShadow
        End Get
        Set(ByVal Value As Boolean)
            If Not Value = _ShowDropShadow Then
                _ShowDropShadow = Value
                Me.Refresh()
            End If
        End Set
    End Property
    Public Property DropShadowStrength() As Integer
        Get
            Return _DropShadowStrength
        End Get
        Set(ByVal Value As Integer)
            If Not Value = _DropShadowStrength Then
                ' The new value is clamped into the 0 to 255 alpha range: 300 is stored as 255 and
                ' -5 as 0. The equality test runs before clamping, so 300 still repaints even when
                ' 255 is already stored.
                If Value < 0 Then
                    _DropShadowStrength = 0
                ElseIf Value > 255 Then
                    _DropShadowStrength = 255
                Else
                    _DropShadowStrength = Value
                End If
                Me.Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Replaces the control's Region with the outline for the current shape; any other value leaves
    ''' the existing Region unchanged.
    ''' </summary>
    Private Sub SetGlassButtonRegion()
        If _Shape = ButtonShape.Rounded Then
            Me.Region = New Region(Me.CreatePath(Me.ClientRectangle))
        ElseIf _Shape = ButtonShape.Rectangular Then
            Me.Region = New Region(Me.CreateSquarePath(Me.ClientRectangle))
        ElseIf _Shape = ButtonShape.LeftRounded Then
            Me.Region = New Region(Me.CreateLeftPath(Me.ClientRectangle))
        ElseIf _Shape = ButtonShape.RightRounded Then
            Me.Region = New Region(Me.CreateRightPath(Me.ClientRectangle))
        End If
    End Sub

    Private Sub GlassButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Enforces a minimum height of 10 and a width no smaller than the height: a 5 by 8 request
        ' becomes 10 by 10. This keeps the arcs from collapsing and keeps the gradient rectangles
        ' non-empty.
        If Me.Height < 10 Then Me.Height = 10
        If Me.Width < Me.Height Then Me.Width = Me.Height
        SetGlassButtonRegion()
        ' The brushes are rebuilt here because their gradient rectangles depend on the old size.
        ResetBrushes()
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        ' refresh the button area before drawing custom region
        MyBase.OnPaint(pevent)

        ' Region must be set before the FillRegion call further down.
        If Me.bRegionSet = False Then
            SetGlassButtonRegion()
            Me.bRegionSet = True
        End If
        Dim szText As SizeF = pevent.Graphics.MeasureString(Me.Text, Me.Font)
        Dim bmDropShadow As Bitmap
        If _ShowDropShadow Then

            ' The shadow is drawn at half resolution and later stretched back to full size, which
            ' softens its edges into a blur.
            bmDropShadow = New Bitmap(Me.ClientSize.Width \ 2, Me.ClientSize.Height \ 2)
            Dim g As Graphics = Graphics.FromImage(bmDropShadow)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            ' Scales by 0.5 and then shifts by the offsets in bitmap pixels, so text positioned in
            ' full-size coordinates lands in the half-size bitmap. For example, an x of 30 with
            ' offset 0.5 maps to 15.5, which is about 31 on screen after stretching.
            Dim m As New System.Drawing.Drawing2D.Matrix(0.5, 0, 0, 0.5, _DropShadowOffsetX, _DropShadowOffsetY)
            g.Transform = m
            Dim brShadow As New SolidBrush(Color.FromArgb(_DropShadowStrength, _DropShadowColor))

            ' Only MiddleLeft, MiddleCenter and MiddleRight are drawn. Any other TextAlign value draws
            ' no shadow here and no text below.
            If Me.TextAlign = ContentAlignment.MiddleCenter Then
                ' Centering uses integer division after rounding the measured size: for a width of
                ' 100 and text 41.3 wide, CLng gives 41 and (100 - 41) \ 2 = 29.
                g.DrawString(Me.Text, Me.Font, brShadow, (Me.Width - CLng(szText.Width)) \ 2, (Me.Height - CLng(szText.Height)) \ 2)
            End If
            If Me.TextAlign = ContentAlignment.MiddleLeft Then
                g.DrawString(Me.Text, Me.Font, brShadow, 1, (Me.Height - CLng(szText.Height)) \ 2)
            End If
            If Me.TextAlign = ContentAlignment.MiddleRight Then
                g.DrawString(Me.Text, Me.Font, brShadow, Me.Width - CLng(szText.Width), (Me.Height - CLng(szText.Height)) \ 2)
            End If
            brShadow.Dispose()
            g.Dispose()
        End If

        ' Used only by the Rounded sheen: for a 40-pixel-high button it is 10.
        Dim intCurve As Integer = Me.Height \ 4

        ' draw the rectangle for the control without flicker
        If Me.bColorChanged = True Then
            ' After any Refresh this rebuilds the brushes from the current styles and size;
            ' repaints caused by Invalidate reuse the existing brushes.
            Me.ResetBrushes()
        End If

        Dim bgbrush As LinearGradientBrush
        Dim hbrush As LinearGradientBrush
        ' Disabled wins over everything else, then pressed, then hover; the unclicked pair is the
        ' fallback.
        If Me.Enabled = True Then
            If bUseClick = True Then
                bgbrush = cb
                hbrush = chb
            Else
                If bMouseOver Then
                    bgbrush = mob
                    hbrush = mohb
                Else
                    bgbrush = ucb
                    hbrush = hb
                End If
            End If
        Else
            bgbrush = db
            hbrush = dhb
        End If

        pevent.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        pevent.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' Fills only the shaped Region, so the gradient follows the rounded or square outline.
        pevent.Graphics.FillRegion(bgbrush, Me.Region)

        'Drawing the shadow beneath the highlight
        If _ShowDropShadow Then
            ' Stretches the half-size shadow back over the full client area before the sheen is
            ' drawn on top; the bitmap is used only on this paint and is then disposed.
            pevent.Graphics.DrawImage(bmDropShadow, Me.ClientRectangle, 0, 0, bmDropShadow.Width, bmDropShadow.Height, GraphicsUnit.Pixel)
            bmDropShadow.Dispose()
        End If

        pevent.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'drawing text behind highlight
        If TextAboveHighlight = False Then
            ' With TextAboveHighlight off, the text and image are drawn before the sheen so that
            ' the translucent highlight overlays them.
            If Me.TextAlign = ContentAlignment.MiddleCenter Then
                pevent.Graphics.DrawString(Me.Text, Me.Font, brText, (Me.Width - CLng(szText.Width)) \ 2, (Me.Height - CLng(szText.Height)) \ 2)
            End If
            If Me.TextAlign = ContentAlignment.MiddleLeft Then
                pevent.Graphics.DrawString(Me.Text, Me.Font, brText, 1, (Me.Height - CLng(szText.Height)) \ 2)
            End If
            If Me.TextAlign = ContentAlignment.MiddleRight Then
                pevent.Graphics.DrawString(Me.Text, Me.Font, brText, Me.Width - CLng(szText.Width), (Me.Height - CLng(szText.Height)) \ 2)
            End If

            If Not _ButtonImage Is Nothing Then
                ' Working on a copy keeps MakeTransparent from altering the image the caller
                ' assigned.
                Dim bmImage As Bitmap = New Bitmap(_ButtonImage)
                ' The top-left pixel's color is treated as the background, and every pixel of that
                ' color becomes transparent.
                If _MakeImageTransparent Then bmImage.MakeTransparent(bmImage.GetPixel(0, 0))

                ' draw end
                Dim drawlocation As New Point((Me.Width - bmImage.Width) \ 2, (Me.Height - bmImage.Height) \ 2)
                pevent.Graphics.DrawImage(bmImage, drawlocation)
                bmImage.Dispose()
            End If
        End If

        ' draw the highlight (top section)
        If Me.Shape = ButtonShape.Rounded Then
            'create the top code
            Dim rectSheen As New Rectangle(0, 0, Me.Width - 2 * intCurve, Me.Height \ 2)
            ' For a 100 by 40 button, intCurve is 10 and rectSheen is 80 by 20. CreatePath shifts
            ' the outline right by 10 and down by 2, and ApplyPerspective then widens its lower
            ' edge so the sheen flares downward.
            pevent.Graphics.FillPath(hbrush, ApplyPerspective(CreatePath(rectSheen, intCurve, 2), rectSheen))
        End If
        If Me.Shape = ButtonShape.LeftRounded Then
            'create the top code
            Dim rectSheen As New Rectangle(0, 0, Me.Width - 3, Me.Height \ 2)
            ' The left arc is inset by Height \ 6 (6 for a 40-pixel height) and lowered 2 pixels,
            ' while the straight right end stops at Width - 3.
            pevent.Graphics.FillPath(hbrush, CreateLeftPath(rectSheen, Me.Height \ 6, 2))
        End If
        If Me.Shape = ButtonShape.RightRounded Then
            'create the top code
            Dim rectSheen As New Rectangle(4, 0, Me.Width - 2 * intCurve + 3, Me.Height \ 2)
            ' The rectangle's X of 4 has no effect, because CreateRightPath reads only Width and
            ' Height; only the right arcs move, by Height \ 6.
            pevent.Graphics.FillPath(hbrush, CreateRightPath(rectSheen, Me.Height \ 6, 2))
        End If
        If Me.Shape = ButtonShape.Rectangular Then
            Dim i As Integer = 2
            'create the top code
            Dim rectSheen As New Rectangle(Me.ClientRectangle.X + i, Me.ClientRectangle.Y + i, Me.ClientRectangle.Width, Me.ClientRectangle.Height \ 2)
            ' Passing False for drawbottom gives a flat lower edge, so the sheen has rounded top
            ' corners only, with a radius of Height \ 8 inset 2 pixels.
            pevent.Graphics.FillPath(hbrush, CreateSquarePath(rectSheen, i, Me.Height \ 8, False))
        End If

        'drawing text above highlight
        If TextAboveHighlight = True Then
            ' This is the default order: the sheen is already painted, so the text and image stay
            ' fully visible above it.
            If Me.TextAlign = ContentAlignment.MiddleCenter Then
                pevent.Graphics.DrawString(Me.Text, Me.Font, brText, (Me.Width - CLng(szText.Width)) \ 2, (Me.Height - CLng(szText.Height)) \ 2)
            End If
            If Me.TextAlign = ContentAlignment.MiddleLeft Then
                pevent.Graphics.DrawString(Me.Text, Me.Font, brText, 1, (Me.Height - CLng(szText.Height)) \ 2)
            End If
            If Me.TextAlign = ContentAlignment.MiddleRight Then
                pevent.Graphics.DrawString(Me.Text, Me.Font, brText, Me.Width - CLng(szText.Width), (Me.Height - CLng(szText.Height)) \ 2)
            End If

            If Not _ButtonImage Is Nothing Then
                Dim bmImage As Bitmap = New Bitmap(_ButtonImage)
                If _MakeImageTransparent Then bmImage.MakeTransparent(bmImage.GetPixel(0, 0))

                ' draw end
                Dim drawlocation As New Point((Me.Width - bmImage.Width) \ 2, (Me.Height - bmImage.Height) \ 2)
                pevent.Graphics.DrawImage(bmImage, drawlocation)
                bmImage.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a pill outline whose end caps are half circles with a diameter equal to rect.Height.
    ''' Only rect.Width and rect.Height are read; the position comes from the offsets.
    ''' </summary>
    Private Function CreatePath(ByVal rect As Rectangle, Optional ByVal xoffset As Integer = 0, Optional ByVal yoffset As Integer = 0) As System.Drawing.Drawing2D.GraphicsPath
        ' returns a path for a rounded button
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        Dim nCurve As Integer = rect.Height \ 2
        gp.AddArc(0 + xoffset, 0 + yoffset, rect.Height, rect.Height, 180, 90)
        gp.AddLine(nCurve + xoffset, 0 + yoffset, rect.Width - nCurve + xoffset, 0 + yoffset)
        gp.AddArc(rect.Width - rect.Height + xoffset, 0 + yoffset, rect.Height, rect.Height, 270, 90)
        ' Consecutive arcs in one figure are joined by straight lines, so the bottom edge appears
        ' between this arc's end and the next arc's start.
        gp.AddArc(rect.Width - rect.Height + xoffset, 0 + yoffset, rect.Height, rect.Height, 0, 90)
        gp.AddArc(0 + xoffset, 0 + yoffset, rect.Height, rect.Height, 90, 90)
        gp.CloseFigure()
        Return gp
    End Function

    Private Function CreateLeftPath(ByVal rect As Rectangle, Optional ByVal xoffset As Integer = 0, Optional ByVal yoffset As Integer = 0) As System.Drawing.Drawing2D.GraphicsPath
        ' returns a path for a rounded button
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        Dim nCurve As Integer = rect.Height \ 2
        ' Builds a shape rounded only on the left side; xoffset shifts the left arcs but not the
        ' straight right edge at rect.Width.
        gp.AddArc(0 + xoffset, 0 + yoffset, rect.Height, rect.Height, 180, 90)
        gp.AddLine(nCurve + xoffset, 0 + yoffset, rect.Width, 0 + yoffset)
        gp.AddLine(rect.Width, rect.Height + yoffset, nCurve + xoffset, rect.Height + yoffset)
        gp.AddArc(0 + xoffset, 0 + yoffset, rect.Height, rect.Height, 90, 90)
        gp.CloseFigure()
        Return gp
    End Function

    Private Function CreateRightPath(ByVal rect As Rectangle, Optional ByVal xoffset As Integer = 0, Optional ByVal yoffset As Integer = 0) As System.Drawing.Drawing2D.GraphicsPath
        ' returns a path for a rounded button
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        Dim nCurve As Integer = rect.Height \ 2
        ' Builds a shape rounded only on the right side; the left edge stays at x = 0 while
        ' xoffset shifts the right arcs.
        gp.AddLine(0, 0 + yoffset, rect.Width - nCurve + xoffset, 0 + yoffset)
        gp.AddArc(rect.Width - rect.Height + xoffset, 0 + yoffset, rect.Height, rect.Height, 270, 90)
        gp.AddArc(rect.Width - rect.Height + xoffset, 0 + yoffset, rect.Height, rect.Height, 0, 90)
        gp.AddLine(rect.Width - nCurve + xoffset, rect.Height + yoffset, 0, rect.Height + yoffset)
        gp.CloseFigure()
        Return gp
    End Function

    ''' <summary>
    ''' Builds a rectangle with rounded corners whose radius defaults to rect.Height \ 8 when radius
    ''' is -1; offset insets the outline from the top-left corner.
    ''' </summary>
    Private Function CreateSquarePath(ByVal rect As Rectangle, Optional ByVal offset As Integer = 0, Optional ByVal radius As Integer = -1, Optional ByVal drawbottom As Boolean = True) As System.Drawing.Drawing2D.GraphicsPath
        Dim i As Integer = offset
        ' returns a path for a rectangular button
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        Dim nCurve As Integer
        If radius = -1 Then
            nCurve = rect.Height \ 8
        Else
            nCurve = radius
        End If
        ' Clamps the inset below the radius so the arc size 2 * nCurve - 2 * i stays positive:
        ' with radius 5 and offset 2 the arcs are 6 by 6, and with radius 1 and offset 2 the inset
        ' drops to 0, giving 2 by 2 arcs.
        If i >= nCurve Then i = nCurve - 1
        gp.AddArc(i, i, (2 * nCurve) - (2 * i), (2 * nCurve) - (2 * i), 180, 90)
        gp.AddLine(nCurve + i, i, rect.Width - nCurve, i)
        gp.AddArc(rect.Width - (2 * nCurve) + i, i, (2 * nCurve) - (2 * i), (2 * nCurve) - (2 * i), 270, 90)
        If drawbottom Then
            gp.AddLine(rect.Width - i, nCurve, rect.Width - i, rect.Height - nCurve)
            gp.AddArc(rect.Width - (2 * nCurve) + i, rect.Height - (2 * nCurve) + i, (2 * nCurve) - (2 * i), (2 * nCurve) - (2 * i), 0, 90)
            gp.AddLine(rect.Width - (2 * nCurve) + i, rect.Height - i, nCurve - i, rect.Height - i)
            gp.AddArc(i, rect.Height - (2 * nCurve) + i, (2 * nCurve) - (2 * i), (2 * nCurve) - (2 * i), 90, 90)
        Else
            ' Without a bottom, the right side runs straight down to rect.Height and a straight
            ' line closes the lower edge, leaving two square lower corners.
            gp.AddLine(rect.Width - i, nCurve, rect.Width - i, rect.Height)
            gp.AddLine(rect.Width - i, rect.Height, i, rect.Height)
        End If
        gp.CloseFigure()
        Return gp
    End Function

    ''' <summary>
    ''' Warps the given path in place and returns the same object; the top edge stays put while each
    ''' bottom corner moves out by (Height \ 2) \ 2.
    ''' </summary>
    Private Function ApplyPerspective(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal rect As Rectangle) As System.Drawing.Drawing2D.GraphicsPath
        ' perhaps add some sort of transform
        ApplyPerspective = gp

        Dim nCurve As Integer = rect.Height \ 2
        Dim ptPara(3) As PointF
        Dim pt1 As PointF = New PointF(rect.X, rect.Y)
        Dim pt2 As PointF = New PointF(rect.X + rect.Width, rect.Y)
        ' For an 80 by 20 rectangle at the origin, nCurve is 10, so the bottom corners move from 0
        ' and 80 to -5 and 85.
        Dim pt3 As PointF = New PointF(rect.X + rect.Width + nCurve \ 2, rect.Y + rect.Height)
        Dim pt4 As PointF = New PointF(rect.X - nCurve \ 2, rect.Y + rect.Height)
        ptPara(0) = pt1
        ptPara(1) = pt2
        ' Warp expects destination points ordered upper-left, upper-right, lower-left,
        ' lower-right, which is why pt4 is stored before pt3.
        ptPara(2) = pt4
        ptPara(3) = pt3
        Dim m As New Matrix()
        m.Translate(0, 0)
        ' The matrix is the identity; the flatness of 0.5 controls how finely the arcs are split
        ' into line segments before warping.
        gp.Warp(ptPara, New RectangleF(rect.X, rect.Y, rect.Width, rect.Height), m, WarpMode.Perspective, 0.5)
    End Function

    ''' <summary>
    ''' Disposes each of the eight brushes before replacing it, so no GDI brush is left undisposed.
    ''' The brushes must already exist, which the constructor guarantees.
    ''' </summary>
    Private Sub ResetBrushes()
        ucb.Dispose()
        hb.Dispose()
        chb.Dispose()
        cb.Dispose()
        db.Dispose()
        dhb.Dispose()
        mob.Dispose()
        mohb.Dispose()
        ' The new brushes take the current Width and Height and the current style colors, as in
        ' the constructor.
        ucb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _UnClickedStyle.ColorStart, _UnClickedStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        hb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _UnClickedStyle.ColorHighlight, Color.FromArgb(0, _UnClickedStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        chb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _ClickedStyle.ColorHighlight, Color.FromArgb(0, _ClickedStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        cb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _ClickedStyle.ColorStart, _ClickedStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        db = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _DisabledStyle.ColorStart, _DisabledStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        dhb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _DisabledStyle.ColorHighlight, Color.FromArgb(0, _DisabledStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        mob = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), _
                                    _MouseOverStyle.ColorStart, _MouseOverStyle.ColorEnd, _
                                    LinearGradientMode.ForwardDiagonal)
        mohb = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height \ 2 + 5), _
                                    _MouseOverStyle.ColorHighlight, Color.FromArgb(0, _MouseOverStyle.ColorHighlight), _
                                    LinearGradientMode.ForwardDiagonal)
        ' Clearing the flag stops OnPaint from rebuilding the brushes again until the next
        ' Refresh.
        bColorChanged = False
    End Sub

    ''' <summary>
    ''' Switches to the clicked look and text color. Assigning ForeColor also triggers
    ''' OnForeColorChanged, which refreshes the control.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(mevent)

        ' Press and release nest inside hover: while hovering, this saves the rollover color, so
        ' mouse up restores it and MouseLeave later restores the pre-hover color.
        ClickTempColor = Me.ForeColor
        Me.ForeColor = _ClickForeColor
        bUseClick = True
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(mevent)

        ' Restores the color saved by the matching OnMouseDown.
        Me.ForeColor = ClickTempColor
        bUseClick = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As System.EventArgs)
        MyBase.OnForeColorChanged(e)
        ' Disposing before replacing keeps one live text brush; OnPaint reads brText on every
        ' paint.
        brText.Dispose()
        brText = New SolidBrush(Me.ForeColor)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Hidden from the property grid because the background is painted by the gradient brushes;
    ''' reads and writes pass straight through to Button.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value

        End Set
    End Property

    Public Overrides Sub Refresh()
        ' Every Refresh, including those from property setters, marks the brushes stale so the
        ' next OnPaint rebuilds them from the current styles.
        Me.bColorChanged = True
        MyBase.Refresh()
    End Sub

    ''' <summary>
    ''' Handles StyleChanged from the unclicked, clicked and disabled style objects, repainting with
    ''' rebuilt brushes.
    ''' </summary>
    Private Sub ButtonStyleChanged(ByVal sender As Object) Handles _UnClickedStyle.StyleChanged, _ClickedStyle.StyleChanged, _DisabledStyle.StyleChanged
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Refresh rather than Invalidate, so the brushes are rebuilt and the disabled pair is
        ' chosen on the next paint.
        Refresh()
    End Sub

    Private Sub GlassButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        ' Saves the color in use so MouseLeave can put it back after the rollover color is shown.
        MouseRolloverTempColor = Me.ForeColor
        Me.ForeColor = MouseRolloverForeColor
        bMouseOver = True
        Invalidate()
    End Sub

    Private Sub GlassButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' Restores the color saved on MouseEnter, or the one seeded in the constructor if no
        ' MouseEnter came first.
        Me.ForeColor = MouseRolloverTempColor
        bMouseOver = False
        Invalidate()
    End Sub
End Class
