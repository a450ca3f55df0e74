' Provides a dialog for choosing an opening (door, window or wall) and its display options, with a
' live preview in pictureApercu. Every option change goes through a handler that updates the
' matching Shared field where one exists and then calls MiseAJourApercu, which throws away the old
' preview control and builds a new elementPorte from the current control states. The Shared fields
' keep the chosen transparency, opacity and colour after the form closes and can be read without
' an instance.
Imports Lumiere.LumiereControle.optionsLampes

Public Class Fenetre_Ajout_porte

    Public Shared typePorte As typePorte
    Public Shared stylePorte As stylesLampes
    Public Shared trans As Boolean
    Public Shared alpha As Integer
    Public Shared couleur As Color

    Private Sub Fenetre_Ajout_porte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonAnnul)
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonValid)
        Me.Opacity = 100
        ' Clears any preview controls left in the picture box before the first preview is built.
        If Me.pictureApercu.Controls.Count > 0 Then Me.pictureApercu.Controls.Clear()
        ' Shows the opacity slider as a rounded percentage, for example a value of 128 gives 128 /
        ' 255 * 100 ≈ 50.2, displayed as "50".
        labelAlphaSlider.Text = FormatNumber(sliderAlpha.Value / 255 * 100, 0)

        'On gère les multilingues :
        Me.Text = GetIni("ouverture", "titre", cheminlangue) & " :"
        Me.boutonAnnul.Text = GetIni("commun", "annuler", cheminlangue)
        Me.boutonValid.Text = GetIni("commun", "valider", cheminlangue)
        labelType.Text = GetIni("ouverture", "type", cheminlangue) & " :"
        radioporte.Text = GetIni("ouverture", "porte", cheminlangue)
        radioFenetre.Text = GetIni("ouverture", "fenetre", cheminlangue)
        radioMur.Text = GetIni("commun", "mur", cheminlangue)
        Me.affValeur.Text = GetIni("lampe", "afftitre", cheminlangue) & "."
        labelDescription.Text = GetIni("lampe", "description", cheminlangue) & " :"
        transparence.Text = GetIni("lampe", "arriere", cheminlangue) & "."
        labelniveautrans.Text = GetIni("lampe", "opacite", cheminlangue) & " :"
        labelCouleurFond.Text = GetIni("lampe", "coul", cheminlangue) & " :"
        ' Builds the first preview so that it matches the default radio button and option states.
        Me.MiseAJourApercu()
    End Sub

    Private Sub MiseAJourApercu()

        ' Disposes the preview controls built by earlier calls before the new one is added.
        If Me.pictureApercu.Controls.Count > 0 Then
            For Each c As Control In Me.pictureApercu.Controls
                c.Dispose()
            Next
        End If

        ' A wall has no value, description, transparency or opacity settings, so those controls
        ' are disabled. The background colour label and picker are only ever enabled here, never
        ' disabled, so the colour stays editable for walls.
        If radioMur.Checked Then
            affValeur.Enabled = False
            labelDescription.Enabled = False
            textDescription.Enabled = False
            transparence.Enabled = False
            labelniveautrans.Enabled = False
            sliderAlpha.Enabled = False
        Else
            affValeur.Enabled = True
            labelDescription.Enabled = True
            textDescription.Enabled = True
            transparence.Enabled = True
            labelniveautrans.Enabled = True
            sliderAlpha.Enabled = True
            labelCouleurFond.Enabled = True
            pictureCouleurFond.Enabled = True
        End If

        If radioporte.Checked Then
            ' Builds a door preview 5 pixels smaller than the picture box in each direction. It is
            ' disabled so it takes no input, and it shows the sample value "Ex" using the current
            ' value, colour, opacity and transparency settings.
            Dim porteApercu As New Lumiere.LumiereControle.elementPorte(stylesLampes.porte, typePorte.porte)

            porteApercu.Height = Me.pictureApercu.Height - 5
            porteApercu.Width = Me.pictureApercu.Width - 5
            porteApercu.stylo = 2

            porteApercu.isVisible = True
            porteApercu.Enabled = False
            porteApercu.valeur = "Ex"
            porteApercu.affichageValeur = affValeur.Checked
            porteApercu.couleurFond = Me.pictureCouleurFond.BackColor
            porteApercu.alpha = Me.sliderAlpha.Value
            porteApercu.transparentBackGround = transparence.Checked
            Me.pictureApercu.Controls.Add(porteApercu)
            ' The preview gets its parent before InitInteractiveControl runs, and it is brought to
            ' the front and repainted only after that.
            porteApercu.Parent = pictureApercu
            porteApercu.InitInteractiveControl()
            porteApercu.BringToFront()
            porteApercu.Refresh()
        ElseIf radioFenetre.Checked Then
            ' Same construction as the door preview, with the window type.
            Dim fenetreApercu As New Lumiere.LumiereControle.elementPorte(stylesLampes.porte, typePorte.fenetre)

            fenetreApercu.Height = Me.pictureApercu.Height - 5
            fenetreApercu.Width = Me.pictureApercu.Width - 5
            fenetreApercu.stylo = 2

            fenetreApercu.isVisible = True
            fenetreApercu.Enabled = False
            fenetreApercu.valeur = "Ex"
            fenetreApercu.affichageValeur = affValeur.Checked
            fenetreApercu.couleurFond = Me.pictureCouleurFond.BackColor
            fenetreApercu.alpha = Me.sliderAlpha.Value
            fenetreApercu.transparentBackGround = transparence.Checked
            Me.pictureApercu.Controls.Add(fenetreApercu)
            fenetreApercu.Parent = pictureApercu
            fenetreApercu.InitInteractiveControl()
            fenetreApercu.BringToFront()
            fenetreApercu.Refresh()

        Else
            ' The wall preview ignores the slider and the checkbox. It is always fully opaque
            ' (alpha 255), has no transparent background and sets no value.
            Dim murApercu As New Lumiere.LumiereControle.elementPorte(stylesLampes.porte, typePorte.mur)

            murApercu.Height = Me.pictureApercu.Height - 5
            murApercu.Width = Me.pictureApercu.Width - 5
            murApercu.stylo = 2

            murApercu.isVisible = True
            murApercu.Enabled = False

            murApercu.couleurFond = Me.pictureCouleurFond.BackColor
            murApercu.alpha = 255
            murApercu.transparentBackGround = False
            Me.pictureApercu.Controls.Add(murApercu)
            murApercu.Parent = pictureApercu
            murApercu.InitInteractiveControl()
            murApercu.BringToFront()
            murApercu.Refresh()

        End If

    End Sub

    Private Sub transparence_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles transparence.CheckedChanged
        ' Keeps the shared trans field in step with the checkbox.
        trans = transparence.Checked
        Me.MiseAJourApercu()
    End Sub

    Private Sub sliderAlpha_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sliderAlpha.Scroll
        labelAlphaSlider.Text = FormatNumber(sliderAlpha.Value / 255 * 100, 0)
        ' Stores the raw slider value (not the percentage) in the shared alpha field.
        alpha = sliderAlpha.Value
        Me.MiseAJourApercu()
    End Sub

    Private Sub pictureCouleurFond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.Click
        ' When the colour dialog is cancelled, the current colour is kept.
        If choixCouleurFond.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.pictureCouleurFond.BackColor = choixCouleurFond.Color
        End If
        ' The click happens while the mouse is over the picker, so its colour still has the hover
        ' alpha of 178. Forcing alpha back to 255 stores an opaque colour in couleur, even when
        ' the dialog was cancelled.
        Me.pictureCouleurFond.BackColor = Color.FromArgb(255, Me.pictureCouleurFond.BackColor)
        couleur = Me.pictureCouleurFond.BackColor
        MiseAJourApercu()
    End Sub

    Private Sub affValeur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles affValeur.CheckedChanged
        MiseAJourApercu()
    End Sub

    Private Sub radioporte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioporte.CheckedChanged
        MiseAJourApercu()
    End Sub

    Private Sub radioFenetre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioFenetre.CheckedChanged
        MiseAJourApercu()
    End Sub

    Private Sub pictureCouleurFond_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.MouseEnter
        Me.Cursor = Cursors.Hand
        ' Hover feedback sets the picker to 178/255, about 70% opacity, while keeping its RGB
        ' colour.
        Me.pictureCouleurFond.BackColor = Color.FromArgb(178, Me.pictureCouleurFond.BackColor)
    End Sub

    Private Sub pictureCouleurFond_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.MouseLeave
        Me.Cursor = Cursors.Arrow
        ' Restores full opacity when the mouse leaves the picker.
        Me.pictureCouleurFond.BackColor = Color.FromArgb(255, Me.pictureCouleurFond.BackColor)
    End Sub

    Private Sub Fenetre_Ajout_porte_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Fenetre_Ajout_porte_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub radioMur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioMur.CheckedChanged
        ' Choosing a wall resets the colour to gray and clears the description. Because
        ' CheckedChanged also fires on the radio button being unchecked, the preview is rebuilt
        ' both when a wall is chosen and when another type replaces it.
        If radioMur.Checked Then
            Me.pictureCouleurFond.BackColor = Color.Gray
            Me.textDescription.Text = ""
        End If
        Me.MiseAJourApercu()
    End Sub
End Class
