Imports System.Drawing.Drawing2D
Imports Lumiere.LumiereControle
Imports DesignUI.CustomUI.Forms.Controls
Imports Glass
Imports System.Drawing

''' <summary>
''' Shared display helpers for the floor-plan picture box. Every theme method branches on Version: 0
''' selects the classic theme, and any other value selects the glossy one.
''' </summary>
Public Class Module_Fonctions_Presentation

    ''' <summary>
    ''' Sub permettant de modifier la couleur d'un Graphic Panel
    ''' </summary>
    ''' <param name="panel">Panel à modifier la couleur</param>
    ''' <remarks></remarks>
    Public Shared Sub ChangerCouleurPanel(ByRef panel As GraphicPanel)

        ' Any nonzero Version falls through to the glossy colours below.
        If Module_Variables_Globales.Version = 0 Then
            ' Type classique
            panel.BackColor = Color.Transparent
            panel.BackGradientColor1 = Color.Silver
            panel.BackGradientColor2 = Color.WhiteSmoke
            panel.BorderColor = Color.LightGray
            panel.TitleBottomColor = Color.DarkRed
            panel.TitleForeColor = Color.WhiteSmoke
            panel.TitleMidColor = Color.DarkRed
            panel.TitleTopColor = Color.LightSlateGray


        Else

            ' Type brillance
            panel.BackColor = Color.Transparent
            panel.BackGradientColor1 = Color.LightGray
            panel.BackGradientColor2 = Color.WhiteSmoke
            panel.BorderColor = Color.SteelBlue
            panel.TitleBottomColor = Color.SteelBlue
            panel.TitleForeColor = Color.White
            panel.TitleMidColor = Color.SteelBlue
            panel.TitleTopColor = Color.LightSkyBlue
        End If


    End Sub


    ''' <summary>
    ''' Sub permettant de modifier la couleur d'un Hover Gradiant Button
    ''' </summary>
    ''' <param name="bouton">Bouton à modifier la couleur</param>
    ''' <remarks></remarks>
    Public Shared Sub ChangerCouleurBouton(ByRef bouton As HoverGradientButton)

        ' The classic branch never sets ForeColor, so a button keeps the text colour it already
        ' had. The glossy branch forces it to black.
        If Module_Variables_Globales.Version = 0 Then
            ' Type classique
            bouton.BackColor = Color.Transparent
            bouton.BackColorBottom1 = Color.FromArgb(255, 128, 0)
            bouton.BackColorBottom2 = Color.FromArgb(192, 64, 0)
            bouton.BackColorTop1 = Color.FromArgb(255, 224, 192)
            bouton.BackColorTop2 = Color.FromArgb(255, 128, 0)
            bouton.BorderHoverInColor = Color.FromArgb(192, 64, 0)
            bouton.BorderHoverOutColor = Color.FromArgb(128, 64, 0)
            bouton.BorderNormalInColor = Color.FromArgb(255, 128, 0)
            bouton.BorderNormalOutColor = Color.FromArgb(255, 128, 0)
            bouton.BorderSelectedInColor = Color.FromArgb(192, 64, 0)
            bouton.BorderSelectedOutColor = Color.FromArgb(128, 64, 0)
            bouton.ClickColorBottom1 = Color.DarkRed
            bouton.ClickColorBottom2 = Color.Maroon
            bouton.ClickColorTop1 = Color.Tomato
            bouton.ClickColorTop2 = Color.DarkRed
            bouton.DisabledColor = Color.Gray
            bouton.HoverColorBottom1 = Color.FromArgb(255, 128, 0)
            bouton.HoverColorBottom2 = Color.FromArgb(255, 224, 192)
            bouton.HoverColorTop1 = Color.FromArgb(192, 64, 0)
            bouton.HoverColorTop2 = Color.FromArgb(255, 128, 0)
            bouton.HoverForeColor = Color.White
            bouton.SelectedColorBottom1 = Color.SandyBrown
            bouton.SelectedColorBottom2 = Color.PeachPuff
            bouton.SelectedColorTop1 = Color.PeachPuff
            bouton.SelectedColorTop2 = Color.SandyBrown
            bouton.SelectedHoverColorBottom1 = Color.Chocolate
            bouton.SelectedHoverColorBottom2 = Color.SaddleBrown
            bouton.SelectedHoverColorTop1 = Color.SaddleBrown
            bouton.SelectedHoverColorTop2 = Color.Chocolate
            bouton.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.GMP

        Else

            ' Type brillance
            bouton.BackColor = Color.Transparent
            bouton.BackColorBottom1 = Color.Silver
            bouton.BackColorBottom2 = Color.LightGray
            bouton.BackColorTop1 = Color.WhiteSmoke
            bouton.BackColorTop2 = Color.LightGray
            bouton.BorderHoverInColor = Color.WhiteSmoke
            bouton.BorderHoverOutColor = Color.DimGray
            bouton.BorderNormalInColor = Color.WhiteSmoke
            bouton.BorderNormalOutColor = Color.Gray
            bouton.BorderSelectedInColor = Color.WhiteSmoke
            bouton.BorderSelectedOutColor = Color.DimGray
            bouton.ClickColorBottom1 = Color.SteelBlue
            bouton.ClickColorBottom2 = Color.AliceBlue
            bouton.ClickColorTop1 = Color.AliceBlue
            bouton.ClickColorTop2 = Color.LightSteelBlue
            bouton.DisabledColor = Color.DimGray
            bouton.ForeColor = Color.Black
            bouton.HoverColorBottom1 = Color.LightSkyBlue
            bouton.HoverColorBottom2 = Color.AliceBlue
            bouton.HoverColorTop1 = Color.AliceBlue
            bouton.HoverColorTop2 = Color.LightBlue
            bouton.HoverForeColor = Color.White
            bouton.SelectedColorBottom1 = Color.DimGray
            bouton.SelectedColorBottom2 = Color.Gainsboro
            bouton.SelectedColorTop1 = Color.Gainsboro
            bouton.SelectedColorTop2 = Color.DarkGray
            bouton.SelectedHoverColorBottom1 = Color.DimGray
            bouton.SelectedHoverColorBottom2 = Color.Gainsboro
            bouton.SelectedHoverColorTop1 = Color.Gainsboro
            bouton.SelectedHoverColorTop2 = Color.DarkGray
            bouton.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.GMP
        End If


    End Sub


    ''' <summary>
    ''' Sub permettant de modifier la couleur d'un Glass Button
    ''' </summary>
    ''' <param name="bouton">Bouton à modifier la couleur</param>
    ''' <remarks></remarks>
    Public Shared Sub ChangerCouleurBouton(ByRef bouton As GlassButton)

        ' Version 0 gives the classic theme and any other value gives the glossy one, as for
        ' panels.
        If Module_Variables_Globales.Version = 0 Then

            ' Type classique
            bouton.BackColor = Color.Chocolate
            bouton.GlowColor = Color.OrangeRed
            bouton.ShineColor = Color.Chocolate
            bouton.ForeColor = Color.MidnightBlue
        Else

            ' Type brillance
            bouton.BackColor = Color.Black
            bouton.GlowColor = Color.FromArgb(141, 189, 255)
            bouton.ShineColor = Color.White
            bouton.ForeColor = Color.White
        End If


    End Sub


    ''' <summary>
    ''' Sub permettant de modifier la couleur d'un Glass Button (rouge ou non)
    ''' </summary>
    ''' <param name="bouton">Bouton à modifier la couleur</param>
    ''' <param name="rouge">Variable determinant si la couleur de police doit etre rouge</param>
    ''' <remarks></remarks>
    Public Shared Sub ChangerCouleurBouton(ByRef bouton As GlassButton, ByVal rouge As Boolean)

        ' In the classic theme the text is always red. The glossy theme uses the same colours as
        ' the single-argument overload.
        If Module_Variables_Globales.Version = 0 Then
            ' Type classique
            bouton.BackColor = Color.Chocolate
            bouton.GlowColor = Color.OrangeRed
            bouton.ShineColor = Color.Chocolate
            bouton.ForeColor = Color.Red
        Else
            ' Type brillance
            bouton.BackColor = Color.Black
            bouton.GlowColor = Color.FromArgb(141, 189, 255)
            bouton.ShineColor = Color.White
            bouton.ForeColor = Color.White
        End If

    End Sub


    ''' <summary>
    ''' Sub permettant de modifier la couleur d'un TreeListView
    ''' </summary>
    ''' <param name="treeList">Arbre à modifier la couleur</param>
    ''' <remarks></remarks>
    Public Shared Sub ChangerCouleurTreeList(ByRef treeList As HybridTools.Forms.TreeListView)

        ' Both themes use the same colours, so changing Version has no visible effect on the tree
        ' list.
        If Module_Variables_Globales.Version = 0 Then
            'Type classique

            treeList.BackColor = Color.Silver
            treeList.BackColor2 = Color.WhiteSmoke
        Else
            treeList.BackColor = Color.Silver
            treeList.BackColor2 = Color.WhiteSmoke
        End If

    End Sub

    ''' <summary>
    ''' Fonction de calcul entre deux couleurs à un pas donné
    ''' </summary>
    ''' <param name="couleurDebut">couleur de départ</param>
    ''' <param name="couleurFin">couleur de fin</param>
    ''' <param name="min">valeur min</param>
    ''' <param name="max">valeur max</param>
    ''' <param name="pas">valeur de pas</param>
    ''' <param name="valeur">valeur à calculer la couleur</param>
    ''' <returns>Couleur de la valeur calculée</returns>
    ''' <remarks></remarks>
    Public Shared Function CalculerCouleur(ByVal couleurDebut As Color, ByVal couleurFin As Color, ByVal min As Double, ByVal max As Double, ByVal pas As Double, ByVal valeur As Double) As Color

        Dim couleur As Color
        ' This is the number of pas-sized steps across the range after widening it to whole
        ' numbers. For min = 0, max = 10 and pas = 2 it gives 5 steps.
        Dim nbrcoul As Integer = Math.Floor((Math.Ceiling(max) - Math.Floor(min)) / pas) ' on calcul le nombre de couleur à calculer en fonction de la valeur du pas choisi
        Dim rouge1, vert1, bleu1, rouge2, vert2, bleu2, difR, difG, difB As Integer
        Dim nb As Integer = 0
        ' pas must be positive. The Mod test below and the stepping loop both depend on it. For
        ' min = 3 and pas = 2, the start drops to 2 so that steps line up on multiples of pas.
        Dim nombre As Integer = Math.Floor(min)

        ' si la valeur min n'est pas multiple du pas alors on change le point de depart
        Do While nombre Mod pas <> 0
            nombre = nombre - 1
        Loop

        ' With the 2 extra steps, the example goes from 5 to 7 steps.
        nbrcoul = nbrcoul + 2 'on rajoute 2 car la première et la dernière couleur ne sont pas inclues dans la liste de couleur

        rouge1 = couleurDebut.R
        vert1 = couleurDebut.G
        bleu1 = couleurDebut.B

        rouge2 = couleurFin.R
        vert2 = couleurFin.G
        bleu2 = couleurFin.B

        ' Each difference is the per-step change of one channel, rounded down. From red (255,0,0)
        ' to blue (0,0,255) over 7 steps, difR = 36 and difB = Floor(-36.4) = -37.
        difR = Math.Floor((rouge1 - rouge2) / nbrcoul)

        difG = Math.Floor((vert1 - vert2) / nbrcoul)

        difB = Math.Floor((bleu1 - bleu2) / nbrcoul)

        ' The loop walks from the aligned start toward valeur and keeps the colour of the last
        ' step it passes. With start 0, pas 2 and valeur 5, the body runs for steps 0 and 2, so nb
        ' = 1 gives (219,0,37).
        Do While nombre <= valeur - pas
            ' Math.Min caps a channel at 255 when its difference is negative and the channel rises
            ' step by step.
            couleur = Color.FromArgb(255, Math.Min(255, rouge1 - (difR * nb)), Math.Min(255, vert1 - (difG * nb)), Math.Min(255, bleu1 - (difB * nb)))

            nombre = nombre + pas
            nb = nb + 1
        Loop

        ' If the loop body never runs, as for a value inside the first step, the value takes the
        ' start colour.
        If nb = 0 Then
            couleur = Color.FromArgb(255, rouge1, vert1, bleu1)
        End If

        Return couleur
    End Function

    ''' <summary>
    ''' Fonction de calcul entre plusieurs couleurs à un pas donné
    ''' </summary>
    ''' <param name="valeur">valeur à calculer la couleur</param>
    ''' <param name="min">valeur min</param>
    ''' <param name="max">valeur max</param>
    ''' <param name="fen">fenetre contenant les paliers de couleurs</param>
    ''' <returns>Couleur de la valeur calculée</returns>
    ''' <remarks></remarks>
    Public Shared Function CalculerCouleurPerso(ByVal valeur As Single, ByVal min As Single, ByVal max As Single, ByVal fen As Fenetre_Reglage_Carto) As Color
        Dim couleur As Color

        Dim nombreValeur As Integer = 0
        Dim i As Integer

        ' This counts the threshold text boxes whose value is at least valeur. Every text box in
        ' groupPalier must hold an integer, because CType throws on non-numeric text.
        For i = 0 To fen.groupPalier.Controls.Count - 1

            If TypeOf fen.groupPalier.Controls(i) Is TextBox Then

                Dim textBox As TextBox = CType(fen.groupPalier.Controls(i), TextBox)

                If valeur <= CType(textBox.Text, Integer) Then

                    nombreValeur = nombreValeur + 1
                End If
            End If
        Next


        ' The colour comes from the picture box named "pict" followed by (number of pictures −
        ' count − 1). With 4 pictures and thresholds 10, 20 and 30, valeur 15 counts 2 and picks
        ' pict1. Valeur 5 picks pict0, and valeur 35 picks pict3.
        For i = 0 To fen.groupPalier.Controls.Count - 1

            If TypeOf fen.groupPalier.Controls(i) Is PictureBox Then

                Dim pictureBox As PictureBox = CType(fen.groupPalier.Controls(i), PictureBox)

                If pictureBox.Name = ("pict" & CStr(CType(CType(nombrePicture(fen), Integer), Integer) - nombreValeur - 1)) Then

                    Return pictureBox.BackColor

                End If

            End If
        Next


        ' This is reached only when no picture box has the computed name. It returns the default
        ' Color value.
        Return couleur

    End Function

    ''' <summary>
    ''' Counts only PictureBox children of groupPalier. These are the colour swatches that
    ''' CalculerCouleurPerso indexes by name.
    ''' </summary>
    Private Shared Function nombrePicture(ByVal fen As Fenetre_Reglage_Carto) As Integer

        Dim nombreD As Integer = 0
        Dim i As Integer

        For i = 0 To fen.groupPalier.Controls.Count - 1

            If TypeOf fen.groupPalier.Controls(i) Is PictureBox Then

                nombreD = nombreD + 1

            End If
        Next


        Return nombreD

    End Function
    ''' <summary>
    ''' Fonction de calcul du nombre lampe
    ''' </summary>
    ''' <param name="graphique">graphique à traiter</param>
    ''' <returns>nombre de lampes</returns>
    ''' <remarks></remarks>
    Public Shared Function CompterLampe(ByVal graphique As PictureBox) As Integer
        Dim lamp As Integer = 0
        Dim i As Integer

        ' The loop runs i from 0 to Count and skips 0, so Item(i - 1) visits every child exactly
        ' once.
        For i = 0 To graphique.Controls.Count

            If i <> 0 Then

                If TypeOf graphique.Controls.Item(i - 1) Is Lumiere.LumiereControle.elementLampe Then

                    lamp = lamp + 1

                End If
            End If
        Next
        ' The result is one more than the number of lamps, so an empty plan gives 1. Callers treat
        ' a value above 1 as "at least one lamp".
        lamp = lamp + 1
        Return lamp
    End Function

    ''' <summary>
    ''' Fonction de calcul du nombre meuble
    ''' </summary>
    ''' <param name="graphique">graphique à traiter</param>
    ''' <returns>nombre de meubles</returns>
    ''' <remarks></remarks>
    Public Shared Function CompterMeuble(ByVal graphique As PictureBox) As Integer
        Dim lamp As Integer = 0
        Dim i As Integer

        For i = 0 To graphique.Controls.Count

            If i <> 0 Then

                If TypeOf graphique.Controls.Item(i - 1) Is Lumiere.LumiereControle.elementMeuble Then

                    lamp = lamp + 1

                End If
            End If
        Next
        ' The result is one more than the number of workstations. An empty plan gives 1.
        lamp = lamp + 1
        Return lamp
    End Function


    ''' <summary>
    ''' Fonction de calcul du nombre Porte
    ''' </summary>
    ''' <param name="graphique">graphique à traiter</param>
    ''' <returns>nombre de portes</returns>
    ''' <remarks></remarks>
    Public Shared Function CompterPorte(ByVal graphique As PictureBox) As Integer
        Dim nbrPorte As Integer = 0
        Dim i As Integer

        For i = 0 To graphique.Controls.Count

            If i <> 0 Then

                If TypeOf graphique.Controls.Item(i - 1) Is Lumiere.LumiereControle.elementPorte Then
                    Dim porte As elementPorte

                    porte = CType(graphique.Controls.Item(i - 1), elementPorte)
                    ' Openings of type Mur are walls. They are counted by CompterMur, not here.
                    If Not porte.type = optionsLampes.typePorte.Mur Then

                        nbrPorte = nbrPorte + 1

                    End If
                End If
            End If
        Next
        ' The result is one more than the number of non-wall openings.
        nbrPorte = nbrPorte + 1
        Return nbrPorte
    End Function


    ''' <summary>
    ''' Fonction de calcul du nombre Mur
    ''' </summary>
    ''' <param name="graphique">graphique à traiter</param>
    ''' <returns>nombre de Mur</returns>
    ''' <remarks></remarks>
    Public Shared Function CompterMur(ByVal graphique As PictureBox) As Integer
        Dim nbrMur As Integer = 0
        Dim i As Integer

        For i = 0 To graphique.Controls.Count

            If i <> 0 Then

                If TypeOf graphique.Controls.Item(i - 1) Is Lumiere.LumiereControle.elementPorte Then
                    Dim porte As elementPorte

                    porte = CType(graphique.Controls.Item(i - 1), elementPorte)
                    If porte.type = optionsLampes.typePorte.Mur Then

                        nbrMur = nbrMur + 1

                    End If
                End If
            End If
        Next
        ' The result is one more than the number of walls.
        nbrMur = nbrMur + 1
        Return nbrMur
    End Function

    ''' <summary>
    ''' remonter les LAMPES à la surface
    ''' </summary>
    ''' <param name="picture"></param>
    ''' <remarks></remarks>
    Public Shared Sub Monterlampe(ByVal picture As PictureBox)
        Dim i As Integer
        Dim j As Integer


        ' Lamps are raised first and move buttons afterwards, so the buttons end up above the
        ' lamps and stay clickable.
        For i = 0 To picture.Controls.Count - 1
            If i <> 0 Then

                If TypeOf picture.Controls.Item(i) Is Lumiere.LumiereControle.elementLampe Then
                    Dim lampeRemont As elementLampe
                    lampeRemont = CType(picture.Controls.Item(i), elementLampe)
                    lampeRemont.BringToFront()
                End If

            End If
        Next

        'remonter aussi les BoutonDeplac

        For j = 0 To picture.Controls.Count - 1

            If j <> 0 Then

                If TypeOf picture.Controls.Item(j) Is Lumiere.LumiereControle.boutonDeplac Then
                    Dim btn As boutonDeplac
                    btn = CType(picture.Controls.Item(j), boutonDeplac)
                    btn.BringToFront()

                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' Invalider ou valider les éléments sur le graphique
    ''' </summary>
    ''' <param name="etat"></param>
    ''' <param name="picture"></param>
    ''' <remarks></remarks>
    Public Shared Sub InvaliderElement(ByVal etat As Boolean, ByVal picture As PictureBox)
        Dim i As Integer

        For i = 0 To picture.Controls.Count - 1

            If TypeOf picture.Controls.Item(i) Is Lumiere.LumiereControle.Lumiere Then
                Dim lumiere As Lumiere.LumiereControle.Lumiere
                lumiere = CType(picture.Controls.Item(i), Lumiere.LumiereControle.Lumiere)
                ' When etat is True, the element is unselected before it is disabled, so no
                ' disabled element stays selected.
                If etat Then

                    lumiere.UnSelectControl()

                    lumiere.Enabled = False

                Else

                    lumiere.Enabled = True

                End If
            End If
        Next

        ' Refresh repaints the plan at once, so the enabled state is shown immediately.
        picture.Refresh()

    End Sub

    ''' <summary>
    ''' fonction retournant true si on à plusieur element sur le graphe
    ''' </summary>
    ''' <param name="gr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AfficherListeElement(ByVal gr As PictureBox) As Boolean

        Dim reponse As Boolean = False

        ' All counts are one-based, so "> 1" means at least one element. Walls are not considered,
        ' and the checks stop at the first kind found.
        If CompterLampe(gr) > 1 Then

            reponse = True
        ElseIf CompterMeuble(gr) > 1 Then

            reponse = True

        ElseIf CompterPorte(gr) > 1 Then

            reponse = True
        End If

        Return reponse

    End Function

    Public Shared Sub ListerPalier(ByVal min As Double, ByVal max As Double)

    End Sub

    ''' <summary>
    ''' Méthode permettant d'afficher ou non les éléments de la fenetre choisi (postes, lampes, ouvertures)
    ''' </summary>
    ''' <param name="picture">Graphique à traiter</param>
    ''' <param name="style">Chaine de charactère correspondant au nom de la variable à traiter</param>
    ''' <remarks></remarks>
    Public Shared Sub AfficherMasquerElement(ByVal picture As PictureBox, ByVal style As String, ByVal mur As Boolean)
        Dim i As Integer
        ' style is compared with the translated labels read from the language file. The caller
        ' must therefore pass the displayed label, not a fixed key. Any other value changes
        ' nothing.
        Select Case style

            Case INI.GetIni("fenetre", "lampes", cheminlangue) 'Lumiere
                For i = 0 To picture.Controls.Count - 1
                    If TypeOf picture.Controls.Item(i) Is Lumiere.LumiereControle.elementLampe Then

                        Dim lumiere As Lumiere.LumiereControle.elementLampe

                        lumiere = CType(picture.Controls.Item(i), Lumiere.LumiereControle.elementLampe)
                        ' Each element's visibility is flipped on its own. A plan with mixed
                        ' visible and hidden lamps stays mixed, with the roles swapped.
                        If lumiere.Visible Then

                            lumiere.Visible = False

                        Else
                            lumiere.Visible = True

                        End If
                    End If

                Next

            Case INI.GetIni("fenetre", "postes", cheminlangue) 'Meuble
                For i = 0 To picture.Controls.Count - 1
                    If TypeOf picture.Controls.Item(i) Is Lumiere.LumiereControle.elementMeuble Then

                        Dim meuble As Lumiere.LumiereControle.elementMeuble

                        meuble = CType(picture.Controls.Item(i), Lumiere.LumiereControle.elementMeuble)
                        If meuble.Visible Then

                            meuble.Visible = False

                        Else
                            meuble.Visible = True

                        End If
                    End If

                Next

            Case Else
                ' For the openings label, mur chooses the target. False toggles doors and windows,
                ' and True toggles only walls.
                If style = INI.GetIni("fenetre", "ouvertures", cheminlangue) Then 'Porte
                    If mur = False Then
                        For i = 0 To picture.Controls.Count - 1
                            If TypeOf picture.Controls.Item(i) Is Lumiere.LumiereControle.elementPorte Then

                                Dim porte As Lumiere.LumiereControle.elementPorte

                                porte = CType(picture.Controls.Item(i), Lumiere.LumiereControle.elementPorte)
                                If porte.type <> Lumiere.LumiereControle.optionsLampes.typePorte.Mur Then

                                    If porte.Visible Then

                                        porte.Visible = False

                                    Else
                                        porte.Visible = True

                                    End If
                                End If
                            End If

                        Next
                    End If
                End If

                If style = INI.GetIni("fenetre", "ouvertures", cheminlangue) Then 'mur
                    If mur Then
                        For i = 0 To picture.Controls.Count - 1
                            If TypeOf picture.Controls.Item(i) Is Lumiere.LumiereControle.elementPorte Then

                                Dim porte As Lumiere.LumiereControle.elementPorte

                                porte = CType(picture.Controls.Item(i), Lumiere.LumiereControle.elementPorte)
                                If porte.type = Lumiere.LumiereControle.optionsLampes.typePorte.Mur Then

                                    If porte.Visible Then

                                        porte.Visible = False

                                    Else
                                        porte.Visible = True

                                    End If
                                End If
                            End If

                        Next
                    End If
                End If
        End Select

    End Sub

    Public Shared Function CalculerPasGauche(ByVal picture As PictureBox, ByVal ecartLigne As Double) As Double
        Dim pas As Double = 0.5


        Return pas
    End Function

    Public Shared Function CalculerPasHaut(ByVal picture As PictureBox, ByVal ecartColonne As Double) As Double
        Dim pas As Double = 0.5

        Return pas
    End Function


    Public Shared Function GetRoundedRectPath(ByVal Rect As Rectangle, ByVal Radius As Integer) As GraphicsPath
        Dim RoundedRect As GraphicsPath = New GraphicsPath
        ' Each corner arc is drawn in a square of side 2 × Radius. For Rect (0,0,100,50) and
        ' Radius 10, the squares sit at (0,0), (80,0), (80,30) and (0,30), each 20 wide.
        Dim curveSize = 2 * Radius
        Dim BaseRect As Rectangle = New Rectangle(Rect.Location, New Size(curveSize, curveSize))

        ' The arcs are added clockwise from the top-left. CloseFigure then joins the last arc back
        ' to the first, and the straight edges come from the gaps between arcs.
        RoundedRect.AddArc(BaseRect, 180, 90) 'Top Left
        BaseRect.X = Rect.Right - curveSize
        RoundedRect.AddArc(BaseRect, 270, 90) ' Top Right
        BaseRect.Y = Rect.Bottom - curveSize
        RoundedRect.AddArc(BaseRect, 0, 90) ' Bottom Right
        BaseRect.X = Rect.Left
        RoundedRect.AddArc(BaseRect, 90, 90) ' Bottom Left
        RoundedRect.CloseFigure()

        Return RoundedRect
    End Function

    ''' <summary>
    ''' Calcul Pas tempo des axes
    ''' </summary>
    ''' <param name="tailleAxe"></param>
    ''' <param name="tailleEcriture"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculPasTempo(ByVal tailleAxe As Integer, ByVal tailleEcriture As Integer, ByVal nbrAEcrire As Integer) As Integer

        Dim pas As Integer
        ' This is the number of labels that fit along the axis, at least one so that the loop
        ' below ends on an axis shorter than a label.
        Dim ecrire As Integer = Math.Max(1, Math.Floor(tailleAxe / tailleEcriture))

        pas = 1

        ' The loop finds the smallest whole step that keeps the written labels within the space.
        ' For an axis of 300, labels of 40 and 20 values, 7 labels fit and the step is 3.
        While nbrAEcrire / pas > ecrire
            pas = pas + 1
        End While
        Return pas
    End Function


    ''' <summary>
    ''' Calcul Pas tempo des Carto
    ''' </summary>
    ''' <param name="tailleAxe"></param>
    ''' <param name="tailleEcriture"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculPasCarto(ByVal tailleAxe As Integer, ByVal tailleEcriture As Integer, ByVal nombreAEcrire As Integer) As Double

        Dim pas As Double
        ' Math.Max keeps at least one label, so the loop below always ends. The Double quotient is
        ' rounded to Integer with banker's rounding, so 7.5 becomes 8.
        Dim ecrire As Integer = Math.Max(1, tailleAxe / tailleEcriture)

        pas = 0.5

        ' The step grows in halves until the labels fit. With 8 labels and 10 values it goes 0.5 →
        ' 1.0 → 1.5 and returns 1.5.
        While nombreAEcrire / pas > ecrire

            pas = pas + 0.5

        End While

        Return pas
    End Function


    ''' <summary>
    ''' Méthode permettant de mettre un degradé sur un GraphicsPath
    ''' </summary>
    ''' <param name="shapePath">Chemin à dégradé</param>
    ''' <remarks></remarks>
    Public Shared Sub FondDegrade(ByVal graf As System.Drawing.Graphics, ByVal shapePath As GraphicsPath)
        Dim background As LinearGradientBrush = Nothing
        Try
            ' Sets brush for the background
            Dim typeD As LinearGradientMode = CType(typedegrade, LinearGradientMode)

            ' The gradient is defined over a fixed 400 × 400 area and tiles beyond it, whatever
            ' the size of the path.
            Dim dRect As New RectangleF(0, 0, 400, 400)

            ' couleur1 to couleur4 are packed ARGB integers. An alpha byte of 0 gives a
            ' transparent colour.
            background = New LinearGradientBrush(dRect, Color.FromArgb(couleur1), Color.FromArgb(couleur2), typeD)

            ' Create a color blend.
            Dim cblend As New ColorBlend(5)

            ' The main colors.
            cblend.Colors(0) = Color.FromArgb(couleur1)
            cblend.Colors(1) = Color.FromArgb(couleur3)
            cblend.Colors(2) = Color.FromArgb(couleur4)
            cblend.Colors(3) = Color.FromArgb(couleur2)
            ' The blend starts and ends on the first colour, so repeated tiles meet without a
            ' visible seam.
            cblend.Colors(4) = Color.FromArgb(couleur1)

            ' The positions of the main colors.
            cblend.Positions(0) = 0.0!
            ' ColorBlend positions must start at 0, end at 1 and match the number of colours.
            ' Otherwise the InterpolationColors assignment throws.
            cblend.Positions(1) = 0.1!
            cblend.Positions(2) = 0.3!
            cblend.Positions(3) = 0.5!
            cblend.Positions(4) = 1.0!

            ' Assign the color blend to the brush.
            background.InterpolationColors = cblend

            ' Only the bounding size of the path is used. The fill starts at (0,0) and covers a
            ' rectangle, not the path's shape.
            graf.FillRectangle(background, 0, 0, shapePath.GetBounds.Width, shapePath.GetBounds.Height)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Méthode permettant de mettre un degradé perso sur un GraphicsPath
    ''' </summary>
    ''' <param name="shapePath">Chemin à dégradé</param>
    ''' <remarks></remarks>
    Public Shared Sub FondDegrade(ByVal graf As System.Drawing.Graphics, ByVal shapePath As GraphicsPath, ByVal coul1 As Integer, ByVal coul2 As Integer, ByVal coul3 As Integer, ByVal coul4 As Integer, ByVal type As LinearGradientMode)
        Dim background As LinearGradientBrush = Nothing
        Try
            ' Sets brush for the background
            Dim dRect As New RectangleF(0, 0, 400, 400)

            ' Same as the first overload, but the four colours and the gradient mode come from the
            ' caller.
            background = New LinearGradientBrush(dRect, Color.FromArgb(coul1), Color.FromArgb(coul2), type)

            ' Create a color blend.
            Dim cblend As New ColorBlend(5)

            ' The main colors.
            cblend.Colors(0) = Color.FromArgb(coul1)
            cblend.Colors(1) = Color.FromArgb(coul3)
            cblend.Colors(2) = Color.FromArgb(coul4)
            cblend.Colors(3) = Color.FromArgb(coul2)
            ' Ending on coul1 again lets the 400 × 400 tiles repeat without a seam.
            cblend.Colors(4) = Color.FromArgb(coul1)

            ' The positions of the main colors.
            cblend.Positions(0) = 0.0!
            cblend.Positions(1) = 0.1!
            cblend.Positions(2) = 0.3!
            cblend.Positions(3) = 0.5!
            cblend.Positions(4) = 1.0!

            ' Assign the color blend to the brush.
            background.InterpolationColors = cblend

            ' Any failure above is swallowed, and the background is then left unpainted.
            graf.FillRectangle(background, 0, 0, shapePath.GetBounds.Width, shapePath.GetBounds.Height)

        Catch ex As Exception
        End Try
    End Sub

End Class
