' Renders the overview image of the child window: a translucent selection rectangle, and a filled
' contour map built from the grid of values in tableau. For map-type files, DessinerVueGlobale
' walks every grid cell. It places points along the cell's four edges and one diagonal at each
' multiple of the step read from taillePas, and splits the cell into two triangles along that
' diagonal. For each step-wide band between min and max, it fills the polygon formed by the
' triangle points whose values fall in that band. The finished bitmap is put into
' picture_globale.Image and returned. Any exception, and any file type other than the two map
' types, yields Nothing. The two methods share only form fields that they read; neither calls the
' other.
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "carto"
    ''' <summary>
    ''' Maps the selection coordinates into overview pixels by multiplying by rapportGloX and
    ''' rapportGloY, then paints a translucent fill and a more opaque outline over it. For example,
    ''' xstart = 50, xend = 20 and rapportGloX = 0.5 give a left edge of 10 and a width of 15.
    ''' </summary>
    Private Sub DessinerContourGlo(ByRef e As Graphics)

        ' Width and height use absolute spans so they are never negative. The corner is the
        ' smaller of the start and end coordinates on each axis.
        Using brosse As New SolidBrush(Color.FromArgb(100, 0, 64, 255))
            e.FillRectangle(brosse, New RectangleF(CSng(Math.Min(xstart, xend) * rapportGloX), CSng(Math.Min(ystart, yend) * rapportGloY), CSng(Math.Abs(xend - xstart) * rapportGloX), CSng(Math.Abs(yend - ystart) * rapportGloY)))
        End Using
        ' The fill uses a float RectangleF, but the outline converts with CInt, which rounds to
        ' the nearest integer (ties to even). The two can therefore differ by up to a pixel. The
        ' outline is drawn second so it stays visible over the fill.
        Using crayon As New Pen(Color.FromArgb(200, 0, 100, 255))
            e.DrawRectangle(crayon, New Rectangle(CInt(Math.Min(xstart, xend) * rapportGloX), CInt(Math.Min(ystart, yend) * rapportGloY), CInt(Math.Abs(xend - xstart) * rapportGloX), CInt(Math.Abs(yend - ystart) * rapportGloY)))
        End Using

    End Sub

    ''' <summary>
    ''' tableau is read column by column, with nbligne + 1 values per column, and the last cell
    ''' reads index (nbligne + 1) * (nbcolonne + 1) - 1. So tableau must hold at least (nbligne + 1)
    ''' * (nbcolonne + 1) values. Also read are min, max, couleursPerso, the colour controls and
    ''' taillePas.
    ''' </summary>
    Private Function DessinerVueGlobale() As Image
        'Cette fonction dessine le polygonne de la carte dans la picturebox prevue en sauvegardant 
        'une image (bitmap) en mémoire pour y avoir acces rapidement lors d'un rafraichissement


        'elle va effctuer de nombreux calculs pour obtenir les coordonnées x et y ainsi que les valeurs
        'quatre par quatre
        If Me.typeFich = typeFichier.Cartographie Or Me.typeFich = typeFichier.CartographieNonValeur Then
            ' Any exception inside (bad step text, a zero step, out-of-range indexes, a too-small
            ' picture box) lands in the Catch below. The method then returns Nothing without
            ' touching picture_globale.Image.
            Try
                ' The bitmap is two pixels smaller than the picture box on each axis. A box of
                ' width or height 2 or less makes the Bitmap constructor throw.
                Dim pic As Bitmap = New Bitmap(picture_globale.Width - 2, picture_globale.Height - 2)
                Using Graphique As Graphics = Graphics.FromImage(pic)
                    'Déclaration des variables
                    Dim couleurCalcul As Color 'variable servant à la couleur des tuiles
                    ' Per-cell capacities: a cell's edges and diagonal must produce at most 10001
                    ' points, and one band at most 1001. Beyond that, an index exception ends the
                    ' drawing through the Catch.
                    Dim listePointsTemp(10000) As PointF 'tableau contenant tous les points calculés
                    Dim listePoints(1000) As PointF 'tableau destiné à contenir les points necessaires au trace de isodepth
                    Dim listeValeurs(10000) As Integer 'tableau dont chaque element correspond au meme element du tableau listePointsTemp
                    'et contient la valeur du point
                    Dim tableauValeursQuat(3) As Double 'tableau destiné à contenir les 4 valeurs qui seront étalonnées
                    Dim compteur As Integer
                    Dim compteurHorizontal As Integer 'compteurs de lignes et colonnes
                    Dim difference As Integer 'difference de valeur entre deux points, entier necessaire pour simplifier le calcul
                    Dim i, j, i2, iPoint, iGate As Integer 'variables servant aux boucles for
                    Dim pas As Integer 'taille du pas pour l'isodepth
                    Dim distancePoint, posx, posy As Double
                    Dim decalageX, decalage2Y As Integer
                    Dim diviseurX, diviseurY, distanceC As Double 'servent au travail sur les points de la carte
                    Dim Angle, angleTemp As Double
                    Dim compteurPoint As Integer 'garde en mémoire le point utilisé
                    'definition du pas de l'isodepth
                    pas = CInt(Math.Ceiling(CDbl(Me.taillePas.Text)))
                    Dim result, result2 As Double
                    result = picture_globale.Width
                    result2 = picture_globale.Height
                    ' decalageX and decalage2Y are margins of half of one ecartColonne-th
                    ' (ecartLigne-th) of the box size. The usable span is then reduced by one full
                    ' such share. Example: width 400 and ecartColonne 10 give decalageX = 20 and a
                    ' span of 360.
                    decalageX = CInt(result / ecartColonne / 2)
                    decalage2Y = CInt(result2 / ecartLigne / 2)
                    result -= result / ecartColonne
                    result2 -= result2 / ecartLigne

                    'calcul de l'angle du quadrilatere
                    'calcul des ecarts entre les lignes et colonnes, int. reduit pour éviter les pb et facilité calcul
                    diviseurX = Math.Floor(result / nbcolonne)
                    diviseurY = Math.Floor(result2 / nbligne)
                    ' distanceC is the length of a cell diagonal. Angle is the diagonal's angle
                    ' from the vertical, so angleTemp is its angle from the horizontal. Example:
                    ' diviseurX = 40 and diviseurY = 30 give distanceC = 50, Angle ≈ 53.13 and
                    ' angleTemp ≈ 36.87, whose cosine and sine are 0.8 and 0.6.
                    distanceC = Math.Sqrt((diviseurX ^ 2) + (diviseurY ^ 2))
                    Angle = Math.Acos(diviseurY / distanceC) * (180 / Math.PI)
                    angleTemp = 180 - Angle - 90
                    'on enleve 2 aux lignes pour calculer les triangles (de 4 points a la fois)
                    Graphique.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
                    'hors cas physiquement impossible: une ligne vide, le dernier triangle etant tjrs vide, 
                    'on peut donc diminuer d'une ligne
                    i = 0
                    ' i is the row of the current cell and i2 its column. Both start at the
                    ' top-left cell.
                    i2 = 0
                    ' One iteration per cell; compteur is the tableau index of the cell's top-left
                    ' value. The last cell (i2 = nbcolonne - 1, i = nbligne - 1) sits at index
                    ' (nbcolonne - 1) * (nbligne + 1) + nbligne - 1, which equals this upper
                    ' bound. Example: nbligne = 3, nbcolonne = 2 gives 0 To 6.
                    For compteur = 0 To ((nbligne + 1) * nbcolonne) - 2
                        compteurHorizontal = 0
                        'verification de l'arret des colonnes
                        If i = nbligne Then
                            i = 0
                            i2 += 1
                            compteur += 1
                        End If

                        'etalonnage des 4 valeurs utilisees pour le trace de l'isodepth
                        tableauValeursQuat(0) = tableau(compteur)
                        tableauValeursQuat(1) = tableau(compteur + nbligne + 1)
                        tableauValeursQuat(2) = tableau(compteur + nbligne + 2)
                        tableauValeursQuat(3) = tableau(compteur + 1)

                        ' difference divides the edge length below. A zero gap is forced to 1 so
                        ' that equal corner values cause no division by zero.
                        difference = CInt(Math.Abs(tableauValeursQuat(1) - tableauValeursQuat(0)))
                        If difference = 0 Then
                            difference = 1
                        End If
                        'on ajoute le premier ensemble de points (x+ecartX leur assignant des coordonnees
                        'intermediaires entre le segment point1/point2)
                        'premiere série de points
                        listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + decalageX)
                        listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + decalage2Y)
                        listeValeurs(compteurHorizontal) = CInt(tableauValeursQuat(0))
                        compteurHorizontal += 1
                        ' Equal corner values go to the Step -1 branch, which then runs exactly
                        ' once.
                        If tableauValeursQuat(0) < tableauValeursQuat(1) Then
                            For j = CInt(tableauValeursQuat(0)) To CInt(tableauValeursQuat(1))
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + (j - tableauValeursQuat(0)) * (diviseurX / difference) + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        Else
                            For j = CInt(tableauValeursQuat(0)) To CInt(tableauValeursQuat(1)) Step (-1)
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + (tableauValeursQuat(0) - j) * (diviseurX / difference) + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        End If

                        'deuxieme serie de points
                        listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX + decalageX)
                        listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + decalage2Y)
                        listeValeurs(compteurHorizontal) = CInt(tableauValeursQuat(1))
                        compteurHorizontal += 1
                        difference = CInt(Math.Abs(tableauValeursQuat(1) - tableauValeursQuat(2)))
                        If difference = 0 Then
                            difference = 1
                        End If
                        If tableauValeursQuat(1) < tableauValeursQuat(2) Then
                            For j = CInt(tableauValeursQuat(1)) To CInt(tableauValeursQuat(2))
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng((j - tableauValeursQuat(1)) * (diviseurY / difference) + i * diviseurY + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        Else
                            For j = CInt(tableauValeursQuat(1)) To CInt(tableauValeursQuat(2)) Step (-1)
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng((tableauValeursQuat(1) - j) * (diviseurY / difference) + i * diviseurY + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        End If

                        'troisieme série de points
                        listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX + decalageX)
                        listePointsTemp(compteurHorizontal).Y = CSng((i + 1) * diviseurY + decalage2Y)
                        listeValeurs(compteurHorizontal) = CInt(tableauValeursQuat(2))
                        compteurHorizontal += 1
                        difference = CInt(Math.Abs(tableauValeursQuat(2) - tableauValeursQuat(3)))
                        If difference = 0 Then
                            difference = 1
                        End If
                        If tableauValeursQuat(2) < tableauValeursQuat(3) Then
                            For j = CInt(tableauValeursQuat(2)) To CInt(tableauValeursQuat(3))
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX - (j - tableauValeursQuat(2)) * (diviseurX / difference) + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        Else
                            For j = CInt(tableauValeursQuat(2)) To CInt(tableauValeursQuat(3)) Step (-1)
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX - (tableauValeursQuat(2) - j) * (diviseurX / difference) + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        End If

                        'derniere série de points
                        listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + decalageX)
                        listePointsTemp(compteurHorizontal).Y = CSng((i + 1) * diviseurY + decalage2Y)
                        listeValeurs(compteurHorizontal) = CInt(tableauValeursQuat(3))
                        compteurHorizontal += 1
                        difference = CInt(Math.Abs(tableauValeursQuat(3) - tableauValeursQuat(0)))
                        If difference = 0 Then
                            difference = 1
                        End If

                        If tableauValeursQuat(3) < tableauValeursQuat(0) Then
                            For j = CInt(tableauValeursQuat(3)) To CInt(tableauValeursQuat(0))
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng((i + 1) * diviseurY - (j - tableauValeursQuat(3)) * (diviseurY / difference) + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        Else
                            For j = CInt(tableauValeursQuat(3)) To CInt(tableauValeursQuat(0)) Step (-1)
                                If j Mod pas = 0 Then
                                    'coordonnees en x du point
                                    listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + decalageX)
                                    listePointsTemp(compteurHorizontal).Y = CSng((i + 1) * diviseurY - (tableauValeursQuat(3) - j) * (diviseurY / difference) + decalage2Y)
                                    listeValeurs(compteurHorizontal) = j
                                    compteurHorizontal += 1
                                End If
                            Next
                        End If
                        ' Chooses which diagonal splits the cell. It is 0–2 when v0 + v2 >= v1 +
                        ' v3, otherwise 1–3. Example: values 10, 20, 30, 12 give 40 >= 32, so the
                        ' 0–2 diagonal is used. The same test reappears through ValMax/ValMin so
                        ' that the triangles use the diagonal whose points were placed here.
                        If tableauValeursQuat(0) + tableauValeursQuat(2) >= tableauValeursQuat(1) + tableauValeursQuat(3) Then
                            difference = CInt(Math.Abs(tableauValeursQuat(0) - tableauValeursQuat(2)))
                            If difference = 0 Then
                                difference = 1
                            End If
                            If tableauValeursQuat(0) < tableauValeursQuat(2) Then
                                For j = CInt(tableauValeursQuat(0)) To CInt(tableauValeursQuat(2))
                                    If j Mod pas = 0 Then
                                        ' The distance along the diagonal is proportional to the
                                        ' value, then split into x and y with angleTemp. With
                                        ' distanceC = 50 and the value halfway between the two
                                        ' corners, distancePoint = 25 gives an offset of (20, 15),
                                        ' the middle of a 40 x 30 cell.
                                        distancePoint = distanceC / difference * (j - tableauValeursQuat(0))
                                        posy = Math.Sin(Math.PI * angleTemp / 180) * distancePoint
                                        posx = Math.Cos(Math.PI * angleTemp / 180) * distancePoint
                                        listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + posx + decalageX)
                                        listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + posy + decalage2Y)
                                        listeValeurs(compteurHorizontal) = j
                                        compteurHorizontal += 1
                                    End If
                                Next
                            Else
                                For j = CInt(tableauValeursQuat(0)) To CInt(tableauValeursQuat(2)) Step (-1)
                                    If j Mod pas = 0 Then
                                        distancePoint = distanceC / difference * (tableauValeursQuat(0) - j)
                                        posy = Math.Sin(Math.PI * angleTemp / 180) * distancePoint
                                        posx = Math.Cos(Math.PI * angleTemp / 180) * distancePoint
                                        listePointsTemp(compteurHorizontal).X = CSng(i2 * diviseurX + posx + decalageX)
                                        listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + posy + decalage2Y)
                                        listeValeurs(compteurHorizontal) = j
                                        compteurHorizontal += 1
                                    End If
                                Next
                            End If
                        Else
                            difference = CInt(Math.Abs(tableauValeursQuat(1) - tableauValeursQuat(3)))
                            If difference = 0 Then
                                difference = 1
                            End If
                            If tableauValeursQuat(1) < tableauValeursQuat(3) Then
                                For j = CInt(tableauValeursQuat(1)) To CInt(tableauValeursQuat(3))
                                    If j Mod pas = 0 Then
                                        distancePoint = distanceC / difference * (j - tableauValeursQuat(1))
                                        posy = Math.Sin(Math.PI * angleTemp / 180) * distancePoint
                                        posx = Math.Cos(Math.PI * angleTemp / 180) * distancePoint
                                        ' The 1–3 diagonal runs from the top-right corner down to
                                        ' the left, so the x offset is subtracted from the right
                                        ' column line.
                                        listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX - posx + decalageX)
                                        listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + posy + decalage2Y)
                                        listeValeurs(compteurHorizontal) = j
                                        compteurHorizontal += 1
                                    End If
                                Next
                            Else
                                For j = CInt(tableauValeursQuat(1)) To CInt(tableauValeursQuat(3)) Step (-1)
                                    If j Mod pas = 0 Then
                                        distancePoint = distanceC / difference * (tableauValeursQuat(1) - j)
                                        posy = Math.Sin(Math.PI * angleTemp / 180) * distancePoint
                                        posx = Math.Cos(Math.PI * angleTemp / 180) * distancePoint
                                        listePointsTemp(compteurHorizontal).X = CSng((i2 + 1) * diviseurX - posx + decalageX)
                                        listePointsTemp(compteurHorizontal).Y = CSng(i * diviseurY + posy + decalage2Y)
                                        listeValeurs(compteurHorizontal) = j
                                        compteurHorizontal += 1
                                    End If
                                Next
                            End If
                        End If
                        'on a cree les points necessaires pour le triangle actuel, il reste a créer
                        'l'isodepth
                        'boucle sur chaque valeur possible
                        j = CInt(min)
                        compteurPoint = 0
                        Dim listePointsGate(compteurHorizontal) As PointF
                        Dim listeValeursPoints(compteurHorizontal) As Integer
                        Do While j Mod pas <> 0
                            j -= 1
                        Loop
                        ' Each pass handles the band (j - pas, j]. Going up to max + pas makes
                        ' sure the band holding max is reached; min = 3, max = 17, pas = 5 visits
                        ' 0, 5, 10, 15 and 20.
                        Do While j <= max + pas
                            compteurPoint = 0
                            'recuperer les points importants pour la ligne
                            For iPoint = 0 To compteurHorizontal - 1
                                ' Both ends are inclusive, so a point whose value equals j - pas
                                ' belongs to this band and to the previous one. This lets adjacent
                                ' band polygons share their boundary points.
                                If listeValeurs(iPoint) <= j And listeValeurs(iPoint) >= (j - pas) Then
                                    listePoints(compteurPoint) = listePointsTemp(iPoint)
                                    listeValeursPoints(compteurPoint) = listeValeurs(iPoint)
                                    compteurPoint += 1
                                End If
                            Next
                            ' Bands with no point in this cell draw nothing.
                            If compteurPoint > 0 Then 'valeur existe sur la tuile              'on verifie que la meme valeur n'existe pas dans la tuile a un autre endroit
                                'test servant a trouver s'il y a deux points differents mais de meme valeur dans
                                'n'est valable que pour les cas physiquement impossibles
                                'la tuile
                                Dim existe As Boolean = False
                                'supprimer le dernier point du tableau qui servira a en ajouter un apres si
                                'existe est a false pour eviter de lourds calculs
                                Dim compteurQuat As Integer = 0
                                ' De-duplicates the band's points by coordinates. The first point
                                ' is always kept at index 0; the others are kept only if no equal
                                ' PointF is already in listePointsGate. compteurQuat ends as the
                                ' number of unique points minus one.
                                ReDim listePointsGate(compteurHorizontal)
                                Dim listeValeursGate(compteurHorizontal) As Integer
                                listePointsGate(0) = listePoints(0)
                                listeValeursGate(0) = listeValeursPoints(0)
                                For iPoint = 1 To (compteurPoint - 1)
                                    existe = False
                                    For iGate = 0 To (compteurPoint - 1)
                                        If listePointsGate(iGate) = listePoints(iPoint) Then
                                            existe = True
                                        End If
                                    Next
                                    If existe = False Then
                                        listePointsGate(compteurQuat + 1) = listePoints(iPoint)
                                        listeValeursGate(compteurQuat + 1) = listeValeursPoints(iPoint)
                                        compteurQuat += 1
                                    End If
                                Next
                                'on a reduit l'ordre de grandeur de points de moitié
                                'la ligne doit reunir deux points, dans le cas theorique oil il y en aurait
                                'plus de deux, on ne cree la ligne qu'avec deux, il pourrait y avoir des points
                                'de croisement qui seraient possibles sinon
                                Dim listeNewTempPoints(1) As PointF
                                ' cpt totals the points collected over all segment lists. It later
                                ' sizes the polygon buffer, so the buffer can hold every collected
                                ' point.
                                Dim cpt As Integer = 0 ' compteur de points
                                Dim compteurNewIso As Integer
                                ' One list per segment: 1 left edge, 2 top edge, 3 right edge, 4
                                ' bottom edge, 5 diagonal 0–2, 6 diagonal 1–3. Only one of lists 5
                                ' and 6 is filled for a given cell.
                                Dim listeNewPoints(compteurQuat) As PointF
                                Dim listeNewPoints2(compteurQuat) As PointF
                                Dim listeNewPoints3(compteurQuat) As PointF
                                Dim listeNewPoints4(compteurQuat) As PointF
                                Dim listeNewPoints5(compteurQuat) As PointF
                                Dim listeNewPoints6(compteurQuat) As PointF
                                Dim listeNewVals(compteurQuat) As Double
                                Dim listeNewVals2(compteurQuat) As Double
                                Dim listeNewVals3(compteurQuat) As Double
                                Dim listeNewVals4(compteurQuat) As Double
                                Dim listeNewVals5(compteurQuat) As Double
                                Dim listeNewVals6(compteurQuat) As Double

                                Dim iso As New Drawing2D.GraphicsPath
                                'soit selectionner la couleur d'apres l'échelle definie
                                If couleursPerso = True Then
                                    couleurCalcul = CalculerCouleur(couleurDeb.BackColor, couleurFin.BackColor, min, max, pas, j)
                                Else
                                    couleurCalcul = CalculerCouleurPerso(j, CSng(min), CSng(max), fenCartoCouleur)
                                End If
                                Dim ptn As PointF
                                ptn.X = CSng(diviseurX / 2 + diviseurX * i2 + decalageX)
                                ptn.Y = CSng(diviseurY / 2 + diviseurY * i + decalage2Y)
                                'faire deux fois le calcul, en regardant si c'est un 
                                'chevauchement, il faut ensuite choisir l'axe dispo
                                Dim listeProchainsPoints(2, 1) As PointF
                                ' The first segment runs from corner 3 up to corner 0, which is
                                ' the cell's left edge.
                                listeProchainsPoints(0, 0).X = CSng(i2 * diviseurX + decalageX)
                                listeProchainsPoints(0, 0).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                listeProchainsPoints(0, 1).X = CSng(i2 * diviseurX + decalageX)
                                listeProchainsPoints(0, 1).Y = CSng(i * diviseurY + decalage2Y)
                                'diagonale haut/bas
                                compteurNewIso = 0
                                For iGate = 0 To compteurQuat
                                    If listeValeursGate(iGate) <= j And listeValeursGate(iGate) >= (j - pas) Then
                                        'si le point est sur la diagonale
                                        If (DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) >= -1 And DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) <= 1) AndAlso (listePointsGate(iGate).X >= 0 And listePointsGate(iGate).Y >= 0) Then
                                            listeNewPoints(compteurNewIso) = listePointsGate(iGate)
                                            listeNewVals(compteurNewIso) = listeValeursGate(iGate)
                                            compteurNewIso += 1
                                            cpt += 1
                                        End If
                                    End If
                                Next
                                'diagonale haut/gauche
                                listeProchainsPoints(0, 0).X = CSng(i2 * diviseurX + decalageX)
                                listeProchainsPoints(0, 0).Y = CSng(i * diviseurY + decalage2Y)
                                listeProchainsPoints(0, 1).X = CSng((i2 + 1) * diviseurX + decalageX)
                                listeProchainsPoints(0, 1).Y = CSng(i * diviseurY + decalage2Y)
                                compteurNewIso = 0
                                For iGate = 0 To compteurQuat
                                    If (listeValeursGate(iGate) <= j And listeValeursGate(iGate) >= (j - pas)) Then
                                        'si le point est sur la diagonale
                                        If (DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) >= -1 And DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) <= 1) AndAlso (listePointsGate(iGate).X >= 0 And listePointsGate(iGate).Y >= 0) Then
                                            listeNewPoints2(compteurNewIso) = listePointsGate(iGate)
                                            listeNewVals2(compteurNewIso) = listeValeursGate(iGate)
                                            compteurNewIso += 1
                                            cpt += 1
                                        End If
                                    End If
                                Next
                                'diagonale haut/droite
                                listeProchainsPoints(0, 0).X = CSng((i2 + 1) * diviseurX + decalageX)
                                listeProchainsPoints(0, 0).Y = CSng(i * diviseurY + decalage2Y)
                                listeProchainsPoints(0, 1).X = CSng((i2 + 1) * diviseurX + decalageX)
                                listeProchainsPoints(0, 1).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                compteurNewIso = 0
                                For iGate = 0 To compteurQuat
                                    If (listeValeursGate(iGate) <= j And listeValeursGate(iGate) >= (j - pas)) Then
                                        'si le point est sur la diagonale
                                        If (DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) >= -1 And DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) <= 1) AndAlso (listePointsGate(iGate).X >= 0 And listePointsGate(iGate).Y >= 0) Then
                                            listeNewPoints3(compteurNewIso) = listePointsGate(iGate)
                                            listeNewVals3(compteurNewIso) = listeValeursGate(iGate)
                                            compteurNewIso += 1
                                            cpt += 1
                                        End If
                                    End If
                                Next
                                'diagonale bas/gauche
                                listeProchainsPoints(0, 0).X = CSng((i2 + 1) * diviseurX + decalageX)
                                listeProchainsPoints(0, 0).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                listeProchainsPoints(0, 1).X = CSng(i2 * diviseurX + decalageX)
                                listeProchainsPoints(0, 1).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                compteurNewIso = 0
                                For iGate = 0 To compteurQuat
                                    If (listeValeursGate(iGate) <= j And listeValeursGate(iGate) >= (j - pas)) Then
                                        'si le point est sur la diagonale
                                        If (DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) >= -1 And DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(0, 0).X, listeProchainsPoints(0, 0).Y, listeProchainsPoints(0, 1).X, listeProchainsPoints(0, 1).Y) <= 1) AndAlso (listePointsGate(iGate).X >= 0 And listePointsGate(iGate).Y >= 0) Then
                                            listeNewPoints4(compteurNewIso) = listePointsGate(iGate)
                                            listeNewVals4(compteurNewIso) = listeValeursGate(iGate)
                                            compteurNewIso += 1
                                            cpt += 1
                                        End If
                                    End If
                                Next
                                ' Each branch works out to the average of corners 1 and 3, and
                                ' ValMax below is the average of corners 0 and 2. Example: 10, 20,
                                ' 30, 12 give ValMin = 16 and ValMax = 20.
                                Dim ValMin As Double
                                If tableauValeursQuat(1) > tableauValeursQuat(3) Then
                                    ValMin = tableauValeursQuat(1) - ((tableauValeursQuat(1) - tableauValeursQuat(3)) / 2)
                                ElseIf tableauValeursQuat(1) < tableauValeursQuat(3) Then
                                    ValMin = tableauValeursQuat(3) - ((tableauValeursQuat(3) - tableauValeursQuat(1)) / 2)
                                Else
                                    ValMin = tableauValeursQuat(1)
                                End If
                                Dim ValMax As Double
                                If tableauValeursQuat(0) > tableauValeursQuat(2) Then
                                    ValMax = tableauValeursQuat(0) - ((tableauValeursQuat(0) - tableauValeursQuat(2)) / 2)
                                ElseIf tableauValeursQuat(0) < tableauValeursQuat(2) Then
                                    ValMax = tableauValeursQuat(2) - ((tableauValeursQuat(2) - tableauValeursQuat(0)) / 2)
                                Else
                                    ValMax = tableauValeursQuat(0)
                                End If
                                ' ValMax >= ValMin is the same test as v0 + v2 >= v1 + v3 above.
                                ' So the diagonal searched here is the one whose interpolated
                                ' points were added for this cell.
                                If ValMax >= ValMin Then
                                    listeProchainsPoints(1, 0).X = CSng(i2 * diviseurX + decalageX)
                                    listeProchainsPoints(1, 0).Y = CSng(i * diviseurY + decalage2Y)
                                    listeProchainsPoints(1, 1).X = CSng((i2 + 1) * diviseurX + decalageX)
                                    listeProchainsPoints(1, 1).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                    'diagonale haut/droit
                                    compteurNewIso = 0
                                    For iGate = 0 To compteurQuat
                                        If (listeValeursGate(iGate) <= j And listeValeursGate(iGate) >= (j - pas)) Then
                                            'si le point est sur la diagonale
                                            If (DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(1, 0).X, listeProchainsPoints(1, 0).Y, listeProchainsPoints(1, 1).X, listeProchainsPoints(1, 1).Y) >= -1 And DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(1, 0).X, listeProchainsPoints(1, 0).Y, listeProchainsPoints(1, 1).X, listeProchainsPoints(1, 1).Y) <= 1) AndAlso (listePointsGate(iGate).X >= 0 And listePointsGate(iGate).Y >= 0) Then
                                                listeNewPoints5(compteurNewIso) = listePointsGate(iGate)
                                                listeNewVals5(compteurNewIso) = listeValeursGate(iGate)
                                                compteurNewIso += 1
                                                cpt += 1
                                            End If
                                        End If
                                    Next
                                Else
                                    listeProchainsPoints(1, 0).X = CSng((i2 + 1) * diviseurX + decalageX)
                                    listeProchainsPoints(1, 0).Y = CSng(i * diviseurY + decalage2Y)
                                    listeProchainsPoints(1, 1).X = CSng(i2 * diviseurX + decalageX)
                                    listeProchainsPoints(1, 1).Y = CSng((i + 1) * diviseurY + decalage2Y)
                                    'diagonale haut/gauche
                                    compteurNewIso = 0
                                    For iGate = 0 To compteurQuat
                                        If (listeValeursGate(iGate) <= j And listeValeursGate(iGate) >= (j - pas)) Then
                                            'si le point est sur la diagonale
                                            If (DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(1, 0).X, listeProchainsPoints(1, 0).Y, listeProchainsPoints(1, 1).X, listeProchainsPoints(1, 1).Y) >= -1 And DistToSegment(listePointsGate(iGate).X, listePointsGate(iGate).Y, listeProchainsPoints(1, 0).X, listeProchainsPoints(1, 0).Y, listeProchainsPoints(1, 1).X, listeProchainsPoints(1, 1).Y) <= 1) AndAlso (listePointsGate(iGate).X >= 0 And listePointsGate(iGate).Y >= 0) Then
                                                listeNewPoints6(compteurNewIso) = listePointsGate(iGate)
                                                listeNewVals6(compteurNewIso) = listeValeursGate(iGate)
                                                compteurNewIso += 1
                                                cpt += 1
                                            End If
                                        End If
                                    Next
                                End If
                                'nettoyer et trier les listes pour creer le chemin
                                NettoieTableau(listeNewPoints, listeNewVals)
                                NettoieTableau(listeNewPoints2, listeNewVals2)
                                NettoieTableau(listeNewPoints3, listeNewVals3)
                                NettoieTableau(listeNewPoints4, listeNewVals4)
                                NettoieTableau(listeNewPoints5, listeNewVals5)
                                NettoieTableau(listeNewPoints6, listeNewVals6)
                                TriTableau(listeNewPoints, "sup", "y")
                                TriTableau(listeNewPoints2, "inf", "x")
                                TriTableau(listeNewPoints3, "inf", "y")
                                TriTableau(listeNewPoints4, "sup", "x")
                                TriTableau(listeNewPoints5, "inf", "x")
                                TriTableau(listeNewPoints6, "sup", "x")
                                ' The buffer gets cpt + 1 slots, enough for every collected point
                                ' of every list.
                                ReDim listeNewTempPoints(cpt)
                                Dim compteurRot As Integer = 0
                                ' Diagonal 0–2 case. The first polygon is the lower-left triangle
                                ' (corners 0, 2, 3), chained from the left edge, the diagonal and
                                ' the bottom edge. compteurRot, passed to each CreerChemin call,
                                ' is then read as the number of points gathered.
                                If ValMax >= ValMin Then
                                    CreerChemin(listeNewTempPoints, listeNewPoints, listeNewVals, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints5, listeNewVals5, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints4, listeNewVals4, compteurRot)
                                    ' A polygon needs at least two points. The buffer is trimmed
                                    ' to the filled count so AddLines receives no unused slots.
                                    If compteurRot > 1 Then
                                        ReDim Preserve listeNewTempPoints(compteurRot - 1)
                                        iso.AddLines(listeNewTempPoints)
                                        iso.CloseFigure()
                                        Using pinceau As New SolidBrush(couleurCalcul)
                                            Graphique.FillPath(pinceau, iso)
                                        End Using
                                    End If
                                    ' The path is cleared so the next triangle does not include
                                    ' this figure.
                                    iso.Reset()

                                    ' The second polygon is the upper-right triangle (corners 0,
                                    ' 1, 2), built from the top edge, the right edge and the
                                    ' diagonal.
                                    ReDim listeNewTempPoints(cpt)
                                    compteurRot = 0
                                    CreerChemin(listeNewTempPoints, listeNewPoints2, listeNewVals2, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints3, listeNewVals3, compteurRot)
                                    ' The diagonal list is re-sorted with the opposite direction
                                    ' argument before being chained again, this time after the
                                    ' right edge.
                                    TriTableau(listeNewPoints5, "sup", "x")
                                    CreerChemin(listeNewTempPoints, listeNewPoints5, listeNewVals5, compteurRot)
                                    If compteurRot > 1 Then
                                        ReDim Preserve listeNewTempPoints(compteurRot - 1)
                                        iso.AddLines(listeNewTempPoints)
                                        iso.CloseFigure()
                                        Using pinceau As New SolidBrush(couleurCalcul)
                                            Graphique.FillPath(pinceau, iso)
                                        End Using
                                    End If
                                    iso.Reset()
                                Else
                                    ' Diagonal 1–3 case. The first polygon is the upper-left
                                    ' triangle (corners 0, 1, 3), built from the left edge, the
                                    ' top edge and the diagonal.
                                    CreerChemin(listeNewTempPoints, listeNewPoints, listeNewVals, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints2, listeNewVals2, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints6, listeNewVals6, compteurRot)

                                    If compteurRot > 1 Then
                                        ReDim Preserve listeNewTempPoints(compteurRot - 1)
                                        iso.AddLines(listeNewTempPoints)
                                        iso.CloseFigure()
                                        Using pinceau As New SolidBrush(couleurCalcul)
                                            Graphique.FillPath(pinceau, iso)
                                        End Using
                                    End If
                                    iso.Reset()

                                    ' The second polygon is the lower-right triangle (corners 1,
                                    ' 2, 3), built from the right edge, the bottom edge and the
                                    ' diagonal.
                                    ReDim listeNewTempPoints(cpt)
                                    compteurRot = 0
                                    ' As in the other case, the diagonal list is re-sorted with
                                    ' the opposite direction before being reused for the second
                                    ' triangle.
                                    TriTableau(listeNewPoints6, "inf", "x")

                                    CreerChemin(listeNewTempPoints, listeNewPoints3, listeNewVals3, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints4, listeNewVals4, compteurRot)
                                    CreerChemin(listeNewTempPoints, listeNewPoints6, listeNewVals6, compteurRot)
                                    If compteurRot > 1 Then
                                        ReDim Preserve listeNewTempPoints(compteurRot - 1)
                                        iso.AddLines(listeNewTempPoints)
                                        iso.CloseFigure()
                                        Using pinceau As New SolidBrush(couleurCalcul)
                                            Graphique.FillPath(pinceau, iso)
                                        End Using
                                    End If
                                    iso.Reset()
                                End If
                            End If
                            ' Moves to the next band; the loop ends once j passes max + pas.
                            j += pas
                        Loop
                        ' Moves to the next row; the wrap test at the top of the loop handles the
                        ' change of column.
                        i += 1
                    Next
                End Using
                ' The Graphics has been disposed by the Using block, so drawing on the bitmap is
                ' finished before it is shown and returned.
                Me.picture_globale.Image = pic
                Return pic
            Catch ex As Exception
                ' Any failure inside the drawing is reported only as a Nothing result.
                Return Nothing
            End Try

        ElseIf Me.typeFich = typeFichier.Uniformite Then
            ' Uniformity and time-series files produce no overview image.
            Return Nothing
        ElseIf Me.typeFich = typeFichier.Temporel Then
            Return Nothing
        End If
        Return Nothing
    End Function

#End Region

End Class
