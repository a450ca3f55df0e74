' Provides copy, paste and a one-step undo for lamp, furniture and door controls placed on
' PictureBox_Graphique, plus a routine that gathers the edge values of a grid. Copy scans the plan
' for selected controls and builds a new, unattached element in one of three form-level buffers
' (elementCopieLampe, elementCopieMeuble, elementCopieporte); filling one buffer clears the other
' two. Paste inserts the buffered control, records it in row 0 of historique with the mark "sup",
' then calls copy again so the buffer holds a new instance. Undo and the context menu read that
' same row, and paste is only enabled by a copy that found a selected element.
Imports Lumiere.LumiereControle
Imports FENVITEC.Module_Fonctions_TreeView
Imports FENVITEC.Module_Fonctions_Presentation
Imports System.Windows.Forms



Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Controls are scanned in collection order, and each selected element replaces the buffer, so
    ''' with several selected only the last one in that order is kept. Nothing is added to the plan
    ''' here; the new control only receives handlers and copied properties.
    ''' </summary>
    Private Sub CopierLelementTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopierLelementTool.Click

        Dim pos As Integer
        Dim lampeControl As elementLampe
        Dim meubleControl As elementMeuble
        Dim porteControl As elementPorte


        ' If nothing is selected, the buffers and the paste button keep their previous state, but
        ' the refresh, tree refill and nouveau assignment after the loop still run.
        For pos = 0 To Me.PictureBox_Graphique.Controls.Count - 1

            If TypeOf (Me.PictureBox_Graphique.Controls.Item(pos)) Is elementLampe Then
                lampeControl = Me.PictureBox_Graphique.Controls.Item(pos)

                If lampeControl.selection = True Then

                    If elementCopieMeuble IsNot Nothing Then

                        elementCopieMeuble = Nothing
                    End If

                    If elementCopieporte IsNot Nothing Then

                        elementCopieporte = Nothing
                    End If
                    elementCopieLampe = New elementLampe
                    ' Handlers are attached now so the control already responds to clicks and
                    ' moves as soon as paste adds it to the plan.
                    AddHandler elementCopieLampe.MouseClick, AddressOf menuContextuelLampe
                    AddHandler elementCopieLampe.MouseMove, AddressOf elementMouseMouve

                    ' Type is derived from skin, not copied: skin 0 gives type 2, and any other
                    ' skin becomes skin 1 with type 0, so a source with skin 2 would be copied as
                    ' skin 1.
                    If lampeControl.skin = 0 Then

                        elementCopieLampe.skin = 0
                        elementCopieLampe.type = 2
                    Else
                        elementCopieLampe.skin = 1
                        elementCopieLampe.type = 0
                    End If


                    ' The copy always starts visible with stylo 2, whatever the source had.
                    elementCopieLampe.isVisible = True
                    elementCopieLampe.stylo = 2


                    elementCopieLampe.valeur = lampeControl.valeur
                    'Verifier si le nom est pas deja attribué
                    VerifierNom(elementCopieLampe.valeur, Me.PictureBox_Graphique)

                    elementCopieLampe.description = lampeControl.description
                    elementCopieLampe.affichageValeur = lampeControl.affichageValeur
                    elementCopieLampe.couleurFond = lampeControl.couleurFond
                    elementCopieLampe.alpha = lampeControl.alpha
                    elementCopieLampe.transparentBackGround = lampeControl.transparentBackGround
                    elementCopieLampe.puissance = lampeControl.puissance
                    elementCopieLampe.typeLumi = lampeControl.typeLumi
                    elementCopieLampe.fabricLumi = lampeControl.fabricLumi
                    elementCopieLampe.rendeLumi = lampeControl.rendeLumi
                    elementCopieLampe.nombreTube = lampeControl.nombreTube
                    elementCopieLampe.nombreAllum = lampeControl.nombreAllum
                    elementCopieLampe.fluxLumi = lampeControl.fluxLumi
                    elementCopieLampe.typeAmpou = lampeControl.typeAmpou
                    elementCopieLampe.fabricAmpou = lampeControl.fabricAmpou
                    elementCopieLampe.tempCouleur = lampeControl.tempCouleur
                    elementCopieLampe.IRC = lampeControl.IRC
                    elementCopieLampe.fluxLumiTube = lampeControl.fluxLumiTube
                    elementCopieLampe.effiLumi = lampeControl.effiLumi
                    elementCopieLampe.dureeLumi = lampeControl.dureeLumi

                    ' Size and tailleX/tailleY come from the source, but Location is not copied,
                    ' and EcranH/EcranW take the plan's current dimensions rather than the
                    ' source's.
                    elementCopieLampe.Size = lampeControl.Size
                    elementCopieLampe.tailleX = lampeControl.tailleX
                    elementCopieLampe.tailleY = lampeControl.tailleY
                    elementCopieLampe.EcranH = Me.PictureBox_Graphique.Height
                    elementCopieLampe.EcranW = Me.PictureBox_Graphique.Width
                    ' Paste becomes available only once a selected element has been found.
                    CollerLelementTool.Enabled = True

                End If
            End If

            If TypeOf (Me.PictureBox_Graphique.Controls.Item(pos)) Is elementMeuble Then
                meubleControl = Me.PictureBox_Graphique.Controls.Item(pos)
                If meubleControl.selection = True Then
                    If elementCopieLampe IsNot Nothing Then

                        elementCopieLampe = Nothing
                    End If
                    If elementCopieporte IsNot Nothing Then

                        elementCopieporte = Nothing
                    End If
                    elementCopieMeuble = New elementMeuble
                    AddHandler elementCopieMeuble.MouseClick, AddressOf menuContextuelMeuble
                    AddHandler elementCopieMeuble.MouseMove, AddressOf elementMouseMouve

                    ' Only one orientation value is carried over: skin 1 copies rotate, and any
                    ' other skin becomes skin 0 and copies angle instead.
                    If meubleControl.skin = 1 Then

                        elementCopieMeuble.skin = 1
                        elementCopieMeuble.rotate = meubleControl.rotate


                    Else
                        elementCopieMeuble.skin = 0
                        elementCopieMeuble.angle = meubleControl.angle
                    End If

                    elementCopieMeuble.isVisible = True
                    elementCopieMeuble.stylo = 2

                    elementCopieMeuble.valeur = meubleControl.valeur
                    'Verifier si le nom est pas deja attribué
                    VerifierNom(elementCopieMeuble.valeur, Me.PictureBox_Graphique)
                    elementCopieMeuble.description = meubleControl.description
                    elementCopieMeuble.affichageValeur = meubleControl.affichageValeur
                    elementCopieMeuble.couleurFond = meubleControl.couleurFond
                    elementCopieMeuble.transparentBackGround = meubleControl.transparentBackGround

                    elementCopieMeuble.alpha = meubleControl.alpha
                    elementCopieMeuble.Size = meubleControl.Size
                    elementCopieMeuble.tailleX = meubleControl.tailleX
                    elementCopieMeuble.tailleY = meubleControl.tailleY
                    elementCopieMeuble.EcranH = Me.PictureBox_Graphique.Height
                    elementCopieMeuble.EcranW = Me.PictureBox_Graphique.Width

                    CollerLelementTool.Enabled = True
                End If
            End If

            If TypeOf (Me.PictureBox_Graphique.Controls.Item(pos)) Is elementPorte Then
                porteControl = Me.PictureBox_Graphique.Controls.Item(pos)
                ' Doors are split by type. The Else branch keeps type 2 as 2, while this branch
                ' maps type 0 to 0 and every other type to 1. Both branches otherwise copy the
                ' same properties.
                If porteControl.type <> 2 Then
                    If porteControl.selection = True Then
                        If elementCopieLampe IsNot Nothing Then

                            elementCopieLampe = Nothing
                        End If
                        If elementCopieMeuble IsNot Nothing Then

                            elementCopieMeuble = Nothing
                        End If
                        elementCopieporte = New elementPorte
                        AddHandler elementCopieporte.MouseClick, AddressOf menuContextuelPorte
                        AddHandler elementCopieporte.MouseMove, AddressOf elementMouseMouve

                        If porteControl.type = 0 Then

                            elementCopieporte.type = 0
                        Else
                            elementCopieporte.type = 1
                        End If
                        elementCopieporte.isVisible = True
                        elementCopieporte.stylo = 2

                        elementCopieporte.valeur = porteControl.valeur
                        'Verifier si le nom est pas deja attribué
                        VerifierNom(elementCopieporte.valeur, Me.PictureBox_Graphique)

                        elementCopieporte.description = porteControl.description
                        elementCopieporte.affichageValeur = porteControl.affichageValeur
                        elementCopieporte.couleurFond = porteControl.couleurFond
                        elementCopieporte.transparentBackGround = porteControl.transparentBackGround
                        elementCopieporte.alpha = porteControl.alpha

                        elementCopieporte.Size = porteControl.Size
                        elementCopieporte.tailleX = porteControl.tailleX
                        elementCopieporte.tailleY = porteControl.tailleY
                        elementCopieporte.EcranH = Me.PictureBox_Graphique.Height
                        elementCopieporte.EcranW = Me.PictureBox_Graphique.Width
                        CollerLelementTool.Enabled = True
                    End If
                Else
                    If porteControl.selection = True Then
                        If elementCopieLampe IsNot Nothing Then

                            elementCopieLampe = Nothing
                        End If
                        If elementCopieMeuble IsNot Nothing Then

                            elementCopieMeuble = Nothing
                        End If
                        elementCopieporte = New elementPorte
                        AddHandler elementCopieporte.MouseClick, AddressOf menuContextuelPorte
                        AddHandler elementCopieporte.MouseMove, AddressOf elementMouseMouve


                        elementCopieporte.type = 2

                        elementCopieporte.isVisible = True
                        elementCopieporte.stylo = 2

                        elementCopieporte.valeur = porteControl.valeur
                        'Verifier si le nom est pas deja attribué
                        VerifierNom(elementCopieporte.valeur, Me.PictureBox_Graphique)

                        elementCopieporte.description = porteControl.description
                        elementCopieporte.affichageValeur = porteControl.affichageValeur
                        elementCopieporte.couleurFond = porteControl.couleurFond
                        elementCopieporte.transparentBackGround = porteControl.transparentBackGround
                        elementCopieporte.alpha = porteControl.alpha

                        elementCopieporte.Size = porteControl.Size
                        elementCopieporte.tailleX = porteControl.tailleX
                        elementCopieporte.tailleY = porteControl.tailleY
                        elementCopieporte.EcranH = Me.PictureBox_Graphique.Height
                        elementCopieporte.EcranW = Me.PictureBox_Graphique.Width
                        CollerLelementTool.Enabled = True
                    End If

                End If

            End If

        Next

        ' Runs after the whole scan, whether or not anything was copied.
        Me.Refresh()
        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
        nouveau = True
    End Sub

    ''' <summary>
    ''' Pastes whichever buffer is non-null. The buffered control object itself goes onto the plan,
    ''' so each block ends by calling copy to build a fresh instance; otherwise a second paste would
    ''' reuse the control already placed.
    ''' </summary>
    Private Sub CollerLelementTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollerLelementTool.Click

        If elementCopieLampe IsNot Nothing Then

            ' Order: add to the plan's Controls, set the parent, initialise interaction, bring to
            ' front so it draws above existing elements, then select it.
            Me.PictureBox_Graphique.Controls.Add(elementCopieLampe)
            elementCopieLampe.Parent = Me.PictureBox_Graphique
            elementCopieLampe.InitInteractiveControl()
            elementCopieLampe.BringToFront()
            elementCopieLampe.SelectControl()

            ' When the lamp checkbox is unchecked, the pasted lamp is hidden and also unselected
            ' so it is not left selected while invisible.
            If checkLampe.Checked = False Then
                elementCopieLampe.Visible = False
                elementCopieLampe.UnSelectControl()
            End If

            elementCopieLampe.Refresh()
            ' Row 0 is overwritten on each paste, so undo only ever reaches the latest one. The
            ' "sup" mark makes contextAnnuler_Click delete this element.
            historique(0, 0) = elementCopieLampe
            historique(0, 1) = "sup"
            contextAnnuler.Enabled = True
            ' The three blocks run in sequence, and this recopy can fill a different buffer from
            ' whatever is now selected on the plan, so a later block may also paste during the
            ' same click.
            CopierLelementTool_Click(elementCopieLampe, e)
        End If

        If elementCopieMeuble IsNot Nothing Then

            Me.PictureBox_Graphique.Controls.Add(elementCopieMeuble)
            elementCopieMeuble.Parent = Me.PictureBox_Graphique
            elementCopieMeuble.InitInteractiveControl()
            elementCopieMeuble.BringToFront()
            elementCopieMeuble.SelectControl()

            If checkMeuble.Checked = False Then
                elementCopieMeuble.Visible = False
                elementCopieMeuble.UnSelectControl()
            End If

            elementCopieMeuble.Refresh()
            historique(0, 0) = elementCopieMeuble
            historique(0, 1) = "sup"
            contextAnnuler.Enabled = True
            CopierLelementTool_Click(elementCopieMeuble, e)
        End If

        If elementCopieporte IsNot Nothing Then

            Me.PictureBox_Graphique.Controls.Add(elementCopieporte)
            elementCopieporte.Parent = Me.PictureBox_Graphique
            elementCopieporte.InitInteractiveControl()
            elementCopieporte.BringToFront()
            elementCopieporte.SelectControl()

            ' Doors are shown or hidden according to checkMeuble, the same box used for furniture.
            If checkMeuble.Checked = False Then
                elementCopieporte.Visible = False
                elementCopieporte.UnSelectControl()
            End If

            elementCopieporte.Refresh()
            historique(0, 0) = elementCopieporte
            historique(0, 1) = "sup"
            contextAnnuler.Enabled = True
            CopierLelementTool_Click(elementCopieporte, e)
        End If

        ' Runs once after all three blocks, so the tree list reflects every control added in this
        ' click.
        Monterlampe(PictureBox_Graphique)
        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
        nouveau = True
    End Sub

    ' contexte element annuler 
    Private Sub contextAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles contextAnnuler.Click

        ' Only row 0 is checked, so undo reaches just the last paste or deletion.
        If historique(0, 0) IsNot Nothing Then

            ' "sup" marks a paste: the pasted element is passed as sender to
            ' SupprimerLélémentTool_Click to remove it. Any other mark re-adds the stored element.
            If historique(0, 1) = "sup" Then

                SupprimerLélémentTool_Click(historique(0, 0), e)

            Else

                ' The element taken off the plan by the last deletion goes back on it.
                Me.PictureBox_Graphique.Controls.Add(historique(0, 0))
                RemplirTreeView(PictureBox_Graphique, treeeListLampe)
            End If

        End If

    End Sub

    ' quand on ouvre le menu contextuel, les elements disponible s'affiche
    Private Sub menuContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles menuContext.Opening


        ' This handler only disables undo when row 0 is empty; enabling happens in the paste
        ' handler when it sets contextAnnuler.Enabled.
        If historique(0, 0) IsNot Nothing Then

        Else

            contextAnnuler.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Reads tableau as consecutive groups of nbligne + 1 values and copies the first group, the
    ''' last group, and the first and last value of every group in between into valeurBord. The four
    ''' corner values are written three times each. Values strictly inside middle groups match no
    ''' branch and are dropped.
    ''' </summary>
    Private Sub RemplirTableauBord()

        Dim pos As Integer
        Dim agresseur As Integer
        agresseur = 0
        ' Example with nbligne = 2 and 9 values (three groups of 3): pos 0 goes to slots 0, 1 and
        ' the final slot; pos 1 to slot 2; pos 2 to slots 3–5; pos 3 to slot 6; pos 4 is skipped;
        ' pos 5 to slot 7; pos 6 to slots 8–10; pos 7 to slot 11; pos 8 to slots 12–14.
        For pos = 0 To tableau.Length - 1

            If pos = 0 Then

                ' The first corner's third copy goes to the last index of the final size computed
                ' by NombreNouvelValeurs, not to the running slot.
                valeurBord(NombreNouvelValeurs(nbligne, nbcolonne) - 1) = tableau(pos)
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

            ElseIf pos > 0 And pos < nbligne Then

                ' Values inside the first group, between its two corners, are written once.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

            ElseIf pos = nbligne Then

                ' This is the last value of the first group, a corner. This branch is tested
                ' before the end-of-group branch, which pos = nbligne would also satisfy, so it
                ' gets three copies instead of one.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

            ElseIf pos > 0 And pos Mod (nbligne + 1) = 0 And pos <> tableau.Length - nbligne - 1 Then

                ' Start of each middle group, written once. The first value of the last group is
                ' excluded here so the corner branch below can give it three copies.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

            ElseIf pos > nbligne And (pos + 1) Mod (nbligne + 1) = 0 And pos <> tableau.Length - 1 Then

                ' End of each middle group, written once. The final value of tableau is excluded
                ' so it reaches the three-copy branch.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

            ElseIf pos = tableau.Length - 1 Then

                ' The last value of tableau is a corner, written three times.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

            ElseIf pos = tableau.Length - nbligne - 1 Then
                ' The first value of the last group is a corner, written three times.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1

                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1
            ElseIf pos > tableau.Length - nbligne - 1 And pos < tableau.Length - 1 Then

                ' Values inside the last group, between its corners, are written once.
                valeurBord(agresseur) = tableau(pos)
                agresseur = agresseur + 1


            End If


        Next

        ' Sets valeurBord to exactly NombreNouvelValeurs(nbligne, nbcolonne) entries while keeping
        ' the values already written, so the slot filled at pos 0 remains the last entry.
        ReDim Preserve valeurBord(NombreNouvelValeurs(nbligne, nbcolonne) - 1)
    End Sub

End Class
