' Dialog that edits a display element's settings: angular or rectangular type, rotation or corner
' value, background colour, opacity, title display and transparent background. These settings are
' held in private fields exposed as public properties. Load fills TrackBar1 and the radio buttons
' from the type, angle and rotate properties, then sets every caption from the language INI file.
' Each event handler writes the changed control value back into its property and calls
' MiseAJourApercu, which replaces the elementMeuble shown in pictureApercu so the preview always
' matches the current controls.
Imports Lumiere.LumiereControle

Public Class Fenetre_Ajout_Meuble

    Private p_type As Integer
    Private p_Description As String
    Private p_Angle As Integer
    Private p_couleur As Color
    Private p_Titre As Boolean
    Private p_Transparence As Integer
    Private p_Trans As Boolean
    Private p_rotate As Integer

#Region "Propriétés"

    Public Property type() As Integer
        Get
            Return p_type
        End Get
        Set(ByVal vleur As Integer)
            p_type = vleur
        End Set
    End Property

    Public Property Descri() As String
        Get
            Return p_Description
        End Get
        Set(ByVal vleur As String)
            p_Description = vleur
        End Set
    End Property

    Public Property angle() As Integer
        Get
            Return p_Angle
        End Get
        Set(ByVal vleur As Integer)
            p_Angle = vleur
        End Set
    End Property

    Public Property couleur() As System.Drawing.Color
        Get
            Return p_couleur
        End Get
        Set(ByVal vleur As System.Drawing.Color)
            p_couleur = vleur
        End Set
    End Property

    Public Property titre() As Boolean
        Get
            Return p_Titre
        End Get
        Set(ByVal vleur As Boolean)
            p_Titre = vleur
        End Set
    End Property

    Public Property transpa() As Integer
        Get
            Return p_Transparence
        End Get
        Set(ByVal value As Integer)
            p_Transparence = value
        End Set
    End Property

    Public Property trans() As Boolean
        Get
            Return p_Trans
        End Get
        Set(ByVal value As Boolean)
            p_Trans = value
        End Set
    End Property
    Public Property rotate() As Integer
        Get
            Return p_rotate
        End Get
        Set(ByVal vleur As Integer)
            p_rotate = vleur
        End Set
    End Property

#End Region

#Region "Propriétés du formulaire"


    Private Sub Fenetre_Ajout_Meuble_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangerCouleurBouton(boutonAnnul)
        ChangerCouleurBouton(boutonValid)
        ' Form.Opacity is clamped to 1.0, so this leaves the form fully opaque.
        Me.Opacity = 100
        'Récupération et affectation des valeurs cibles.
        labelAngle.Visible = False
        ' Shows the raw 0–255 slider value as a rounded percentage, e.g. 128 / 255 * 100 = 50.2,
        ' which displays as 50.
        labelAlphaSlider.Text = FormatNumber(sliderAlpha.Value / 255 * 100, 0)

        ' Type 1 is angular and takes its slider value from rotate; any other type is rectangular
        ' and uses angle. Checking a radio button fires its CheckedChanged handler, which changes
        ' TrackBar1.Maximum. In the angular branch the 0–360 range is set before the value is
        ' assigned. In the rectangular branch the value is set first, and lowering Maximum to 33
        ' afterwards clamps any larger value.
        If p_type = 1 Then
            radioAng.Checked = True
            TrackBar1.Value = rotate
        Else
            TrackBar1.Value = angle
            radioRect.Checked = True
        End If
        labelAngle.Text = TrackBar1.Value

        Me.Text = INI.GetIni("poste", "titre", cheminlangue) & " :"
        LabelType.Text = INI.GetIni("poste", "type", cheminlangue) & " :"

        radioAng.Text = INI.GetIni("poste", "angulaire", cheminlangue)
        radioRect.Text = INI.GetIni("commun", "rectangulaire", cheminlangue)
        labelDesc.Text = INI.GetIni("lampe", "description", cheminlangue) & " :"
        transparence.Text = INI.GetIni("lampe", "arriere", cheminlangue) & "."
        labelniveautrans.Text = INI.GetIni("lampe", "opacite", cheminlangue) & " :"
        labelCouleurFond.Text = INI.GetIni("lampe", "coul", cheminlangue) & " :"

        affValeur.Text = INI.GetIni("lampe", "afftitre", cheminlangue) & "."

        boutonAnnul.Text = INI.GetIni("commun", "annuler", cheminlangue)
        boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)

        MiseAJourApercu()

    End Sub

    ''' <summary>
    ''' Discards the previous preview controls and builds a fresh elementMeuble from the current
    ''' control values. Every handler calls this, so the preview never keeps stale settings.
    ''' </summary>
    Private Sub MiseAJourApercu()
        If pictureApercu.Controls.Count > 0 Then
            For Each contr As Control In pictureApercu.Controls
                contr.Dispose()
            Next
        End If
        ' Angular previews use the bureau style and feed the slider into rotate. Rectangular
        ' previews use the chaise style and feed it into angle. Both are 5 px smaller than the
        ' picture box, disabled so they ignore input, and take the raw 0–255 slider value as
        ' alpha.
        If radioAng.Checked = True Then
            Dim s As New Lumiere.LumiereControle.elementMeuble(optionsMeuble.styleMeuble.bureau, optionsMeuble.typeMeuble.droit)
            s.Height = pictureApercu.Height - 5
            s.Width = pictureApercu.Width - 5
            s.isVisible = True
            s.valeur = "Ex"
            s.stylo = 2
            s.Enabled = False
            s.affichageValeur = affValeur.Checked
            s.couleurFond = pictureCouleurFond.BackColor
            s.rotate = TrackBar1.Value
            s.alpha = sliderAlpha.Value
            ' Follows the transparent-background checkbox.
            s.transparentBackGround = transparence.Checked
            pictureApercu.Controls.Add(s)
            ' Only after the element is parented to the picture box is InitInteractiveControl
            ' called, followed by bringing it to the front and repainting.
            s.Parent = pictureApercu
            s.InitInteractiveControl()
            s.BringToFront()
            s.Refresh()
        Else
            Dim m As New Lumiere.LumiereControle.elementMeuble(optionsMeuble.styleMeuble.chaise, optionsMeuble.typeMeuble.droit)
            m.Height = pictureApercu.Height - 5
            m.Width = pictureApercu.Width - 5
            m.isVisible = True
            m.valeur = "Ex"
            m.stylo = 2
            m.Enabled = False
            m.affichageValeur = affValeur.Checked
            m.couleurFond = pictureCouleurFond.BackColor
            m.angle = TrackBar1.Value
            m.alpha = sliderAlpha.Value
            m.transparentBackGround = transparence.Checked
            pictureApercu.Controls.Add(m)
            m.Parent = pictureApercu
            m.InitInteractiveControl()
            m.BringToFront()
            m.Refresh()
        End If
    End Sub

#End Region

#Region "Evenements "

    'Adapte le track à la logique

    Private Sub ArrondirTrack()

        ' Snaps the value down to the previous multiple of 90, e.g. 135 becomes 90 and 300 becomes
        ' 270. Exact values 0, 90, 180, 270 and 360 match no branch and stay unchanged. Does
        ' nothing while rectangular is selected.
        If radioAng.Checked Then
            If TrackBar1.Value > 0 And TrackBar1.Value < 90 Then
                TrackBar1.Value = 0
            ElseIf TrackBar1.Value > 90 And TrackBar1.Value < 180 Then
                TrackBar1.Value = 90
            ElseIf TrackBar1.Value > 180 And TrackBar1.Value < 270 Then
                TrackBar1.Value = 180
            ElseIf TrackBar1.Value > 270 And TrackBar1.Value < 360 Then
                TrackBar1.Value = 270
            End If
        End If

    End Sub


    'Modifie le label du track selon rectangulaire
    Private Sub radioRect_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioRect.CheckedChanged
        ' Rectangular mode limits the slider to 0–33 in steps of 1 and records type 0.
        If radioRect.Checked = True Then
            type = 0
            labelArrondir.Text = INI.GetIni("poste", "arrondi", cheminlangue) & " :"
            TrackBar1.Maximum = 33
            TrackBar1.SmallChange = 1
            TrackBar1.LargeChange = 1
            TrackBar1.TickFrequency = 1
            MiseAJourApercu()
        End If

    End Sub

    'Modifie le label du track selon angulaire
    Private Sub radioAng_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAng.CheckedChanged
        ' This runs before the Checked test. When the radio button becomes checked, the
        ' rectangular value is snapped before the 0–360 range is applied, e.g. 25 becomes 0. When
        ' it becomes unchecked, ArrondirTrack does nothing.
        ArrondirTrack()
        If radioAng.Checked = True Then
            type = 1
            labelArrondir.Text = INI.GetIni("poste", "pivot", cheminlangue) & " :"
            ' Angular mode allows 0–360 with every step and tick at 90, and records type 1.
            TrackBar1.Maximum = 360
            TrackBar1.SmallChange = 90
            TrackBar1.LargeChange = 90
            TrackBar1.TickFrequency = 90
            MiseAJourApercu()
        End If


    End Sub

    Private Sub TrackBar1_Scroll_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        'Permet de valider l'angle de la lampe.
        labelAngle.Text = TrackBar1.Value
        ' Only the property of the active mode is updated: angle for rectangular, or the snapped
        ' value in rotate for angular.
        If radioRect.Checked = True Then
            angle = TrackBar1.Value
        Else
            ArrondirTrack()
            rotate = TrackBar1.Value
        End If
        MiseAJourApercu()
    End Sub


    Private Sub transparence_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles transparence.CheckedChanged
        trans = transparence.Checked
        MiseAJourApercu()
    End Sub

    Private Sub sliderAlpha_Scroll_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles sliderAlpha.Scroll
        ' transpa holds the percentage (0–100), not the 0–255 slider value that the preview uses.
        ' The formatted string is converted back to Integer on assignment.
        transpa = FormatNumber(sliderAlpha.Value / 255 * 100, 0)
        labelAlphaSlider.Text = transpa
        MiseAJourApercu()
    End Sub

    Private Sub pictureCouleurFond_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.Click
        'On sélectionne une couleur de fond.
        pictureCouleurFond.BackColor = Color.FromArgb(255, pictureCouleurFond.BackColor)
        If choixCouleurFond.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pictureCouleurFond.BackColor = choixCouleurFond.Color
        End If
        ' Runs whether or not the dialog was confirmed, so a cancel stores the existing, now fully
        ' opaque colour.
        couleur = pictureCouleurFond.BackColor
        MiseAJourApercu()
    End Sub

    Private Sub affValeur_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles affValeur.CheckedChanged
        titre = affValeur.Checked
        MiseAJourApercu()
    End Sub


    Private Sub pictureCouleurFond_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.MouseEnter
        Me.Cursor = Cursors.Hand
        ' Alpha 178 makes the swatch look faded as hover feedback. MouseLeave sets alpha back to
        ' 255 and keeps the RGB values.
        pictureCouleurFond.BackColor = Color.FromArgb(178, pictureCouleurFond.BackColor)
    End Sub

    Private Sub pictureCouleurFond_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.MouseLeave
        Me.Cursor = Cursors.Arrow
        pictureCouleurFond.BackColor = Color.FromArgb(255, pictureCouleurFond.BackColor)
    End Sub

    Private Sub Fenetre_Ajout_Meuble_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub Fenetre_Ajout_Meuble_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

#End Region

End Class
