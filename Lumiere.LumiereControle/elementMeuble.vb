' Draws a piece of furniture as a Windows Forms control derived from Lumiere: a chair as a rounded
' rectangle, or a desk as an L-shaped outline, optionally with a text value written inside. Each
' paint goes through OnPaint to DessineMeuble, which creates the brushes and a fresh region path,
' then hands off to DessineChaise or DessineBureau according to the skin. The two drawing methods
' outline and fill the shape, draw the value text, and either append the shape to the shared
' pathRegionJauge or replace it with the full bounds when the background is not transparent.
' DessineMeuble then may add a one-pixel frame and assigns the result to Region, so the control's
' shape follows the furniture. The public properties only store values that the next paint reads.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

#Region " elementMeuble "

Public Class elementMeuble
    Inherits Lumiere

#Region " Déclaration Variables "

    Dim cadreValeur As New RectangleF
    Dim pathRegionJauge As GraphicsPath
    Dim brushVal As SolidBrush
    Dim brushFond As SolidBrush
    Dim brushText As SolidBrush
    Dim valeurA As Single
    Dim largeurMeuble, hauteurMeuble As Single
    Dim largeurBordure, axeW As Single

    ''' <summary>
    ''' Colours for outlines, fill and text, indexed by the Couleurs enum below; filled once by
    ''' InitialiseCouleurs during construction.
    ''' </summary>
    Dim couleursMeuble(4) As Color
    Private Enum Couleurs
        bordure1 = 0
        bordure2 = 1
        bordure3 = 2
        fond = 3
        valeur = 4
    End Enum
#End Region
#Region " Déclaration Variables Publiques "
    ''' <summary>
    ''' Selects which drawing method DessineMeuble calls; values other than chaise and bureau draw
    ''' no shape.
    ''' </summary>
    Public Property skin() As optionsMeuble.styleMeuble
        Get
            Return p_skin
        End Get
        Set(ByVal Value As optionsMeuble.styleMeuble)
            p_skin = Value
        End Set
    End Property
    Public Property type() As optionsMeuble.typeMeuble
        Get
            Return p_type
        End Get
        Set(ByVal Value As optionsMeuble.typeMeuble)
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

    ''' <summary>
    ''' When True, the value text is drawn and a text band of one fifth of the height is reserved
    ''' for the font-size search.
    ''' </summary>
    Public Property affichageValeur() As Boolean
        Get
            Return p_Affvaleur
        End Get
        Set(ByVal Value As Boolean)
            p_Affvaleur = Value
        End Set
    End Property
    'proprietes
    Public Property valeur() As String
        Get
            Return p_Valeur
        End Get
        Set(ByVal Value As String)
            p_Valeur = Value
        End Set
    End Property
    Public Property transparentBackGround() As Boolean
        Get
            Return p_transparentBackGround
        End Get
        Set(ByVal Value As Boolean)
            p_transparentBackGround = Value
        End Set
    End Property
    ''' <summary>
    ''' Used as the alpha channel of the fill brush, so it must lie between 0 and 255 for
    ''' Color.FromArgb; the default of 0 makes the fill fully transparent.
    ''' </summary>
    Public Property alpha() As Integer
        Get
            Return p_Alpha
        End Get
        Set(ByVal Value As Integer)
            p_Alpha = Value
        End Set
    End Property
    Public Property description() As String
        Get
            Return p_Descr
        End Get
        Set(ByVal Value As String)
            p_Descr = Value
        End Set
    End Property
    ''' <summary>
    ''' Read directly at each paint for the fill, unlike couleursMeuble(3), which keeps the value
    ''' this had during construction.
    ''' </summary>
    Public Property couleurFond() As Color
        Get
            Return p_couleurFond
        End Get
        Set(ByVal Value As Color)
            p_couleurFond = Value
        End Set
    End Property
    Public Property angleNO() As Integer
        Get
            Return p_angleNO
        End Get
        Set(ByVal Value As Integer)
            p_angleNO = Value
        End Set
    End Property
    Public Property angleNE() As Integer
        Get
            Return p_angleNE
        End Get
        Set(ByVal Value As Integer)
            p_angleNE = Value
        End Set
    End Property
    Public Property angleSE() As Integer
        Get
            Return p_angleSE
        End Get
        Set(ByVal Value As Integer)
            p_angleSE = Value
        End Set
    End Property
    Public Property angleSO() As Integer
        Get
            Return p_angleSO
        End Get
        Set(ByVal Value As Integer)
            p_angleSO = Value
        End Set
    End Property
    Public Property angle() As Integer
        Get
            Return p_angle
        End Get
        Set(ByVal Value As Integer)
            p_angle = Value
        End Set
    End Property
    ''' <summary>
    ''' Used as the width of all three pens.
    ''' </summary>
    Public Property stylo() As Integer
        Get
            Return p_Stylo
        End Get
        Set(ByVal Value As Integer)
            p_Stylo = Value
        End Set
    End Property
    ''' <summary>
    ''' Only 0, 90, 180, 270 and 360 give the desk a shape; any other value leaves its path empty.
    ''' </summary>
    Public Property rotate() As Integer
        Get
            Return p_rotate
        End Get
        Set(ByVal Value As Integer)
            p_rotate = Value
        End Set
    End Property
#End Region

#Region " Declaration Variables Privees "

    Private p_skin As optionsMeuble.styleMeuble = optionsMeuble.styleMeuble.chaise
    Private p_type As optionsMeuble.typeMeuble = optionsMeuble.typeMeuble.droit
    Private p_bordure As Boolean = True
    Private p_Affvaleur As Boolean
    Private p_Valeur As String
    Private p_transparentBackGround As Boolean = True
    Private p_Alpha As Integer
    Private p_Descr As String
    Private p_couleurFond As Color
    Private p_angleNO As Integer
    Private p_angleNE As Integer
    Private p_angleSE As Integer
    Private p_angleSO As Integer
    Private p_angle As Integer
    Private p_Stylo As Integer
    Private p_rotate As Integer
#End Region

#Region " Constructeur "

    Public Sub New()
        MyBase.New()
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub

    ''' <summary>
    ''' The skin is stored before InitialiseCouleurs and InitializeMyComponent run, matching the
    ''' order of the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal skinJ As optionsMeuble.styleMeuble)
        MyBase.New()
        p_skin = skinJ
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub

    Public Sub New(ByVal skinJ As optionsMeuble.styleMeuble, ByVal typeL As optionsMeuble.typeMeuble)
        MyBase.New()
        p_skin = skinJ
        p_type = typeL
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
#End Region

#Region " Initialize Component "
    Private components As IContainer     'Mandatory var
    ''' <summary>
    ''' User painting, painting only in WM_PAINT and double buffering together avoid flicker;
    ''' SupportsTransparentBackColor allows a BackColor with alpha.
    ''' </summary>
    Private Sub InitializeMyComponent()
        'MANDATORY SETTINGS
        'Set to true to make your control inherit parent's BackColor, if any
        'Only add it if your control should have a transparent background
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub
#End Region

#Region " Initialise Couleurs "
    ''' <summary>
    ''' Runs in the constructors, so index 3 takes whatever p_couleurFond holds then, normally the
    ''' default Color, and does not follow later changes to couleurFond.
    ''' </summary>
    Private Sub InitialiseCouleurs()
        couleursMeuble(0) = Color.Black
        couleursMeuble(1) = Color.Gray
        couleursMeuble(2) = Color.Black
        couleursMeuble(3) = p_couleurFond
        couleursMeuble(4) = Color.Black
    End Sub
#End Region

#Region " OnPaint "

    ''' <summary>
    ''' The furniture is drawn before the base call raises Paint, so handlers of that event draw on
    ''' top of it.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        DessineMeuble(pe.Graphics)
        'Let's allow events to be triggered
        MyBase.OnPaint(pe)
    End Sub
#End Region

#Region " DessineMeuble "

    ''' <summary>
    ''' Called on every paint; brushes and the region path are recreated each time, so a property
    ''' change shows up at the next repaint.
    ''' </summary>
    Private Sub DessineMeuble(ByVal jGr As Graphics)
        brushText = New SolidBrush(couleursMeuble(Couleurs.valeur))
        brushFond = New SolidBrush(Color.FromArgb(p_Alpha, p_couleurFond))

        'Région active de la jauge
        pathRegionJauge = New GraphicsPath

        ' The chosen method either adds its outline to pathRegionJauge or replaces it with the
        ' full control rectangle.
        Select Case p_skin
            Case optionsMeuble.styleMeuble.chaise
                DessineChaise(jGr)
            Case optionsMeuble.styleMeuble.bureau
                DessineBureau(jGr)
        End Select

        ' When the control is transparent and selection is True, four one-pixel strips along the
        ' top, right, bottom and left edges are added to the region, so a frame around the bounds
        ' stays part of the control besides the furniture shape.
        If transparentBackGround And selection Then
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Width, 1))
            pathRegionJauge.AddRectangle(New Rectangle(Width - 1, 0, 1, Height))
            pathRegionJauge.AddRectangle(New Rectangle(0, Height - 1, Width, 1))
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, 1, Height))
        End If

        ' With a transparent background only the furniture outline and any frame remain in the
        ' Region; outside them the control neither paints nor covers what lies behind.
        Region = New Region(pathRegionJauge)
    End Sub
#End Region

#Region " Dessine une Table "

    ''' <summary>
    ''' Draws an L-shaped desk whose two arms are each 20% of the control's width or height; the
    ''' rotate value picks which corner the L wraps around.
    ''' </summary>
    Private Sub DessineBureau(ByVal jGr As Graphics)
        Dim myPath, pahtTotal As GraphicsPath, pencil1, pencil2, pencil3 As Pen
        Dim largeurBordure As Single

        jGr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        If p_Affvaleur Then
            largeurBordure = CSng(Height / 5)
        Else
            largeurBordure = 0
        End If

        pahtTotal = New GraphicsPath
        pencil1 = New Pen(couleursMeuble(Couleurs.bordure1), stylo)
        pencil2 = New Pen(couleursMeuble(Couleurs.bordure2), stylo)
        pencil3 = New Pen(couleursMeuble(Couleurs.bordure3), stylo)
        ' Inset keeps the outline inside the path, so the Region built from the same path does not
        ' cut the stroke off.
        pencil1.Alignment = PenAlignment.Inset
        pencil2.Alignment = PenAlignment.Inset

        myPath = New GraphicsPath()
        ' Arms on the left and bottom. For example, with Width 100 and Height 50 the corners are
        ' (0,0), (20,0), (20,40), (100,40), (100,50), (0,50).
        If p_rotate = 0 Or p_rotate = 360 Then
            myPath.AddLine(0, 0, CInt(Me.Width * 0.2), 0)
            myPath.AddLine(CInt(Me.Width * 0.2), 0, CInt(Me.Width * 0.2), CInt(Me.Height * 0.8))
            myPath.AddLine(CInt(Me.Width * 0.2), CInt(Me.Height * 0.8), Me.Width, CInt(Me.Height * 0.8))
            myPath.AddLine(Me.Width, CInt(Me.Height * 0.8), Me.Width, Me.Height)
            myPath.AddLine(Me.Width, Me.Height, 0, Me.Height)
            myPath.AddLine(0, Me.Height, 0, 0)

        ElseIf p_rotate = 90 Then
            myPath.AddLine(0, 0, Me.Width, 0)
            myPath.AddLine(Me.Width, 0, Me.Width, CInt(Me.Height * 0.2))
            myPath.AddLine(Me.Width, CInt(Me.Height * 0.2), CInt(Me.Width * 0.2), CInt(Me.Height * 0.2))
            myPath.AddLine(CInt(Me.Width * 0.2), CInt(Me.Height * 0.2), CInt(Me.Width * 0.2), Me.Height)
            myPath.AddLine(CInt(Me.Width * 0.2), Me.Height, 0, Me.Height)
            myPath.AddLine(0, Me.Height, 0, 0)

        ElseIf p_rotate = 180 Then
            myPath.AddLine(0, 0, Me.Width, 0)
            myPath.AddLine(Me.Width, 0, Me.Width, Me.Height)
            myPath.AddLine(Me.Width, Me.Height, CInt(Me.Width * 0.8), Me.Height)
            myPath.AddLine(CInt(Me.Width * 0.8), Me.Height, CInt(Me.Width * 0.8), CInt(Me.Height * 0.2))
            myPath.AddLine(CInt(Me.Width * 0.8), CInt(Me.Height * 0.2), 0, CInt(Me.Height * 0.2))
            myPath.AddLine(0, CInt(Me.Height * 0.2), 0, 0)

        ElseIf p_rotate = 270 Then
            myPath.AddLine(CInt(Me.Width * 0.8), 0, Me.Width, 0)
            myPath.AddLine(Me.Width, 0, Me.Width, Me.Height)
            myPath.AddLine(Me.Width, Me.Height, 0, Me.Height)
            myPath.AddLine(0, Me.Height, 0, CInt(Me.Height * 0.8))
            myPath.AddLine(0, CInt(Me.Height * 0.8), CInt(Me.Width * 0.8), CInt(Me.Height * 0.8))
            myPath.AddLine(CInt(Me.Width * 0.8), CInt(Me.Height * 0.8), CInt(Me.Width * 0.8), 0)
        End If
        ' Closed, so that the Region built from it clips to the desk rather than to nothing.
        myPath.CloseFigure()

        jGr.DrawPath(pencil1, myPath)
        jGr.FillPath(brushFond, myPath)

        pahtTotal.AddPath(myPath, False)

        ' The font grows from 6 in half-point steps while the text stays narrower than the control
        ' and shorter than the one-fifth band; the loop always runs at least once, so 6.5 is the
        ' smallest size drawn.
        If p_Affvaleur And p_Valeur <> "" Then
            Dim fonte As Font
            Dim taille As Single
            Dim cadreTextMax As SizeF
            Dim cadreText As SizeF
            fonte = New Font(Me.Font.FontFamily, 6, FontStyle.Regular)
            Dim bMaxAtteint As Boolean
            taille = 6
            Do
                taille += 0.5
                fonte = New Font(Me.Font.FontFamily, taille, FontStyle.Regular)
                cadreText = jGr.MeasureString(p_Valeur, fonte)
                'Booléen de sortie du Do loop. On cherche la fonte la plus grande
                'pour que le texte  tienne dans la largeur et hauteur du composant.
                bMaxAtteint = (cadreText.Width < Width)
                cadreTextMax = jGr.MeasureString(p_Valeur, fonte)
            Loop While bMaxAtteint And cadreTextMax.Height < largeurBordure

            ' The +0.5 and -0.5 cancel, so the font drawn has the last size tried in the loop, the
            ' one at which it stopped.
            taille += 0.5
            fonte = New Font(Me.Font.FontFamily, taille - 0.5F, FontStyle.Regular)

            ' The text is centred horizontally, and its top is the band height minus the text
            ' height plus a share of the control height. For example, with Height 100 (band 20)
            ' and text 18 high, the top lands at 2 + 82 = 84 for 0 and 270, and at 2 + 2 = 4 for
            ' 90 and 180.
            If p_rotate = 0 Or p_rotate = 360 Then
                jGr.DrawString(p_Valeur, fonte, brushText, CSng((Me.Width / 2) - (jGr.MeasureString(p_Valeur, fonte).Width / 2)), _
                               CSng((largeurBordure - jGr.MeasureString(p_Valeur, fonte).Height) + (Me.Height * 0.82)))
            ElseIf p_rotate = 90 Then
                jGr.DrawString(p_Valeur, fonte, brushText, CSng((Me.Width / 2) - (jGr.MeasureString(p_Valeur, fonte).Width / 2)), _
                               CSng((largeurBordure - jGr.MeasureString(p_Valeur, fonte).Height) + (Me.Height * 0.02)))
            ElseIf p_rotate = 180 Then
                jGr.DrawString(p_Valeur, fonte, brushText, CSng((Me.Width / 2) - (jGr.MeasureString(p_Valeur, fonte).Width / 2)), _
                               CSng((largeurBordure - jGr.MeasureString(p_Valeur, fonte).Height) + (Me.Height * 0.02)))
            ElseIf p_rotate = 270 Then
                jGr.DrawString(p_Valeur, fonte, brushText, CSng((Me.Width / 2) - (jGr.MeasureString(p_Valeur, fonte).Width / 2)), _
                               CSng((largeurBordure - jGr.MeasureString(p_Valeur, fonte).Height) + (Me.Height * 0.82)))
            End If
        End If
        ' The False argument to AddPath keeps the desk as its own figure in the region path, so it
        ' is not joined to any figure already there.
        If transparentBackGround Then
            pathRegionJauge.AddPath(pahtTotal, True)
        Else
            pathRegionJauge = New GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        End If
    End Sub

#End Region
#Region " Dessine une Chaise "

    ''' <summary>
    ''' Draws a chair as a rounded rectangle covering the whole control, with p_angle given as the
    ''' last argument of the rounded-rectangle constructor, and sizes its text the same way as the
    ''' desk.
    ''' </summary>
    Private Sub DessineChaise(ByVal jGr As Graphics)
        Dim myPath, pahtTotal As GraphicsPath, Roundedrect As clsRoundedCorner.RoundedRectangle
        Dim pencil1, pencil2, pencil3 As Pen
        Dim largeurBordure As Single

        jGr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        'Calculer la largeur de la bordure
        If p_Affvaleur Then
            largeurBordure = CSng(Height / 5)
        Else
            largeurBordure = 0
        End If

        pahtTotal = New GraphicsPath
        pencil1 = New Pen(couleursMeuble(Couleurs.bordure1), stylo)
        pencil2 = New Pen(couleursMeuble(Couleurs.bordure2), stylo)
        pencil3 = New Pen(couleursMeuble(Couleurs.bordure3), stylo)
        pencil1.Alignment = PenAlignment.Inset
        pencil2.Alignment = PenAlignment.Inset

        myPath = New GraphicsPath()
        Roundedrect = New clsRoundedCorner.RoundedRectangle
        ' Uses the full control bounds and asks for all four corners to be rounded; the empty
        ' instance made just above is replaced here.
        Roundedrect = New clsRoundedCorner.RoundedRectangle(0, 0, Me.Width, Me.Height, clsRoundedCorner.RoundedCorner.All, p_angle)
        myPath = Roundedrect.ToGraphicsPath
        jGr.DrawPath(pencil1, myPath)
        jGr.FillPath(brushFond, myPath)

        pahtTotal.AddPath(myPath, False)

        ' Same half-point font search as the desk: sizes grow from 6 until the text reaches the
        ' control width or the band of one fifth of the height.
        If p_Affvaleur And p_Valeur <> "" Then
            Dim fonte As Font
            Dim taille As Single
            Dim cadreTextMax As SizeF
            Dim cadreText As SizeF
            fonte = New Font(Me.Font.FontFamily, 6, FontStyle.Regular)
            Dim bMaxAtteint As Boolean
            taille = 6
            Do
                'Incrémente la taille de la fonte.
                taille += 0.5
                fonte = New Font(Me.Font.FontFamily, taille, FontStyle.Regular)
                'Mesure la taille du texte à écrire avec la nouvelle fonte.
                cadreText = jGr.MeasureString(p_Valeur, fonte)
                'Booléen de sortie du Do loop. On cherche la fonte la plus grande
                'pour que le texte  tienne dans la largeur et hauteur du composant.
                bMaxAtteint = (cadreText.Width < Width)
                cadreTextMax = jGr.MeasureString(p_Valeur, fonte)
            Loop While bMaxAtteint And cadreTextMax.Height < largeurBordure

            taille += 0.5
            fonte = New Font(Me.Font.FontFamily, taille - 0.5F, FontStyle.Regular)
            ' Only the vertical offset differs from the desk: 40% of the height, so with Height
            ' 100, band 20 and text 18 high, the top lands at 2 + 40 = 42.
            jGr.DrawString(p_Valeur, fonte, brushText, CSng((Me.Width / 2) - (jGr.MeasureString(p_Valeur, fonte).Width / 2)), _
            CSng((largeurBordure - jGr.MeasureString(p_Valeur, fonte).Height) + (Me.Height * 0.4)))
        End If
        ' A non-transparent control gets a region covering its full bounds, so the BackColor area
        ' outside the rounded corners still belongs to the control.
        If transparentBackGround Then
            pathRegionJauge.AddPath(pahtTotal, True)
        Else
            pathRegionJauge = New GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        End If

    End Sub
#End Region
End Class
#End Region
