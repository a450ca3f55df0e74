' Paints a Panel with a rounded frame, a vertical gradient fill, a two-band title strip at the top
' and an optional soft drop shadow offset down and right. Appearance comes from designer-visible
' properties whose setters only store values. Repaints come from the constructor's ResizeRedraw
' style, the OnResize override and normal invalidation. OnPaint builds one rounded path and reuses
' it in order: shadow fill (on a shifted copy), body fill, clip for the title strip, then the
' border after the clip is cleared. It disposes the GDI+ objects it created at the end.
Imports System
Imports System.ComponentModel.Design.Serialization
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D




Public Class GraphicPanel : Inherits Panel
    ''' <summary>
    ''' Height of the title band. It centres the title text vertically and is also taken off the
    ''' width available for the title.
    ''' </summary>
    Private Const TITRE_H As Integer = 30
    ''' <summary>
    ''' Shadow offset in both directions. It is also reserved at the right and bottom of the panel
    ''' when Shadow is on.
    ''' </summary>
    Private Const OMBRE_W As Integer = 10

    Private p_ombre As Boolean = False
    Private p_title As String = ""
    Private p_titleFont As Font
    Private p_titleTopColor As Color = Color.LightGray
    Private p_titleMidColor As Color = Color.DimGray
    Private p_titleBottomColor As Color = Color.Black
    Private p_titleForeColor As Color = Color.WhiteSmoke
    Private p_borderColor As Color = Color.LightSteelBlue
    Private p_borderWidth As Integer = 3
    ''' <summary>
    ''' Corner radius. The path uses arcs with a bounding box of twice this value.
    ''' </summary>
    Private p_rayonArc As Single = 8
    Private p_gradientColor1 As Color = Color.AliceBlue
    Private p_gradientColor2 As Color = Color.WhiteSmoke

    <Category("Appearance"), Description("Obtient ou définit le titre du panel")> _
    Public Property Title() As String
        Get
            Return p_title
        End Get
        Set(ByVal value As String)
            p_title = value
        End Set
    End Property
    <Category("Appearance"), Description("Obtient ou définit si une ombre portée doit être dessinée")> _
    Public Property Shadow() As Boolean
        Get
            Return p_ombre
        End Get
        Set(ByVal value As Boolean)
            p_ombre = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la couleur de police du titre")> _
    Public Property TitleForeColor() As Color
        Get
            Return p_titleForeColor
        End Get
        Set(ByVal value As Color)
            p_titleForeColor = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la 1ere couleur de fond du titre")> _
    Public Property TitleTopColor() As Color
        Get
            Return p_titleTopColor
        End Get
        Set(ByVal value As Color)
            p_titleTopColor = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la 2eme couleur de fond du titre")> _
    Public Property TitleMidColor() As Color
        Get
            Return p_titleMidColor
        End Get
        Set(ByVal value As Color)
            p_titleMidColor = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la 3eme couleur de fond du titre")> _
    Public Property TitleBottomColor() As Color
        Get
            Return p_titleBottomColor
        End Get
        Set(ByVal value As Color)
            p_titleBottomColor = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la police du titre")> _
    Public Property TitleFont() As Font
        Get
            Return p_titleFont
        End Get
        Set(ByVal value As Font)
            p_titleFont = value
        End Set
    End Property
    <Category("Appearance"), Description("Obtient ou définit la couleur de la bordure")> _
    Public Property BorderColor() As Color
        Get
            Return p_borderColor
        End Get
        Set(ByVal value As Color)
            p_borderColor = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit le rayon de l'arrondi")> _
    Public Property RayonArc() As Single
        Get
            Return p_rayonArc
        End Get
        Set(ByVal value As Single)
            p_rayonArc = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la largeur de la bordure")> _
    Public Property BorderWidth() As Integer
        Get
            Return p_borderWidth
        End Get
        Set(ByVal value As Integer)
            p_borderWidth = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la 1ere couleur du dégradé de remplissage du panel")> _
    Public Property BackGradientColor1() As Color
        Get
            Return p_gradientColor1
        End Get
        Set(ByVal value As Color)
            p_gradientColor1 = value
        End Set
    End Property

    <Category("Appearance"), Description("Obtient ou définit la 2nde couleur du dégradé de remplissage du panel")> _
    Public Property BackGradientColor2() As Color
        Get
            Return p_gradientColor2
        End Get
        Set(ByVal value As Color)
            p_gradientColor2 = value
        End Set
    End Property
    Sub New()
        ' Double buffering plus AllPaintingInWmPaint avoid flicker, and ResizeRedraw repaints the
        ' whole panel when its size changes.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' Sets the default title font, which OnPaint uses for measuring and drawing.
        TitleFont = New Font("Arial", 12, FontStyle.Bold)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' Activation de l'antialiasing
        g.SmoothingMode = SmoothingMode.HighQuality
        ' Calcul de la taille de l'ombre
        Dim w As Integer = 0
        If p_ombre Then
            w = OMBRE_W
        End If
        ' Instanciation du stylo pour le cadre
        Dim stylo As New Pen(p_borderColor, p_borderWidth)
        stylo.Alignment = PenAlignment.Center
        ' Calcul de la taille du panel
        Dim lrg As Single = Me.Width - 2 - w
        Dim hnt As Single = Me.Height - 2 - w
        ' Rectangle takes integers, so the Single sizes are converted here.
        Dim spRect As New Rectangle(1, 1, lrg, hnt)
        ' Construction du chemin pour le carré
        Dim pth As New Drawing2D.GraphicsPath
        ' The frame is traced clockwise: top edge, top-right arc from 270 degrees, right edge, and
        ' so on. Within one figure, GraphicsPath joins each arc's start to the previous end with a
        ' straight line, which bridges the gaps between line ends and arc starts.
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
        ' Closes the figure from the end of the top-left arc back to the start of the top edge.
        pth.CloseFigure()
        ' Dessin de l'ombre portée
        If p_ombre Then
            Dim chemin As Drawing2D.GraphicsPath
            ' The shadow is a copy of the frame moved OMBRE_W right and down. The panel body is
            ' filled afterwards over it, so only the lower-right part stays visible.
            chemin = pth.Clone()
            Dim mtx As New Drawing2D.Matrix
            mtx.Translate(OMBRE_W, OMBRE_W)
            chemin.Transform(mtx)
            Dim b As New SolidBrush(Color.FromArgb(60, Color.Gray))
            ' The gradient runs from DimGray at the path's centre out to fully transparent DimGray
            ' at its edge, which gives the soft falloff.
            Dim pthGrBrush As New Drawing2D.PathGradientBrush(chemin)
            Dim viewRect As New Rectangle(chemin.GetBounds.Left, chemin.GetBounds.Top, chemin.GetBounds.Width, chemin.GetBounds.Height)
            pthGrBrush.CenterPoint = New PointF((viewRect.Left + viewRect.Width / 2), _
                                                         (viewRect.Top + viewRect.Height / 2))
            pthGrBrush.CenterColor = Color.DimGray
            Dim colo As Color = Color.FromArgb(0, Color.DimGray)
            Dim colors() As Color = {colo}
            pthGrBrush.SurroundColors = colors
            Dim xScale, yScale As Single
            ' FocusScales sets how much of the path keeps the solid centre colour, and it grows
            ' slightly with size. Width 200 gives 0.92, while width 1000 would give 1.0 and is
            ' capped at 0.98.
            xScale = 0.9F + Me.Width / 10000
            yScale = 0.9F + Me.Height / 10000
            If xScale >= 0.98 Then xScale = 0.98
            If yScale >= 0.98 Then yScale = 0.98

            pthGrBrush.FocusScales = New PointF(xScale, yScale)

            g.FillPath(pthGrBrush, chemin)
            pthGrBrush.Dispose()
            b.Dispose()
            mtx.Dispose()
            chemin.Dispose()
        End If
        ' Dessin du panel
        Dim gr As LinearGradientBrush
        ' The gradient spans the control's full height rather than the path, so with a shadow the
        ' body ends slightly before the second colour.
        gr = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), _
                                     p_gradientColor1, p_gradientColor2)
        g.FillPath(gr, pth)
        ' Clipping to the frame path lets the square title bands follow the rounded top corners.
        g.SetClip(pth)
        ' Dessin des couleurs du titre 
        Dim gr1 As LinearGradientBrush
        Dim gr2 As SolidBrush
        Dim gr3 As SolidBrush
        ' The title strip is a 16-pixel gradient band, followed by a solid band from row 15 to row
        ' 29 that overlaps it by one row.
        gr1 = New LinearGradientBrush(New Point(0, 0), New Point(0, 16), _
                                     p_titleTopColor, p_titleMidColor)
        gr2 = New SolidBrush(p_titleBottomColor)
        gr3 = New SolidBrush(p_titleForeColor)

        g.FillRectangle(gr1, 0, 0, Me.Width, 16)
        g.FillRectangle(gr2, 0, 15, Me.Width, 15)
        Dim tmpTitle As String = p_title
        ' Measures the whole title first, because truncation is only tried when it does not fit.
        Dim fontSize As SizeF = g.MeasureString(tmpTitle, p_titleFont)
        ' The available width is lrg - TITRE_H. Width 200 with no shadow gives 198 - 30 = 168. The
        ' loop lengthens the prefix one character at a time and keeps the longest prefix whose
        ' text plus "..." stays under that width.
        If fontSize.Width >= lrg - TITRE_H AndAlso p_title.Length > 0 Then
            Dim j As Integer = 0
            ' If even the first character plus "..." is too wide, the loop exits at once and only
            ' "..." is drawn.
            tmpTitle = "..."
            Do While j < p_title.Length
                fontSize = g.MeasureString(p_title.Substring(0, j + 1) & "...", p_titleFont)
                If fontSize.Width >= lrg - TITRE_H Then Exit Do
                j = j + 1
                tmpTitle = p_title.Substring(0, j) & "..."
            Loop
        End If
        ' The text starts at x 20. Its top is centred in the 30-pixel band using the height of the
        ' full title plus 2, so a height of 18 gives y = 2 + 6 = 8.
        g.DrawString(tmpTitle, p_titleFont, gr3, 20, 2 + (TITRE_H - g.MeasureString(p_title, p_titleFont).Height) / 2)

        ' The pen is centred on the path, so half its width falls outside. Clearing the clip first
        ' keeps that outer half of the border.
        g.ResetClip()
        g.DrawPath(stylo, pth)
        gr.Dispose()
        gr1.Dispose()
        gr2.Dispose()
        gr3.Dispose()
        stylo.Dispose()
        pth.Dispose()

    End Sub
    ''' <summary>
    ''' Refresh repaints immediately after the base resize handling.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        Refresh()
    End Sub

End Class
