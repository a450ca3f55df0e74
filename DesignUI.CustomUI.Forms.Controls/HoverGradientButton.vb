''' <summary>
''' Owner-drawn button with a rounded double border. The upper half is a Top1 to Top2 gradient and
''' the lower half a Bottom1 to Bottom2 gradient, taken from the normal, hover, pressed, Selected or
''' Selected and hovered colours. Disabled, the text takes DisabledColor and the image is greyed.
''' Toggle flips Selected on each click and Radio selects the button and clears its Radio siblings;
''' both change Selected before the Click and MouseClick handlers run.
''' </summary>
Public Class HoverGradientButton : Inherits Button

    ''' <summary>
    ''' Only Toggle and Radio change Selected on click; a Normal button keeps whatever Selected was
    ''' last set through the property. Radio selection is shared only among sibling buttons that are
    ''' also of type Radio.
    ''' </summary>
    Enum HoverButtonType
        Normal
        Toggle
        Radio
    End Enum

    Private p_type As HoverButtonType = HoverButtonType.Normal
    Private p_selected As Boolean = False
    ''' <summary>
    ''' Set on mouse enter and cleared on mouse leave. It drives the hover fill, the hover border
    ''' and the hover text colour.
    ''' </summary>
    Private p_survol As Boolean = False
    ''' <summary>
    ''' True only while the left button is held. Any mouse-up clears it, whichever button is
    ''' released.
    ''' </summary>
    Private p_appui As Boolean = False
    Private p_textQuality As CustomUiEnums.TextRendering = CustomUiEnums.TextRendering.SystemDefault
    ''' <summary>
    ''' Each button owns its own ToolTip. ToolTipActive reads and writes this ToolTip's Active flag
    ''' directly, so that flag is not stored anywhere else.
    ''' </summary>
    Private p_toolTip As New ToolTip
    Private p_toolTipText As String = ""

    <ComponentModel.Category("Behavior"), ComponentModel.Description("Obtient ou définit le comportement du bouton au clic")> _
    Public Property ButtonType() As HoverButtonType
        Get
            Return p_type
        End Get
        Set(ByVal value As HoverButtonType)
            p_type = value
        End Set
    End Property

    <ComponentModel.Category("Behavior"), ComponentModel.Description("Obtient ou définit si le bouton est sélectionné")> _
    Public Property Selected() As Boolean
        Get
            Return p_selected
        End Get
        Set(ByVal value As Boolean)
            p_selected = value
            ' Repainting here lets a change made from code, or by a Radio sibling's click, show at
            ' once. The colour properties and TextQuality do not repaint when set, so their
            ' changes appear on the next paint.
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.Category("Appearance"), ComponentModel.Description("Obtient ou définit la qualité du rendu du texte")> _
    Public Property TextQuality() As CustomUiEnums.TextRendering
        Get
            Return p_textQuality
        End Get
        Set(ByVal value As CustomUiEnums.TextRendering)
            p_textQuality = value
        End Set
    End Property

    <ComponentModel.Category("Behavior"), ComponentModel.Description("Obtient ou définit si l'infobulle est affichée")> _
    Public Property ToolTipActive() As Boolean
        Get
            Return p_toolTip.Active
        End Get
        Set(ByVal value As Boolean)
            p_toolTip.Active = value
        End Set
    End Property

    <ComponentModel.Category("Behavior"), ComponentModel.Description("Obtient ou définit le texte de l'infobulle")> _
    Public Property ToolTipText() As String
        Get
            Return p_toolTipText
        End Get
        Set(ByVal value As String)
            p_toolTipText = value
            ' SetToolTip registers the text with this control's ToolTip. The copy in p_toolTipText
            ' only serves the getter.
            p_toolTip.SetToolTip(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Each state uses four colours. Top1 to Top2 is the gradient of the upper half and Bottom1 to
    ''' Bottom2 that of the lower half.
    ''' </summary>
    <ComponentModel.Category("Appearance")> Public Property BackColorTop1 As Color = Color.WhiteSmoke
    <ComponentModel.Category("Appearance")> Public Property BackColorTop2 As Color = Color.LightGray
    <ComponentModel.Category("Appearance")> Public Property BackColorBottom1 As Color = Color.Silver
    <ComponentModel.Category("Appearance")> Public Property BackColorBottom2 As Color = Color.LightGray
    <ComponentModel.Category("Appearance")> Public Property HoverColorTop1 As Color = Color.AliceBlue
    <ComponentModel.Category("Appearance")> Public Property HoverColorTop2 As Color = Color.LightBlue
    <ComponentModel.Category("Appearance")> Public Property HoverColorBottom1 As Color = Color.LightSkyBlue
    <ComponentModel.Category("Appearance")> Public Property HoverColorBottom2 As Color = Color.AliceBlue
    <ComponentModel.Category("Appearance")> Public Property ClickColorTop1 As Color = Color.AliceBlue
    <ComponentModel.Category("Appearance")> Public Property ClickColorTop2 As Color = Color.LightSteelBlue
    <ComponentModel.Category("Appearance")> Public Property ClickColorBottom1 As Color = Color.SteelBlue
    <ComponentModel.Category("Appearance")> Public Property ClickColorBottom2 As Color = Color.AliceBlue
    <ComponentModel.Category("Appearance")> Public Property SelectedColorTop1 As Color = Color.Gainsboro
    <ComponentModel.Category("Appearance")> Public Property SelectedColorTop2 As Color = Color.DarkGray
    <ComponentModel.Category("Appearance")> Public Property SelectedColorBottom1 As Color = Color.DimGray
    <ComponentModel.Category("Appearance")> Public Property SelectedColorBottom2 As Color = Color.Gainsboro
    <ComponentModel.Category("Appearance")> Public Property SelectedHoverColorTop1 As Color = Color.Gainsboro
    <ComponentModel.Category("Appearance")> Public Property SelectedHoverColorTop2 As Color = Color.DarkGray
    <ComponentModel.Category("Appearance")> Public Property SelectedHoverColorBottom1 As Color = Color.DimGray
    <ComponentModel.Category("Appearance")> Public Property SelectedHoverColorBottom2 As Color = Color.Gainsboro
    ''' <summary>
    ''' The Out colour is drawn on the control's edge and the In colour one pixel inside it, which
    ''' gives the double border.
    ''' </summary>
    <ComponentModel.Category("Appearance")> Public Property BorderNormalInColor As Color = Color.WhiteSmoke
    <ComponentModel.Category("Appearance")> Public Property BorderNormalOutColor As Color = Color.Gray
    <ComponentModel.Category("Appearance")> Public Property BorderHoverInColor As Color = Color.WhiteSmoke
    <ComponentModel.Category("Appearance")> Public Property BorderHoverOutColor As Color = Color.DimGray
    <ComponentModel.Category("Appearance")> Public Property BorderSelectedInColor As Color = Color.WhiteSmoke
    <ComponentModel.Category("Appearance")> Public Property BorderSelectedOutColor As Color = Color.DimGray
    <ComponentModel.Category("Appearance")> Public Property DisabledColor As Color = Color.Gray
    <ComponentModel.Category("Appearance")> Public Property HoverForeColor As Color = Color.White

    Sub New()
        ' UserPaint hands all drawing to OnPaint. AllPaintingInWmPaint with OptimizedDoubleBuffer
        ' paints in one buffered pass, and ResizeRedraw repaints the whole button when its size
        ' changes.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If p_type = HoverButtonType.Toggle Then
            ' Going through the Selected property, not the field, makes the button repaint.
            Selected = Not p_selected
        ElseIf p_type = HoverButtonType.Radio Then
            ' Every Radio-type HoverGradientButton in the same Parent is visited. This one becomes
            ' Selected and the others are cleared; buttons in other containers keep their state.
            ' Parent must be set when a Radio button is clicked.
            For Each c As Control In Parent.Controls
                If TypeOf c Is HoverGradientButton AndAlso CType(c, HoverGradientButton).ButtonType = HoverButtonType.Radio Then
                    CType(c, HoverGradientButton).Selected = c Is Me
                End If
            Next
        End If
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        p_survol = True
        Me.Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        p_survol = False
        Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' A right or middle press leaves p_appui false, so only the left button shows the pressed
        ' colours.
        p_appui = e.Button = MouseButtons.Left
        Me.Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        p_appui = False
        Me.Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' Pressed wins over Selected, and Selected over hover. Disabled buttons keep the normal look.
        Dim couleurs() As Color = {BackColorTop1, BackColorTop2, BackColorBottom1, BackColorBottom2}
        Dim bordIn As Color = BorderNormalInColor
        Dim bordOut As Color = BorderNormalOutColor
        If Enabled Then
            If p_appui Then
                couleurs = New Color() {ClickColorTop1, ClickColorTop2, ClickColorBottom1, ClickColorBottom2}
            ElseIf p_selected And p_survol Then
                couleurs = New Color() {SelectedHoverColorTop1, SelectedHoverColorTop2, SelectedHoverColorBottom1, SelectedHoverColorBottom2}
            ElseIf p_selected Then
                couleurs = New Color() {SelectedColorTop1, SelectedColorTop2, SelectedColorBottom1, SelectedColorBottom2}
            ElseIf p_survol Then
                couleurs = New Color() {HoverColorTop1, HoverColorTop2, HoverColorBottom1, HoverColorBottom2}
            End If
            ' The border is chosen by different rules than the fill. Selected wins here even while
            ' the button is pressed, and a pressed, unselected button uses the hover border.
            If p_selected Then
                bordIn = BorderSelectedInColor
                bordOut = BorderSelectedOutColor
            ElseIf p_survol Or p_appui Then
                bordIn = BorderHoverInColor
                bordOut = BorderHoverOutColor
            End If
        End If

        Dim viewRect As New Rectangle(0, 0, Width, Height)
        ' The bands are clipped to the rounded path so their square corners do not show outside
        ' the border.
        g.Clip = New Region(DesignModule.GetRoundedRectangle(viewRect))
        ' Height is halved with rounding down. Height 25 gives 12, so the upper band covers rows 0
        ' to 11 and the lower band rows 12 to 24.
        Dim demi As Integer = Height \ 2
        ' The upper gradient runs to demi + 1 and the lower one starts at demi - 1, both one pixel
        ' beyond their band. The colours at the band edges are therefore near, but not exactly,
        ' the end colours.
        g.FillRectangle(New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, demi + 1), couleurs(0), couleurs(1)), 0, 0, Width, demi)
        g.FillRectangle(New Drawing2D.LinearGradientBrush(New Point(0, demi - 1), New Point(0, Height), couleurs(2), couleurs(3)), 0, demi, Width, Height - demi)
        ' The clip is reset before the outlines are drawn, so the outline paths are not cut.
        g.ResetClip()
        g.DrawPath(New Pen(bordOut), DesignModule.GetRoundedRectangle(viewRect))
        ' The inner outline is inset by one pixel on each side of the outer one.
        g.DrawPath(New Pen(bordIn), DesignModule.GetRoundedRectangle(New Rectangle(1, 1, Width - 2, Height - 2)))

        ' Image and text are each placed by their own alignment inside the inner border.
        Dim zone As New Rectangle(3, 3, Width - 6, Height - 6)
        If Image IsNot Nothing Then
            ' Decalage turns the alignment into an offset within the free space. With a zone 94
            ' wide, a 16-pixel image and MiddleCenter, the free space is 78, so x is 3 + 39 = 42.
            ' An image larger than the zone gives negative free space and shifts left or up.
            Dim pos As New Point(zone.X + Decalage(AlignementH(ImageAlign), zone.Width - Image.Width), _
                                 zone.Y + Decalage(AlignementV(ImageAlign), zone.Height - Image.Height))
            If Enabled Then
                g.DrawImage(Image, pos.X, pos.Y, Image.Width, Image.Height)
            Else
                ' When disabled, the image is drawn greyed at its own size in place of the normal
                ' image.
                ControlPaint.DrawImageDisabled(g, Image, pos.X, pos.Y, Color.Transparent)
            End If
        End If
        If Text <> "" Then
            ' The hint is set only when there is text to draw. Any value not matched below falls
            ' back to SystemDefault.
            Select Case p_textQuality
                Case CustomUiEnums.TextRendering.Antialias
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Case CustomUiEnums.TextRendering.ClearType
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                Case CustomUiEnums.TextRendering.WithoutBorder
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
                Case CustomUiEnums.TextRendering.GMP
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                Case Else
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
            End Select
            ' Disabled wins over hover. The hover text colour also applies while the button is
            ' selected or pressed.
            Dim couleurTexte As Color = ForeColor
            If Not Enabled Then
                couleurTexte = DisabledColor
            ElseIf p_survol Then
                couleurTexte = HoverForeColor
            End If
            Dim sf As New StringFormat
            sf.Alignment = AlignementH(TextAlign)
            sf.LineAlignment = AlignementV(TextAlign)
            g.DrawString(Text, Font, New SolidBrush(couleurTexte), zone, sf)
        End If
    End Sub

    ''' <summary>
    ''' ContentAlignment values are single bit flags, so masking with the three left or three right
    ''' values tests the column. MiddleRight gives Far, and a centre column matches neither mask and
    ''' gives Center.
    ''' </summary>
    Private Shared Function AlignementH(ByVal a As ContentAlignment) As StringAlignment
        If (a And (ContentAlignment.TopLeft Or ContentAlignment.MiddleLeft Or ContentAlignment.BottomLeft)) <> 0 Then Return StringAlignment.Near
        If (a And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then Return StringAlignment.Far
        Return StringAlignment.Center
    End Function

    ''' <summary>
    ''' The same masking is done by row: the Top values give Near, the Bottom values give Far, and
    ''' the Middle values give Center.
    ''' </summary>
    Private Shared Function AlignementV(ByVal a As ContentAlignment) As StringAlignment
        If (a And (ContentAlignment.TopLeft Or ContentAlignment.TopCenter Or ContentAlignment.TopRight)) <> 0 Then Return StringAlignment.Near
        If (a And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then Return StringAlignment.Far
        Return StringAlignment.Center
    End Function

    ''' <summary>
    ''' libre is the space left over around the content. Center halves it with integer division, so
    ''' 7 gives 3 and -7 gives -3.
    ''' </summary>
    Private Shared Function Decalage(ByVal a As StringAlignment, ByVal libre As Integer) As Integer
        If a = StringAlignment.Near Then Return 0
        If a = StringAlignment.Far Then Return libre
        Return libre \ 2
    End Function

End Class
