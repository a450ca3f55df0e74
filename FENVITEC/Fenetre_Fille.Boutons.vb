' Handles the toolbar buttons and display check boxes of a child window that draws a plan in
' PictureBox_Graphique. The door dialog adds a door, window or wall element to that picture box,
' after resizing the box so that one grid row and one grid column take the same number of pixels.
' The tree view and element layout are then rebuilt. The mode buttons switch typeAct (plan) or
' typeActTempo (temporal graph) between 0 and one mode, and change the cursor to match. The scale
' dialog writes its spacing, surface and height back, refills the three statistics trees, and
' saves zoom ratios that the reload button restores.
Imports Lumiere.LumiereControle
Imports System.Reflection
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports System.Drawing
Imports Outils.ListBuilderRichTextBox

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    'Variables

    'Variables propres stat

    'Variables propres stats APPLIQUES

    'Variable propres image



    '--------------------------------------------------------------------EVENEMENT DES PORTES ET MURS

    Private Sub boutonPorte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonPorte.Click

        ' Everything up to the matching End If runs only when the dialog returns OK. The tree view
        ' refresh and repositioning after it also run on Cancel.
        If Fenetre_Ajout_porte.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim porte As elementPorte
            Dim fenetre As elementPorte
            Dim mur As elementPorte

            ' Records the picture box size before it is recomputed below. The new element instead
            ' receives the recomputed size in EcranH/EcranW.
            tailleEcranH = PictureBox_Graphique.Height
            tailleEcranW = PictureBox_Graphique.Width


            ' The drawing area is the panel less 80 px of height and 45 px of width. This leaves
            ' room for the guide boxes that boutonRecharge_Click places left of and below the
            ' picture box.
            PictureBox_Graphique.Height = Me.Graphicpanel_Graphique.Height - 80
            PictureBox_Graphique.Width = Me.Graphicpanel_Graphique.Width - 45


            ' Compares pixels per row (height / ecartLigne) with pixels per column (width /
            ' ecartColonne) and shrinks the roomier axis. For example, with a 400 x 400 area,
            ' ecartLigne 4 and ecartColonne 2: 100 < 200, so rapportZoomX = 1 and rapportZoomY = 2
            ' / (400 / 100) = 0.5, and the width becomes 200, giving 100 px per unit both ways.
            If ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne < (Me.Graphicpanel_Graphique.Width - 45) / ecartColonne) Then
                rapportZoomX = 1
                rapportZoomY = ecartColonne / ((Me.Graphicpanel_Graphique.Width - 45) / ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne))
            ElseIf ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne > (Me.Graphicpanel_Graphique.Width - 45) / ecartColonne) Then
                rapportZoomY = 1
                ' Mirror case. With area 400 x 400, ecartLigne 2 and ecartColonne 4: 200 > 100, so
                ' rapportZoomX = 2 / (400 / 100) = 0.5 and the height becomes 200.
                rapportZoomX = ecartLigne / ((Me.Graphicpanel_Graphique.Height - 80) / ((Me.Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If

            ' rapportZoomX scales the height and rapportZoomY scales the width, which is the
            ' crossing the ratio formulas above rely on.
            PictureBox_Graphique.Height = (Me.Graphicpanel_Graphique.Height - 80) * rapportZoomX
            PictureBox_Graphique.Width = (Me.Graphicpanel_Graphique.Width - 45) * rapportZoomY

            ' Fixed offset of 25, 33, just right of the left guide box placed at x = 4 with width
            ' 20.
            PictureBox_Graphique.Location = New Point(25, 33)


            ' radioporte makes a door and radioFenetre a window; any other choice falls through to
            ' the wall branch.
            If Fenetre_Ajout_porte.radioporte.Checked Then

                porte = New elementPorte(optionsLampes.stylesLampes.porte, optionsLampes.typePorte.porte)

                ' Every element type gets the same click and mouse-move handlers, so the context
                ' menu and move code serve doors, windows and walls alike.
                AddHandler porte.MouseClick, AddressOf menuContextuelPorte
                AddHandler porte.MouseMove, AddressOf elementMouseMouve

                porte.isVisible = True
                porte.stylo = 2
                porte.description = Fenetre_Ajout_porte.textDescription.Text
                ' Doors and windows share the "O" prefix and the CompterPorte count, while walls
                ' use "M" and CompterMur. Tag carries the same name as valeur.
                porte.valeur = "O" & CompterPorte(PictureBox_Graphique)
                porte.Tag = porte.valeur

                Module_Fonctions_TreeView.VerifierNom(porte.valeur, PictureBox_Graphique)

                porte.affichageValeur = Fenetre_Ajout_porte.affValeur.Checked
                porte.transparentBackGround = Fenetre_Ajout_porte.transparence.Checked
                porte.alpha = Fenetre_Ajout_porte.sliderAlpha.Value
                porte.couleurFond = Fenetre_Ajout_porte.pictureCouleurFond.BackColor
                ' posX/posY are read from Location before the control is added, so they hold its
                ' initial position.
                porte.posX = porte.Location.X
                porte.posY = porte.Location.Y
                ' Size is fixed at 80 x 80 and mirrored in tailleX/tailleY; EcranH/EcranW keep the
                ' picture box size as it stands after the resize above.
                porte.Size = New Size(80, 80)
                porte.tailleX = 80
                porte.tailleY = 80
                porte.EcranH = PictureBox_Graphique.Height
                porte.EcranW = PictureBox_Graphique.Width

                ' The element is parented to the picture box before InitInteractiveControl,
                ' BringToFront and SelectControl, so it is set up and raised within that
                ' container.
                PictureBox_Graphique.Controls.Add(porte)
                porte.Parent = PictureBox_Graphique

                porte.InitInteractiveControl()
                porte.BringToFront()
                porte.SelectControl()

                ' The new element follows the current checkMeuble state: when that box is cleared,
                ' the element is hidden and deselected straight after being selected.
                If checkMeuble.Checked = False Then
                    porte.Visible = False
                    porte.UnSelectControl()
                End If

                porte.Refresh()
                nouveau = True

            ElseIf Fenetre_Ajout_porte.radioFenetre.Checked Then

                fenetre = New elementPorte(optionsLampes.stylesLampes.porte, optionsLampes.typePorte.fenetre)

                AddHandler fenetre.MouseClick, AddressOf menuContextuelPorte
                AddHandler fenetre.MouseMove, AddressOf elementMouseMouve

                fenetre.isVisible = True
                fenetre.stylo = 2
                fenetre.description = Fenetre_Ajout_porte.textDescription.Text
                fenetre.valeur = "O" & CompterPorte(PictureBox_Graphique)
                fenetre.Tag = fenetre.valeur

                Module_Fonctions_TreeView.VerifierNom(fenetre.valeur, PictureBox_Graphique)

                fenetre.affichageValeur = Fenetre_Ajout_porte.affValeur.Checked
                fenetre.transparentBackGround = Fenetre_Ajout_porte.transparence.Checked
                fenetre.alpha = Fenetre_Ajout_porte.sliderAlpha.Value
                fenetre.couleurFond = Fenetre_Ajout_porte.pictureCouleurFond.BackColor
                fenetre.posX = fenetre.Location.X
                fenetre.posY = fenetre.Location.Y
                fenetre.Size = New Size(80, 80)
                fenetre.tailleX = 80
                fenetre.tailleY = 80
                fenetre.EcranH = PictureBox_Graphique.Height
                fenetre.EcranW = PictureBox_Graphique.Width

                PictureBox_Graphique.Controls.Add(fenetre)
                fenetre.Parent = PictureBox_Graphique

                fenetre.InitInteractiveControl()
                fenetre.BringToFront()
                fenetre.SelectControl()

                If checkMeuble.Checked = False Then
                    fenetre.Visible = False
                    fenetre.UnSelectControl()
                End If

                fenetre.Refresh()
                nouveau = True

            Else

                ' A wall ignores the dialog's transparency settings: transparentBackGround is
                ' forced to False and alpha to 255.
                mur = New elementPorte(optionsLampes.stylesLampes.porte, optionsLampes.typePorte.mur)

                AddHandler mur.MouseClick, AddressOf menuContextuelPorte
                AddHandler mur.MouseMove, AddressOf elementMouseMouve

                mur.isVisible = True
                mur.stylo = 2
                mur.description = Fenetre_Ajout_porte.textDescription.Text
                mur.valeur = "M" & CompterMur(PictureBox_Graphique)
                mur.Tag = mur.valeur

                Module_Fonctions_TreeView.VerifierNom(mur.valeur, PictureBox_Graphique)

                mur.affichageValeur = Fenetre_Ajout_porte.affValeur.Checked
                mur.transparentBackGround = False
                mur.alpha = 255
                mur.couleurFond = Fenetre_Ajout_porte.pictureCouleurFond.BackColor
                mur.posX = mur.Location.X
                mur.posY = mur.Location.Y
                mur.Size = New Size(80, 80)
                mur.tailleX = 80
                mur.tailleY = 80
                mur.EcranH = PictureBox_Graphique.Height
                mur.EcranW = PictureBox_Graphique.Width

                PictureBox_Graphique.Controls.Add(mur)
                mur.Parent = PictureBox_Graphique

                mur.InitInteractiveControl()
                mur.BringToFront()
                mur.SelectControl()

                If checkMeuble.Checked = False Then
                    mur.Visible = False
                    mur.UnSelectControl()
                End If

                mur.Refresh()
                nouveau = True

            End If

        End If

        ' Rebuilds the tree from the picture box contents, then calls Monterlampe and
        ' PositionTailleElem with the panel size so elements follow the resized box.
        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
        AjusterTreeView(treeeListLampe)

        Monterlampe(PictureBox_Graphique)

        PositionTailleElem(Graphicpanel_Graphique.Size)

        Me.Refresh()

    End Sub


    ' ====================================== BOUTONS

    Private Sub boutonZoomAvant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonZoomAvant.Click
        ' typeAct is 0 for no tool, 1 for zoom and 2 for move. Clicking the active tool again
        ' returns to 0 and the arrow cursor. The cursor icon is read from an embedded resource, so
        ' the manifest name must stay "FENVITEC.zoomD.ico".
        If typeAct <> 1 Then
            typeAct = 1
            boutonDeplace.Selected = False
            boutonZoomAvant.Selected = True
            Me.Cursor = New Cursor((Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.zoomD.ico")))

        Else
            typeAct = 0
            boutonDeplace.Selected = False
            boutonZoomAvant.Selected = False
            Me.Cursor = Cursors.Arrow

        End If
    End Sub

    ''' <summary>
    ''' Restores the ratios last saved by boutonEchelle_Click and resets xstart/xend/ystart/yend to
    ''' 0. It then rebuilds the picture box size with the same height-by-X, width-by-Y pairing.
    ''' </summary>
    Private Sub boutonRecharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonRecharge.Click
        rapportZoomX = rapportZoomXSave
        rapportZoomY = rapportZoomYSave

        xend = 0
        xstart = 0
        yend = 0
        ystart = 0

        PictureBox_Graphique.Height = (Me.Graphicpanel_Graphique.Height - 80) * rapportZoomX
        PictureBox_Graphique.Width = (Me.Graphicpanel_Graphique.Width - 45) * rapportZoomY
        PictureBox_Graphique.Location = New Point(25, 33)

        pictureGuideGauche.Height = Me.Graphicpanel_Graphique.Height - 65
        pictureGuideGauche.Width = 20
        pictureGuideGauche.Location = New Point(4, 33)
        pictureGuideHaut.Height = 20
        pictureGuideHaut.Width = Me.Graphicpanel_Graphique.Width - 35
        ' The horizontal guide sits directly under the picture box, at its height plus the 33 px
        ' top offset.
        pictureGuideHaut.Location = New Point(20, PictureBox_Graphique.Height + 33)

        Me.Refresh()

    End Sub

    Private Sub checkValeurs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkValeurs.CheckedChanged


        ' Only repaints; the check box state takes effect during the repaint.
        PictureBox_Graphique.Refresh()


    End Sub

    Private Sub checkGrille_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkGrille.CheckedChanged
        PictureBox_Graphique.Refresh()
    End Sub

    Private Sub boutonEchelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonEchelle.Click

        ' The dialog is seeded with the current values, which are copied back only on OK, so
        ' Cancel leaves scale and statistics untouched.
        Fenetre_Reglage_Echelle.ecartC = ecartColonne
        Fenetre_Reglage_Echelle.ecartL = ecartLigne
        Fenetre_Reglage_Echelle.surface = surface
        Fenetre_Reglage_Echelle.hauteur = hauteur

        If Fenetre_Reglage_Echelle.ShowDialog = Windows.Forms.DialogResult.OK Then
            ecartColonne = Fenetre_Reglage_Echelle.ecartC
            ecartLigne = Fenetre_Reglage_Echelle.ecartL
            surface = Fenetre_Reglage_Echelle.surface
            hauteur = Fenetre_Reglage_Echelle.hauteur

            ' Only treeListStats is cleared here; the other two trees are passed to RemplirStats
            ' as they are.
            treeListStats.Nodes.Clear()

            ' For cartography with ordre 3 or 4, the first tree gets row/column spacing and counts
            ' swapped, while the other two get them unswapped. IIf evaluates both branches and
            ' returns Object. Non-cartography files pass False after Me.Text, and types other than
            ' Temporel pass 2 in place of nbrValeur.
            If typeFich = typeFichier.Cartographie Then

                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
            ElseIf typeFich = typeFichier.Temporel Then

                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

            Else

                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

            End If

            PictureBox_Graphique.Height = Me.Graphicpanel_Graphique.Height - 80
            PictureBox_Graphique.Width = Me.Graphicpanel_Graphique.Width - 45

            ' Same zoom fitting as in boutonPorte_Click, now with the new ecartLigne/ecartColonne;
            ' see the worked example there.
            If ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne < (Me.Graphicpanel_Graphique.Width - 45) / ecartColonne) Then
                rapportZoomX = 1
                rapportZoomY = ecartColonne / ((Me.Graphicpanel_Graphique.Width - 45) / ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne))
            ElseIf ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne > (Me.Graphicpanel_Graphique.Width - 45) / ecartColonne) Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Me.Graphicpanel_Graphique.Height - 80) / ((Me.Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If

            PictureBox_Graphique.Height = (Me.Graphicpanel_Graphique.Height - 80) * rapportZoomX
            PictureBox_Graphique.Width = (Me.Graphicpanel_Graphique.Width - 45) * rapportZoomY

            PictureBox_Graphique.Location = New Point(25, 33)

            ' These saved ratios are what boutonRecharge_Click restores.
            rapportZoomXSave = rapportZoomX
            rapportZoomYSave = rapportZoomY

            ' Unlike boutonPorte_Click, the reference size is stored after the resize, so
            ' tailleEcranH/W match the new box.
            tailleEcranH = PictureBox_Graphique.Height
            tailleEcranW = PictureBox_Graphique.Width

            PositionTailleElem(Graphicpanel_Graphique.Size)

            PictureBox_Graphique.Refresh()
            Me.Refresh()
            nouveau = True

        End If

    End Sub

    Private Sub boutonPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonPoints.Click

        ' If this click left neither points nor curve selected, the other mode is reselected so at
        ' least one stays on. Clearing imageTempo then precedes the repaint of both temporal
        ' boxes.
        If boutonCourbe.Selected = False And boutonPoints.Selected = False Then
            boutonCourbe.Selected = True
        End If

        imageTempo = Nothing
        picture_tempo_graph.Refresh()
        picture_tempo_glo.Refresh()

    End Sub

    Private Sub boutonCourbe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonCourbe.Click

        ' Same rule as boutonPoints_Click, reselecting points when the curve was the last mode
        ' turned off.
        If boutonCourbe.Selected = False And boutonPoints.Selected = False Then
            boutonPoints.Selected = True
        End If

        imageTempo = Nothing
        picture_tempo_graph.Refresh()
        picture_tempo_glo.Refresh()

    End Sub

    Private Sub zoomAvantTempo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoomAvantTempo.Click

        boutonFleche2.Selected = False

        ' typeActTempo uses 1 for zoom and 2 for move on the temporal graph. Turning zoom on does
        ' not change the cursor, but turning it off resets it to the arrow.
        If typeActTempo <> 1 Then

            typeActTempo = 1
            zoomAvantTempo.Selected = True
            boutonFleche2.Selected = False
            deplaceTempo.Selected = False

        Else

            typeActTempo = 0
            zoomAvantTempo.Selected = False
            deplaceTempo.Selected = False
            boutonFleche2.Selected = False
            Me.Cursor = Cursors.Arrow

        End If

    End Sub

    Private Sub zoomArriereTempo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoomArriereTempo.Click

        ' Zeroing decalageDebut and decalageFin resets the temporal zoom offsets before both
        ' graphs repaint.
        decalageDebut = 0
        decalageFin = 0

        picture_tempo_glo.Refresh()
        picture_tempo_graph.Refresh()

    End Sub

    Private Sub deplaceTempo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deplaceTempo.Click

        ' Second click on the active move tool returns typeActTempo to 0 and restores the arrow
        ' cursor.
        If typeActTempo <> 2 Then

            typeActTempo = 2
            zoomAvantTempo.Selected = False
            boutonFleche2.Selected = False
            deplaceTempo.Selected = True
            Me.Cursor = New Cursor((Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.openHand.ico")))

        Else

            zoomAvantTempo.Selected = False
            deplaceTempo.Selected = False
            boutonFleche2.Selected = False
            typeActTempo = 0
            Me.Cursor = Cursors.Arrow

        End If

    End Sub


    Private Sub boutonDeplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonDeplace.Click

        ' The off branch also clears boutonFleche, which the on branch leaves alone.
        If typeAct <> 2 Then

            boutonDeplace.Selected = True
            boutonZoomAvant.Selected = False
            typeAct = 2
            Me.Cursor = New Cursor((Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.openHand.ico")))

        Else

            boutonFleche.Selected = False
            boutonDeplace.Selected = False
            boutonZoomAvant.Selected = False
            typeAct = 0
            Me.Cursor = Cursors.Arrow

        End If

    End Sub

    Private Sub boutonGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonGuide.Click

        ' Repaints the plan and both guide boxes so they redraw against the button's new state.
        PictureBox_Graphique.Refresh()
        pictureGuideGauche.Refresh()
        pictureGuideHaut.Refresh()

    End Sub

    '------------------------------------------------ Affichage/Masquage des objets

    Private Sub checkLampe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkLampe.CheckedChanged

        ' The element category is the localized text read from section "fenetre", key "lampes", of
        ' the language file at cheminlangue, not a fixed constant. The same pattern with keys
        ' "postes" and "ouvertures" serves the two handlers below.
        AfficherMasquerElement(PictureBox_Graphique, INI.GetIni("fenetre", "lampes", cheminlangue), False)
        PictureBox_Graphique.Refresh()

    End Sub

    Private Sub checkMeuble_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkMeuble.CheckedChanged

        AfficherMasquerElement(PictureBox_Graphique, INI.GetIni("fenetre", "postes", cheminlangue), False)
        PictureBox_Graphique.Refresh()

    End Sub

    Private Sub checkouverture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkouverture.CheckedChanged

        AfficherMasquerElement(PictureBox_Graphique, INI.GetIni("fenetre", "ouvertures", cheminlangue), False)
        PictureBox_Graphique.Refresh()

    End Sub

End Class
