' Draws a lamp symbol as a Windows Forms control and clips the control to the lamp's outline. Each
' paint goes from OnPaint to DessineLampe, which rebuilds the text and fill brushes and an empty
' region path, then calls DessineAmpoule or DessineNeon according to skin. Those draw one of three
' shapes chosen by type, optionally print the value and an on/total count, and either add the
' shape to the shared region path or replace it with the full client rectangle. DessineLampe then
' adds a one-pixel frame when selection is on and assigns the Region only if it changed. Many
' properties only store descriptive lamp data that the drawing methods never read.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Windows.Forms

'''<summary>
'''lampe d'eclairage
'''</summary>
''' <remarks>
''' </remarks>
Public Class elementLampe

    Inherits Lumiere

    '''<summary>
    '''couleur de la lampe
    '''</summary>
    Private Enum Couleurs
        ''' <summary>
        ''' The members take the implicit values 0 to 4 and serve only as indices into
        ''' couleursLampe, so adding a member means raising that array's bound to match.
        ''' </summary>
        bordure1
        bordure2
        bordure3
        fond
        valeur
    End Enum
    '''<summary>
    '''rectangle contenant la valeur
    '''</summary>
    Private cadreValeur As New RectangleF
    '''<summary>
    '''chemin d'acces a la région de la lampe
    '''</summary>
    Private pathRegionJauge As GraphicsPath
    '''<summary>
    '''pinceau pour dessiner la jauge
    '''</summary>
    Private brushVal As SolidBrush
    '''<summary>
    '''pinceau pour dessiner le fond de la lampe
    '''</summary>
    Private brushFond As SolidBrush
    '''<summary>
    '''pinceau pour dessiner le texte
    '''</summary>
    Private brushText As SolidBrush
    '''<summary>
    '''valeur de la lampe
    '''</summary>
    Private valeurA, largeurLampe, hauteurLampe, largeurBordure, axeW As Single

    ''' <summary>
    ''' Five slots, indices 0 to 4 from Couleurs, filled by InitialiseCouleurs; the drawing reads
    ''' the border slots for the pens and the valeur slot for the text brush.
    ''' </summary>
    Private couleursLampe(4) As Color

    '''<summary>
    '''style de la lampe
    '''</summary>
    Private p_skin As optionsLampes.stylesLampes
    '''<summary>
    '''type de la lampe
    '''</summary>
    Private p_type As optionsLampes.typeLampes
    Private p_bordure As Boolean = True
    Private p_Affvaleur As Boolean
    Private components As System.ComponentModel.IContainer
    Private p_Valeur As String
    ''' <summary>
    ''' True by default, so the Region follows the lamp outline; False makes the drawing methods set
    ''' a plain rectangular region and also suppresses the selection frame in DessineLampe.
    ''' </summary>
    Private p_transparentBackGround As Boolean = True
    Private p_puissance As Double
    ''' <summary>
    ''' Alpha channel of the fill brush; left at 0 the fill is fully transparent, and Color.FromArgb
    ''' throws for values outside 0 to 255.
    ''' </summary>
    Private p_Alpha As Integer
    Private p_Descr As String
    Private p_couleurFond As Color
    Private p_angle As Double
    ''' <summary>
    ''' Pen width for the outlines in DessineAmpoule only; DessineNeon uses a fixed width of 2.
    ''' </summary>
    Private p_Stylo As Integer
    Private p_typeLumi As String
    Private p_fabriLumi As String
    Private p_rendeLumi As Integer
    ''' <summary>
    ''' When non-zero, the drawing methods print "nombreAllum/nombreTube" below the value; 0 hides
    ''' that line, and it is never shown unless the value itself is shown.
    ''' </summary>
    Private p_nombreTube As Integer
    Private p_nombreAllum As Integer
    Private p_fluxLumi As Integer
    Private p_typeAmpou As String
    Private p_fabricAmpou As String
    Private p_tempCouleur As Integer
    Private p_IRC As Integer
    Private p_fluxlumiTube As Integer
    Private p_effiLumi As Integer
    Private p_dureeLumi As Integer

    '''<summary>
    '''style de la lampe
    '''</summary>
    Public Property skin() As optionsLampes.stylesLampes
        Get
            Return p_skin
        End Get
        Set(ByVal value As optionsLampes.stylesLampes)
            p_skin = value
        End Set
    End Property
    '''<summary>
    '''type de la lampe
    '''</summary>
    Public Property [type]() As optionsLampes.typeLampes
        Get
            Return p_type
        End Get
        Set(ByVal value As optionsLampes.typeLampes)
            p_type = value
        End Set
    End Property
    Public Property bordure() As Boolean
        Get
            Return p_bordure
        End Get
        Set(ByVal value As Boolean)
            p_bordure = value
        End Set
    End Property
    Public Property affichageValeur() As Boolean
        Get
            Return p_Affvaleur
        End Get
        Set(ByVal value As Boolean)
            p_Affvaleur = value
        End Set
    End Property
    ''' <summary>
    ''' Text printed inside the lamp when affichageValeur is True; Nothing or an empty string prints
    ''' nothing, because the VB comparison with "" treats both as equal.
    ''' </summary>
    Public Property valeur() As String
        Get
            Return p_Valeur
        End Get
        Set(ByVal value As String)
            p_Valeur = value
        End Set
    End Property
    Public Property transparentBackGround() As Boolean
        Get
            Return p_transparentBackGround
        End Get
        Set(ByVal value As Boolean)
            p_transparentBackGround = value
        End Set
    End Property
    Public Property puissance() As Double
        Get
            Return p_puissance
        End Get
        Set(ByVal value As Double)
            p_puissance = value
        End Set
    End Property
    Public Property alpha() As Integer
        Get
            Return p_Alpha
        End Get
        Set(ByVal value As Integer)
            p_Alpha = value
        End Set
    End Property
    Public Property description() As String
        Get
            Return p_Descr
        End Get
        Set(ByVal value As String)
            p_Descr = value
        End Set
    End Property
    Public Property couleurFond() As Color
        Get
            Return p_couleurFond
        End Get
        Set(ByVal value As Color)
            p_couleurFond = value
        End Set
    End Property
    ''' <summary>
    ''' DessineAmpoule reads this as the rotation in degrees for the suspendue shape; DessineLampe
    ''' writes 0 here at the start of every paint, before that read.
    ''' </summary>
    Public Property angle() As Double
        Get
            Return p_angle
        End Get
        Set(ByVal value As Double)
            p_angle = value
        End Set
    End Property
    Public Property stylo() As Integer
        Get
            Return p_Stylo
        End Get
        Set(ByVal value As Integer)
            p_Stylo = value
        End Set
    End Property
    Public Property typeLumi() As String
        Get
            Return p_typeLumi
        End Get
        Set(ByVal value As String)
            p_typeLumi = value
        End Set
    End Property
    Public Property fabricLumi() As String
        Get
            Return p_fabriLumi
        End Get
        Set(ByVal value As String)
            p_fabriLumi = value
        End Set
    End Property
    Public Property rendeLumi() As Integer
        Get
            Return p_rendeLumi
        End Get
        Set(ByVal value As Integer)
            p_rendeLumi = value
        End Set
    End Property
    Public Property nombreTube() As Integer
        Get
            Return p_nombreTube
        End Get
        Set(ByVal value As Integer)
            p_nombreTube = value
        End Set
    End Property
    Public Property nombreAllum() As Integer
        Get
            Return p_nombreAllum
        End Get
        Set(ByVal value As Integer)
            p_nombreAllum = value
        End Set
    End Property
    Public Property fluxLumi() As Integer
        Get
            Return p_fluxLumi
        End Get
        Set(ByVal value As Integer)
            p_fluxLumi = value
        End Set
    End Property
    Public Property typeAmpou() As String
        Get
            Return p_typeAmpou
        End Get
        Set(ByVal value As String)
            p_typeAmpou = value
        End Set
    End Property
    Public Property fabricAmpou() As String
        Get
            Return p_fabricAmpou
        End Get
        Set(ByVal value As String)
            p_fabricAmpou = value
        End Set
    End Property
    Public Property tempCouleur() As Integer
        Get
            Return p_tempCouleur
        End Get
        Set(ByVal value As Integer)
            p_tempCouleur = value
        End Set
    End Property
    Public Property IRC() As Integer
        Get
            Return p_IRC
        End Get
        Set(ByVal value As Integer)
            p_IRC = value
        End Set
    End Property
    Public Property fluxLumiTube() As Integer
        Get
            Return p_fluxlumiTube
        End Get
        Set(ByVal value As Integer)
            p_fluxlumiTube = value
        End Set
    End Property
    Public Property effiLumi() As Integer
        Get
            Return p_effiLumi
        End Get
        Set(ByVal value As Integer)
            p_effiLumi = value
        End Set
    End Property
    Public Property dureeLumi() As Integer
        Get
            Return p_dureeLumi
        End Get
        Set(ByVal value As Integer)
            p_dureeLumi = value
        End Set
    End Property

    '''<summary>
    '''construction par defaut
    '''</summary>
    Public Sub New()
        ' All three constructors follow the same order: set skin and type, fill the colour table,
        ' then set the paint styles; the default is an ampoule of type suspendue.
        p_skin = optionsLampes.stylesLampes.ampoule
        p_type = optionsLampes.typeLampes.suspendue
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
    '''<summary>
    '''construction en ajoutant le skin
    '''</summary>
    Public Sub New(ByVal skinJ As optionsLampes.stylesLampes)
        p_skin = skinJ
        p_type = optionsLampes.typeLampes.suspendue
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
    '''<summary>
    '''construction en ajoutant le skin et le type
    '''</summary>
    Public Sub New(ByVal skinJ As optionsLampes.stylesLampes, ByVal typeL As optionsLampes.typeLampes)
        p_skin = skinJ
        p_type = typeL
        InitialiseCouleurs()
        InitializeMyComponent()
    End Sub
    '''<summary>
    '''initialisation des objets de la classe
    '''</summary>
    Private Sub InitializeMyComponent()
        ' Taken together these styles make OnPaint do all the drawing into an off-screen buffer,
        ' and SupportsTransparentBackColor lets BackColor carry an alpha value.
        Me.SetStyle(ControlStyles.UserPaint, True)                      'evite de completer le dessin
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)           'dessin aktione par erreur
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)   'supporte la transparence
        Me.SetStyle(ControlStyles.DoubleBuffer, True)                   'double buffer
    End Sub
    '''<summary>
    '''initialise les couleurs de la lampe
    '''</summary>
    Private Sub InitialiseCouleurs()
        ' The fond slot copies p_couleurFond at construction time, when it still holds the default
        ' Color; the fill brush in DessineLampe reads p_couleurFond directly instead of this slot.
        couleursLampe(Couleurs.bordure1) = Color.Black
        couleursLampe(Couleurs.bordure2) = Color.Gray
        couleursLampe(Couleurs.bordure3) = Color.Black
        couleursLampe(Couleurs.fond) = p_couleurFond
        couleursLampe(Couleurs.valeur) = Color.Black
    End Sub
    '''<summary>
    '''dessin de la lampe
    '''</summary>
    ''' <param name="jGr">
    ''' parametre graphique en C.
    ''' </param>
    Private Sub DessineLampe(ByVal jGr As Graphics)
        ' Brushes are disposed and recreated on every paint so that colour or alpha changes made
        ' since the last paint take effect without extra bookkeeping.
        If brushText IsNot Nothing Then brushText.Dispose()
        brushText = New SolidBrush(couleursLampe(Couleurs.valeur))
        If brushFond IsNot Nothing Then brushFond.Dispose()
        brushFond = New SolidBrush(Color.FromArgb(p_Alpha, p_couleurFond))
        angle = 0
        If pathRegionJauge IsNot Nothing Then pathRegionJauge.Dispose()
        ' A fresh empty path each paint; the skin methods add the lamp outline to it, and
        ' DessineLampe then turns it into the control's Region.
        pathRegionJauge = New GraphicsPath

        ' A skin other than these two draws nothing and leaves the path empty, so the region is
        ' empty and the control shows nothing unless the selection frame is added.
        Select Case p_skin
            Case optionsLampes.stylesLampes.ampoule 'dessine l'ampoule
                Me.DessineAmpoule(jGr)
            Case optionsLampes.stylesLampes.neon    'dessine le neon
                Me.DessineNeon(jGr)
        End Select

        'ajoute les bordures
        If (transparentBackGround = True) And (selection = True) Then
            ' Four one-pixel strips along the top, right, bottom and left edges keep a visible
            ' frame inside the clipped region; for a 100 by 50 control they are (0,0,100,1),
            ' (99,0,1,50), (0,49,100,1) and (0,0,1,50).
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Me.Width, 1))
            pathRegionJauge.AddRectangle(New Rectangle(Me.Width - 1, 0, 1, Me.Height))
            pathRegionJauge.AddRectangle(New Rectangle(0, Me.Height - 1, Me.Width, 1))
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, 1, Me.Height))
        End If

        'applique la region a la lampe 
        Dim nouvelleRegion As New Region(pathRegionJauge)
        ' Region.Equals compares both regions in jGr's coordinates; assigning only on change
        ' avoids replacing the window region on every paint, and the unused new Region is disposed
        ' because nothing else holds it.
        If Me.Region Is Nothing OrElse Not Me.Region.Equals(nouvelleRegion, jGr) Then
            Me.Region = nouvelleRegion
        Else
            nouvelleRegion.Dispose()
        End If
    End Sub
    '''<summary>
    '''dessin de la lampe
    '''</summary>
    ''' <param name="pe">
    ''' contient les données graphiques de style GDI+.
    ''' </param>
    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        ' The lamp is drawn first, so handlers of the Paint event raised by the base call draw on
        ' top of it.
        Me.DessineLampe(pe.Graphics)
        MyBase.OnPaint(pe)
    End Sub
    '''<summary>
    '''dessin le fond de la lampe comme une ampoule
    '''</summary>
    ''' <param name="jGr">
    ''' parametre graphique en C.
    ''' </param>
    Private Sub DessineAmpoule(ByVal jGr As Graphics)
        jGr.SmoothingMode = SmoothingMode.AntiAlias 'améliorer la qualité du dessin

        ' Height reserved for the value text: with affichageValeur set, a 100-pixel-high control
        ' gives 20, which later caps the font size.
        Dim calculCadre As Single
        If p_Affvaleur = True Then
            calculCadre = CSng(Me.Height / 5)
        Else
            calculCadre = 0
        End If

        Dim path As New GraphicsPath 'créer le chemin vers la région
        Dim bordure1, bordure2, bordure3 As Pen
        ' All three pens use stylo as their width, so stylo sets the outline thickness for every
        ' ampoule shape.
        bordure1 = New Pen(couleursLampe(Couleurs.bordure1), CSng(stylo))
        bordure2 = New Pen(couleursLampe(Couleurs.bordure2), CSng(stylo))
        bordure3 = New Pen(couleursLampe(Couleurs.bordure3), CSng(stylo))

        ' Inset keeps the stroke inside the shape's bounds, so a thick outline is not cut off at
        ' the control edge.
        bordure1.Alignment = PenAlignment.Inset
        bordure2.Alignment = PenAlignment.Inset

        Select Case Me.p_type
            Case optionsLampes.typeLampes.suspendue 'dessine une ampoule à visser
                ' Moving the origin to the centre, rotating, then moving it back turns the drawing
                ' about the control's centre; the transform is not reset afterwards, so the value
                ' text is drawn under the same rotation.
                jGr.TranslateTransform(CSng(Me.Width / 2), CSng(Me.Height / 2))
                jGr.RotateTransform(CSng(p_angle))
                jGr.TranslateTransform(CSng(-Me.Width / 2), CSng(-Me.Height / 2))

                jGr.FillEllipse(brushFond, New Rectangle(0, 0, Me.Width, Me.Height)) 'l'écliarage
                jGr.DrawEllipse(bordure1, New Rectangle(0, 0, Me.Width, Me.Height))
                ' The region path receives the untransformed ellipse, so the clipping region stays
                ' upright whatever rotation was applied to the drawing.
                path.AddEllipse(New Rectangle(0, 0, Me.Width, Me.Height))

            Case optionsLampes.typeLampes.encastree 'dessine une ampoule à culoir
                ' The bulb takes the lower 80% of the height; for a 100 by 50 control the outer
                ' ellipse is (0,10,100,40) and the inner decorative ellipse (10,15,80,30).
                jGr.FillEllipse(brushFond, New Rectangle(0, CInt(Me.Height * 0.2), Me.Width, CInt(Me.Height * 0.8))) 'l'écliarage
                jGr.DrawEllipse(bordure1, New Rectangle(0, CInt(Me.Height * 0.2), Me.Width, CInt(Me.Height * 0.8)))
                path.AddEllipse(New Rectangle(0, CInt(Me.Height * 0.2), Me.Width, CInt(Me.Height * 0.8)))
                jGr.DrawEllipse(bordure2, New Rectangle(CInt(Me.Width * 0.1), CInt(Me.Height * 0.3), CInt(Me.Width * 0.8), CInt(Me.Height * 0.6)))

            Case Else 'dessine une ampoule à culoir

                Dim ligne As New GraphicsPath
                ' One Bezier runs from the left edge at 20% of the height, bulges out to the right
                ' edge and returns to the bottom-left corner; the line below closes the shape
                ' along the left edge.
                ligne.AddBezier(New PointF(0, CSng(Me.Height * 0.2)), _
                                New PointF(Me.Width, CSng(Me.Height * 0.3)), _
                                New PointF(Me.Width, CSng(Me.Height * 0.8)), _
                                New PointF(0, Me.Height))
                ligne.AddLine(New PointF(0, Me.Height), New PointF(0, CSng(Me.Height * 0.2)))
                jGr.FillPath(brushFond, ligne)
                jGr.DrawPath(bordure1, ligne)
                ' The outline is copied into path before ligne is disposed, so the region keeps
                ' the shape.
                path.AddPath(ligne, False)
                ligne.Dispose()

        End Select

        'cadre valuer
        If (p_Affvaleur = True) And (p_Valeur <> "") Then

            ' This block runs only when affichageValeur is True, so calculCadre here is Height /
            ' 5, the height limit for the font search below.
            Dim taille As Single = 6
            Dim maFont As New Font(Me.Font.FontFamily, taille, FontStyle.Regular)

            ' The font starts at 6 and grows by 0.5 point per pass until the value no longer
            ' fits the control width or the frame height. Because it is a Do…Loop While, at
            ' least one pass always runs, so the first size tried is 6.5.
            Do
                taille = taille + 0.5F
                maFont.Dispose()
                maFont = New Font(Me.Font.FontFamily, taille, FontStyle.Regular)
            Loop While (jGr.MeasureString(p_Valeur, maFont).Width < Me.Width) And (jGr.MeasureString(p_Valeur, maFont).Height < calculCadre)
            ' Together with the next line, this steps back to the last size that fit. For
            ' example, if the loop exits at 11, taille becomes 10.5 and the font is built
            ' with 10.5.
            taille = taille - 0.5F
            maFont.Dispose()
            maFont = New Font(Me.Font.FontFamily, taille, FontStyle.Regular)

            ' The text is centred horizontally and its bottom edge sits at calculCadre + 0.3 ×
            ' Height; for a 100 by 100 control, a 60-wide, 18-high text goes to x = 50 − 30 = 20
            ' and y = 20 − 18 + 30 = 32.
            jGr.DrawString(p_Valeur, _
                maFont, brushText, CSng(Me.Width / 2 - jGr.MeasureString(p_Valeur, maFont).Width / 2), _
                calculCadre - jGr.MeasureString(p_Valeur, maFont).Height + Me.Height * 0.3)

            If p_nombreTube <> 0 Then
                ' The count line sits 0.4 × Height below the value and takes its x from the
                ' value's width, so both lines start at the same left edge.
                jGr.DrawString(p_nombreAllum & "/" & p_nombreTube, _
                    maFont, brushText, CSng(Me.Width / 2 - jGr.MeasureString(p_Valeur, maFont).Width / 2), _
                calculCadre - jGr.MeasureString(p_Valeur, maFont).Height + Me.Height * 0.7)
            End If
            maFont.Dispose()

        End If

        ' In transparent mode the outline joins the region path built in DessineLampe; otherwise
        ' the region is replaced by the full client rectangle and the outline is ignored.
        If p_transparentBackGround = True Then
            pathRegionJauge.AddPath(path, True)
        Else
            pathRegionJauge = New GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        End If
        path.Dispose()
        bordure1.Dispose()
        bordure2.Dispose()
        bordure3.Dispose()

    End Sub
    '''<summary>
    '''dessin le fond de la lampe comme un neon
    '''</summary>
    ''' <param name="jGr">
    ''' parametre graphique en C.
    ''' </param>
    Private Sub DessineNeon(ByVal jGr As Graphics)
        jGr.SmoothingMode = SmoothingMode.AntiAlias 'améliorer la qualité du dessin

        Dim calculCadre As Single
        If p_Affvaleur = True Then
            calculCadre = CSng(Me.Height / 5)
        Else
            calculCadre = 0
        End If

        Dim path As New GraphicsPath 'créer le chemin vers la région
        Dim bordure1, bordure2, bordure3 As Pen
        ' The pen width is fixed at 2 here; stylo has no effect on the neon shapes.
        bordure1 = New Pen(couleursLampe(Couleurs.bordure1), 2)
        bordure2 = New Pen(couleursLampe(Couleurs.bordure2), 2)
        bordure3 = New Pen(couleursLampe(Couleurs.bordure3), 2)

        bordure1.Alignment = PenAlignment.Inset
        bordure2.Alignment = PenAlignment.Inset
        Select Case Me.p_type
            Case optionsLampes.typeLampes.suspendue 'dessine une ampoule à visser
                ' A vertical tube in the middle 40% of the width and lower 80% of the height; for
                ' 100 by 100 the tube is (30,20,40,80) and the inner outline (40,30,20,60).
                jGr.FillRectangle(brushFond, New Rectangle(CInt(Me.Width * 0.3), CInt(Me.Height * 0.2), CInt(Me.Width * 0.4), CInt(Me.Height * 0.8))) 'l'écliarage
                jGr.DrawRectangle(bordure1, New Rectangle(CInt(Me.Width * 0.3), CInt(Me.Height * 0.2), CInt(Me.Width * 0.4), CInt(Me.Height * 0.8)))
                path.AddRectangle(New Rectangle(CInt(Me.Width * 0.3), CInt(Me.Height * 0.2), CInt(Me.Width * 0.4), CInt(Me.Height * 0.8)))
                jGr.DrawRectangle(bordure2, New Rectangle(CInt(Me.Width * 0.4), CInt(Me.Height * 0.3), CInt(Me.Width * 0.2), CInt(Me.Height * 0.6)))

            Case optionsLampes.typeLampes.encastree 'dessine une ampoule à culoir
                ' The whole client area is the tube, with a decorative inner outline inset by 10%
                ' on each side.
                jGr.FillRectangle(brushFond, New Rectangle(0, 0, Me.Width, Me.Height)) 'l'écliarage
                jGr.DrawRectangle(bordure1, New Rectangle(0, 0, Me.Width, Me.Height))
                path.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
                jGr.DrawRectangle(bordure2, New Rectangle(CInt(Me.Width * 0.1), CInt(Me.Height * 0.1), CInt(Me.Width * 0.8), CInt(Me.Height * 0.8)))

            Case Else

                Dim ligne As New GraphicsPath
                ' A quadrilateral from (0, 0.4H) to (W, 0.2H), down to (W, H), back to (0, 0.8H)
                ' and up again, which gives a slanted panel.
                ligne.AddLine(New Point(0, CInt(Me.Height * 0.4)), New Point(Me.Width, CInt(Me.Height * 0.2)))
                ligne.AddLine(New Point(Me.Width, CInt(Me.Height * 0.2)), New Point(Me.Width, Me.Height))
                ligne.AddLine(New Point(Me.Width, Me.Height), New Point(0, CInt(Me.Height * 0.8)))
                ligne.AddLine(New Point(0, CInt(Me.Height * 0.8)), New Point(0, CInt(Me.Height * 0.4)))

                jGr.FillPath(brushFond, ligne)
                jGr.DrawPath(bordure1, ligne)

                'ajout PATH
                path.AddPath(ligne, False)

                ' After the outer outline has been copied into path, ligne is reused for the inner
                ' outline, which is drawn but never added to the region.
                ligne.Reset()
                ligne.AddLine(New Point(CInt(Me.Width * 0.1), CInt(Me.Height * 0.45)), New Point(CInt(Me.Width * 0.8), CInt(Me.Height * 0.35)))
                ligne.AddLine(New Point(CInt(Me.Width * 0.8), CInt(Me.Height * 0.35)), New Point(CInt(Me.Width * 0.8), CInt(Me.Height * 0.85)))
                ligne.AddLine(New Point(CInt(Me.Width * 0.8), CInt(Me.Height * 0.85)), New Point(CInt(Me.Width * 0.1), CInt(Me.Height * 0.7)))
                ligne.AddLine(New Point(CInt(Me.Width * 0.1), CInt(Me.Height * 0.7)), New Point(CInt(Me.Width * 0.1), CInt(Me.Height * 0.45)))
                jGr.DrawPath(bordure2, ligne)
                ligne.Dispose()
        End Select

        'cadre valuer
        If (p_Affvaleur = True) And (p_Valeur <> "") Then

            Dim taille As Single = 6
            Dim maFont As New Font(Me.Font.FontFamily, taille, FontStyle.Regular)

            Do
                taille = taille + 0.5F
                maFont.Dispose()
                maFont = New Font(Me.Font.FontFamily, taille, FontStyle.Regular)
            Loop While (jGr.MeasureString(p_Valeur, maFont).Width < Me.Width) And (jGr.MeasureString(p_Valeur, maFont).Height < calculCadre)
            taille = taille - 0.5F
            maFont.Dispose()
            maFont = New Font(Me.Font.FontFamily, taille, FontStyle.Regular)

            ' Same font search as in DessineAmpoule, but the value and count lines are placed 0.1
            ' × Height higher, at offsets 0.2 and 0.6 instead of 0.3 and 0.7.
            jGr.DrawString(p_Valeur, _
                maFont, brushText, CSng(Me.Width / 2 - jGr.MeasureString(p_Valeur, maFont).Width / 2), _
                calculCadre - jGr.MeasureString(p_Valeur, maFont).Height + Me.Height * 0.2)

            If p_nombreTube <> 0 Then
                jGr.DrawString(p_nombreAllum & "/" & p_nombreTube, _
                    maFont, brushText, CSng(Me.Width / 2 - jGr.MeasureString(p_Valeur, maFont).Width / 2), _
                calculCadre - jGr.MeasureString(p_Valeur, maFont).Height + Me.Height * 0.6)
            End If
            maFont.Dispose()

        End If

        ' The same region rule as in DessineAmpoule: add the outline when transparent, otherwise
        ' use the full client rectangle.
        If p_transparentBackGround = True Then
            pathRegionJauge.AddPath(path, True)
        Else
            pathRegionJauge = New GraphicsPath
            pathRegionJauge.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        End If
        path.Dispose()
        bordure1.Dispose()
        bordure2.Dispose()
        bordure3.Dispose()

    End Sub
    '''<summary>
    '''retourne un chemin arrondi
    '''</summary>
    ''' <param name="Rect">
    ''' parametre rectangle en arrondir.
    ''' </param>
    ''' <param name="Radius">
    ''' rayon de l'arrondir dans les 90°.
    ''' </param>
    Private Function GetRoundedRectPath(ByVal Rect As Rectangle, ByVal Radius As Integer) As GraphicsPath
        ' Each corner gets a 90-degree arc in a square of side 2 × Radius, taken clockwise from
        ' the top-left corner; for Rect (0,0,100,50) and Radius 10 the arc squares are at (0,0),
        ' (80,0), (80,30) and (0,30), each 20 by 20, and CloseFigure joins the last arc back to
        ' the first.
        Dim diameter As Integer = 2 * Radius
        Dim ArcRectangle As New Rectangle(Rect.Location, New Size(diameter, diameter))
        Dim path As New GraphicsPath
        'left top
        path.AddArc(ArcRectangle, 180, 90)
        ' right top            
        ArcRectangle.X = Rect.Right - diameter
        path.AddArc(ArcRectangle, 270, 90)
        ' right bottom
        ArcRectangle.Y = Rect.Bottom - diameter
        path.AddArc(ArcRectangle, 0, 90)
        ' lefg bottom
        ArcRectangle.X = Rect.Left
        path.AddArc(ArcRectangle, 90, 90)
        'fermer la figure
        path.CloseFigure()
        Return path
    End Function

End Class
