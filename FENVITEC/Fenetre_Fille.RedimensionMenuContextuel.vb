' Keeps the tempo panels' contents and the plan picture box sized to their containers, and drives
' the right-click menu on the plan's lamp, furniture and door elements. Each resize handler lays
' out the three tempo children, then calls PositionTailleElem. PositionTailleElem trims the plan
' box to the ecartColonne/ecartLigne ratio and moves every element to match. It then stores the
' box size in tailleEcranW and tailleEcranH, which the next call divides by. The menu actions work
' on every element whose selection flag is set: edit through modal dialogs, delete into the
' one-slot historique undo record, or show info; edit and delete then rebuild treeeListLampe and
' set nouveau.
Imports DesignUI.CustomUI.Forms.Controls
Imports Lumiere.LumiereControle
Imports HybridTools.Forms
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form
    'pour la sauvegarde
    'version du fichier
    'pour la sauvegarde
    'Taille de l'écran pour afficher les élements au bonne pos
    'savoir si l'on est dans un nouveau fichier ou pas pour la sauvegarde
    'pour l'affichage après modification

    ' Sert a copier coller les Elements

    Private Sub GraphicPanelStatTempo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanelStatTempo.Resize

        ' Each child is placed at (5, 35) and made 50 px shorter and 20 px narrower than its own
        ' panel. On a 400 x 300 panel it spans x 5 to 385 and y 35 to 285, leaving 15 px clear at
        ' the right and bottom. All three children are laid out whichever panel fired.
        Me.picture_tempo_graph.Height = Me.GraphicPanelTempoGraph.Height - 50
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_graph.Width = Me.GraphicPanelTempoGraph.Width - 20
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_graph.Location = New Point(5, 35)

        Me.picture_tempo_glo.Height = Me.GraphicPanelTempoGlo.Height - 50
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_glo.Width = Me.GraphicPanelTempoGlo.Width - 20
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_glo.Location = New Point(5, 35)

        Me.TreeListStatTempo.Height = Me.GraphicPanelStatTempo.Height - 50
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.TreeListStatTempo.Width = Me.GraphicPanelStatTempo.Width - 20
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.TreeListStatTempo.Location = New Point(5, 35)

        ' imageTempo is dropped on every resize, so any code that draws from it must handle
        ' Nothing.
        imageTempo = Nothing

        ' The plan is laid out again from Graphicpanel_Graphique's size, not from the panel that
        ' fired.
        PositionTailleElem(Graphicpanel_Graphique.Size)

        AjusterTreeView(TreeListStatTempo)

    End Sub
    ''' <summary>
    ''' Runs the same steps as GraphicPanelStatTempo_Resize, for the graph panel; both handlers must
    ''' be changed together or the layouts drift apart.
    ''' </summary>
    Private Sub GraphicPanelTempoGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanelTempoGraph.Resize

        Me.picture_tempo_graph.Height = Me.GraphicPanelTempoGraph.Height - 50
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_graph.Width = Me.GraphicPanelTempoGraph.Width - 20
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_graph.Location = New Point(5, 35)

        Me.picture_tempo_glo.Height = Me.GraphicPanelTempoGlo.Height - 50
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_glo.Width = Me.GraphicPanelTempoGlo.Width - 20
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.picture_tempo_glo.Location = New Point(5, 35)

        Me.TreeListStatTempo.Height = Me.GraphicPanelStatTempo.Height - 50
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.TreeListStatTempo.Width = Me.GraphicPanelStatTempo.Width - 20
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.TreeListStatTempo.Location = New Point(5, 35)
        imageTempo = Nothing

        PositionTailleElem(Graphicpanel_Graphique.Size)

        AjusterTreeView(TreeListStatTempo)


    End Sub
    ''' <summary>
    ''' taille is the size of the plan's container. The box gets 80 px less height and 45 px less
    ''' width, then loses the excess on one side so that width over height equals ecartColonne over
    ''' ecartLigne. Both ecart values must be non-zero.
    ''' </summary>
    Public Sub PositionTailleElem(ByVal taille As System.Drawing.Size)

        ' This first sizing is provisional; the size is set again once the zoom ratios are known.
        Me.PictureBox_Graphique.Height = taille.Height - 80
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.PictureBox_Graphique.Width = taille.Width - 45
        ' pour que le scrollbar n'appercait pas sous le panel graphique

        If (taille.Height - 80) / ecartLigne < (taille.Width - 45) / ecartColonne Then
            ' Here the height is the tight side, so the full height is kept and only the width is
            ' cut.
            Me.rapportZoomX = 1
            ' This reduces to ecartColonne * h / (ecartLigne * w), with h and w the trimmed height
            ' and width. Example: h 400, w 1000, ecartLigne 10, ecartColonne 20 give 40 < 50 and a
            ' ratio of 20 / 25 = 0.8. The box becomes 800 wide by 400 high, which is the 2:1
            ' column to row ratio.
            Me.rapportZoomY = ecartColonne / ((taille.Width - 45) / ((taille.Height - 80) / ecartLigne))

        ElseIf (taille.Height - 80) / ecartLigne > (taille.Width - 45) / ecartColonne Then
            ' Here the width is the tight side: the full width is kept and the height is cut by
            ' ecartLigne * w / (ecartColonne * h).
            Me.rapportZoomY = 1
            Me.rapportZoomX = ecartLigne / ((taille.Height - 80) / ((taille.Width - 45) / ecartColonne))
        Else
            ' Equal ratios already match the grid, so neither side is cut.
            Me.rapportZoomX = 1
            Me.rapportZoomY = 1
        End If
        ' rapportZoomX scales the height and rapportZoomY scales the width. The Double products
        ' are rounded to Integer when assigned.
        Me.PictureBox_Graphique.Height = (taille.Height - 80) * rapportZoomX
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.PictureBox_Graphique.Width = (taille.Width - 45) * rapportZoomY
        ' pour que le scrollbar n'appercait pas sous le panel graphique
        Me.PictureBox_Graphique.Location = New Point(25, 33)
        ' Only files with versionFichier above 10 have their elements moved and resized; older
        ' files keep element positions as they are.
        If versionFichier > 10 Then
            Dim polW As Single
            Dim polH As Single
            If tailleEcranW <> 0 Then
                ' polW is the box width over the recorded screen width and polH the box height
                ' over the recorded screen height. Example: a 500 x 250 box with a recorded
                ' screen of 250 x 500 gives polW 2 and polH 0.5. A zero side falls back to 1 so
                ' the division is never by zero.
                polW = (Me.PictureBox_Graphique.Width / tailleEcranW)
            Else
                polW = 1
            End If
            If tailleEcranH <> 0 Then
                polH = (Me.PictureBox_Graphique.Height / tailleEcranH)
            Else
                polH = 1
            End If

            ' Every child is tested against the three element types; controls of any other type
            ' are left where they are.
            For Each objet In Me.PictureBox_Graphique.Controls

                If TypeOf objet Is elementLampe Then
                    Dim elem As elementLampe = objet

                    ' An element with its own recorded screen size is scaled from that size to the
                    ' current box. Example: EcranW 800, a box 400 wide and posX 100 give x 50;
                    ' tailleX 60 gives width 30. Because the stored posX, posY, tailleX and
                    ' tailleY are read, rather than the current Location, this branch gives the
                    ' same result however often it runs. An element with a zero side falls back to
                    ' polW and polH.
                    If elem.EcranH = 0 Or elem.EcranW = 0 Then
                        elem.Location = New Point(elem.posX * polW, elem.posY * polH)
                        elem.Size = New Size(elem.tailleX * polW, elem.tailleY * polH)
                    Else
                        elem.Location = New Point(elem.posX * (Me.PictureBox_Graphique.Width / elem.EcranW), _
                                                  elem.posY * (Me.PictureBox_Graphique.Height / elem.EcranH))
                        elem.Size = New Size(elem.tailleX * (Me.PictureBox_Graphique.Width / elem.EcranW), _
                                             elem.tailleY * (Me.PictureBox_Graphique.Height / elem.EcranH))
                    End If

                    ' Refresh redraws the element at its new size straight away.
                    elem.Refresh()

                End If
                ' Furniture follows the same two scaling rules as lamps.
                If TypeOf objet Is elementMeuble Then
                    Dim Elem As elementMeuble = objet
                    If Elem.EcranH = 0 Or Elem.EcranW = 0 Then
                        Elem.Location = New Point(Elem.posX * polW, Elem.posY * polH)
                        Elem.Size = New Size(Elem.tailleX * polW, Elem.tailleY * polH)
                    Else
                        Elem.Location = New Point(Elem.posX * (Me.PictureBox_Graphique.Width / Elem.EcranW), _
                                                  Elem.posY * (Me.PictureBox_Graphique.Height / Elem.EcranH))
                        Elem.Size = New Size(Elem.tailleX * (Me.PictureBox_Graphique.Width / Elem.EcranW), _
                                            Elem.tailleY * (Me.PictureBox_Graphique.Height / Elem.EcranH))
                    End If

                    Elem.Refresh()
                End If
                ' Doors, windows and walls follow the same two scaling rules as well.
                If TypeOf objet Is elementPorte Then
                    Dim Elem As elementPorte = objet
                    If Elem.EcranH = 0 Or Elem.EcranW = 0 Then
                        Elem.Location = New Point(Elem.posX * polW, Elem.posY * polH)
                        Elem.Size = New Size(Elem.tailleX * polW, Elem.tailleY * polH)
                    Else
                        Elem.Location = New Point(Elem.posX * (Me.PictureBox_Graphique.Width / Elem.EcranW), _
                                                 Elem.posY * (Me.PictureBox_Graphique.Height / Elem.EcranH))
                        Elem.Size = New Size(Elem.tailleX * (Me.PictureBox_Graphique.Width / Elem.EcranW), _
                                            Elem.tailleY * (Me.PictureBox_Graphique.Height / Elem.EcranH))
                    End If
                    Elem.Refresh()
                End If
            Next
        End If
        ' The box just sized becomes the recorded screen size.
        tailleEcranH = Me.PictureBox_Graphique.Height
        tailleEcranW = Me.PictureBox_Graphique.Width

    End Sub

    ''' <summary>
    ''' Shows the first item of menuContext in bold 12 points. The font is made on the first call
    ''' and kept after it.
    ''' </summary>
    Private Sub TitreMenuEnGras()
        If Not (Me.menuContext.Items(0).Font.Bold AndAlso Me.menuContext.Items(0).Font.Size = 12) Then Me.menuContext.Items(0).Font = New Font(Me.Font.FontFamily, 12, Drawing.FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' There is no Handles clause here. sender is cast to elementLampe, so this handler may be
    ''' wired only to lamp elements. Nothing happens unless type is 0 and the button is the right
    ''' one.
    ''' </summary>
    Private Sub menuContextuelLampe(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If type = 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim elem As elementLampe = sender
                ' The title is set by the key titreTool but bolded and disabled as Items(0). That
                ' item must stay first in menuContext for the title line to look and act as a
                ' heading.
                Me.menuContext.Items("titreTool").Text = elem.valeur
                TitreMenuEnGras()
                ' Disabling the title keeps it from being clicked as a command.
                Me.menuContext.Items(0).Enabled = False
                ' MousePosition is in screen coordinates, so the menu opens at the cursor.
                Me.menuContext.Show(MousePosition)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same menu as for lamps, with elementMeuble as the sender; the same type 0 and right-button
    ''' rules apply.
    ''' </summary>
    Private Sub menuContextuelMeuble(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If type = 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim elem As elementMeuble = sender
                Me.menuContext.Items("titreTool").Text = elem.valeur
                TitreMenuEnGras()
                Me.menuContext.Items(0).Enabled = False
                Me.menuContext.Show(MousePosition)
            End If
        End If

    End Sub
    Private Sub menuContextuelPorte(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If type = 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then

                Dim elem As elementPorte = sender
                ' Both branches build the same menu, so walls and other openings get the same
                ' title and items.
                If elem.type <> optionsLampes.typePorte.Mur Then
                    Me.menuContext.Items("titreTool").Text = elem.valeur
                    TitreMenuEnGras()
                    Me.menuContext.Items(0).Enabled = False
                    Me.menuContext.Show(MousePosition)
                Else
                    Me.menuContext.Items("titreTool").Text = elem.valeur
                    TitreMenuEnGras()
                    Me.menuContext.Items(0).Enabled = False
                    Me.menuContext.Show(MousePosition)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens one modal edit dialog for each selected element, in control order; selecting three
    ''' elements gives three dialogs one after another. Cancel leaves that element unchanged, and
    ''' each dialog is disposed before the next element.
    ''' </summary>
    Private Sub ModifierLélémentTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModifierLelementTool.Click
        For i As Integer = 0 To Me.PictureBox_Graphique.Controls.Count - 1

            If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementLampe Then

                Dim Element As elementLampe = Me.PictureBox_Graphique.Controls.Item(i)
                If Element.selection = True Then
                    Dim fenetre As New Fenetre_Ajout_Lampe

                    ' Only the neon skin ticks radioRect; any other skin opens with radioLampe
                    ' ticked.
                    If Element.skin = optionsLampes.stylesLampes.neon Then
                        fenetre.radioRect.Checked = True
                    Else
                        fenetre.radioLampe.Checked = True
                    End If
                    fenetre.textDescription.Text = Element.description
                    fenetre.affValeur.Checked = Element.affichageValeur
                    fenetre.pictureCouleurFond.BackColor = Element.couleurFond
                    fenetre.sliderAlpha.Value = Element.alpha

                    fenetre.transparence.Checked = Element.transparentBackGround
                    fenetre.textPuissance.Text = Element.puissance
                    fenetre.textTypeLumi.Text = Element.typeLumi
                    fenetre.textConstLumi.Text = Element.fabricLumi
                    fenetre.textRendemLumi.Text = Element.rendeLumi
                    fenetre.textNombreTube.Text = Element.nombreTube
                    fenetre.textAllum.Text = Element.nombreAllum
                    fenetre.textFlux.Text = Element.fluxLumi
                    fenetre.textTube.Text = Element.typeAmpou
                    fenetre.textConstTube.Text = Element.fabricAmpou
                    fenetre.textTemp.Text = Element.tempCouleur
                    fenetre.textIRC.Text = Element.IRC
                    fenetre.textFluxTube.Text = Element.fluxLumiTube
                    fenetre.textEffi.Text = Element.effiLumi
                    fenetre.textDureeVie.Text = Element.dureeLumi

                    If fenetre.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Skin and type are saved as a pair: ampoule always goes with suspendue
                        ' and neon with encastree, so the dialog sets the type only through the
                        ' style.
                        If fenetre.radioLampe.Checked Then
                            Element.skin = optionsLampes.stylesLampes.ampoule
                            Element.type = optionsLampes.typeLampes.suspendue
                        Else
                            Element.skin = optionsLampes.stylesLampes.neon
                            Element.type = optionsLampes.typeLampes.encastree
                        End If
                        Element.puissance = fenetre.textPuissance.Text
                        Element.transparentBackGround = fenetre.transparence.Checked
                        Element.description = fenetre.textDescription.Text
                        Element.affichageValeur = fenetre.affValeur.Checked
                        Element.alpha = fenetre.sliderAlpha.Value
                        Element.couleurFond = fenetre.pictureCouleurFond.BackColor
                        Element.typeLumi = fenetre.textTypeLumi.Text
                        Element.fabricLumi = fenetre.textConstLumi.Text
                        Element.rendeLumi = fenetre.textRendemLumi.Text
                        Element.nombreTube = fenetre.textNombreTube.Text
                        Element.nombreAllum = fenetre.textAllum.Text
                        Element.fluxLumi = fenetre.textFlux.Text
                        Element.typeAmpou = fenetre.textTube.Text
                        Element.fabricAmpou = fenetre.textConstTube.Text
                        Element.tempCouleur = fenetre.textTemp.Text
                        Element.IRC = fenetre.textIRC.Text
                        Element.fluxLumiTube = fenetre.textFluxTube.Text
                        Element.effiLumi = fenetre.textEffi.Text
                        Element.dureeLumi = fenetre.textDureeVie.Text
                    End If
                    fenetre.Dispose()
                End If

            End If

            If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementMeuble Then

                Dim Element As elementMeuble = Me.PictureBox_Graphique.Controls.Item(i)
                If Element.selection = True Then
                    Dim fenetre As New Fenetre_Ajout_Meuble
                    ' Only bureau passes rotate; every other skin passes angle. On OK, the single
                    ' TrackBar1 value goes back into whichever of the two matches the chosen kind.
                    If Element.skin = optionsMeuble.styleMeuble.bureau Then
                        fenetre.type = 1
                        fenetre.rotate = Element.rotate

                    Else
                        fenetre.type = 0
                        fenetre.angle = Element.angle

                    End If
                    fenetre.description.Text = Element.description
                    fenetre.affValeur.Checked = Element.affichageValeur
                    fenetre.pictureCouleurFond.BackColor = Element.couleurFond

                    fenetre.transparence.Checked = Element.transparentBackGround
                    fenetre.sliderAlpha.Value = Element.alpha
                    If fenetre.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' fenetre.type is read after the dialog closes, so the user can switch the
                        ' kind. Any result other than 1 is stored as chaise.
                        If fenetre.type = 1 Then
                            Element.skin = optionsMeuble.styleMeuble.bureau
                            Element.rotate = fenetre.TrackBar1.Value

                        Else
                            Element.skin = optionsMeuble.styleMeuble.chaise
                            Element.angle = fenetre.TrackBar1.Value
                        End If
                        Element.description = fenetre.description.Text
                        Element.affichageValeur = fenetre.affValeur.Checked
                        Element.couleurFond = fenetre.pictureCouleurFond.BackColor
                        Element.transparentBackGround = fenetre.transparence.Checked
                        Element.alpha = fenetre.sliderAlpha.Value


                    End If
                    fenetre.Dispose()
                End If

            End If
            If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementPorte Then

                Dim Element As elementPorte = Me.PictureBox_Graphique.Controls.Item(i)
                If Element.selection = True Then
                    Dim fenetre As New Fenetre_Ajout_porte

                    ' Porte and Fenetre have their own radio buttons; any other type value opens
                    ' as a wall and is saved as Mur on OK.
                    If Element.type = optionsLampes.typePorte.Porte Then
                        fenetre.radioporte.Checked = True

                    ElseIf Element.type = optionsLampes.typePorte.Fenetre Then
                        fenetre.radioFenetre.Checked = True
                    Else
                        fenetre.radioMur.Checked = True

                    End If
                    fenetre.textDescription.Text = Element.description
                    fenetre.affValeur.Checked = Element.affichageValeur
                    fenetre.pictureCouleurFond.BackColor = Element.couleurFond

                    fenetre.transparence.Checked = Element.transparentBackGround
                    fenetre.sliderAlpha.Value = Element.alpha
                    If fenetre.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If (fenetre.radioporte.Checked) Then
                            Element.type = optionsLampes.typePorte.Porte
                        ElseIf fenetre.radioFenetre.Checked Then
                            Element.type = optionsLampes.typePorte.Fenetre
                        Else
                            Element.type = optionsLampes.typePorte.Mur
                        End If
                        Element.description = fenetre.textDescription.Text
                        Element.affichageValeur = fenetre.affValeur.Checked
                        Element.couleurFond = fenetre.pictureCouleurFond.BackColor
                        Element.transparentBackGround = fenetre.transparence.Checked
                        Element.alpha = fenetre.sliderAlpha.Value


                    End If
                    fenetre.Dispose()
                End If

            End If
        Next
        ' The redraw, the tree rebuild and nouveau = True run after every pass, even when all the
        ' dialogs were cancelled.
        Me.Refresh()
        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
        nouveau = True
    End Sub

    ''' <summary>
    ''' Deletes every selected element from the plan, keeping the last one in historique for undo.
    ''' With no children on the plan nothing happens at all: the tree is not rebuilt and nouveau is
    ''' not set.
    ''' </summary>
    Private Sub SupprimerLélémentTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupprimerLelementTool.Click
        If Me.PictureBox_Graphique.Controls.Count > 0 Then
            ' These branches act only when the caller passes a plan element as sender. They
            ' dispose it outright, without an undo record.
            If TypeOf sender Is elementLampe Then
                Dim elem As elementLampe = sender

                Me.contextAnnuler.Enabled = True
                elem.Dispose()

            ElseIf TypeOf sender Is elementMeuble Then
                Dim elem As elementMeuble = sender

                Me.contextAnnuler.Enabled = True
                elem.Dispose()
            ElseIf TypeOf sender Is elementPorte Then
                Dim elem As elementPorte = sender

                Me.contextAnnuler.Enabled = True
                elem.Dispose()
            End If

' Taking a control off PictureBox_Graphique.Controls shifts the
' indexes. So after each removal the scan restarts from index 0 instead of going on. It ends only
' when a full pass finds no selected element.
[isNot]:
            ' Example: with children [lamp A selected, chair, door B selected], the first pass
            ' removes A at index 0 and restarts. The second pass finds B at index 1, removes it
            ' and restarts. The third pass finds nothing and falls through. historique then holds
            ' B.
            For i As Integer = 0 To Me.PictureBox_Graphique.Controls.Count - 1

                If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementLampe Then

                    Dim Element As elementLampe = Me.PictureBox_Graphique.Controls.Item(i)
                    If Element.selection = True Then
                        ' Each deletion keeps the deleted element, off the plan and with its
                        ' handles hidden, in the same slot, for undo to put it back. After deleting
                        ' several items, only the last one's entry is left. historique must already
                        ' hold at least one row and two columns.
                        historique(0, 0) = Element
                        historique(0, 1) = "cop"
                        Me.contextAnnuler.Enabled = True
                        Element.UnSelectControl() : Me.PictureBox_Graphique.Controls.Remove(Element)

                        GoTo [isNot]
                    End If

                End If
                If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementMeuble Then

                    Dim Element As elementMeuble = Me.PictureBox_Graphique.Controls.Item(i)
                    If Element.selection = True Then
                        historique(0, 0) = Element
                        historique(0, 1) = "cop"
                        Me.contextAnnuler.Enabled = True
                        Element.UnSelectControl() : Me.PictureBox_Graphique.Controls.Remove(Element)

                        GoTo [isNot]

                    End If

                End If
                If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementPorte Then

                    Dim Element As elementPorte = Me.PictureBox_Graphique.Controls.Item(i)
                    If Element.selection = True Then
                        historique(0, 0) = Element
                        historique(0, 1) = "cop"
                        Me.contextAnnuler.Enabled = True
                        Element.UnSelectControl() : Me.PictureBox_Graphique.Controls.Remove(Element)
                        GoTo [isNot]
                    End If

                End If
            Next

            ' The tree is rebuilt only once no selected element is left, so it lists the remaining
            ' controls.
            RemplirTreeView(PictureBox_Graphique, treeeListLampe)
            nouveau = True

        End If
    End Sub

    ''' <summary>
    ''' Shows a read-only modal info dialog for each selected element in control order; nothing is
    ''' written back to the elements.
    ''' </summary>
    Private Sub InformationsComplètesTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InformationsComplètesTool.Click
        For i As Integer = 0 To Me.PictureBox_Graphique.Controls.Count - 1
            ' The ElseIf chain lets each child match at most one element type.
            If TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementLampe Then
                Dim Element As elementLampe = Me.PictureBox_Graphique.Controls.Item(i)
                If Element.selection = True Then
                    Dim infos As New Fenetre_Infos_Lampe
                    ' Each label gets the property named on its own line. The pairing does not
                    ' follow the names one to one: labelTypeLumiResult receives typeAmpou and
                    ' labelTypeResult receives typeLumi.
                    infos.labelAllumResult.Text = Element.nombreAllum
                    infos.labelConstrLumiResult.Text = Element.fabricAmpou
                    infos.labelConstrResult.Text = Element.fabricLumi
                    infos.labelDureeResult.Text = Element.dureeLumi
                    infos.labelEffiResult.Text = Element.effiLumi
                    infos.labelFluLumiResult.Text = Element.fluxLumiTube
                    infos.labelFluxResult.Text = Element.fluxLumi
                    infos.labelIRCResult.Text = Element.IRC
                    infos.labelNbrResult.Text = Element.nombreTube
                    infos.labelPuiResult.Text = Element.puissance
                    infos.labelRendeResult.Text = Element.rendeLumi
                    infos.labelTempResult.Text = Element.tempCouleur
                    infos.labelTypeLumiResult.Text = Element.typeAmpou
                    infos.labelTypeResult.Text = Element.typeLumi
                    infos.textDescri.Text = Element.description
                    infos.ShowDialog()

                End If

            ElseIf TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementMeuble Then

                Dim Element As elementMeuble = Me.PictureBox_Graphique.Controls.Item(i)
                If Element.selection = True Then

                    ' Furniture shows only its description, in the same dialog that doors use.
                    Dim infos As New Fenetre_Infos_Poste

                    infos.textDescri.Text = Element.description


                    infos.ShowDialog()


                End If

            ElseIf TypeOf Me.PictureBox_Graphique.Controls.Item(i) Is elementPorte Then

                Dim Element As elementPorte = Me.PictureBox_Graphique.Controls.Item(i)
                If Element.selection = True Then

                    Dim infos As New Fenetre_Infos_Poste

                    infos.textDescri.Text = Element.description


                    ' The dialog title is read with INI.GetIni, with cheminlangue and a section
                    ' and key chosen by the element type, and " :" is added at the end. Walls use
                    ' poste/infomur; doors and windows use fenetre/descrouv.
                    If Element.type = optionsLampes.typePorte.Mur Then
                        infos.Text = INI.GetIni("poste", "infomur", cheminlangue) & " :"
                    Else

                        infos.Text = INI.GetIni("fenetre", "descrouv", cheminlangue) & " :"
                    End If



                    infos.ShowDialog()

                End If
            End If

        Next
    End Sub
End Class
