' Draws a contour-band map of a grid of measured values onto a Graphics surface, as part of the
' Fenetre_Fille form. DessinerGraph walks the grid one cell at a time. It reads the four corner
' values from the shared array tableau, with -1 replaced through CalculNonValeur. It builds
' boundary points along the cell's edges and one diagonal at every multiple of pas. For each band
' of width pas between min and max, it sorts those points by edge and fills the two triangles of
' the cell with the band's colour. The guide grid is drawn on top only for screen output, and only
' when boutonGuide is selected.
Imports FENVITEC.Module_Fonction_Calcul
Imports FENVITEC.Module_Fonctions_Tableau
Imports FENVITEC.Module_Fonctions_Presentation
Imports System.Math
Imports FENVITEC.Module_Fonctions_Dessin
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Fenetre_Fille
    Inherits Form

#Region "dessin"

    ''' <summary>
    ''' Paints the cartography bands into gr, using picture only for its Width and Height, which set
    ''' the size of a cell. forPrint only decides whether the guide grid is added at the end. The
    ''' cell size and margins also read PictureBox_Graphique, ecartColonne, ecartLigne, nbligne,
    ''' nbcolonne, min, max and pas from the form.
    ''' </summary>
    Public Sub DessinerGraph(ByVal picture As PictureBox, ByVal gr As Graphics, ByVal forPrint As Boolean)
        ' Both cartography file types share the same band drawing; missing values are filled in
        ' per corner further down.
        If typeFich = typeFichier.Cartographie Or typeFich = typeFichier.CartographieNonValeur Then
            Try
                ' Band drawing runs only while imageGraph is Nothing; otherwise this branch paints
                ' nothing at all.
                If imageGraph Is Nothing Then
                    Dim g As Graphics = gr
                    Dim hMob As Double
                    Dim halfH As Double
                    Dim hUp As Double
                    Dim decal As Single
                    Dim decalX As Double
                    Dim angle As Double
                    ' out, val and inn are per-cell work buffers. decal restarts at 0 for every
                    ' cell, so they only need to hold one cell's perimeter and diagonal points,
                    ' never the whole grid.
                    Dim out(1000000) As PointF
                    Dim inn(1000000) As PointF
                    Dim val(1000000) As Double
                    ' Corner values of the current cell: 0 is (k,i), 1 is (k+1,i), 2 is (k+1,i+1)
                    ' and 3 is (k,i+1). Read in that order, they go clockwise on screen starting
                    ' at the top-left.
                    Dim Tablo(3) As Double
                    Dim j, k As Integer
                    Dim interval As Double
                    Dim intervalX, intervalY As Double
                    Dim mat As Single
                    Dim mat2 As Double
                    Dim hUp2 As Double
                    Dim corX As Double
                    Dim i, m As Integer
                    Dim Path As System.Drawing.Drawing2D.GraphicsPath
                    Dim coulMat As Color
                    Dim mid As PointF
                    Dim n, nbPolyg, n2, nbPoints As Integer
                    Dim PointBord(,) As PointF
                    Dim TablX0Y0(), TablX1Y1(), TablX1Y0(), TablX2Y0(), TableX0Y2(), TableX2Y2(),
                        Chemin() As PointF
                    Dim ValX0Y0(), ValX1Y1(), ValX1Y0(), ValX2Y0(), ValX0Y2(), ValX2Y2() As Double
                    Dim bContinue As Boolean

                    j = 0

                    'on définit la taille d'une case
                    intervalX = picture.Width - (PictureBox_Graphique.Width - 0) / ecartColonne - 0
                    ' By operator precedence, only the margin term PictureBox_Graphique.Height /
                    ' ecartLigne is subtracted from picture.Height. The same holds for the width
                    ' line above. The grid therefore fills the picture minus one margin, and half
                    ' of that margin is added back to every coordinate below to centre it.
                    intervalY = picture.Height - (PictureBox_Graphique.Height - 0) / ecartLigne - 0

                    ' Example: picture width 800, PictureBox_Graphique width 800 and ecartColonne
                    ' 10 give a margin of 80 and intervalX 720. With nbcolonne 9, hMob is 80 px
                    ' per cell, and every x starts 40 px in from the left.
                    hMob = (intervalX) / nbcolonne
                    halfH = (intervalY) / nbligne
                    'on définit les caractéristiques du triangle ainsi créé
                    hUp = Sqrt(hMob ^ 2 + halfH ^ 2)
                    ' hUp is the length of a cell's diagonal. angle is the angle in degrees
                    ' between that diagonal and the vertical side. With hMob 3 and halfH 4, hUp is
                    ' 5 and angle is acos(0.8), about 36.87.
                    angle = Acos(halfH / hUp) * 180 / Math.PI
                    ' hUp2 is the diagonal's angle to the horizontal, about 53.13 in the 3-4-5
                    ' example. Its sine and cosine later split a distance along the diagonal into
                    ' vertical and horizontal parts.
                    hUp2 = 180 - angle - 90


                    'mode de rendu globalement plus rapide que le HighQuality sur le mode globale
                    g.SmoothingMode = SmoothingMode.HighSpeed
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

                    ' k is the current cell column and i the row inside that column; both are
                    ' advanced by hand in the loop rather than derived from b.
                    k = 0
                    i = 0
                    ' tableau holds nodes column by column, nbligne+1 per column, and b is the
                    ' top-left node of the current cell. Example with nbligne 2 and nbcolonne 2: b
                    ' 0 and 1 are the cells of column 0. At b 2, i reaches 2, so b jumps to 3, and
                    ' b 3 and 4 are the cells of column 1. That makes four cells, and each bottom
                    ' node is skipped as a top-left corner.
                    For b = 0 To (nbligne + 1) * nbcolonne - 2
                        decal = 0
                        If nbcolonne > 1 Then
                            ' The wrap is only needed with more than one column. With a single
                            ' column, the loop bound (nbligne+1)-2 already stops after nbligne
                            ' cells.
                            If i = nbligne Then
                                i = 0
                                k = k + 1
                                ' Changing the For variable here skips the last node of the
                                ' column. The Next that follows then moves b to the first node of
                                ' the next column.
                                b = b + 1
                            End If
                        End If
                        'pour chaque case du tableau,
                        'on récupère les valeurs de ses points
                        If tableau(b) = -1 Then
                            ' A node value of -1 marks a missing measurement, and CalculNonValeur
                            ' supplies a value for it from the grid. Negative results are clamped
                            ' to 0. FormatNumber with 0 decimals rounds to a whole number, which
                            ' is converted back to Double on assignment.
                            Tablo(0) = FormatNumber(Math.Max(CalculNonValeur(tableau, b, nbligne, nbcolonne), 0), 0)
                        Else
                            Tablo(0) = FormatNumber(Math.Max(tableau(b), 0), 0)
                        End If
                        ' b+nbligne+1 is the same row in the next column. b+nbligne+2 below is one
                        ' row further down, and b+1 is the node below b.
                        If tableau(b + nbligne + 1) = -1 Then
                            Tablo(1) = FormatNumber(Math.Max(CalculNonValeur(tableau, b + nbligne + 1, nbligne, nbcolonne), 0), 0)
                        Else
                            Tablo(1) = FormatNumber(Math.Max(tableau(b + nbligne + 1), 0), 0)
                        End If
                        If tableau(b + nbligne + 2) = -1 Then
                            Tablo(2) = FormatNumber(Math.Max(CalculNonValeur(tableau, b + nbligne + 2, nbligne, nbcolonne), 0), 0)
                        Else
                            Tablo(2) = FormatNumber(Math.Max(tableau(b + nbligne + 2), 0), 0)
                        End If
                        If tableau(b + 1) = -1 Then
                            Tablo(3) = FormatNumber(Math.Max(CalculNonValeur(tableau, b + 1, nbligne, nbcolonne), 0), 0)
                        Else
                            Tablo(3) = FormatNumber(Math.Max(tableau(b + 1), 0), 0)
                        End If

                        ' mat is the value difference along the edge being walked. It is forced to
                        ' 1 when both ends are equal so that hMob / mat and halfH / mat never
                        ' divide by zero.
                        mat = Abs((Tablo(1) -
                                   Tablo(0)))
                        If mat = 0 Then
                            mat = 1
                        End If
                        'on donne une correction au point à dessiner ( rappel : l'indice du point à dessiner 
                        '(décalage) est toujours compris entre 0 et 3)
                        'on additionne donc selon l'indice du point la correction à apporter. Voir repère pour compréhension.
                        out(decal).X = ((k) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                        out(decal).Y = ((i) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2

                        'on met à jour les tableaux de valeurs
                        val(decal) = Tablo(0)

                        decal += 1
                        'le point supérieur est inférieur au point inférieur, 
                        'c'est à dire que nous progressons vers le haut
                        If Tablo(0) < Tablo(1) Then
                            ' Top edge, rising values: a point is placed at every multiple of pas,
                            ' with x interpolated linearly. Example: Tablo(0) 10, Tablo(1) 30, pas
                            ' 5 and hMob 80 give mat 20 and points at offsets 0, 20, 40, 60 and 80
                            ' px. The ends repeat the corner points.
                            For interval = (Math.Floor(Tablo(0))) To (Math.Ceiling(Tablo(1)))
                                'on passe au suivant seulement si interval atteint un multiple du pas
                                If interval Mod pas = 0 Then
                                    out(decal).X = ((k) * (hMob)) + ((interval - Tablo(0)) * (hMob / mat)) _
                                         + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    out(decal).Y = ((i) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2

                                    'on met à jour les tableaux de valeurs
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        Else
                            ' Falling or equal values walk down with Step -1 and the offset is
                            ' measured from Tablo(0) the other way round. When both corners are
                            ' equal, the loop runs once at that value.
                            For interval = (Math.Ceiling(Tablo(0))) To (Math.Floor(Tablo(1))) Step -1
                                'on passe au suivant seulement si interval atteint un multiple du pas
                                If interval Mod pas = 0 Then

                                    out(decal).X = ((k) * (hMob)) + ((Tablo(0) - interval) * (hMob / mat)) _
                                         + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    out(decal).Y = ((i) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        End If

                        'on met à jour les tableaux de valeurs
                        out(decal).X = ((k + 1) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                        ' Top-right corner, which also starts the right edge.
                        out(decal).Y = ((i) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                        val(decal) = Tablo(1)
                        decal += 1

                        mat = Abs((Tablo(1) - Tablo(2)))
                        If mat = 0 Then
                            mat = 1
                        End If
                        If Tablo(1) < Tablo(2) Then
                            For interval = (Math.Floor(Tablo(1))) To (Math.Ceiling(Tablo(2)))
                                If interval Mod pas = 0 Then

                                    out(decal).X = ((k + 1) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    ' Right edge: x stays at column k+1 and y moves down from row
                                    ' i in proportion to how far interval is from Tablo(1).
                                    out(decal).Y = ((interval - Tablo(1)) * (halfH / mat)) + (i) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        Else
                            For interval = (Math.Ceiling(Tablo(1))) To (Math.Floor(Tablo(2))) Step -1
                                If interval Mod pas = 0 Then

                                    out(decal).X = ((k + 1) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    out(decal).Y = ((Tablo(1) - interval) * (halfH / mat)) + (i) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If

                            Next
                        End If

                        ' Bottom-right corner, which starts the bottom edge. The bottom edge is
                        ' walked leftwards, so the perimeter stays clockwise.
                        out(decal).X = ((k + 1) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                        out(decal).Y = ((i + 1) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                        val(decal) = Tablo(2)
                        decal += 1

                        mat = Abs((Tablo(2) - Tablo(3)))
                        If mat = 0 Then
                            mat = 1
                        End If
                        If Tablo(2) < Tablo(3) Then
                            For interval = (Math.Floor(Tablo(2))) To (Math.Ceiling(Tablo(3)))
                                If interval Mod pas = 0 Then

                                    ' Bottom edge: x is measured back from column k+1, because
                                    ' this edge runs from Tablo(2) at the right to Tablo(3) at the
                                    ' left.
                                    out(decal).X = ((k + 1) * (hMob)) - ((interval - Tablo(2)) * (hMob / mat)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    out(decal).Y = ((i + 1) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        Else
                            For interval = (Math.Ceiling(Tablo(2))) To (Math.Floor(Tablo(3))) Step -1
                                If interval Mod pas = 0 Then

                                    out(decal).X = ((k + 1) * (hMob)) - ((Tablo(2) - interval) * (hMob / mat)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    out(decal).Y = ((i + 1) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        End If

                        ' Bottom-left corner. The left edge then runs upwards, and the perimeter
                        ' is not closed with another top-left point because that corner is already
                        ' the first entry.
                        out(decal).X = ((k) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                        out(decal).Y = ((i + 1) * (halfH)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                        val(decal) = Tablo(3)
                        decal += 1

                        mat = Abs((Tablo(3) - Tablo(0)))
                        If mat = 0 Then
                            mat = 1
                        End If
                        If Tablo(3) < Tablo(0) Then
                            For interval = (Math.Floor(Tablo(3))) To (Math.Ceiling(Tablo(0)))
                                If interval Mod pas = 0 Then

                                    out(decal).X = ((k) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    ' Left edge: y decreases from row i+1 as interval moves from
                                    ' Tablo(3) towards Tablo(0).
                                    out(decal).Y = ((i + 1) * (halfH)) - ((interval - Tablo(3)) * (halfH / mat)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        Else
                            For interval = (Math.Ceiling(Tablo(3))) To (Math.Floor(Tablo(0))) Step -1
                                If interval Mod pas = 0 Then

                                    out(decal).X = ((k) * (hMob)) + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                    out(decal).Y = ((i + 1) * (halfH)) - ((Tablo(3) - interval) * (halfH / mat)) + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                    val(decal) = interval
                                    decal += 1
                                End If
                            Next
                        End If
                        'cette ligne de code sert à traiter le problème des coins pointus
                        'de ce fait, il faut vérifier si l'on ne se trouve pas dans ce cas. 
                        If Tablo(0) + Tablo(2) >= Tablo(1) + Tablo(3) Then
                            ' This branch places points on the diagonal from (k,i) to (k+1,i+1),
                            ' chosen when its two corner values sum higher than the other pair.
                            ' The later valMid >= valmilW test is the same comparison, so both
                            ' parts agree on which diagonal splits the cell.
                            mat = Abs((Tablo(0) - Tablo(2)))
                            If mat = 0 Then
                                mat = 1
                            End If
                            If Tablo(0) < Tablo(2) Then
                                For interval = (Math.Floor(Tablo(0))) To (Math.Ceiling(Tablo(2)))
                                    If interval Mod pas = 0 Then
                                        ' mat2 is the distance along the diagonal, in pixels, at
                                        ' which interval is reached.
                                        mat2 = (hUp / mat) * (interval - Tablo(0))
                                        ' corX is the vertical part of that distance and decalX
                                        ' the horizontal part. Since sin(hUp2) is halfH/hUp, the
                                        ' point lands at the same fraction of halfH and of hMob.
                                        ' In the 3-4-5 example, halfway along gives mat2 2.5, corX
                                        ' 2 and decalX 1.5.
                                        corX = Sin(Math.PI * hUp2 / 180) * mat2
                                        decalX = Cos(Math.PI * hUp2 / 180) * mat2

                                        out(decal).X = ((k) * (hMob)) + decalX + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                        out(decal).Y = ((i) * (halfH)) + corX + (PictureBox_Graphique.Height - 0) / ecartLigne / 2

                                        val(decal) = interval
                                        decal += 1
                                    End If
                                Next
                            Else
                                For interval = (Math.Ceiling(Tablo(0))) To (Math.Floor(Tablo(2))) Step -1
                                    If interval Mod pas = 0 Then
                                        mat2 = (hUp / mat) * (Tablo(0) - interval)
                                        corX = Sin(Math.PI * hUp2 / 180) * mat2
                                        decalX = Cos(Math.PI * hUp2 / 180) * mat2

                                        out(decal).X = ((k) * (hMob)) + decalX + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                        out(decal).Y = ((i) * (halfH)) + corX + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                        val(decal) = interval
                                        decal += 1
                                    End If
                                Next
                            End If
                        Else
                            ' Otherwise the diagonal runs from (k+1,i) to (k,i+1). Points are
                            ' placed from the top-right corner, so x is reduced by decalX while y
                            ' grows by corX.
                            mat = Abs((Tablo(1) - Tablo(3)))
                            If mat = 0 Then
                                mat = 1
                            End If

                            If Tablo(1) < Tablo(3) Then
                                For interval = (Math.Floor(Tablo(1))) To (Math.Ceiling(Tablo(3)))
                                    If interval Mod pas = 0 Then
                                        mat2 = (hUp / mat) * (interval - Tablo(1))
                                        corX = Sin(Math.PI * hUp2 / 180) * mat2
                                        decalX = Cos(Math.PI * hUp2 / 180) * mat2

                                        out(decal).X = ((k + 1) * (hMob)) - decalX + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                        out(decal).Y = ((i) * (halfH)) + corX + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                        val(decal) = interval
                                        decal += 1
                                    End If
                                Next
                            Else
                                For interval = (Math.Ceiling(Tablo(1))) To (Math.Floor(Tablo(3))) Step -1
                                    If interval Mod pas = 0 Then
                                        mat2 = (hUp / mat) * (Tablo(1) - interval)
                                        corX = Sin(Math.PI * hUp2 / 180) * mat2
                                        decalX = Cos(Math.PI * hUp2 / 180) * mat2

                                        out(decal).X = ((k + 1) * (hMob)) - decalX + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                        out(decal).Y = ((i) * (halfH)) + corX + (PictureBox_Graphique.Height - 0) / ecartLigne / 2
                                        val(decal) = interval
                                        decal += 1
                                    End If
                                Next
                            End If
                        End If

                        ' The first band's upper bound is the multiple of pas at or below
                        ' Ceiling(min)-pas, never below 0. Example: min 12 and pas 5 give 7, which
                        ' steps down to 5.
                        interval = Math.Ceiling(min) - pas
                        j = 0
                        ' comp is sized to this cell's point count, so it always has room for
                        ' every point that can fall in one band.
                        Dim comp(decal) As Double
                        Do While interval Mod pas <> 0
                            interval = interval - 1
                        Loop
                        If interval < 0 Then
                            interval = 0
                        End If
                        ' Bands run up to max+pas, so the band holding max itself is still drawn.
                        ' Each band covers [interval-pas, interval] with both ends included. A
                        ' point exactly on a multiple of pas therefore belongs to two adjacent
                        ' bands, and their polygons share that contour line.
                        Do While interval <= max + pas
                            j = 0
                            For m = 0 To decal - 1
                                'cette condition 
                                'sert  remplir un tableau.                                                                                                   
                                If val(m) <= interval And val(m) >= interval - pas Then
                                    ' inn and comp collect the positions and values of this cell's
                                    ' points that fall in the current band; j counts them.
                                    inn(j) = out(m)
                                    comp(j) = val(m)
                                    j += 1
                                End If
                            Next
                            '********************************************************************************
                            'le problème est du à la variable interval qui n'est pas toujours un multiple du pas.
                            'en effet, interval et incrémenté de 1 et non pas de pas, ce qui provoque un décalage des couleurs
                            '********************************************************************************

                            'dans le tableau interln se trouvent les coordonnées en pixel de chacun
                            'des points d'une même intensité.
                            If j > 0 Then
                                ' Nothing is drawn for a band that has no point in this cell.
                                bContinue = False
                                'debug pour polygon de côté des cases
                                nbPolyg = 0

                                Dim xPoint(decal) As PointF
                                Dim valeur(decal) As Double
                                ' xPoint and valeur receive the band's points without duplicates,
                                ' because corner points appear twice: once as a corner and once as
                                ' an interpolated end. nbPolyg ends as the index of the last
                                ' unique point.
                                xPoint(0) = inn(0)
                                valeur(0) = comp(0)


                                For n2 = 1 To j - 1
                                    bContinue = False
                                    For n = 0 To j - 1
                                        ' Duplicates are found by exact PointF equality against
                                        ' the first j slots of xPoint. Slots not yet filled still
                                        ' hold the default point.
                                        If xPoint(n) = inn(n2) Then
                                            bContinue = True
                                        End If
                                    Next
                                    If Not bContinue Then
                                        xPoint(nbPolyg + 1) = inn(n2)
                                        valeur(nbPolyg + 1) = comp(n2)
                                        nbPolyg += 1
                                    End If
                                Next



                                ' nbPoints counts every edge assignment below. A corner point near
                                ' two edges is counted twice, and Chemin is sized from this total.
                                nbPoints = 0
                                ' One slot per unique point in each edge array. An edge can never
                                ' receive more points than nbPolyg+1.
                                ReDim TablX0Y0(nbPolyg), TablX1Y0(nbPolyg), TablX1Y1(nbPolyg),
                                     TableX0Y2(nbPolyg), TablX2Y0(nbPolyg), TableX2Y2(nbPolyg)
                                ReDim ValX0Y0(nbPolyg), ValX1Y0(nbPolyg), ValX1Y1(nbPolyg),
                                    ValX0Y2(nbPolyg), ValX2Y0(nbPolyg), ValX2Y2(nbPolyg)

                                ' One GraphicsPath is reused for both triangles of the cell in
                                ' this band, with Reset between them and Dispose at the end.
                                Path = New System.Drawing.Drawing2D.GraphicsPath

                                'couleur des polygones
                                If couleursPerso = True Then
                                    ' One colour per band, computed from the band's upper bound
                                    ' interval, min, max and pas. When couleursPerso is True, it
                                    ' is taken between the back colours of couleurDeb and
                                    ' couleurFin; otherwise it comes from fenCartoCouleur.
                                    coulMat = CalculerCouleur(couleurDeb.BackColor, couleurFin.BackColor, min, max, pas, interval)
                                Else
                                    coulMat = CalculerCouleurPerso(interval, min, max, fenCartoCouleur)
                                End If


                                'on trie chaque valeur par rapport à son emplacement par rapport à la case
                                '*****************************************
                                'point milieu de chaque carré
                                'utile pour pouvoir déterminer l'emplacement de chaque point avec précision 
                                'par rapport à la case
                                mid.X = hMob / 2 + hMob * k + (PictureBox_Graphique.Width - 0) / ecartColonne / 2
                                mid.Y = halfH / 2 + halfH * i + (PictureBox_Graphique.Height - 0) / ecartLigne / 2

                                'on triangule le point milieu de la case avec chaque couple 
                                'de point de manière à déterminer dans quelle section du triangle
                                'il se trouve
                                ReDim PointBord(2, 1)
                                ' PointBord(0, *) is reused as the segment for each side in turn,
                                ' starting with the left side from bottom to top.
                                PointBord(0, 0) = New System.Drawing.PointF(k * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2,
                                    (i + 1) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2)
                                PointBord(0, 1) = New System.Drawing.PointF(k * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2,
                                         i * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2)
                                m = 0
                                For n = 0 To nbPolyg
                                    If valeur(n) <= interval And valeur(n) >= interval - pas Then
                                        ' A point is kept for a side when it lies within 1 pixel
                                        ' of it, which absorbs Single rounding. A corner point
                                        ' lies near two sides and is placed in both arrays, so
                                        ' each triangle gets its own corners.
                                        If DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                                 PointBord(0, 1).X, PointBord(0, 1).Y) >= 0 And
                                            DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                                 PointBord(0, 1).X, PointBord(0, 1).Y) <= 1 Then
                                            ' Points with a negative coordinate are left out of
                                            ' every side array.
                                            If xPoint(n).X >= 0 And xPoint(n).Y >= 0 Then
                                                TablX0Y0(m) = xPoint(n)
                                                ValX0Y0(m) = valeur(n)
                                                m += 1
                                                nbPoints += 1
                                            End If

                                        End If

                                    End If

                                Next

                                ' Top side, from (k,i) to (k+1,i); its points go to TablX1Y0.
                                PointBord(0, 0) = New System.Drawing.PointF(k * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2,
                                                             i * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2)
                                PointBord(0, 1) = New System.Drawing.PointF(((k + 1) * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                    (i * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                m = 0
                                For n = 0 To nbPolyg
                                    If valeur(n) <= interval And valeur(n) >= interval - pas Then
                                        If DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                                 PointBord(0, 1).X, PointBord(0, 1).Y) >= 0 And
                                           DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                                PointBord(0, 1).X, PointBord(0, 1).Y) <= 1 Then
                                            If xPoint(n).X >= 0 And xPoint(n).Y >= 0 Then
                                                TablX1Y0(m) = xPoint(n)
                                                ValX1Y0(m) = valeur(n)
                                                m += 1
                                                nbPoints += 1
                                            End If
                                        End If
                                    End If
                                Next

                                ' Right side, from (k+1,i) to (k+1,i+1); its points go to
                                ' TablX1Y1.
                                PointBord(0, 0) = New System.Drawing.PointF(((k + 1) * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                                             (i * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                PointBord(0, 1) = New System.Drawing.PointF(((k + 1) * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                    ((i + 1) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                m = 0
                                For n = 0 To nbPolyg
                                    If valeur(n) <= interval And valeur(n) >= interval - pas Then
                                        If DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                                 PointBord(0, 1).X, PointBord(0, 1).Y) >= 0 And
                                           DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                                PointBord(0, 1).X, PointBord(0, 1).Y) <= 1 Then
                                            If xPoint(n).X >= 0 And xPoint(n).Y >= 0 Then
                                                TablX1Y1(m) = xPoint(n)
                                                ValX1Y1(m) = valeur(n)
                                                m += 1
                                                nbPoints += 1
                                            End If
                                        End If
                                    End If
                                Next

                                ' Bottom side, from (k+1,i+1) to (k,i+1); its points go to
                                ' TableX0Y2.
                                PointBord(0, 0) = New System.Drawing.PointF(((k + 1) * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                                             ((i + 1) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                PointBord(0, 1) = New System.Drawing.PointF((k * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                    ((i + 1) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                m = 0
                                For n = 0 To nbPolyg
                                    If valeur(n) <= interval And valeur(n) >= interval - pas Then
                                        If DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                             PointBord(0, 1).X, PointBord(0, 1).Y) >= 0 And
                                       DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(0, 0).X, PointBord(0, 0).Y,
                                            PointBord(0, 1).X, PointBord(0, 1).Y) <= 1 Then
                                            If xPoint(n).X >= 0 And xPoint(n).Y >= 0 Then
                                                TableX0Y2(m) = xPoint(n)
                                                ValX0Y2(m) = valeur(n)
                                                m += 1
                                                nbPoints += 1
                                            End If
                                        End If
                                    End If
                                Next

                                Dim valmilW As Double

                                'cette condition sert à traiter les cas des coins supérieurs (voir repère)
                                'condition TRUE
                                If Tablo(1) > Tablo(3) Then
                                    ' All three branches give the average of Tablo(1) and
                                    ' Tablo(3). valMid below is the average of Tablo(0) and
                                    ' Tablo(2), so the comparison repeats the diagonal choice made
                                    ' during point generation.
                                    valmilW = Tablo(1) - (Tablo(1) - Tablo(3)) / 2
                                ElseIf Tablo(1) < Tablo(3) Then
                                    valmilW = Tablo(3) - (Tablo(3) - Tablo(1)) / 2
                                Else
                                    valmilW = Tablo(1)
                                End If

                                'cette condition sert à traiter les cas des coins gauches(voir repère)
                                Dim valMid As Double
                                If Tablo(0) > Tablo(2) Then
                                    valMid = Tablo(0) - (Tablo(0) - Tablo(2)) / 2
                                ElseIf Tablo(0) < Tablo(2) Then
                                    valMid = Tablo(2) - (Tablo(2) - Tablo(0)) / 2
                                Else
                                    valMid = Tablo(0)
                                End If

                                'nous testons sur quelle zone nous nous trouvons (voir h)
                                If valMid >= valmilW Then
                                    ' Diagonal from (k,i) to (k+1,i+1); its points go to TablX2Y0.
                                    PointBord(1, 0) = New System.Drawing.PointF((k * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                                                (i * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                    PointBord(1, 1) = New System.Drawing.PointF(((k + 1) * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                                                 ((i + 1) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                    m = 0
                                    For n = 0 To nbPolyg
                                        If valeur(n) <= interval And valeur(n) >= interval - pas Then
                                            If DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(1, 0).X, PointBord(1, 0).Y,
                                                     PointBord(1, 1).X, PointBord(1, 1).Y) >= 0 And
                                           DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(1, 0).X, PointBord(1, 0).Y,
                                                PointBord(1, 1).X, PointBord(1, 1).Y) <= 1 Then
                                                If xPoint(n).X >= 0 And xPoint(n).Y >= 0 Then
                                                    TablX2Y0(m) = xPoint(n)
                                                    ValX2Y0(m) = valeur(n)
                                                    m += 1
                                                    nbPoints += 1
                                                End If
                                            End If
                                        End If
                                    Next
                                Else
                                    ' Diagonal from (k+1,i) to (k,i+1); its points go to
                                    ' TableX2Y2.
                                    PointBord(1, 0) = New System.Drawing.PointF(((k + 1) * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                                               (i * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                    PointBord(1, 1) = New System.Drawing.PointF((k * hMob + (PictureBox_Graphique.Width - 0) / ecartColonne / 2),
                                                 ((i + 1) * halfH + (PictureBox_Graphique.Height - 0) / ecartLigne / 2))
                                    m = 0
                                    For n = 0 To nbPolyg
                                        If valeur(n) <= interval And valeur(n) >= interval - pas Then
                                            If DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(1, 0).X, PointBord(1, 0).Y,
                                                     PointBord(1, 1).X, PointBord(1, 1).Y) >= 0 And
                                           DistToSegment(xPoint(n).X, xPoint(n).Y, PointBord(1, 0).X, PointBord(1, 0).Y,
                                                PointBord(1, 1).X, PointBord(1, 1).Y) <= 1 Then
                                                If xPoint(n).X >= 0 And xPoint(n).Y >= 0 Then
                                                    TableX2Y2(m) = xPoint(n)
                                                    ValX2Y2(m) = valeur(n)
                                                    m += 1
                                                    nbPoints += 1
                                                End If
                                            End If
                                        End If
                                    Next
                                End If


                                'trier le tableau par ordre croissant par rapport à y
                                NettoieTableau(TablX0Y0, ValX0Y0)
                                ' Each side array and its value array go through NettoieTableau
                                ' before sorting. Slots never filled still hold default points at
                                ' this stage.
                                NettoieTableau(TablX1Y0, ValX1Y0)
                                NettoieTableau(TablX1Y1, ValX1Y1)
                                NettoieTableau(TableX0Y2, ValX0Y2)
                                NettoieTableau(TablX2Y0, ValX2Y0)
                                NettoieTableau(TableX2Y2, ValX2Y2)

                                '******************************************************** 
                                'triage des points par rapport à l'abscisse et l'ordonnée .
                                'permet de constituer un chemin facilement par groupe de 3 points
                                'décrivant un triangle
                                TriTableau(TablX0Y0, "sup", "y")
                                ' The sort direction and axis are chosen per side so that the
                                ' sides of one triangle, appended one after another, follow its
                                ' outline without crossing.
                                TriTableau(TablX1Y0, "inf", "x")
                                TriTableau(TablX1Y1, "inf", "y")
                                TriTableau(TableX0Y2, "sup", "x")
                                TriTableau(TablX2Y0, "inf", "x")
                                TriTableau(TableX2Y2, "sup", "x")

                                ' Chemin gets room for every point assigned to any side. It is
                                ' trimmed to the real count m before each fill.
                                ReDim Chemin(nbPoints)
                                m = 0

                                'ici nous traitons le cas des coins supérieurs (impairs)
                                If valMid >= valmilW Then
                                    ' Lower-left triangle of the (k,i)-(k+1,i+1) split: left side,
                                    ' then diagonal, then bottom side. CreerChemin appends each
                                    ' array to Chemin and advances m.
                                    CreerChemin(Chemin, TablX0Y0, ValX0Y0, m)
                                    CreerChemin(Chemin, TablX2Y0, ValX2Y0, m)
                                    CreerChemin(Chemin, TableX0Y2, ValX0Y2, m)

                                    'on dessine dans le cas ou l'on aurait plus d'un point dans le tableau
                                    If m > 1 Then
                                        ' Trimming to m points keeps unused trailing slots of
                                        ' Chemin out of the path. At least two points are required
                                        ' before anything is filled.
                                        ReDim Preserve Chemin(m - 1)
                                        Path.AddLines(Chemin)
                                        Path.CloseFigure()
                                        Using pinceau As New SolidBrush(coulMat)
                                            g.FillPath(pinceau, Path)
                                        End Using
                                    End If

                                    'on initalise l'objet graphique
                                    Path.Reset()
                                    ' Chemin and m are reset so the second triangle starts from an
                                    ' empty path.
                                    ReDim Chemin(nbPoints)
                                    m = 0

                                    'on trie le tableau des caractéristiques de la zone suivante
                                    'ici nous traitons le cas du coin pair suivant 
                                    TriTableau(TablX2Y0, "sup", "x")
                                    ' Upper-right triangle: top side, right side, then the
                                    ' diagonal. The diagonal was re-sorted just before with the
                                    ' opposite x order, because this triangle traverses it the
                                    ' other way.
                                    CreerChemin(Chemin, TablX1Y0, ValX1Y0, m)
                                    CreerChemin(Chemin, TablX1Y1, ValX1Y1, m)
                                    CreerChemin(Chemin, TablX2Y0, ValX2Y0, m)

                                    'on dessine dans le cas ou l'on aurait plus d'un point dans le tableau
                                    If m > 1 Then
                                        ReDim Preserve Chemin(m - 1)
                                        Path.AddLines(Chemin)
                                        Path.CloseFigure()
                                        Using pinceau As New SolidBrush(coulMat)
                                            g.FillPath(pinceau, Path)
                                        End Using
                                    End If
                                    'on initalise l'objet graphique
                                    Path.Reset()

                                Else 'ici nous traitons les cas des coins faibles(impairs)
                                    ' Upper-left triangle of the (k+1,i)-(k,i+1) split: left side,
                                    ' top side, then the diagonal.
                                    CreerChemin(Chemin, TablX0Y0, ValX0Y0, m)
                                    CreerChemin(Chemin, TablX1Y0, ValX1Y0, m)
                                    CreerChemin(Chemin, TableX2Y2, ValX2Y2, m)

                                    'on dessine dans le cas ou l'on aurait plus d'un point dans le tableau
                                    If m > 1 Then
                                        ReDim Preserve Chemin(m - 1)
                                        Path.AddLines(Chemin)
                                        Path.CloseFigure()
                                        Using pinceau As New SolidBrush(coulMat)
                                            g.FillPath(pinceau, Path)
                                        End Using
                                    End If
                                    'on initalise l'objet graphique
                                    Path.Reset()
                                    ReDim Chemin(nbPoints)

                                    m = 0
                                    ' The diagonal is re-sorted in the opposite x order, because
                                    ' the lower-right triangle traverses it the other way.
                                    TriTableau(TableX2Y2, "inf", "x")
                                    ' Lower-right triangle: right side, bottom side, then the
                                    ' diagonal.
                                    CreerChemin(Chemin, TablX1Y1, ValX1Y1, m)
                                    CreerChemin(Chemin, TableX0Y2, ValX0Y2, m)
                                    CreerChemin(Chemin, TableX2Y2, ValX2Y2, m)

                                    'on dessine dans le cas ou l'on aurait plus d'un point dans le tableau
                                    If m > 1 Then
                                        ReDim Preserve Chemin(m - 1)
                                        Path.AddLines(Chemin)
                                        Path.CloseFigure()
                                        Using pinceau As New SolidBrush(coulMat)
                                            g.FillPath(pinceau, Path)
                                        End Using
                                    End If
                                    'on initalise l'objet graphique
                                    Path.Reset()
                                End If
                                ' The path is disposed once per band. A new one is created if the
                                ' next band has points in this cell.
                                Path.Dispose()
                            End If
                            'on incrémente la valeur
                            interval = interval + pas
                        Loop
                        ' Next cell down in the same column; the wrap test at the top of the loop
                        ' handles reaching nbligne.
                        i = i + 1
                    Next b

                    ' The guide grid is drawn over the bands only on screen, never when forPrint
                    ' is True. Any exception thrown during the band drawing is caught below and
                    ' discarded, so whatever was already painted stays and the grid is not added.
                    If boutonGuide.Selected = True And forPrint = False Then
                        DessinerGrilleGuide(picture, gr)
                    End If
                End If

            Catch ex As Exception

            End Try

        ElseIf typeFich = typeFichier.Uniformite Then
            ' Uniformity and temporal files draw no bands here; only the guide grid is added,
            ' under the same screen-only condition.
            If boutonGuide.Selected = True And forPrint = False Then
                'draw guide
                DessinerGrilleGuide(picture, gr)
            End If

        ElseIf typeFich = typeFichier.Temporel Then
            If boutonGuide.Selected = True And forPrint = False Then
                'draw guide
                DessinerGrilleGuide(picture, gr)
            End If
        End If
    End Sub

#End Region

End Class
