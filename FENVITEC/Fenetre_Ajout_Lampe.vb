' Runs a dialog for setting up a lamp. The user picks a round or rectangular shape, a background
' colour, an opacity level and whether the value is shown, and fills in numeric characteristics
' spread over three panels that three tab buttons switch between. Each setting change calls
' MiseAJourApercu, which disposes the old preview and builds a new disabled elementLampe inside
' pictureApercu. The transparency, alpha and colour are kept in Shared fields, written as they
' change and again on validation. Numeric boxes holding "0" are blanked at load, boxes holding
' non-numeric text get "0" at validation, and a typed "." becomes the current culture's decimal
' separator.
Imports Lumiere.LumiereControle
Imports DesignUI.CustomUI.Forms.Controls

Public Class Fenetre_Ajout_Lampe

    Public Shared typeLampe As Lumiere.LumiereControle.optionsLampes.typeLampes
    Public Shared styleLampe As Lumiere.LumiereControle.optionsLampes.stylesLampes
    ''' <summary>
    ''' These fields are Shared, so their values belong to the class rather than to one window and
    ''' are reached through the class name. trans mirrors the transparence box, alpha holds the
    ''' slider's raw value, and couleur holds the opaque background colour.
    ''' </summary>
    Public Shared trans As Boolean
    Public Shared alpha As Integer
    Public Shared couleur As Color


    ''' <summary>
    ''' Prepares the window in a fixed order: it styles the buttons, opens on the display tab,
    ''' blanks the zero fields, fills in the captions and only then builds the first preview.
    ''' </summary>
    Private Sub Fenetre_Ajout_Lampe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Opacity = 100

        ChangerCouleurBouton(boutonAmpoule)
        ChangerCouleurBouton(boutonGraphique)
        ChangerCouleurBouton(boutonLuminaire)
        ChangerCouleurBouton(boutonAnnul)
        ChangerCouleurBouton(boutonValid)


        ' The visible panel and the selected tab button are set together so that they match, just
        ' as the three tab click handlers do.
        panelGraphique.Visible = True
        panelLuminaire.Visible = False
        panelTube.Visible = False

        boutonGraphique.Selected = True
        boutonAmpoule.Selected = False
        boutonLuminaire.Selected = False

        ' This step is the reverse of boutonValid_Click. A box that validation filled with "0"
        ' shows up empty here, so the user sees a blank field instead of a placeholder zero.
        If textAllum.Text = "0" Then : textAllum.Text = "" : End If
        If textDureeVie.Text = "0" Then : textDureeVie.Text = "" : End If
        If textEffi.Text = "0" Then : textEffi.Text = "" : End If
        If textFlux.Text = "0" Then : textFlux.Text = "" : End If
        If textFluxTube.Text = "0" Then : textFluxTube.Text = "" : End If
        If textIRC.Text = "0" Then : textIRC.Text = "" : End If
        If textNombreTube.Text = "0" Then : textNombreTube.Text = "" : End If
        If textPuissance.Text = "0" Then : textPuissance.Text = "" : End If
        If textRendemLumi.Text = "0" Then : textRendemLumi.Text = "" : End If
        If textTemp.Text = "0" Then : textTemp.Text = "" : End If

        ' Removes any earlier preview control from the box, so the single preview built by
        ' MiseAJourApercu at the end of Load is the only one inside.
        If Me.pictureApercu.Controls.Count > 0 Then : Me.pictureApercu.Controls.Clear() : End If
        ' Shows the slider as a whole percentage of 255. For example, a value of 128 gives 50.196,
        ' which FormatNumber rounds to "50", and 255 gives "100".
        labelAlphaSlider.Text = FormatNumber((sliderAlpha.Value / 255) * 100, 0)

        ' Seeds the Shared colour from the swatch's colour at load, so couleur has a value even if
        ' the user never opens the colour dialog.
        couleur = pictureCouleurFond.BackColor

        ' Each caption comes from GetIni with a section and a key. Some get " :" or "." added
        ' after the text. The same "fluxlumi" and "fabri" keys feed two labels each, one on the
        ' tube panel and one on the luminaire panel.
        boutonGraphique.Text = GetIni("lampe", "affichage", cheminlangue)
        boutonLuminaire.Text = GetIni("commun", "luminaire", cheminlangue)
        boutonAmpoule.Text = GetIni("commun", "tube", cheminlangue)
        radioLampe.Text = GetIni("lampe", "ronde", cheminlangue)
        radioRect.Text = GetIni("commun", "rectangulaire", cheminlangue)
        affValeur.Text = GetIni("lampe", "afftitre", cheminlangue) & "."
        labelDescription.Text = GetIni("lampe", "description", cheminlangue) & " :"
        Me.Text = GetIni("lampe", "titre", cheminlangue) & " :"
        transparence.Text = GetIni("lampe", "arriere", cheminlangue) & "."
        labelniveautrans.Text = GetIni("lampe", "opacite", cheminlangue) & " :"
        labelCouleurFond.Text = GetIni("lampe", "coul", cheminlangue) & " :"
        labelTypeTube.Text = GetIni("lampe", "ampoutype", cheminlangue) & " :"
        labelConstTube.Text = GetIni("lampe", "fabri", cheminlangue) & " :"
        labelPuissance.Text = GetIni("lampe", "tubepui", cheminlangue) & " :"
        labelTemp.Text = GetIni("lampe", "tempcoul", cheminlangue) & " :"
        labelIRC.Text = GetIni("lampe", "irc", cheminlangue) & " :"
        labelFluxTube.Text = GetIni("lampe", "fluxlumi", cheminlangue) & " :"
        labelEffi.Text = GetIni("lampe", "efficacite", cheminlangue) & " :"
        labelDuree.Text = GetIni("lampe", "dureevie", cheminlangue) & " :"
        labelTypeLumi.Text = GetIni("lampe", "lumitype", cheminlangue) & " :"
        labelRefConstrLumi.Text = GetIni("lampe", "fabri", cheminlangue) & " :"
        labelRendemLumi.Text = GetIni("lampe", "lumirend", cheminlangue) & " :"
        labelNombreTube.Text = GetIni("lampe", "nombtube", cheminlangue) & " :"
        labelnombreAllum.Text = GetIni("lampe", "nomballu", cheminlangue) & " :"
        labelFlux.Text = GetIni("lampe", "fluxlumi", cheminlangue) & " :"
        boutonAnnul.Text = GetIni("commun", "annuler", cheminlangue)
        boutonValid.Text = GetIni("commun", "valider", cheminlangue)

        MiseAJourApercu()

    End Sub

    Private Sub transparence_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles transparence.CheckedChanged

        ' The Shared field is updated as the box changes, before the preview is rebuilt.
        trans = transparence.Checked
        MiseAJourApercu()

    End Sub

    Private Sub sliderAlpha_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sliderAlpha.Scroll

        labelAlphaSlider.Text = FormatNumber((sliderAlpha.Value / 255) * 100, 0)
        ' The label and the Shared alpha are updated from the same slider value that
        ' MiseAJourApercu passes to the preview.
        alpha = sliderAlpha.Value
        MiseAJourApercu()

    End Sub

    Private Sub textPuissance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textPuissance.TextChanged

        ' The whole text is tested on every change, and anything that IsNumeric rejects is wiped
        ' at once. A partial entry is removed too, for example a lone "-" or a decimal separator
        ' typed first.
        If IsNumeric(textPuissance.Text) = False Then : textPuissance.Text = "" : End If

    End Sub

    Private Sub pictureCouleurFond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.Click

        ' If the dialog is cancelled the swatch keeps its colour. Either way the next line forces
        ' alpha to 255, which undoes the 178 hover alpha set in MouseEnter. So couleur is always
        ' stored as an opaque colour.
        If choixCouleurFond.ShowDialog = Windows.Forms.DialogResult.OK Then : pictureCouleurFond.BackColor = choixCouleurFond.Color : End If
        pictureCouleurFond.BackColor = Color.FromArgb(255, pictureCouleurFond.BackColor)

        couleur = pictureCouleurFond.BackColor

        MiseAJourApercu()

    End Sub
    ''' <summary>
    ''' Rebuilds the preview from the current state of the controls rather than from the Shared
    ''' fields. It disposes whatever pictureApercu holds, then adds one new elementLampe sized 5
    ''' pixels smaller than the box in each direction.
    ''' </summary>
    Private Sub MiseAJourApercu()

        Dim composant As Windows.Forms.Control

        If pictureApercu.Controls.Count > 0 Then

            For Each composant In pictureApercu.Controls

                composant.Dispose()

            Next

        End If

        ' The shape depends only on radioLampe. Checked gives an ampoule/suspendue lamp. Anything
        ' else, meaning the rectangular choice, gives a neon/encastree lamp. Apart from that, both
        ' branches set the same properties in the same order.
        If radioLampe.Checked = True Then

            Dim ap As New Lumiere.LumiereControle.elementLampe(Lumiere.LumiereControle.optionsLampes.stylesLampes.ampoule, Lumiere.LumiereControle.optionsLampes.typeLampes.suspendue)

            ap.Height = pictureApercu.Height - 5
            ap.Width = pictureApercu.Width - 5
            ap.stylo = 2
            ap.isVisible = True
            ' Disabled so that the sample lamp ignores user input. valeur is given a fixed sample
            ' text instead of real data.
            ap.Enabled = False
            ap.valeur = "Ex"

            ap.affichageValeur = affValeur.Checked
            ap.couleurFond = pictureCouleurFond.BackColor
            ' The raw slider value is passed here, not the percentage shown in labelAlphaSlider.
            ap.alpha = sliderAlpha.Value
            ' Reads transparence.Checked directly, so the preview always matches the checkbox.
            ap.transparentBackGround = transparence.Checked

            ' The control is added to pictureApercu and has its Parent set before
            ' InitInteractiveControl runs. It is then brought in front of anything else in the box
            ' and repainted.
            pictureApercu.Controls.Add(ap)
            ap.Parent = pictureApercu

            ap.InitInteractiveControl()

            ap.BringToFront()
            ap.Refresh()

        Else

            Dim ap As New Lumiere.LumiereControle.elementLampe(Lumiere.LumiereControle.optionsLampes.stylesLampes.neon, Lumiere.LumiereControle.optionsLampes.typeLampes.encastree)

            ap.Height = pictureApercu.Height - 5
            ap.Width = pictureApercu.Width - 5
            ap.stylo = 2
            ap.isVisible = True
            ap.Enabled = False
            ap.valeur = "Ex"

            ap.affichageValeur = affValeur.Checked
            ap.couleurFond = pictureCouleurFond.BackColor
            ap.alpha = sliderAlpha.Value
            ap.transparentBackGround = transparence.Checked

            pictureApercu.Controls.Add(ap)
            ap.Parent = pictureApercu

            ap.InitInteractiveControl()

            ap.BringToFront()
            ap.Refresh()

        End If

    End Sub
    ''' <summary>
    ''' This handler, the two radio handlers, the transparency box, the slider and the colour swatch
    ''' all rebuild the preview through MiseAJourApercu.
    ''' </summary>
    Private Sub affValeur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles affValeur.CheckedChanged
        MiseAJourApercu()
    End Sub

    ''' <summary>
    ''' Each tab handler selects exactly one button and shows exactly one panel. Here the graphique
    ''' button goes with panelGraphique, the luminaire button with panelLuminaire, and the ampoule
    ''' button with panelTube.
    ''' </summary>
    Private Sub boutonGraphique_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonGraphique.Click
        boutonGraphique.Selected = True
        boutonLuminaire.Selected = False
        boutonAmpoule.Selected = False
        panelLuminaire.Visible = False
        panelGraphique.Visible = True
        panelTube.Visible = False
        Me.Refresh()
    End Sub

    Private Sub boutonLuminaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonLuminaire.Click
        boutonGraphique.Selected = False
        boutonLuminaire.Selected = True
        boutonAmpoule.Selected = False
        panelLuminaire.Visible = True
        panelGraphique.Visible = False
        panelTube.Visible = False
        Me.Refresh()
    End Sub

    Private Sub boutonAmpoule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonAmpoule.Click
        boutonGraphique.Selected = False
        boutonLuminaire.Selected = False
        boutonAmpoule.Selected = True
        panelLuminaire.Visible = False
        panelGraphique.Visible = False
        panelTube.Visible = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Either radio button's change triggers a rebuild. The result depends only on
    ''' radioLampe.Checked, so running it from both handlers gives the same preview.
    ''' </summary>
    Private Sub radioLampe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioLampe.CheckedChanged
        MiseAJourApercu()
    End Sub
    Private Sub radioRect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioRect.CheckedChanged
        MiseAJourApercu()
    End Sub

    Private Sub pictureCouleurFond_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.MouseEnter
        Me.Cursor = Cursors.Hand
        ' Hover feedback keeps the swatch's RGB but sets its alpha to 178, about 70 % of 255.
        ' MouseLeave and Click put it back to 255.
        pictureCouleurFond.BackColor = Color.FromArgb(178, pictureCouleurFond.BackColor)
    End Sub

    Private Sub pictureCouleurFond_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureCouleurFond.MouseLeave
        Me.Cursor = Cursors.Arrow
        pictureCouleurFond.BackColor = Color.FromArgb(255, pictureCouleurFond.BackColor)
    End Sub


    Private Sub Fenetre_Ajout_Lampe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub Fenetre_Ajout_Lampe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Copies the current transparency, slider and colour into the Shared fields, in case no change
    ''' event fired for them. It then makes every numeric box parseable.
    ''' </summary>
    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click

        trans = transparence.Checked
        alpha = sliderAlpha.Value
        couleur = pictureCouleurFond.BackColor

        ' Any box that fails IsNumeric, including an empty one, is set to "0". For example, ""
        ' becomes "0", while "12,5" is kept under a culture whose decimal separator is a comma.
        If IsNumeric(textAllum.Text) = False Then : textAllum.Text = "0" : End If
        If IsNumeric(textDureeVie.Text) = False Then : textDureeVie.Text = "0" : End If
        If IsNumeric(textEffi.Text) = False Then : textEffi.Text = "0" : End If
        If IsNumeric(textFlux.Text) = False Then : textFlux.Text = "0" : End If
        If IsNumeric(textFluxTube.Text) = False Then : textFluxTube.Text = "0" : End If
        If IsNumeric(textIRC.Text) = False Then : textIRC.Text = "0" : End If
        If IsNumeric(textNombreTube.Text) = False Then : textNombreTube.Text = "0" : End If
        If IsNumeric(textPuissance.Text) = False Then : textPuissance.Text = "0" : End If
        If IsNumeric(textRendemLumi.Text) = False Then : textRendemLumi.Text = "0" : End If
        If IsNumeric(textTemp.Text) = False Then : textTemp.Text = "0" : End If

    End Sub

    ''' <summary>
    ''' This swap is repeated for each of the ten numeric boxes. It makes the "." key enter the
    ''' culture's decimal separator, so under a comma culture typing "3.5" produces "3,5", which
    ''' IsNumeric accepts. Only textPuissance also has a TextChanged filter.
    ''' </summary>
    Private Sub textPuissance_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textPuissance.KeyPress

        ' KeyChar is a Char while NumberDecimalSeparator is a String, so only the separator's
        ' first character is assigned.
        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textTemp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textTemp.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textIRC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textIRC.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textFluxTube_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textFluxTube.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textEffi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textEffi.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textDureeVie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textDureeVie.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textRendemLumi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRendemLumi.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textNombreTube_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textNombreTube.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textAllum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textAllum.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub

    Private Sub textFlux_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textFlux.KeyPress

        If e.KeyChar = "." Then : e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator : End If

    End Sub
End Class
