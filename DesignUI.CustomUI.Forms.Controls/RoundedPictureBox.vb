''' <summary>
''' Shows a PictureBox's image cut to a rounded rectangle, with an optional soft drop shadow and an
''' optional border, both on by default. OnPaint builds the same clockwise rounded path as the panel
''' control, inset by one pixel and shrunk by the shadow offset when Shadow is on. It fills the
''' shadow on a copy moved down and right, then runs the base PictureBox painting with the clip set
''' to that path so the image fits the rounded shape. The border is drawn last, after the clip is
''' cleared. GetDrawableSize reports the size left once the shadow offset is taken off, so callers
''' can size images to the visible area.
''' </summary>
Public Class RoundedPictureBox : Inherits PictureBox
    ''' <summary>
    ''' Shadow offset in both directions, and the space reserved for it at the right and bottom.
    ''' </summary>
    Private Const OMBRE_W As Integer = 10

    Private p_ombre As Boolean = True
    Private p_border As Boolean = True
    Private p_borderWidth As Integer = 3

    Private p_borderColor As Color = Color.Black
    Private p_rayonArc As Single = 8


    <ComponentModel.Category("Appearance"), ComponentModel.Description("Obtient ou définit si une ombre portée doit être dessinée")> _
    Public Property Shadow() As Boolean
        Get
            Return p_ombre
        End Get
        Set(ByVal value As Boolean)
            p_ombre = value
        End Set
    End Property
    <ComponentModel.Category("Appearance"), ComponentModel.Description("Obtient ou définit si une bordure doit être dessinée")> _
    Public Property Border() As Boolean
        Get
            Return p_border
        End Get
        Set(ByVal value As Boolean)
            p_border = value
        End Set
    End Property

    <ComponentModel.Category("Appearance"), ComponentModel.Description("Obtient ou définit la couleur de la bordure")> _
    Public Property BorderColor() As Color
        Get
            Return p_borderColor
        End Get
        Set(ByVal value As Color)
            p_borderColor = value
        End Set
    End Property

    <ComponentModel.Category("Appearance"), ComponentModel.Description("Obtient ou définit le rayon de l'arrondi")> _
    Public Property RayonArc() As Single
        Get
            Return p_rayonArc
        End Get
        Set(ByVal value As Single)
            p_rayonArc = value
        End Set
    End Property

    <ComponentModel.Category("Appearance"), ComponentModel.Description("Obtient ou définit la largeur de la bordure")> _
    Public Property BorderWidth() As Integer
        Get
            Return p_borderWidth
        End Get
        Set(ByVal value As Integer)
            p_borderWidth = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        Dim g As Graphics = pe.Graphics
        ' Activation de l'antialiasing
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' Calcul de la taille de l'ombre
        Dim w As Integer = 0
        If p_ombre Then
            w = OMBRE_W
        End If
        ' Instanciation du stylo pour le cadre
        Dim stylo As New Pen(p_borderColor, p_borderWidth)
        stylo.Alignment = Drawing2D.PenAlignment.Center
        ' Calcul de la taille du panel
        Dim lrg As Single = Me.Width - 2 - w
        Dim hnt As Single = Me.Height - 2 - w
        Dim spRect As New Rectangle(1, 1, lrg, hnt)
        ' Construction du chemin pour le carré
        Dim pth As New Drawing2D.GraphicsPath
        ' Clockwise rounded path. Consecutive segments in the figure are joined automatically, so
        ' line ends need not meet the arc starts exactly.
        pth.AddLine(spRect.X + RayonArc, spRect.Y, spRect.X + spRect.Width - (RayonArc * 2), spRect.Y)
        pth.AddArc(spRect.X + spRect.Width - (RayonArc * 2), spRect.Y, RayonArc * 2, RayonArc * 2, 270, 90)
        pth.AddLine(spRect.X + spRect.Width, spRect.Y + RayonArc, _
         spRect.X + spRect.Width, spRect.Y + spRect.Height - (RayonArc * 2))
        pth.AddArc(spRect.X + spRect.Width - (RayonArc * 2), _
         spRect.Y + spRect.Height - (RayonArc * 2), RayonArc * 2, RayonArc * 2, 0, 90)
        pth.AddLine(spRect.X + spRect.Width - (RayonArc * 2), spRect.Y + spRect.Height, _
         spRect.X + RayonArc, spRect.Y + spRect.Height)
        pth.AddArc(spRect.X, spRect.Y + spRect.Height - (RayonArc * 2), _
            RayonArc * 2, RayonArc * 2, 90, 90)
        pth.AddLine(spRect.X, spRect.Y + spRect.Height - (RayonArc * 2), spRect.X, spRect.Y + RayonArc)
        pth.AddArc(spRect.X, spRect.Y, RayonArc * 2, RayonArc * 2, 180, 90)
        pth.CloseFigure()
        ' Dessin de l'ombre portée
        Dim colo As Color
        If p_ombre Then
            Dim chemin As Drawing2D.GraphicsPath
            ' The shadow is the frame copy moved OMBRE_W right and down, with a path gradient from
            ' DimGray at the centre to transparent at the edge.
            chemin = pth.Clone()
            Dim mtx As New Drawing2D.Matrix
            mtx.Translate(OMBRE_W, OMBRE_W)
            chemin.Transform(mtx)
            Dim b As New SolidBrush(Color.FromArgb(60, Color.Gray))
            Dim pthGrBrush As New Drawing2D.PathGradientBrush(chemin)
            Dim viewRect As New Rectangle(chemin.GetBounds.Left, chemin.GetBounds.Top, chemin.GetBounds.Width, chemin.GetBounds.Height)
            pthGrBrush.CenterPoint = New PointF((viewRect.Left + viewRect.Width / 2), _
                                                         (viewRect.Top + viewRect.Height / 2))

            pthGrBrush.CenterColor = Color.DimGray
            colo = Color.FromArgb(0, Color.DimGray)
            Dim colors() As Color = {colo}
            pthGrBrush.SurroundColors = colors
            Dim xScale, yScale As Single
            ' The caps differ from the panel's, and the vertical cap is much lower. Width 300 and
            ' Height 200 give 0.93 and 0.92, and the latter is cut to 0.6, so the solid core is
            ' flatter than wide.
            xScale = 0.9F + Me.Width / 10000
            yScale = 0.9F + Me.Height / 10000
            If xScale >= 0.99 Then xScale = 0.99
            If yScale >= 0.6 Then yScale = 0.6

            pthGrBrush.FocusScales = New PointF(xScale, yScale)

            g.FillPath(pthGrBrush, chemin)
            pthGrBrush.Dispose()
            b.Dispose()
            mtx.Dispose()
            chemin.Dispose()
        End If
        ' Dessin du panel
        Dim clipRgn As New Region(pth)
        g.Clip = clipRgn
        MyBase.OnPaint(pe)
        ' The clip is cleared before the border so the outer half of the centred pen stays
        ' visible.
        g.ResetClip()
        clipRgn.Dispose()
        ' Dessin du cadre
        If p_border Then
            g.DrawPath(stylo, pth)
        End If
        stylo.Dispose()
        pth.Dispose()
    End Sub

    ''' <summary>
    ''' Takes only OMBRE_W off each side when Shadow is on, clamped at zero, and leaves out the
    ''' 2-pixel inset OnPaint also uses. For example, 150 by 100 gives 140 by 90, and a width of 6
    ''' gives 0.
    ''' </summary>
    Public Function GetDrawableSize() As Size
        ' The function's own name is the return variable, and its Width and Height are set on the
        ' branches below.
        GetDrawableSize = New Size()
        If Shadow Then
            If Me.Width - OMBRE_W > 0 Then GetDrawableSize.Width = Me.Width - OMBRE_W Else GetDrawableSize.Width = 0
            If Me.Height - OMBRE_W > 0 Then GetDrawableSize.Height = Me.Height - OMBRE_W Else GetDrawableSize.Height = 0
        Else
            GetDrawableSize.Width = Me.Width
            GetDrawableSize.Height = Me.Height
        End If
    End Function
End Class
