' Draws a door, window or wall outline as a Windows Forms control derived from Lumiere, choosing
' the shape from the type property. Each paint runs OnPaint, then DessineLampe, then one of
' DessinePorte, DessineFenetre or DessineMur. DessineLampe creates the brushes and a fresh region
' path before dispatching, and afterwards turns that path into the control's Region. The shape
' routines share brushFond, brushText and pathRegionJauge, so they depend on DessineLampe having
' set them first. Door and window can also print valeur in a font grown until it fills the space.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

Public Class elementPorte
    Inherits Lumiere

    Private cadreValeur As New RectangleF()
    Private pathRegionJauge As Drawing2D.GraphicsPath
    Private brushVal As SolidBrush
    Private brushFond As SolidBrush
    Private brushText As SolidBrush
    Private valeurA As Single
    Private largeurLampe As Single, hauteurLampe As Single, largeurBordure As Single, axeW As Single
    ''' <summary>
    ''' Five slots, indexes 0 to 4, addressed only through the Couleurs enum below, whose member
    ''' order fixes each colour's index.
    ''' </summary>
    Private couleursLampe(4) As Color
    Private p_skin As optionsLampes.stylesLampes
    Private p_type As optionsLampes.typePorte
    Private p_bordure As Boolean = True
    Private p_Affvaleur As Boolean
    Private Enum Couleurs
        bordure1
        bordure2
        bordure3
        fond
        valeur
    End Enum
    Private components As System.ComponentModel.IContainer

    Private p_Valeur As String
    ''' <summary>
    ''' Like every setter in this class, this one only stores the value and does not call
    ''' Invalidate, so a change shows at the next repaint.
    ''' </summary>
    Public Property skin() As optionsLampes.stylesLampes
        Get
            Return p_skin
        End Get
        Set(ByVal Value As optionsLampes.stylesLampes)
            p_skin = Value
        End Set
    End Property
    Public Property type() As optionsLampes.typePorte
        Get
            Return p_type
        End Get
        Set(ByVal Value As optionsLampes.typePorte)
            p_type = Value
        End Set
    End Property
    Public Property bordure() As Boolean
        Get
            Return p_bordure
        End Get
        Set(ByVal Value As Boolean)
            p_bordure = Value
        End Set
    End Property
    Public Property affichageValeur() As Boolean
        Get
            Return p_Affvaleur
        End Get
        Set(ByVal Value As Boolean)
            p_Affvaleur = Value
        End Set
    End Property
    Public Property valeur() As String
        Get
            Return p_Valeur
        End Get
        Set(ByVal Value As String)
            p_Valeur = Value
        End Set
    End Property
    Dim p_transparentBackGround As Boolean = True
    Public Property transparentBackGround() As Boolean
        Get
            Return p_transparentBackGround
        End Get
        Set(ByVal Value As Boolean)
            p_transparentBackGround = Value
        End Set
    End Property
    ''' <summary>
    ''' Used as the alpha channel of the background fill. Color.FromArgb throws ArgumentException
    ''' outside 0 to 255. The default 0 makes the fill fully transparent until a value is assigned.
    ''' </summary>
    Dim p_Alpha As Integer
    Public Property alpha() As Integer
        Get
            Return p_Alpha
        End Get
        Set(ByVal Value As Integer)
            p_Alpha = Value
        End Set
    End Property
    Dim p_Descr As String
    Public Property description() As String
        Get
            Return p_Descr
        End Get
        Set(ByVal Value As String)
            p_Descr = Value
        End Set
    End Property
    Dim p_couleurFond As Color
    Public Property couleurFond() As Color
        Get
            Return p_couleurFond
        End Get
        Set(ByVal Value As Color)
            p_couleurFond = Value
        End Set
    End Property
    Dim p_angle As Double
    Public Property angle() As Double
        Get
            Return p_angle
        End Get
        Set(ByVal Value As Double)
            p_angle = Value
        End Set
    End Property
    Dim p_Stylo As Int32
    Public Property stylo() As Int32
        Get
            Return p_Stylo
        End Get
        Set(ByVal Value As Int32)
            p_Stylo = Value
        End Set
    End Property
    ''' <summary>
    ''' Without arguments the control uses the door skin and the door type.
    ''' </summary>
    Sub New()
        MyBase.New()
        p_skin = optionsLampes.stylesLampes.porte
        p_type = optionsLampes.typePorte.porte
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
    Sub New(ByVal skinJ As optionsLampes.stylesLampes)
        MyBase.New()
        p_skin = skinJ
        p_type = optionsLampes.typePorte.porte
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
    Sub New(ByVal skinJ As optionsLampes.stylesLampes, ByVal typeL As optionsLampes.typePorte)
        MyBase.New()
        p_skin = skinJ
        p_type = typeL
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
    ''' <summary>
    ''' UserPaint and AllPaintingInWmPaint route all drawing through OnPaint. DoubleBuffer draws
    ''' off-screen to avoid flicker. SupportsTransparentBackColor lets BackColor carry an alpha
    ''' value.
    ''' </summary>
    Private Sub InitializeMyComponent()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub
    ''' <summary>
    ''' The fond slot copies p_couleurFond during construction, before any property can be assigned,
    ''' so it holds the default colour. The drawing code reads p_couleurFond directly instead.
    ''' </summary>
    Private Sub InitialiseCouleurs()
        couleursLampe(CInt(Couleurs.bordure1)) = Color.Black
        couleursLampe(CInt(Couleurs.bordure2)) = Color.Gray
        couleursLampe(CInt(Couleurs.bordure3)) = Color.Black
        couleursLampe(CInt(Couleurs.fond)) = p_couleurFond
        couleursLampe(CInt(Couleurs.valeur)) = Color.Black
    End Sub
    ''' <summary>
    ''' Builds the brushes, draws the chosen shape onto jGr, and clips the control to the path those
    ''' routines leave in pathRegionJauge.
    ''' </summary>
    Private Sub DessineLampe(ByVal jGr As Graphics)
        brushText = New SolidBrush(couleursLampe(CInt(Couleurs.valeur)))
        brushFond = New SolidBrush(Color.FromArgb(p_Alpha, p_couleurFond))
        ' This runs on every paint before DessinePorte reads p_angle, so the rotation there always
        ' turns by zero degrees, whatever was assigned to angle.
        angle = 0
        ' A new path on each paint keeps rectangles from earlier paints from piling up in the
        ' region.
        pathRegionJauge = New Drawing2D.GraphicsPath
        Select Case p_type
            Case optionsLampes.typePorte.porte
                Me.DessinePorte(jGr)
            Case optionsLampes.typePorte.fenetre
                Me.DessineFenetre(jGr)
            Case optionsLampes.typePorte.mur
                Me.DessineMur(jGr)
        End Select
        'cerne la lampe si on est en mode transparent et selectionne-----------------
        If transparentBackGround And selection Then
            ' When selected with a transparent background, four one-pixel strips along the top,
            ' right, bottom and left edges are added to the region path.
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Width, 1))
            pathRegionJauge.AddRectangle(New Rectangle(Width - 1, 0, 1, Height))
            pathRegionJauge.AddRectangle(New Rectangle(0, Height - 1, Width, 1))
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, 1, Height))
        End If
        ' Pixels outside this region are neither painted nor hit-tested. With the shapes here, the
        ' path covers the full client rectangle.
        Region = New Region(pathRegionJauge)
    End Sub
    ''' <summary>
    ''' The shape is drawn before the base call, so handlers of the Paint event draw on top of it.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        DessineLampe(pe.Graphics)
        MyBase.OnPaint(pe)
    End Sub
    ''' <summary>
    ''' Wall: fills the whole client area with the background brush and outlines nothing. The region
    ''' is the full rectangle in both branches.
    ''' </summary>
    Private Sub DessineMur(ByVal jGr As Graphics)
        jGr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim jPAth As New Drawing2D.GraphicsPath
        Dim jPen As New Pen(couleursLampe(CInt(Couleurs.bordure1)), stylo)
        jPen.Alignment = Drawing2D.PenAlignment.Inset
        jGr.FillRectangle(brushFond, New Rectangle(0, 0, Width, Height))
        jPAth.AddRectangle(New Rectangle(0, 0, Width, Height))
        If transparentBackGround Then
            pathRegionJauge.AddPath(jPAth, True)
        Else
            pathRegionJauge = New Drawing2D.GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Width, Height))
        End If
    End Sub
    ''' <summary>
    ''' Door: fills and outlines the client rectangle, optionally rotated about its centre, then
    ''' prints valeur when affichageValeur is on.
    ''' </summary>
    Private Sub DessinePorte(ByVal jGr As Graphics)
        jGr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim jPAth As New Drawing2D.GraphicsPath
        Dim jPen As New Pen(couleursLampe(CInt(Couleurs.bordure1)), stylo)
        Dim jPen1 As New Pen(couleursLampe(CInt(Couleurs.bordure2)), stylo)
        Dim jPen2 As New Pen(couleursLampe(CInt(Couleurs.bordure3)), stylo)
        jPen.Alignment = Drawing2D.PenAlignment.Inset
        jPen1.Alignment = Drawing2D.PenAlignment.Inset
        Dim nivoInf As Single
        ' nivoInf caps the text height at a fifth of the control's height, for example 20 when
        ' Height is 100. When the value is hidden it stays 0.
        If p_Affvaleur Then
            nivoInf = CSng(Height / 5)
        Else
            nivoInf = 0
        End If
        ' Moving the origin to the centre, rotating, then moving it back turns the drawing about
        ' the middle of the control rather than its top-left corner.
        jGr.TranslateTransform(CSng(Width / 2), CSng(Height / 2))
        jGr.RotateTransform(CSng(p_angle))
        jGr.TranslateTransform(CSng(-Width / 2), CSng(-Height / 2))
        jGr.FillRectangle(brushFond, New Rectangle(0, 0, Width, Height))
        jGr.DrawRectangle(jPen, New Rectangle(0, 0, Width, Height))
        jPAth.AddRectangle(New Rectangle(0, 0, Width, Height))
        ' In Visual Basic a Nothing string compares equal to "", so an unset valeur also skips the
        ' text.
        If p_Affvaleur And p_Valeur <> "" Then
            Dim jfont As New Font(Font.FontFamily, 6, FontStyle.Regular)
            Dim Taille As Single
            Taille = 6
            ' The font grows from 6.5 points in steps of 0.5, and the loop stops at the first size
            ' whose measured text reaches the control's width or reaches nivoInf in height. The
            ' loop always runs at least once.
            Do
                Taille += 0.5
                jfont = New Font(Font.FontFamily, Taille, FontStyle.Regular)
            Loop While jGr.MeasureString(p_Valeur, jfont).Width < Width And jGr.MeasureString(p_Valeur, jfont).Height < nivoInf
            ' Adding 0.5 and then subtracting 0.5 cancels out, so the text is drawn at the first
            ' size that reached a limit. For example, if 9.5 is the first size that is too tall,
            ' it is drawn at 9.5.
            Taille = Taille + 0.5
            jfont = New Font(Font.FontFamily, Taille - 0.5F, FontStyle.Regular)
            If p_Affvaleur Then
                If transparentBackGround Then
                    ' x centres the text horizontally. For y, with Height 100, nivoInf 20 and text
                    ' height 20, the top is 20 - 20 + 40 = 40, about 40% down.
                    jGr.DrawString(p_Valeur, jfont, brushText, CSng(Width / 2 - jGr.MeasureString(p_Valeur, jfont).Width / 2), CSng(nivoInf - jGr.MeasureString(p_Valeur, jfont).Height + Height * 0.4))
                Else
                    jGr.DrawString(p_Valeur, jfont, brushText, CSng(Width / 2 - jGr.MeasureString(p_Valeur, jfont).Width / 2), CSng(nivoInf - jGr.MeasureString(p_Valeur, jfont).Height + Height * 0.4))
                End If
            End If
        End If
        If transparentBackGround Then
            pathRegionJauge.AddPath(jPAth, True)
        Else
            pathRegionJauge = New Drawing2D.GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Width, Height))
        End If
    End Sub
    ''' <summary>
    ''' Window: an outer frame and an inner pane, both drawn with pens fixed at width 2 rather than
    ''' stylo. The text sizing and placement follow DessinePorte.
    ''' </summary>
    Private Sub DessineFenetre(ByVal jGr As Graphics)
        jGr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim jPAth As New Drawing2D.GraphicsPath
        Dim jPen As New Pen(couleursLampe(CInt(Couleurs.bordure1)), 2)
        Dim jPen1 As New Pen(couleursLampe(CInt(Couleurs.bordure2)), 2)
        Dim jPen2 As New Pen(couleursLampe(CInt(Couleurs.bordure3)), 2)
        jPen.Alignment = Drawing2D.PenAlignment.Inset
        jPen1.Alignment = Drawing2D.PenAlignment.Inset
        Dim nivoInf As Single
        If p_Affvaleur Then
            nivoInf = CSng(Height / 5)
        Else
            nivoInf = 0
        End If
        jGr.FillRectangle(brushFond, New Rectangle(0, 0, Width, Height))
        jGr.DrawRectangle(jPen, New Rectangle(0, 0, Width, Height))
        jPAth.AddRectangle(New Rectangle(0, 0, Width, Height))
        ' The inner pane is inset by 20% on each side and is 60% of the size. For Width 100 and
        ' Height 50 it is the rectangle (20, 10, 60, 30).
        jGr.DrawRectangle(jPen1, New Rectangle(CInt(Width * 0.2), CInt(Height * 0.2), CInt(Width * 0.6), CInt(Height * 0.6)))
        If p_Affvaleur And p_Valeur <> "" Then
            Dim jfont As New Font(Font.FontFamily, 6, FontStyle.Regular)
            Dim Taille As Single
            Taille = 6
            Do
                Taille += 0.5
                jfont = New Font(Font.FontFamily, Taille, FontStyle.Regular)
            Loop While jGr.MeasureString(p_Valeur, jfont).Width < Width And jGr.MeasureString(p_Valeur, jfont).Height < nivoInf
            Taille = Taille + 0.5
            jfont = New Font(Font.FontFamily, Taille - 0.5F, FontStyle.Regular)
            If p_Affvaleur Then
                If transparentBackGround Then
                    jGr.DrawString(p_Valeur, jfont, brushText, CSng(Width / 2 - jGr.MeasureString(p_Valeur, jfont).Width / 2), CSng(nivoInf - jGr.MeasureString(p_Valeur, jfont).Height + Height * 0.4))
                Else
                    jGr.DrawString(p_Valeur, jfont, brushText, CSng(Width / 2 - jGr.MeasureString(p_Valeur, jfont).Width / 2), CSng(nivoInf - jGr.MeasureString(p_Valeur, jfont).Height + Height * 0.4))
                End If
            End If
        End If
        If transparentBackGround Then
            pathRegionJauge.AddPath(jPAth, True)
        Else
            pathRegionJauge = New Drawing2D.GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Width, Height))
        End If
    End Sub
    ''' <summary>
    ''' Four quarter arcs go clockwise from the top-left corner, and CloseFigure joins them with
    ''' straight edges. For Rect (0, 0, 100, 50) and Radius 10, the arc boxes are 20 by 20 at (0,0),
    ''' (80,0), (80,30) and (0,30).
    ''' </summary>
    Private Function GetRoundedRectPath(ByVal Rect As Rectangle, ByVal Radius As Integer) As Drawing2D.GraphicsPath
        Dim diameter As Integer = 2 * Radius
        Dim arcRectangle As New Rectangle(Rect.Location, New Size(diameter, diameter))
        Dim roundedRect As New Drawing2D.GraphicsPath()
        roundedRect.AddArc(arcRectangle, 180, 90)
        arcRectangle.X = Rect.Right - diameter
        roundedRect.AddArc(arcRectangle, 270, 90)
        arcRectangle.Y = Rect.Bottom - diameter
        roundedRect.AddArc(arcRectangle, 0, 90)
        arcRectangle.X = Rect.Left
        roundedRect.AddArc(arcRectangle, 90, 90)
        roundedRect.CloseFigure()
        Return roundedRect
    End Function
End Class
