' Fills the value bands of one cartography cell on a Graphics surface, or draws the guide grid for
' uniformity and time-series files. For cartography, the four corner values in tab are
' interpolated along the cell's four edges and one diagonal, placing a point at each multiple of
' the field pas between corner values, and each point is tagged with its value. The method then
' walks value bands of width pas from just below min to above max and keeps the points whose value
' falls in each band. It sorts those points into groups by the edge or diagonal they lie on, joins
' groups into two triangle outlines, and fills both with the band's color. DistToSegment decides
' which group a point joins, and NettoieTableau, TriTableau and CreerChemin process the groups in
' that order before each fill.
Imports System.IO
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "Sub"

    ''' <summary>
    ''' size gives the cell width and height and tab the corner values. location shifts every Y
    ''' (plus a fixed 25) and horiz shifts every X. All drawing goes to gr.
    ''' </summary>
    Sub DessinBordure(ByVal picture As PictureBox, ByVal gr As Graphics, ByVal tab() As Double, ByVal size As SizeF, ByVal location As Double, ByVal horiz As Double)
        ' Both cartography file types take the band-filling branch; the other two handled types
        ' only draw the guide grid when asked.
        If typeFich = typeFichier.Cartographie Or typeFich = typeFichier.CartographieNonValeur Then
            ' Any exception raised while building or filling the bands is caught and discarded, so
            ' the method returns normally with whatever was already drawn.
            Try
                Dim grapic As Graphics
                grapic = gr
                ' These are scratch buffers of 10001 entries. tabHaut holds every generated point,
                ' tabValeurSommet the value at the same index, and tabCentre the points selected
                ' for the current band. A cell whose edges cross more multiples of pas than that
                ' would index past them, and the Catch would end the drawing.
                Dim tabHaut(10000) As PointF
                Dim tabCentre(10000) As PointF

                Dim tabValeurSommet(10000) As Double
                ' The corner values go clockwise from the top-left: 0 top-left, 1 top-right, 2
                ' bottom-right, 3 bottom-left, as the corner points placed below show.
                Dim ValeurAngle(3) As Double
                Dim ip As Integer = 0
                Dim iZone As Integer = 0
                Dim w As Double = size.Width
                Dim h As Double = size.Height
                ' With X and Y fixed at 1 the grid is a single cell, so dx and dy are the full
                ' width and height.
                Dim Y As Integer = 1
                Dim X As Integer = 1
                Dim dx As Double = w / X
                Dim dy As Double = h / Y
                ' dxdyNorme is the length of the cell diagonal; for example dx=300 and dy=400 give
                ' 500.
                Dim dxdyNorme As Double = Sqrt((dx ^ 2) + (dy ^ 2))
                ' angleXY is the diagonal's angle from the vertical in degrees, and angleYX its
                ' angle from the horizontal. This gives sin(angleYX)=dy/dxdyNorme and
                ' cos(angleYX)=dx/dxdyNorme; with 300 by 400, angleXY≈36.87 and angleYX≈53.13.
                Dim angleXY As Double = (Acos(dy / dxdyNorme) * (180 / PI))
                Dim angleYX As Double = 180 - angleXY - 90

                Dim grosCote As Double
                Dim angle As Double
                Dim cote As Double

                'Lumiere
                grapic.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
                ' These settings are made on the caller's Graphics object and stay in effect after
                ' the method returns.
                grapic.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

                Dim ieff As Integer = 0
                Dim jeff As Integer = 0
                ' The upper bound (Y+1)*X-2 is 0 when X=Y=1, so the body runs once with indice 0.
                ' ieff counts rows and jeff columns; when ieff reaches Y it wraps to the next
                ' column and indice is bumped by one.
                For indice As Integer = 0 To (Y + 1) * X - 2 Step 1
                    Dim k As Single
                    k = 0
                    If ieff = Y Then
                        ieff = 0
                        jeff += 1
                        indice += 1
                    End If

                    'sens des aiguilles d'une montre
                    ValeurAngle(0) = tab(indice)
                    ' tab must hold at least indice+4 values; a shorter array throws, and the
                    ' Catch silently stops the drawing.
                    ValeurAngle(1) = tab(indice + 1)
                    ValeurAngle(2) = tab(indice + 2)
                    ValeurAngle(3) = tab(indice + 3)

                    Dim FixerPas As Single
                    ' FixerPas is the value span along the edge being sampled. Zero is replaced by
                    ' 1 so the position formulas below never divide by zero when both corners are
                    ' equal.
                    FixerPas = Abs(ValeurAngle(1) - ValeurAngle(0))
                    If FixerPas = 0 Then
                        FixerPas = 1
                    End If

                    ' Each edge starts with its corner point, tagged with the corner value, so
                    ' corners take part in the bands that contain their values. The term 25 +
                    ' location is the vertical offset applied to every Y coordinate in the method.
                    tabHaut(k).X = (jeff * dx) + horiz
                    tabHaut(k).Y = (ieff * dy) + (25 + location)
                    tabValeurSommet(k) = ValeurAngle(0)
                    k += 1
                    If ValeurAngle(0) < ValeurAngle(1) Then
                        ' Candidates run from the floor of the lower corner value to the ceiling
                        ' of the higher one, and only multiples of pas are kept, each placed
                        ' linearly along the top edge. Example: v0=10, v1=20, dx=100, pas=5 gives
                        ' points at x offsets 0, 50 and 100, tagged 10, 15 and 20.
                        For fIntPas = Floor(ValeurAngle(0)) To Ceiling(ValeurAngle(1)) Step 1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = (jeff * dx) + ((fIntPas - ValeurAngle(0)) * (dx / FixerPas)) + horiz
                                tabHaut(k).Y = (ieff * dy) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    Else
                        ' The descending case mirrors the ascending one. Using v0-fIntPas keeps
                        ' the offset growing rightward from the top-left corner.
                        For fIntPas = Ceiling(ValeurAngle(0)) To Floor(ValeurAngle(1)) Step -1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = (jeff * dx) + ((ValeurAngle(0) - fIntPas) * (dx / FixerPas)) + horiz
                                tabHaut(k).Y = (ieff * dy) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    End If



                    ' The top-right corner closes the top edge and starts the right edge.
                    tabHaut(k).X = ((jeff + 1) * dx) + horiz
                    tabHaut(k).Y = (ieff * dy) + (25 + location)
                    tabValeurSommet(k) = ValeurAngle(1)
                    k += 1

                    FixerPas = Abs(ValeurAngle(1) - ValeurAngle(2))

                    If FixerPas = 0 Then
                        FixerPas = 1
                    End If

                    If ValeurAngle(1) < ValeurAngle(2) Then
                        For fIntPas = Floor(ValeurAngle(1)) To Ceiling(ValeurAngle(2)) Step 1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = ((jeff + 1) * dx) + horiz
                                ' On the right edge x is fixed at the right side, and y moves down
                                ' from the top-right corner in proportion to the value distance
                                ' from v1.
                                tabHaut(k).Y = ((fIntPas - ValeurAngle(1)) * (dy / FixerPas)) + (ieff * dy) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    Else
                        For fIntPas = Ceiling(ValeurAngle(1)) To Floor(ValeurAngle(2)) Step -1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = ((jeff + 1) * dx) + horiz
                                tabHaut(k).Y = ((ValeurAngle(1) - fIntPas) * (dy / FixerPas)) + (ieff * dy) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    End If


                    ' The bottom-right corner starts the bottom edge.
                    tabHaut(k).X = ((jeff + 1) * dx) + horiz
                    tabHaut(k).Y = ((ieff + 1) * dy) + (25 + location)
                    tabValeurSommet(k) = ValeurAngle(2)
                    k += 1

                    FixerPas = Abs(ValeurAngle(2) - ValeurAngle(3))
                    If FixerPas = 0 Then
                        FixerPas = 1
                    End If


                    If ValeurAngle(2) < ValeurAngle(3) Then
                        For fIntPas = Floor(ValeurAngle(2)) To Ceiling(ValeurAngle(3)) Step 1
                            If fIntPas Mod pas = 0 Then
                                ' The bottom edge is walked from right to left, so the offset is
                                ' subtracted from the right side.
                                tabHaut(k).X = ((jeff + 1) * dx) - (fIntPas - ValeurAngle(2)) * (dx / FixerPas) + horiz
                                tabHaut(k).Y = ((ieff + 1) * dy) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    Else
                        For fIntPas = Ceiling(ValeurAngle(2)) To Floor(ValeurAngle(3)) Step -1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = ((jeff + 1) * dx) - (ValeurAngle(2) - fIntPas) * (dx / FixerPas) + horiz
                                tabHaut(k).Y = ((ieff + 1) * dy) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    End If


                    ' The bottom-left corner starts the left edge.
                    tabHaut(k).X = (jeff * dx) + horiz
                    tabHaut(k).Y = ((ieff + 1) * dy) + (25 + location)
                    tabValeurSommet(k) = ValeurAngle(3)
                    k += 1

                    FixerPas = Abs(ValeurAngle(3) - ValeurAngle(0))
                    If FixerPas = 0 Then
                        FixerPas = 1
                    End If
                    If ValeurAngle(3) < ValeurAngle(0) Then
                        For fIntPas = Floor(ValeurAngle(3)) To Ceiling(ValeurAngle(0)) Step 1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = (jeff * dx) + horiz
                                ' The left edge is walked upward from the bottom-left corner, so
                                ' the offset is subtracted from the bottom.
                                tabHaut(k).Y = ((ieff + 1) * dy) - (fIntPas - ValeurAngle(3)) * (dy / FixerPas) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    Else
                        For fIntPas = Ceiling(ValeurAngle(3)) To Floor(ValeurAngle(0)) Step -1
                            If fIntPas Mod pas = 0 Then
                                tabHaut(k).X = (jeff * dx) + horiz
                                tabHaut(k).Y = ((ieff + 1) * dy) - (ValeurAngle(3) - fIntPas) * (dy / FixerPas) + (25 + location)
                                tabValeurSommet(k) = fIntPas
                                k += 1
                            End If
                        Next
                    End If

                    ' Only one diagonal is sampled: top-left to bottom-right when v0+v2 >= v1+v3,
                    ' otherwise top-right to bottom-left. The same comparison, in averaged form,
                    ' later chooses the split segment and polygon set, so the collected diagonal
                    ' points match the split used. Example: corners 10, 20, 30, 20 give 40 >= 40,
                    ' so the first diagonal is used.
                    If ValeurAngle(0) + ValeurAngle(2) >= ValeurAngle(1) + ValeurAngle(3) Then
                        FixerPas = Abs(ValeurAngle(0) - ValeurAngle(2))
                        If FixerPas = 0 Then
                            FixerPas = 1
                        End If
                        If ValeurAngle(0) < ValeurAngle(2) Then
                            For fIntPas = Floor(ValeurAngle(0)) To Ceiling(ValeurAngle(2)) Step 1
                                If fIntPas Mod pas = 0 Then
                                    ' grosCote is the distance along the diagonal from the
                                    ' top-left corner, proportional to the value distance from v0.
                                    ' Sin and cos of angleYX project it into a vertical offset
                                    ' (cote) and a horizontal offset (angle). With dx=300, dy=400,
                                    ' v0=10, v2=30 and fIntPas=20, grosCote=250, cote=200 and
                                    ' angle=150, which is the cell centre.
                                    grosCote = (dxdyNorme / FixerPas) * (fIntPas - ValeurAngle(0))
                                    cote = (Sin(PI * angleYX / 180)) * grosCote
                                    angle = (Cos(PI * angleYX / 180)) * grosCote
                                    tabHaut(k).X = ((jeff * dx) + angle) + horiz
                                    tabHaut(k).Y = ((ieff * dy) + cote) + (25 + location)
                                    tabValeurSommet(k) = fIntPas
                                    k += 1
                                End If
                            Next

                        Else
                            ' In the descending case the distance uses v0-fIntPas, so the points
                            ' still move away from the top-left corner.
                            For fIntPas = Ceiling(ValeurAngle(0)) To Floor(ValeurAngle(2)) Step -1
                                If fIntPas Mod pas = 0 Then
                                    grosCote = (dxdyNorme / FixerPas) * (ValeurAngle(0) - fIntPas)
                                    cote = (Sin(PI * angleYX / 180)) * grosCote
                                    angle = (Cos(PI * angleYX / 180)) * grosCote
                                    tabHaut(k).X = ((jeff * dx) + angle) + horiz
                                    tabHaut(k).Y = ((ieff * dy) + cote) + (25 + location)
                                    tabValeurSommet(k) = fIntPas
                                    k += 1
                                End If
                            Next
                        End If
                    Else
                        ' The anti-diagonal is sampled from the top-right corner by the value
                        ' distance from v1.
                        FixerPas = Abs(ValeurAngle(1) - ValeurAngle(3))
                        If FixerPas = 0 Then
                            FixerPas = 1
                        End If
                        If ValeurAngle(1) < ValeurAngle(3) Then
                            For fIntPas = Floor(ValeurAngle(1)) To Ceiling(ValeurAngle(3)) Step 1
                                If fIntPas Mod pas = 0 Then
                                    grosCote = (dxdyNorme / FixerPas) * (fIntPas - ValeurAngle(1))
                                    cote = (Sin(PI * angleYX / 180)) * grosCote
                                    angle = (Cos(PI * angleYX / 180)) * grosCote
                                    ' Starting at the top-right corner, the horizontal offset is
                                    ' subtracted from the right side while the vertical offset is
                                    ' added from the top.
                                    tabHaut(k).X = (((jeff + 1) * dx) - angle) + horiz
                                    tabHaut(k).Y = ((ieff * dy) + cote) + (25 + location)
                                    tabValeurSommet(k) = fIntPas
                                    k += 1
                                End If
                            Next
                        Else
                            For fIntPas = Ceiling(ValeurAngle(1)) To Floor(ValeurAngle(3)) Step -1
                                If fIntPas Mod pas = 0 Then
                                    grosCote = (dxdyNorme / FixerPas) * (ValeurAngle(1) - fIntPas)
                                    cote = (Sin(PI * angleYX / 180)) * grosCote
                                    angle = (Cos(PI * angleYX / 180)) * grosCote
                                    tabHaut(k).X = (((jeff + 1) * dx) - angle) + horiz
                                    tabHaut(k).Y = ((ieff * dy) + cote) + (25 + location)
                                    tabValeurSommet(k) = fIntPas
                                    k += 1
                                End If
                            Next
                        End If
                    End If
                    Dim valeurMinPas As Double
                    ' The first band bound is one step below the floored minimum, clamped to 0,
                    ' then lowered to a multiple of pas. Example: min=3, max=17, pas=5 gives
                    ' 3-5=-2, clamped to 0, already a multiple. Bands then end at 0, 5, 10, 15 and
                    ' 20, and the loop stops once the bound passes max+pas=22.
                    valeurMinPas = Floor(min) - pas
                    Dim tabNbrC As Integer
                    tabNbrC = 0
                    If valeurMinPas < 0 Then
                        valeurMinPas = 0
                    End If
                    ' TabV has k+1 slots, enough for every point generated above, since a band can
                    ' collect at most all of them.
                    Dim TabV(k) As Double

                    While valeurMinPas Mod pas <> 0
                        valeurMinPas -= 1
                    End While

                    ' Each pass handles the band [valeurMinPas-pas, valeurMinPas], inclusive at
                    ' both ends. A point whose value is exactly a multiple of pas therefore
                    ' belongs to two adjacent bands, which share that boundary.
                    While valeurMinPas <= (max + pas)
                        tabNbrC = 0
                        For prc As Integer = 0 To CInt(k - 1)
                            ' The band is selected from the first k points, which are all the
                            ' points generated for this cell.
                            If tabValeurSommet(prc) <= valeurMinPas And tabValeurSommet(prc) >= valeurMinPas - pas Then
                                tabCentre(tabNbrC) = tabHaut(prc)
                                TabV(tabNbrC) = tabValeurSommet(prc)
                                tabNbrC += 1
                            End If
                        Next
                        ' A band with no points in this cell draws nothing and moves on to the
                        ' next bound.
                        If tabNbrC > 0 Then
                            Dim verifFaux As Boolean = False
                            Dim Inv As Integer
                            Inv = 0

                            ' tabH and tabVal keep the band's points with repeated positions
                            ' removed, and Inv ends as the index of the last kept point. Repeats
                            ' arise because a corner is added explicitly and again by a level loop
                            ' when its value is a multiple of pas.
                            Dim tabH(k) As PointF
                            Dim tabVal(k) As Double
                            tabH(0) = tabCentre(0)
                            tabVal(0) = TabV(0)

                            For bcle As Integer = 1 To tabNbrC - 1
                                verifFaux = False
                                For faux As Integer = 0 To tabNbrC - 1
                                    ' A candidate is dropped when its position equals one already
                                    ' kept, so only its first value is retained.
                                    If (tabH(faux) = tabCentre(bcle)) Then
                                        verifFaux = True
                                    End If
                                Next
                                If verifFaux = False Then
                                    tabH(Inv + 1) = tabCentre(bcle)
                                    tabVal(Inv + 1) = TabV(bcle)
                                    Inv += 1
                                End If
                            Next


                            Dim tabMilieu(1) As PointF
                            Dim pointCentre As PointF

                            Dim NbrPolyg As Integer
                            'Remplir partie gauche

                            Dim piv As Integer = 0
                            ' Each group gets one slot per unique point; slots not filled keep
                            ' default points until NettoieTableau is called.
                            Dim tabPGaucheHaut(Inv) As PointF
                            Dim tabPGaucheBas(Inv) As PointF
                            Dim tabPDroiteHaut(Inv) As PointF
                            Dim tabPDroiteBas(Inv) As PointF
                            Dim tabPCentreHaut(Inv) As PointF
                            Dim tabPCentreBas(Inv) As PointF
                            Dim tabVPGaucheHaut(Inv) As Double
                            Dim tabVPGaucheBas(Inv) As Double
                            Dim tabVPDroiteHaut(Inv) As Double
                            Dim tabVPDroiteBas(Inv) As Double
                            Dim tabVPCentreHaut(Inv) As Double
                            Dim tabVPCentreBas(Inv) As Double


                            ' One GraphicsPath serves both triangles of the band. It is Reset
                            ' between fills and disposed at the end of the band.
                            Dim path As New GraphicsPath

                            Dim maCouleur As Color
                            ' The band color depends on its upper bound valeurMinPas. It comes
                            ' either from CalculerCouleur with the couleurDeb and couleurFin back
                            ' colors, min, max and pas, or from CalculerCouleurPerso with
                            ' fenCartoCouleur.
                            If couleursPerso = True Then
                                maCouleur = CalculerCouleur(couleurDeb.BackColor, couleurFin.BackColor, min, max, pas, valeurMinPas)
                            Else
                                maCouleur = CalculerCouleurPerso(valeurMinPas, min, max, fenCartoCouleur)
                            End If

                            ' pointCentre is the pixel centre of the current cell.
                            pointCentre.X = (dx / 2 + (dx * jeff)) + horiz
                            pointCentre.Y = (dy / 2 + (dy * ieff)) + (25 + location)

                            ' tabZone(0,*) holds the edge currently tested as a two-point segment,
                            ' and tabZone(1,*) holds the chosen diagonal.
                            Dim tabZone(2, 1) As PointF
                            'cree Tableau Zone

                            tabZone(0, 0).X = (jeff * dx) + horiz
                            tabZone(0, 0).Y = ((ieff + 1) * dy) + (25 + location)
                            tabZone(0, 1).X = (jeff * dx) + horiz
                            tabZone(0, 1).Y = (ieff * dy) + (25 + location)

                            'Remplissage gauche
                            NbrPolyg = 0
                            ' Points within distance 1 of the left edge (bottom-left to top-left)
                            ' go into tabPGaucheHaut. The value test repeats the band test already
                            ' applied when tabH was built, and points with a negative X or Y are
                            ' skipped. A corner lies on two edges, so it can enter two groups.
                            For bcleZone As Integer = 0 To Inv
                                If tabVal(bcleZone) <= valeurMinPas And tabVal(bcleZone) >= valeurMinPas - pas Then
                                    If DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) >= 0 And DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) <= 1 Then
                                        If tabH(bcleZone).X >= 0 And tabH(bcleZone).Y >= 0 Then
                                            tabPGaucheHaut(NbrPolyg) = tabH(bcleZone)
                                            tabVPGaucheHaut(NbrPolyg) = tabVal(bcleZone)
                                            NbrPolyg += 1
                                            ' piv counts every point placed in any group and later
                                            ' sizes tabGPoly; because corners can be counted
                                            ' twice, it can exceed Inv+1.
                                            piv += 1
                                        End If
                                    End If
                                End If
                            Next

                            ' The top edge, from top-left to top-right, feeds tabPGaucheBas.
                            tabZone(0, 0).X = (jeff * dx) + horiz
                            tabZone(0, 0).Y = (ieff * dy) + (25 + location)
                            tabZone(0, 1).X = ((jeff + 1) * dx) + horiz
                            tabZone(0, 1).Y = (ieff * dy) + (25 + location)

                            'remplissage haut
                            NbrPolyg = 0
                            For bcleZone As Integer = 0 To Inv
                                If tabVal(bcleZone) <= valeurMinPas And tabVal(bcleZone) >= valeurMinPas - pas Then
                                    If DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) >= 0 And DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) <= 1 Then
                                        If tabH(bcleZone).X >= 0 And tabH(bcleZone).Y >= 0 Then
                                            tabPGaucheBas(NbrPolyg) = tabH(bcleZone)
                                            tabVPGaucheBas(NbrPolyg) = tabVal(bcleZone)
                                            NbrPolyg += 1
                                            piv += 1
                                        End If
                                    End If
                                End If
                            Next

                            ' The right edge, from top-right to bottom-right, feeds
                            ' tabPDroiteHaut.
                            tabZone(0, 0).X = ((jeff + 1) * dx) + horiz
                            tabZone(0, 0).Y = (ieff * dy) + (25 + location)
                            tabZone(0, 1).X = ((jeff + 1) * dx) + horiz
                            tabZone(0, 1).Y = ((ieff + 1) * dy) + (25 + location)
                            'Remplissage droite
                            NbrPolyg = 0
                            For bcleZone As Integer = 0 To Inv
                                If tabVal(bcleZone) <= valeurMinPas And tabVal(bcleZone) >= valeurMinPas - pas Then
                                    If DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) >= 0 And DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) <= 1 Then
                                        If tabH(bcleZone).X >= 0 And tabH(bcleZone).Y >= 0 Then
                                            tabPDroiteHaut(NbrPolyg) = tabH(bcleZone)
                                            tabVPDroiteHaut(NbrPolyg) = tabVal(bcleZone)
                                            NbrPolyg += 1
                                            piv += 1
                                        End If
                                    End If
                                End If
                            Next

                            ' The bottom edge, from bottom-right to bottom-left, feeds
                            ' tabPDroiteBas.
                            tabZone(0, 0).X = ((jeff + 1) * dx) + horiz
                            tabZone(0, 0).Y = ((ieff + 1) * dy) + (25 + location)
                            tabZone(0, 1).X = ((jeff) * dx) + horiz
                            tabZone(0, 1).Y = ((ieff + 1) * dy) + (25 + location)
                            'Remplissage Bas
                            NbrPolyg = 0
                            For bcleZone As Integer = 0 To Inv
                                If tabVal(bcleZone) <= valeurMinPas And tabVal(bcleZone) >= valeurMinPas - pas Then
                                    If DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) >= 0 And DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(0, 0).X, tabZone(0, 0).Y, tabZone(0, 1).X, tabZone(0, 1).Y) <= 1 Then
                                        If tabH(bcleZone).X >= 0 And tabH(bcleZone).Y >= 0 Then
                                            tabPDroiteBas(NbrPolyg) = tabH(bcleZone)
                                            tabVPDroiteBas(NbrPolyg) = tabVal(bcleZone)
                                            NbrPolyg += 1
                                            piv += 1
                                        End If
                                    End If
                                End If
                            Next
                            Dim CentreX As Double
                            Dim CentreY As Double

                            ' CentreX is the mean of v1 and v3, and CentreY the mean of v0 and v2.
                            ' Each branch reduces to (a+b)/2; for example v1=20 and v3=40 give 30.
                            If ValeurAngle(1) > ValeurAngle(3) Then
                                CentreX = ValeurAngle(1) - ((ValeurAngle(1) - ValeurAngle(3)) / 2)
                            ElseIf ValeurAngle(1) < ValeurAngle(3) Then
                                CentreX = ValeurAngle(3) - ((ValeurAngle(3) - ValeurAngle(1)) / 2)
                            Else
                                CentreX = ValeurAngle(1)
                            End If
                            If ValeurAngle(0) > ValeurAngle(2) Then
                                CentreY = ValeurAngle(0) - ((ValeurAngle(0) - ValeurAngle(2)) / 2)
                            ElseIf ValeurAngle(0) < ValeurAngle(2) Then
                                CentreY = ValeurAngle(2) - ((ValeurAngle(2) - ValeurAngle(0)) / 2)
                            Else
                                CentreY = ValeurAngle(0)
                            End If

                            ' CentreY >= CentreX is the averaged form of the diagonal test used
                            ' when sampling. Here the top-left to bottom-right segment collects
                            ' its points into tabPCentreHaut; otherwise the anti-diagonal fills
                            ' tabPCentreBas, and the other centre group stays empty.
                            If CentreY >= CentreX Then
                                tabZone(1, 0).X = (jeff * dx) + horiz
                                tabZone(1, 0).Y = (ieff * dy) + (25 + location)
                                tabZone(1, 1).X = ((jeff + 1) * dx) + horiz
                                tabZone(1, 1).Y = ((ieff + 1) * dy) + (25 + location)

                                NbrPolyg = 0
                                For bcleZone As Integer = 0 To Inv
                                    If tabVal(bcleZone) <= valeurMinPas And tabVal(bcleZone) >= valeurMinPas - pas Then
                                        If DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(1, 0).X, tabZone(1, 0).Y, tabZone(1, 1).X, tabZone(1, 1).Y) >= 0 And DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(1, 0).X, tabZone(1, 0).Y, tabZone(1, 1).X, tabZone(1, 1).Y) <= 1 Then
                                            If tabH(bcleZone).X >= 0 And tabH(bcleZone).Y >= 0 Then
                                                tabPCentreHaut(NbrPolyg) = tabH(bcleZone)
                                                tabVPCentreHaut(NbrPolyg) = tabVal(bcleZone)
                                                NbrPolyg += 1
                                                piv += 1
                                            End If
                                        End If
                                    End If
                                Next
                            Else

                                tabZone(1, 0).X = ((jeff + 1) * dx) + horiz
                                tabZone(1, 0).Y = (ieff * dy) + (25 + location)
                                tabZone(1, 1).X = (jeff * dx) + horiz
                                tabZone(1, 1).Y = ((ieff + 1) * dy) + (25 + location)

                                NbrPolyg = 0
                                For bcleZone As Integer = 0 To Inv
                                    If tabVal(bcleZone) <= valeurMinPas And tabVal(bcleZone) >= valeurMinPas - pas Then
                                        If DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(1, 0).X, tabZone(1, 0).Y, tabZone(1, 1).X, tabZone(1, 1).Y) >= 0 And DistToSegment(tabH(bcleZone).X, tabH(bcleZone).Y, tabZone(1, 0).X, tabZone(1, 0).Y, tabZone(1, 1).X, tabZone(1, 1).Y) <= 1 Then
                                            If tabH(bcleZone).X >= 0 And tabH(bcleZone).Y >= 0 Then
                                                tabPCentreBas(NbrPolyg) = tabH(bcleZone)
                                                tabVPCentreBas(NbrPolyg) = tabVal(bcleZone)
                                                NbrPolyg += 1
                                                piv += 1
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' Each point group is passed to NettoieTableau together with its value
                            ' array before ordering.
                            NettoieTableau(tabPGaucheHaut, tabVPGaucheHaut)
                            NettoieTableau(tabPGaucheBas, tabVPGaucheBas)
                            NettoieTableau(tabPDroiteHaut, tabVPDroiteHaut)
                            NettoieTableau(tabPDroiteBas, tabVPDroiteBas)
                            NettoieTableau(tabPCentreHaut, tabVPCentreHaut)
                            NettoieTableau(tabPCentreBas, tabVPCentreBas)


                            ' Each group is ordered by the direction ("sup" or "inf") and axis
                            ' ("x" or "y") passed. That order is the sequence in which its points
                            ' are appended to the outline below, so changing one string changes
                            ' the polygon shape.
                            TriTableau(tabPGaucheHaut, "sup", "y")
                            TriTableau(tabPGaucheBas, "inf", "x")
                            TriTableau(tabPDroiteHaut, "inf", "y")
                            TriTableau(tabPDroiteBas, "sup", "x")
                            TriTableau(tabPCentreHaut, "inf", "x")
                            TriTableau(tabPCentreBas, "sup", "x")

                            ' tabGPoly is sized from piv so it can hold every grouped point. n
                            ' counts the points written and is read back after the CreerChemin
                            ' calls.
                            Dim tabGPoly(piv) As PointF
                            Dim n As Integer = 0
                            If CentreY >= CentreX Then
                                ' The first triangle joins the left edge, the diagonal and the
                                ' bottom edge, covering the bottom-left half of the cell.
                                CreerChemin(tabGPoly, tabPGaucheHaut, tabVPGaucheHaut, n)
                                CreerChemin(tabGPoly, tabPCentreHaut, tabVPCentreHaut, n)
                                CreerChemin(tabGPoly, tabPDroiteBas, tabVPDroiteBas, n)
                                ' At least two points are needed before lines are added. Trimming
                                ' to n keeps unused default points out of the path.
                                If n > 1 Then
                                    'ReDim points pour Dessiner
                                    ReDim Preserve tabGPoly(n - 1)
                                    path.AddLines(tabGPoly)
                                    path.CloseFigure()
                                    Using brosse As New SolidBrush(maCouleur)
                                        grapic.FillPath(brosse, path)
                                    End Using
                                End If
                                ' The path is reset so the second triangle is filled as a separate
                                ' figure.
                                path.Reset()

                                ReDim tabGPoly(piv)
                                n = 0
                                CreerChemin(tabGPoly, tabPGaucheBas, tabVPGaucheBas, n)
                                CreerChemin(tabGPoly, tabPDroiteHaut, tabVPDroiteHaut, n)

                                ' The diagonal points are re-sorted with "sup" so the second
                                ' outline (top edge, right edge, diagonal) closes the top-right
                                ' half.
                                TriTableau(tabPCentreHaut, "sup", "x")
                                CreerChemin(tabGPoly, tabPCentreHaut, tabVPCentreHaut, n)
                                If n > 1 Then
                                    ReDim Preserve tabGPoly(n - 1)
                                    path.AddLines(tabGPoly)
                                    path.CloseFigure()
                                    Using brosse As New SolidBrush(maCouleur)
                                        grapic.FillPath(brosse, path)
                                    End Using
                                End If
                                path.Reset()
                            Else
                                'remplir tabGPoly
                                CreerChemin(tabGPoly, tabPGaucheHaut, tabVPGaucheHaut, n)
                                ' In the anti-diagonal case, the first triangle joins the left
                                ' edge, the top edge and the anti-diagonal, covering the top-left
                                ' half.
                                CreerChemin(tabGPoly, tabPGaucheBas, tabVPGaucheBas, n)
                                CreerChemin(tabGPoly, tabPCentreBas, tabVPCentreBas, n)
                                If n > 1 Then
                                    ReDim Preserve tabGPoly(n - 1)
                                    path.AddLines(tabGPoly)
                                    path.CloseFigure()
                                    Using brosse As New SolidBrush(maCouleur)
                                        grapic.FillPath(brosse, path)
                                    End Using
                                End If

                                path.Reset()
                                ' A fresh buffer and counter start the bottom-right half: right
                                ' edge, bottom edge, then the anti-diagonal re-sorted with "inf".
                                ReDim tabGPoly(piv)
                                n = 0
                                TriTableau(tabPCentreBas, "inf", "x")
                                CreerChemin(tabGPoly, tabPDroiteHaut, tabVPDroiteHaut, n)
                                CreerChemin(tabGPoly, tabPDroiteBas, tabVPDroiteBas, n)
                                CreerChemin(tabGPoly, tabPCentreBas, tabVPCentreBas, n)
                                If n > 1 Then
                                    ReDim Preserve tabGPoly(n - 1)
                                    path.AddLines(tabGPoly)
                                    path.CloseFigure()
                                    Using brosse As New SolidBrush(maCouleur)
                                        grapic.FillPath(brosse, path)
                                    End Using
                                End If
                                path.Reset()

                            End If
                            ' The path is disposed at the end of each band that had points.
                            path.Dispose()
                        End If
                        ' The next pass moves to the band one step higher.
                        valeurMinPas += pas
                    End While

                    ' This advances to the next row; with a single cell the loop then ends.
                    ieff += 1
                Next
            Catch ex As Exception

            End Try
        ElseIf typeFich = typeFichier.Uniformite Then
            ' For uniformity files the guide grid is drawn on gr, using PictureBox_Graphique, only
            ' when boutonGuide is selected.
            If boutonGuide.Selected = True Then
                DessinerGrilleGuide(PictureBox_Graphique, gr)
            End If
        ElseIf typeFich = typeFichier.Temporel Then
            ' Time-series files use the same guide-grid condition and call.
            If boutonGuide.Selected = True Then
                DessinerGrilleGuide(PictureBox_Graphique, gr)
            End If
        End If
    End Sub
#End Region


End Class
