' Partial form code that switches the drawing area between an editing state and a navigation
' state, and adds lamp and furniture elements to it. Each placed element is a child control of
' PictureBox_Graphique, identified by its valeur text. The tree list shows those same names, so
' selecting or right-clicking a node finds the matching child control by that text. The add
' handlers first resize the picture box to the grid's aspect ratio, then build the element from
' the add dialog's fields, add it to the picture box, and rebuild the tree. The field type picks
' the state: 0 is editing, and any other value is navigation.
Imports DesignUI.CustomUI.Forms.Controls
Imports System
Imports System.Drawing
Imports Lumiere.LumiereControle
Imports System.IO.File
Imports System.Xml.XPath
Imports System.IO.StringReader
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Partial Public Class Fenetre_Fille
Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Shows the loading window modally and discards any exception it raises; the fichier argument
    ''' is not read here.
    ''' </summary>
    Private Sub Chargement(ByVal fichier As String)
        Try
            Fenetre_Chargement.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on every repaint, so the button and menu states always follow the current value of
    ''' type, even if type changed without a direct call here.
    ''' </summary>
    Private Sub Fenetre_Fille_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' In editing mode the add buttons and context menu are enabled and the navigation tools
        ' are disabled; each repaint in this mode also resets typeAct to 0 and the cursor to an
        ' arrow.
        If type = 0 Then

            Me.boutonAjoutlampe.Enabled = True
            Me.boutonAjoutMeuble.Enabled = True
            Me.boutonPorte.Enabled = True

            menuContext.Enabled = True
            Me.boutonDeplace.Enabled = False
            Me.boutonRecharge.Enabled = False
            Me.boutonZoomAvant.Enabled = False

            typeAct = 0
            Me.Cursor = Cursors.Arrow

        Else
            ' Any nonzero type is the reverse: no adding or context menu, only move, reload and
            ' zoom.
            Me.boutonAjoutlampe.Enabled = False
            Me.boutonAjoutMeuble.Enabled = False
            Me.boutonPorte.Enabled = False

            menuContext.Enabled = False
            Me.boutonDeplace.Enabled = True
            Me.boutonRecharge.Enabled = True
            Me.boutonZoomAvant.Enabled = True
        End If
        ' Panel2 is uncollapsed on every paint in both modes.
        SplitDroitHautBas.Panel2Collapsed = False
    End Sub

    ''' <summary>
    ''' Selects on the canvas the lamp, furniture or door whose valeur equals the selected node's
    ''' text; this only happens in editing mode.
    ''' </summary>
    Private Sub treeeListLampe_AfterSelect(ByVal sender As Object, ByVal e As HybridTools.Forms.TreeListViewEventArgs) Handles treeeListLampe.AfterSelect
        Try

            Dim i As Integer
            Dim meuble As elementMeuble
            Dim lampe As elementLampe
            Dim porte As elementPorte
            If Me.type = 0 Then
                If Not Me.treeeListLampe.SelectedNode Is Nothing Then
                    ' The loop does not stop at the first match, so when names repeat, every
                    ' control with that name gets SelectControl.
                    For i = 0 To Me.PictureBox_Graphique.Controls.Count - 1
                        ' Every child of the picture box is compared with the selected node.
                        If TypeOf (Me.PictureBox_Graphique.Controls(i)) Is elementLampe Then
                            lampe = Me.PictureBox_Graphique.Controls(i)
                            If lampe.valeur = Me.treeeListLampe.SelectedNode.Text Then
                                lampe.SelectControl()
                            End If
                        End If

                        If TypeOf (Me.PictureBox_Graphique.Controls(i)) Is elementMeuble Then
                            meuble = Me.PictureBox_Graphique.Controls(i)
                            If meuble.valeur = Me.treeeListLampe.SelectedNode.Text Then
                                meuble.SelectControl()
                            End If
                        End If
                        If TypeOf (Me.PictureBox_Graphique.Controls(i)) Is elementPorte Then
                            porte = Me.PictureBox_Graphique.Controls(i)
                            If porte.valeur = Me.treeeListLampe.SelectedNode.Text Then
                                porte.SelectControl()
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the element context menu when a tree node is right-clicked in editing mode.
    ''' </summary>
    Private Sub treeeListLampe_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeeListLampe.MouseClick
        Try
            If Me.type = 0 Then
                ' The menu needs a selected node and at least one lamp or one piece of furniture
                ' on the canvas; doors are not part of this count.
                If ((Not Me.treeeListLampe.SelectedNode Is Nothing) AndAlso ((CompterLampe(Me.PictureBox_Graphique) <> 0) Or (CompterMeuble(Me.PictureBox_Graphique) <> 0))) Then
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        ' Nodes whose text equals one of three labels read from the language file
                        ' via INI.GetIni get no menu; all three lookups run on each click because
                        ' And does not short-circuit.
                        If ((Me.treeeListLampe.SelectedNode.Text <> INI.GetIni("fenetre", "eclairage", cheminlangue)) And (Me.treeeListLampe.SelectedNode.Text <> INI.GetIni("fenetre", "postetravail", cheminlangue)) And (Me.treeeListLampe.SelectedNode.Text <> INI.GetIni("fenetre", "ouverture", cheminlangue))) Then
                            ' The element is selected on the canvas before the menu opens, so the
                            ' menu acts on the clicked node's element.
                            Module_Fonctions_TreeView.SelectionElement(Me.treeeListLampe.SelectedNode.Text(), Me.PictureBox_Graphique)
                            Me.menuContext.Items("titreTool").Text = Me.treeeListLampe.SelectedNode.Text
                            TitreMenuEnGras()
                            ' The title entry shows the element name in bold and is disabled, so
                            ' it is only a label.
                            Me.menuContext.Items(0).Enabled = False
                            Me.menuContext.Show(Control.MousePosition)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter forces a synchronous repaint, and any key release clears image afterwards, so the
    ''' repaint triggered by Enter still runs while image is set.
    ''' </summary>
    Private Sub taillePas_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.Refresh()
        End If
        image = Nothing
    End Sub

    ''' <summary>
    ''' Adds a lamp from the lamp dialog; the tree rebuild, layout and refresh below the outer If
    ''' also run when the dialog is cancelled.
    ''' </summary>
    Private Sub boutonAjoutlampe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonAjoutlampe.Click
        If Fenetre_Ajout_Lampe.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Keeps the picture box size from before the resize in tailleEcranH and tailleEcranW.
            tailleEcranH = Me.PictureBox_Graphique.Height
            tailleEcranW = Me.PictureBox_Graphique.Width
            ' The usable drawing area is the panel minus an 80 px vertical margin and a 45 px
            ' horizontal margin; the picture box is then shrunk along one axis so that rows and
            ' columns get the same pixel size.
            PictureBox_Graphique.Height = Graphicpanel_Graphique.Height - 80
            PictureBox_Graphique.Width = Graphicpanel_Graphique.Width - 45

            ' Example: a 480 x 645 panel gives 400 x 600 usable; with ecartLigne 10 and
            ' ecartColonne 20, rows would be 40 px and columns 30 px, so the ElseIf branch runs:
            ' rapportZoomX = 10 / (400 / 30) = 0.75 and the height becomes 300, so both cell sizes
            ' are 30 px.
            If ((Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne) Then

                rapportZoomX = 1
                ' Rows are the tighter axis here, so the width is cut to ecartColonne times the
                ' row pitch divided by the usable width; rapportZoomY scales the width and
                ' rapportZoomX scales the height.
                rapportZoomY = ecartColonne / ((Me.Graphicpanel_Graphique.Width - 45) / ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne))

            ElseIf ((Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne) Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Me.Graphicpanel_Graphique.Height - 80) / ((Me.Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If

            PictureBox_Graphique.Height = CType(((Graphicpanel_Graphique.Height - 80) * rapportZoomX), Integer)
            PictureBox_Graphique.Width = CType(((Graphicpanel_Graphique.Width - 45) * rapportZoomY), Integer)

            ' The fixed offset (25, 33) keeps the picture box inside the margins subtracted above.
            Me.PictureBox_Graphique.Location = New System.Drawing.Point(25, 33)

            ' The radio button chooses the constructor style: ampoule/suspendue when checked,
            ' otherwise neon/encastree; both branches then set the same properties.
            If Fenetre_Ajout_Lampe.radioLampe.Checked = True Then

                Dim nouveauTest As New elementLampe(optionsLampes.stylesLampes.ampoule, optionsLampes.typeLampes.suspendue)
                AddHandler nouveauTest.MouseClick, AddressOf menuContextuelLampe
                AddHandler nouveauTest.MouseMove, AddressOf elementMouseMouve
                nouveauTest.isVisible = True

                nouveauTest.stylo = 2
                ' The name is "E" followed by the lamp count taken before this lamp is added; with
                ' three lamps on the canvas the new one is E3.
                nouveauTest.valeur = "E" & CompterLampe(Me.PictureBox_Graphique)
                nouveauTest.Tag = nouveauTest.valeur
                VerifierNom(nouveauTest.valeur, Me.PictureBox_Graphique)

                ' CType throws on text that cannot be converted, and nothing in this handler
                ' catches it; the element is not yet in the picture box at that point, so nothing
                ' is added and the tree steps below are skipped.
                nouveauTest.puissance = CType(Fenetre_Ajout_Lampe.textPuissance.Text, Double)

                nouveauTest.description = Fenetre_Ajout_Lampe.textDescription.Text
                nouveauTest.affichageValeur = Fenetre_Ajout_Lampe.affValeur.Checked

                nouveauTest.couleurFond = Fenetre_Ajout_Lampe.couleur
                nouveauTest.alpha = Fenetre_Ajout_Lampe.alpha
                nouveauTest.transparentBackGround = Fenetre_Ajout_Lampe.trans
                nouveauTest.typeLumi = Fenetre_Ajout_Lampe.textTypeLumi.Text
                nouveauTest.fabricLumi = Fenetre_Ajout_Lampe.textConstLumi.Text
                nouveauTest.rendeLumi = CType(Fenetre_Ajout_Lampe.textRendemLumi.Text, Integer)
                nouveauTest.nombreTube = CType(Fenetre_Ajout_Lampe.textNombreTube.Text, Integer)
                nouveauTest.nombreAllum = CType(Fenetre_Ajout_Lampe.textAllum.Text, Integer)
                nouveauTest.fluxLumi = CType(Fenetre_Ajout_Lampe.textFlux.Text, Integer)
                nouveauTest.typeAmpou = Fenetre_Ajout_Lampe.textTube.Text
                nouveauTest.fabricAmpou = Fenetre_Ajout_Lampe.textConstTube.Text
                nouveauTest.tempCouleur = CType(Fenetre_Ajout_Lampe.textTemp.Text, Integer)
                nouveauTest.IRC = CType(Fenetre_Ajout_Lampe.textIRC.Text, Integer)
                nouveauTest.fluxLumiTube = CType(Fenetre_Ajout_Lampe.textFluxTube.Text, Integer)
                nouveauTest.effiLumi = CType(Fenetre_Ajout_Lampe.textEffi.Text, Integer)
                nouveauTest.dureeLumi = CType(Fenetre_Ajout_Lampe.textDureeVie.Text, Integer)
                ' posX and posY copy the control's location as it is now, before any placement; a
                ' new control starts at (0, 0).
                nouveauTest.posX = nouveauTest.Location.X
                nouveauTest.posY = nouveauTest.Location.Y
                ' The lamp starts at 80 x 80 px, and tailleX and tailleY hold the same size.
                nouveauTest.Size = New Size(80, 80)
                nouveauTest.tailleX = 80
                nouveauTest.tailleY = 80
                ' EcranH and EcranW take the picture box size after the aspect ratio resize above.
                nouveauTest.EcranH = Me.PictureBox_Graphique.Height
                nouveauTest.EcranW = Me.PictureBox_Graphique.Width
                ' The control must be a child of the picture box before InitInteractiveControl and
                ' SelectControl run, because the later lookups by name walk this Controls
                ' collection.
                Me.PictureBox_Graphique.Controls.Add(nouveauTest)
                nouveauTest.Parent = Me.PictureBox_Graphique
                nouveauTest.InitInteractiveControl()
                nouveauTest.BringToFront()
                nouveauTest.SelectControl()

                ' When lamps are filtered out by checkLampe, the new lamp is still added and
                ' named, so it still appears in the tree, but it is hidden and unselected.
                If Me.checkLampe.Checked = False Then
                    nouveauTest.Visible = False
                    nouveauTest.UnSelectControl()
                End If
                nouveauTest.Refresh()

                ' Marks the drawing as having a new element.
                Me.nouveau = True
            Else
                Dim nouveauTest As New elementLampe(optionsLampes.stylesLampes.neon, optionsLampes.typeLampes.encastree)
                AddHandler nouveauTest.MouseClick, AddressOf menuContextuelLampe
                AddHandler nouveauTest.MouseMove, AddressOf elementMouseMouve
                nouveauTest.isVisible = True
                nouveauTest.stylo = 2
                nouveauTest.valeur = "E" & CompterLampe(Me.PictureBox_Graphique)
                nouveauTest.Tag = nouveauTest.valeur
                VerifierNom(nouveauTest.valeur, Me.PictureBox_Graphique)
                nouveauTest.puissance = CType(Fenetre_Ajout_Lampe.textPuissance.Text, Double)

                nouveauTest.description = Fenetre_Ajout_Lampe.textDescription.Text
                nouveauTest.affichageValeur = Fenetre_Ajout_Lampe.affValeur.Checked

                nouveauTest.couleurFond = Fenetre_Ajout_Lampe.couleur
                nouveauTest.alpha = Fenetre_Ajout_Lampe.alpha
                nouveauTest.transparentBackGround = Fenetre_Ajout_Lampe.trans
                nouveauTest.typeLumi = Fenetre_Ajout_Lampe.textTypeLumi.Text
                nouveauTest.fabricLumi = Fenetre_Ajout_Lampe.textConstLumi.Text
                nouveauTest.rendeLumi = CType(Fenetre_Ajout_Lampe.textRendemLumi.Text, Integer)
                nouveauTest.nombreTube = CType(Fenetre_Ajout_Lampe.textNombreTube.Text, Integer)
                nouveauTest.nombreAllum = CType(Fenetre_Ajout_Lampe.textAllum.Text, Integer)
                nouveauTest.fluxLumi = CType(Fenetre_Ajout_Lampe.textFlux.Text, Integer)
                nouveauTest.typeAmpou = Fenetre_Ajout_Lampe.textTube.Text
                nouveauTest.fabricAmpou = Fenetre_Ajout_Lampe.textConstTube.Text
                nouveauTest.tempCouleur = CType(Fenetre_Ajout_Lampe.textTemp.Text, Integer)
                nouveauTest.IRC = CType(Fenetre_Ajout_Lampe.textIRC.Text, Integer)
                nouveauTest.fluxLumiTube = CType(Fenetre_Ajout_Lampe.textFluxTube.Text, Integer)
                nouveauTest.effiLumi = CType(Fenetre_Ajout_Lampe.textEffi.Text, Integer)
                nouveauTest.dureeLumi = CType(Fenetre_Ajout_Lampe.textDureeVie.Text, Integer)
                nouveauTest.posX = nouveauTest.Location.X
                nouveauTest.posY = nouveauTest.Location.Y
                nouveauTest.Size = New Size(80, 80)
                nouveauTest.tailleX = 80
                nouveauTest.tailleY = 80
                nouveauTest.EcranH = Me.PictureBox_Graphique.Height
                nouveauTest.EcranW = Me.PictureBox_Graphique.Width
                Me.PictureBox_Graphique.Controls.Add(nouveauTest)
                nouveauTest.Parent = Me.PictureBox_Graphique
                nouveauTest.InitInteractiveControl()
                nouveauTest.BringToFront()
                nouveauTest.SelectControl()

                If Me.checkLampe.Checked = False Then
                    nouveauTest.Visible = False
                    nouveauTest.UnSelectControl()
                End If


                nouveauTest.Refresh()

                Me.nouveau = True
            End If

        End If

        ' The tree is rebuilt from the picture box children, so it picks up the new element by its
        ' valeur.
        Module_Fonctions_TreeView.RemplirTreeView(Me.PictureBox_Graphique, Me.treeeListLampe)
        Module_Fonctions_TreeView.AjusterTreeView(Me.treeeListLampe)

        ' Monterlampe, the tree adjustment and PositionTailleElem run whether or not an element
        ' was added; PositionTailleElem gets the panel size.
        Monterlampe(PictureBox_Graphique)

        Me.PositionTailleElem(Me.Graphicpanel_Graphique.Size)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Adds a furniture element from the furniture dialog; the resize logic matches the lamp
    ''' handler, and the tree and layout steps after the outer If also run on cancel.
    ''' </summary>
    Private Sub boutonAjoutMeuble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonAjoutMeuble.Click
        If Fenetre_Ajout_Meuble.ShowDialog = Windows.Forms.DialogResult.OK Then

            tailleEcranH = Me.PictureBox_Graphique.Height
            tailleEcranW = Me.PictureBox_Graphique.Width
            PictureBox_Graphique.Height = Graphicpanel_Graphique.Height - 80
            PictureBox_Graphique.Width = Graphicpanel_Graphique.Width - 45

            ' Same aspect ratio fit as for lamps: the axis with the smaller cell pitch keeps ratio
            ' 1 and the other axis is shrunk to match it.
            If ((Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne) Then

                rapportZoomX = 1
                rapportZoomY = ecartColonne / ((Me.Graphicpanel_Graphique.Width - 45) / ((Me.Graphicpanel_Graphique.Height - 80) / ecartLigne))

            ElseIf ((Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne) Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Me.Graphicpanel_Graphique.Height - 80) / ((Me.Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If

            PictureBox_Graphique.Height = CType(((Graphicpanel_Graphique.Height - 80) * rapportZoomX), Integer)
            PictureBox_Graphique.Width = CType(((Graphicpanel_Graphique.Width - 45) * rapportZoomY), Integer)

            Me.PictureBox_Graphique.Location = New System.Drawing.Point(25, 33)

            ' A dialog type of 0 builds a chaise that takes the dialog's angle; any other value
            ' builds a bureau that takes the dialog's rotate value.
            If Fenetre_Ajout_Meuble.type = 0 Then
                Dim nouveauMeuble As New elementMeuble(optionsMeuble.styleMeuble.chaise, optionsMeuble.typeMeuble.droit)
                AddHandler nouveauMeuble.MouseClick, AddressOf menuContextuelMeuble
                AddHandler nouveauMeuble.MouseMove, AddressOf elementMouseMouve
                nouveauMeuble.angle = Fenetre_Ajout_Meuble.angle
                nouveauMeuble.isVisible = True
                nouveauMeuble.stylo = 2
                nouveauMeuble.description = Fenetre_Ajout_Meuble.description.Text
                ' Furniture names use "P" plus the furniture count taken before the element is
                ' added, so the first piece on an empty canvas is P0.
                nouveauMeuble.valeur = "P" & CompterMeuble(Me.PictureBox_Graphique)
                nouveauMeuble.Tag = nouveauMeuble.valeur
                VerifierNom(nouveauMeuble.valeur, Me.PictureBox_Graphique)

                nouveauMeuble.affichageValeur = Fenetre_Ajout_Meuble.affValeur.Checked
                nouveauMeuble.transparentBackGround = Fenetre_Ajout_Meuble.transparence.Checked
                ' Transparency, alpha and background colour are read straight from the dialog
                ' controls, not from dialog fields as in the lamp handler.
                nouveauMeuble.alpha = Fenetre_Ajout_Meuble.sliderAlpha.Value
                nouveauMeuble.couleurFond = Fenetre_Ajout_Meuble.pictureCouleurFond.BackColor

                nouveauMeuble.posX = nouveauMeuble.Location.X
                nouveauMeuble.posY = nouveauMeuble.Location.Y
                nouveauMeuble.Size = New Size(80, 80)
                nouveauMeuble.tailleX = 80
                nouveauMeuble.tailleY = 80
                nouveauMeuble.EcranH = Me.PictureBox_Graphique.Height
                nouveauMeuble.EcranW = Me.PictureBox_Graphique.Width
                Me.PictureBox_Graphique.Controls.Add(nouveauMeuble)
                nouveauMeuble.Parent = Me.PictureBox_Graphique

                nouveauMeuble.InitInteractiveControl()
                nouveauMeuble.BringToFront()
                nouveauMeuble.SelectControl()

                ' When checkMeuble is off, the new furniture is hidden and unselected but stays in
                ' the picture box and in the rebuilt tree.
                If Me.checkMeuble.Checked = False Then
                    nouveauMeuble.Visible = False
                    nouveauMeuble.UnSelectControl()
                End If
                nouveauMeuble.Refresh()

                Me.nouveau = True


            Else
                Dim nouveauTest As New elementMeuble(optionsMeuble.styleMeuble.bureau, optionsMeuble.typeMeuble.droit)
                AddHandler nouveauTest.MouseClick, AddressOf menuContextuelMeuble
                AddHandler nouveauTest.MouseMove, AddressOf elementMouseMouve
                nouveauTest.rotate = Fenetre_Ajout_Meuble.rotate
                nouveauTest.isVisible = True
                nouveauTest.stylo = 2
                nouveauTest.description = Fenetre_Ajout_Meuble.description.Text
                nouveauTest.valeur = "P" & CompterMeuble(Me.PictureBox_Graphique)
                nouveauTest.Tag = nouveauTest.valeur
                VerifierNom(nouveauTest.valeur, Me.PictureBox_Graphique)

                nouveauTest.affichageValeur = Fenetre_Ajout_Meuble.affValeur.Checked
                nouveauTest.transparentBackGround = Fenetre_Ajout_Meuble.transparence.Checked
                nouveauTest.alpha = Fenetre_Ajout_Meuble.sliderAlpha.Value
                nouveauTest.couleurFond = Fenetre_Ajout_Meuble.pictureCouleurFond.BackColor

                nouveauTest.posX = nouveauTest.Location.X
                nouveauTest.posY = nouveauTest.Location.Y
                nouveauTest.Size = New Size(80, 80)
                nouveauTest.tailleX = 80
                nouveauTest.tailleY = 80
                nouveauTest.EcranH = Me.PictureBox_Graphique.Height
                nouveauTest.EcranW = Me.PictureBox_Graphique.Width
                Me.PictureBox_Graphique.Controls.Add(nouveauTest)
                nouveauTest.Parent = Me.PictureBox_Graphique
                nouveauTest.InitInteractiveControl()
                nouveauTest.BringToFront()
                nouveauTest.SelectControl()


                If Me.checkMeuble.Checked = False Then
                    nouveauTest.Visible = False
                    nouveauTest.UnSelectControl()
                End If
                nouveauTest.Refresh()

                Me.nouveau = True
            End If
        End If

        ' The tree is refilled from the picture box children so it includes the new furniture name
        ' before it is adjusted.
        Module_Fonctions_TreeView.RemplirTreeView(Me.PictureBox_Graphique, Me.treeeListLampe)


        Module_Fonctions_TreeView.AjusterTreeView(Me.treeeListLampe)


        Monterlampe(PictureBox_Graphique)
        Me.PositionTailleElem(Me.Graphicpanel_Graphique.Size)
        Me.Refresh()
    End Sub

End Class
