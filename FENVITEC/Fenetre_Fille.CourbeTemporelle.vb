' Draws the time-series chart of a temporal data file onto a picture box's Graphics. It renders
' the axes, the value and time gradations, the curve and dots read from the values grid, green
' marks on annotated rows, and a red cross-hair on the selected reading. The visible range is the
' grid rows between the decalageDebut and decalageFin offsets; min, max, dateSelection and the
' unit come from form state set elsewhere. Readings map to pixels through a fixed step per reading
' on X and a scale per unit on Y, halved when all values are equal. It also refreshes the
' selection statistics labels and stores the range size in nbrElem.
Imports System.Drawing.Drawing2D

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' courbe switches the connecting line and point switches the dots; picture only supplies the
    ''' width and height used for layout, and nothing is drawn unless typeFich is Temporel.
    ''' </summary>
    Sub DessinerTemporelle(ByVal picture As PictureBox, ByVal gr As Graphics, ByVal courbe As Boolean, ByVal point As Boolean)

        Dim y As Integer
        If typeFich = typeFichier.Temporel Then  ' Dessin d'une courbe pour un fichier donnee... principal
            ' Any exception inside this block ends the drawing silently, leaving what was already
            ' drawn, and the disposals at the end are then skipped.
            Try                                                   'REALISATION DIVERS GOMMES
                Dim TraitX As Integer
                Dim TraitY As Integer
                Dim pasTempo As Double
                Dim nbrV As Integer
                Dim nbrT As Integer
                Dim y2 As Double 'incrementation pour le pas temporel
                Dim pasGradY As Integer
                Dim pasGradX As Integer
                'Création d'un stylo pour les traits gris
                Dim penGrise As New System.Drawing.Pen(Color.Gray)
                penGrise.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                'Création d'un stylo pour les traits rouges
                Dim penRouge As New System.Drawing.Pen(Color.Red)
                penRouge.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                'Définition de la couleur de remplissage pour les rectangles
                Dim Bleu As New SolidBrush(Color.FromArgb(64, 128, 128, 128))
                ' Example: a 600 x 400 picture gives TraitX = 535 and TraitY = 340, the pixel
                ' lengths that the readings and the value range are spread over.
                TraitX = picture.Width - 65 'longueur du trait horizontal de fond
                TraitY = picture.Height - 60 'longueur du trait vertical du fond
                ' pointX is the origin of the value axis (x 45, 45 px above the bottom) and
                ' pointX2 that of the time axis (x 55, 25 px above the bottom); every plotted Y is
                ' measured up from pointX.Y and every X right from pointX2.X.
                Dim pointX As New PointF(45, picture.Height - 45)
                Dim pointX2 As New PointF(55, picture.Height - 25)
                'Determine la qualite de trace
                If typeActionDeplac = typeAction.Deplacement Then
                    ' Cheaper rendering while the view is being moved, so repeated redraws stay
                    ' fast; full quality otherwise.
                    gr.SmoothingMode = SmoothingMode.HighSpeed
                    gr.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
                Else
                    gr.SmoothingMode = SmoothingMode.HighQuality
                    gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                End If
                'Axe verticale 
                gr.DrawLine(Pens.Black, pointX.X, pointX.Y, pointX.X, pointX.Y - TraitY - 10)
                'Axe horizontal 
                gr.DrawLine(Pens.Black, pointX2.X, pointX2.Y, pointX2.X + TraitX + 10, pointX2.Y)
                ' Example: 101 rows give nbrT = 100; with decalageDebut = 10 and decalageFin = 20,
                ' nbrV = 70 segments and the range holds rows 10 to 80, i.e. 71 readings.
                nbrT = dataGridValeurs.Rows.Count - 1
                nbrV = nbrT - decalageDebut - decalageFin 'nombre d'occurences entre la selection
                nbrElem = nbrV + 1 'necessaire pour calcul lors selection
                ' Pixels per reading. If nbrV is 0 the step is 0, so the single reading sits
                ' at time zero.
                If nbrV > 0 Then
                    pasTempo = (TraitX) / nbrV 'ecart temporel entre deux points
                Else
                    pasTempo = 0
                End If
                'Division de l'axe vert par le maximum
                If max - min <> 0 Then
                    ' Pixels per unit of value, keeping 5 px free at the top. Example: TraitY 340
                    ' and max - min = 670 give 0.5, so max lands 335 px above pointX.Y.
                    y2 = (TraitY - 5) / (max - min)
                Else
                    ' When every value equals min, (value - min) * y2 is 0 whatever y2 is, and the
                    ' halved formulas below place the flat curve at pointX.Y / 2, mid-height.
                    y2 = (TraitY) / 2
                End If
                'Trace les traits pour les gradations verticales
                'Programme principal 
                pasGradY = CalculPasTempo(TraitY, 20, max - min)
                Dim policeGrad As New Font(Font.FontFamily, 7, FontStyle.Regular)
                ' The loop runs one step past max so the topmost gradation sits at or above the
                ' highest value.
                For j As Double = min To max + pasGradY Step pasGradY
                    If min - max <> 0 Then
                        ' Tick on the axis, dotted grey grid line across the chart, and the label
                        ' 40 px left of the axis, lifted 5 px to centre it on the line.
                        gr.DrawLine(Pens.Black, CInt(pointX.X), CInt(pointX.Y - (j - min) * y2), CInt(pointX.X - 5), CInt(pointX.Y - (j - min) * y2))
                        gr.DrawLine(penGrise, CInt(pointX2.X), CInt(pointX.Y - (j - min) * y2), CInt(pointX2.X + TraitX), CInt(pointX.Y - (j - min) * y2))
                        gr.DrawString(FormatValeurSanstexte(j), policeGrad, Brushes.Black, CInt(pointX.X - 40), CInt(pointX.Y - (j - min) * y2) - 5)
                    Else
                        ' Flat case: same drawing with the Y coordinate halved, matching the
                        ' halved position of the curve.
                        gr.DrawLine(Pens.Black, CInt(pointX.X), CInt((pointX.Y - (j - min) * y2) / 2), CInt(pointX.X - 5), CInt((pointX.Y - (j - min) * y2) / 2))
                        gr.DrawLine(penGrise, CInt(pointX2.X), CInt((pointX.Y - (j - min) * y2) / 2), CInt(pointX2.X + TraitX), CInt((pointX.Y - (j - min) * y2) / 2))
                        gr.DrawString(FormatValeurSanstexte(j), policeGrad, Brushes.Black, CInt(pointX.X - 40), CInt((pointX.Y - (j - min) * y2 - 5) / 2))
                    End If
                Next
                policeGrad.Dispose()
                'Définition du rectangle de clip
                Dim ClipRectangle As New Rectangle(46, 0, picture.Width - 43, picture.Height)
                Dim clipRegion As New System.Drawing.Region(ClipRectangle)
                'Application du rectangle de clip
                gr.Clip = clipRegion
                'Affichage des gradations pour le temps en abscisse
                pasGradX = CalculPasTempo(TraitX, 28, nbrV)
                Dim pasV As Integer
                Dim pasf As Integer
                pasV = decalageDebut
                pasf = decalageDebut + nbrV
                'Conversion de distance valeur/distance physique
                For j As Integer = pasV To pasf Step pasGradX

                    gr.DrawLine(Pens.Black, CSng(pointX2.X + pasTempo * (j - decalageDebut)), pointX2.Y, CSng(pointX2.X + pasTempo * (j - decalageDebut)), pointX2.Y + 5)
                    gr.DrawString(CDate(dataGridValeurs(0, j).Value).ToShortTimeString(), New Font(Font.FontFamily, 6.5, FontStyle.Regular), Brushes.Black, CInt(pointX2.X + pasTempo * (j - decalageDebut)) - 12, pointX2.Y + 10)
                Next

                'Creation du chemin
                Dim cheminNor As New Drawing2D.GraphicsPath
                Dim cheminMax As New Drawing2D.GraphicsPath
                ' Création du stylo
                Dim penNor As Pen


                ' Visits every reading of the range, both ends included, so nbrV + 1 points are
                ' placed.
                For j As Integer = decalageDebut To decalageDebut + nbrV  'boucle de passage de tous les points  
                    If courbe = True Then
                        ' The first reading starts nothing; each later one adds a segment from the
                        ' previous reading's point to its own, so the segments join into one
                        ' continuous path.
                        If j > decalageDebut Then
                            If min - max <> 0 Then
                                cheminNor.AddLine(New PointF(pointX2.X + (j - decalageDebut - 1) * pasTempo, pointX.Y - (CSng(dataGridValeurs(2, j - 1).Value) - min) * y2), New Point(pointX2.X + (j - decalageDebut) * pasTempo, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2))
                            Else
                                cheminNor.AddLine(New PointF(pointX2.X + (j - decalageDebut - 1) * pasTempo, (pointX.Y - (CSng(dataGridValeurs(2, j - 1).Value) - min) * y2) / 2), New Point(pointX2.X + (j - decalageDebut) * pasTempo, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2) / 2))
                            End If
                        End If
                    End If
                    ' Dots are 4 x 4 ellipses offset by 2 px so they are centred on the reading.
                    If point = True Then
                        If min - max <> 0 Then
                            gr.FillEllipse(Brushes.Blue, New RectangleF(pointX2.X + (j - decalageDebut) * pasTempo - 2, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 2, 4, 4))
                        Else
                            gr.FillEllipse(Brushes.Blue, New RectangleF(pointX2.X + (j - decalageDebut) * pasTempo - 2, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 2) / 2, 4, 4))
                        End If
                    End If
                    If point = True Then
                        If min - max <> 0 Then
                            gr.FillEllipse(Brushes.Blue, New RectangleF(pointX2.X + (j - decalageDebut) * pasTempo - 2, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 2, 4, 4))
                        Else
                            gr.FillEllipse(Brushes.Blue, New RectangleF(pointX2.X + (j - decalageDebut) * pasTempo - 2, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 2) / 2, 4, 4))
                        End If
                    End If
                    '>>>>>>>>>>>>>>>>>>>>Affichage des gommes
                    If CStr(dataGridValeurs(3, j).Value) <> "" Then
                        Dim chemAnimation As New GraphicsPath
                        If min - max <> 0 Then
                            chemAnimation.AddLine(New PointF(pointX2.X + (j - decalageDebut) * pasTempo - 4, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12), New PointF(pointX2.X + (j - decalageDebut) * pasTempo + 4, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12))
                            chemAnimation.AddLine(New PointF(pointX2.X + (j - decalageDebut) * pasTempo - 4, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12), New PointF(pointX2.X + (j - decalageDebut) * pasTempo + 0, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 4))
                            chemAnimation.AddLine(New PointF(pointX2.X + (j - decalageDebut) * pasTempo - 0, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 4), New PointF(pointX2.X + (j - decalageDebut) * pasTempo + 4, pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12))
                            gr.FillPath(Brushes.Green, chemAnimation)
                        Else
                            chemAnimation.AddLine(New PointF(pointX2.X + (j - decalageDebut) * pasTempo - 4, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12) / 2), New PointF(pointX2.X + (j - decalageDebut) * pasTempo + 4, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12) / 2))
                            chemAnimation.AddLine(New PointF(pointX2.X + (j - decalageDebut) * pasTempo - 4, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12) / 2), New PointF(pointX2.X + (j - decalageDebut) * pasTempo + 0, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 4) / 2))
                            chemAnimation.AddLine(New PointF(pointX2.X + (j - decalageDebut) * pasTempo - 0, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 4) / 2), New PointF(pointX2.X + (j - decalageDebut) * pasTempo + 4, (pointX.Y - (CSng(dataGridValeurs(2, j).Value) - min) * y2 - 12) / 2))
                            gr.FillPath(Brushes.Green, chemAnimation)
                        End If
                        chemAnimation.Dispose()
                    End If
                    '<<<<<<<<<<<<<<<<<<<<<Affichage des gommes
                Next
                'Définition de la courbe
                penNor = New Pen(Color.Gray, 1)

                ' The path is drawn after the loop, so the blue line lies over the dots and the
                ' green marks.
                If courbe = True Then
                    gr.DrawPath(Pens.Blue, cheminNor)
                End If
                'Affichage des dates de sélection
                If typeActTempo = typeAction.Affichage Then
                    For y = decalageDebut To decalageDebut + nbrV 'boucle pour changer de point
                        'Trait vertical
                        If y = CInt(dateSelection + decalageDebut) Then
                            If min - max <> 0 Then
                                ' Vertical dotted line from 15 px below the value-axis origin up
                                ' to the reading, horizontal one from 5 px left of the time-axis
                                ' origin to it, then a red dot on the point.
                                gr.DrawLine(penRouge, pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y + 15, pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y - CSng(y2 * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)))
                                gr.DrawLine(penRouge, pointX2.X - 5, pointX.Y - CSng(y2 * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)), pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y - CSng(y2 * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)))
                                gr.FillEllipse(Brushes.Red, New RectangleF(pointX2.X + (y - decalageDebut) * pasTempo - 2, pointX.Y - (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min) * y2 - 2, 4, 4))
                                ' Caption at the top left of the chart; its value comes from
                                ' tableau at the same grid row index.
                                gr.DrawString(INI.GetIni("commun", "select", cheminlangue) & " : " & FormatValeur(tableau(dateSelection + decalageDebut)), New Font(Font.FontFamily, 9, FontStyle.Bold), Brushes.Red, pointX2.X + 5, 4)
                                ' Example: with TraitX 535 the limit is 433; at pasTempo 7.64 and
                                ' dateSelection 60 the X is 55 + 458 = 513, so the date is drawn
                                ' 102 px further left to stay inside the picture.
                                If pointX2.X + CInt(pasTempo * dateSelection) > TraitX - 102 Then           'Si le rectangle risque de sortir de la zone d'affichage, alors on trace la date à gauche de la bulle
                                    gr.DrawString(CStr(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value), New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, pointX2.X + CSng(pasTempo * (y - decalageDebut)) - 102, pointX.Y + 5)
                                Else
                                    gr.DrawString(CStr(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value), New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y + 5)
                                End If
                            Else
                                ' Flat case: same marks with their Y coordinates halved, matching
                                ' where the flat curve was drawn.
                                gr.DrawLine(penRouge, pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y / 2, pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y - CSng(y2 * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)) / 2)
                                gr.DrawLine(penRouge, pointX2.X - 5, (pointX.Y - CSng(y2 * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min))) / 2, pointX2.X + CSng(pasTempo * (y - decalageDebut)), (pointX.Y - CSng(y2 * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min))) / 2)
                                gr.FillEllipse(Brushes.Red, New RectangleF(pointX2.X + (y - decalageDebut) * pasTempo - 2, (pointX.Y - (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min) * y2 - 2) / 2, 4, 4))
                                gr.DrawString(INI.GetIni("commun", "select", cheminlangue) & " : " & FormatValeur(tableau(dateSelection + decalageDebut)), New Font(Font.FontFamily, 9, FontStyle.Bold), Brushes.Red, pointX2.X + 5, 4)
                                If pointX2.X + CInt(pasTempo * dateSelection) > TraitX - 102 Then           'Si le rectangle risque de sortir de la zone d'affichage, alors on trace la date à gauche de la bulle
                                    gr.DrawString(CStr(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value), New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, pointX2.X + CSng(pasTempo * (y - decalageDebut)) - 102, pointX.Y + 5)
                                Else
                                    gr.DrawString(CStr(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value), New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, pointX2.X + CSng(pasTempo * (y - decalageDebut)), pointX.Y + 5)
                                End If
                            End If
                        End If
                    Next
                End If
                'Définition du rectangle de clip
                ClipRectangle = New Rectangle(0, picture.Height - 45, 45, picture.Height)
                Dim ClipRegionAxeY As New System.Drawing.Region(ClipRectangle)
                'Application du rectangle de clip
                gr.ResetClip()
                gr.Clip = ClipRegionAxeY
                Dim uni As String
                'Affichage de l'unité de rayonnement
                If uniteRel = unite.lux Then
                    gr.DrawString("lux", New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, 0, CInt(pointX.Y + 10))
                    uni = "lux"
                Else
                    gr.DrawString("fc", New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, 0, CInt(pointX.Y + 10))
                    uni = "fc"
                End If
                'Affichage de la mention "heure"
                gr.DrawString(INI.GetIni("fenetre", "heure", cheminlangue), New Font(Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, CInt(pointX2.X - 44), CInt(pointX2.Y + 10))
                'Affichage et actualisation pour le trait du bas
                If nbrV <> tableau.Length - 1 Then
                    labelMinSelec.Visible = True
                    ' The selection statistics run over its nbrElem points.
                    labelMinSelec.Text = INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(CalculMinSelec(nbrElem))
                    labelMaxSelec.Visible = True
                    labelMaxSelec.Text = INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(CalculMaxSelec(nbrElem))
                    labelMoySelec.Visible = True
                    labelMoySelec.Text = INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(CalculMoySelec(nbrElem))
                    labelUniSelec.Visible = True
                    ' Both uniformity labels show two decimals and name their ratio in the text,
                    ' min/moy for the first and min/max for the second.
                    labelUniSelec.Text = INI.GetIni("commun", "uni", cheminlangue) & " : " & FormatNumber(CalculUniSelec(nbrElem), 2) & " (" & INI.GetIni("commun", "min", cheminlangue) & "/" & INI.GetIni("commun", "moy", cheminlangue) & ")"
                    Uni2Select.Visible = True
                    Uni2Select.Text = INI.GetIni("commun", "uni", cheminlangue) & "2 : " & FormatNumber(CalculUni2Selec(nbrElem), 2) & " (" & INI.GetIni("commun", "min", cheminlangue) & "/" & INI.GetIni("commun", "max", cheminlangue) & ")"
                    labelDuree.Visible = True
                    ' pasTempoSelec is taken as seconds between readings, and the span is that
                    ' step times the nbrElem - 1 gaps. Example: 600 s and 145 readings give 86400
                    ' s, shown as 1J : 0H : 0M : 0S.
                    labelDuree.Text = INI.GetIni("fenetre", "duree", cheminlangue) & " : " & (System.TimeSpan.FromSeconds((pasTempoSelec * (nbrElem - 1))).Days & "J : " & _
                                      System.TimeSpan.FromSeconds((pasTempoSelec * (nbrElem - 1))).Hours & "H : " & _
                                      System.TimeSpan.FromSeconds((pasTempoSelec * (nbrElem - 1))).Minutes & "M : " & _
                                      System.TimeSpan.FromSeconds((pasTempoSelec * (nbrElem - 1))).Seconds & "S")
                    'Ajustemant du positionnement
                    labelMaxSelec.Location = New Point(afficheGloTemp.Location.X + afficheGloTemp.Width + 40, labelMaxSelec.Location.Y)
                    labelMinSelec.Location = New Point(afficheGloTemp.Location.X + afficheGloTemp.Width + 40, labelMinSelec.Location.Y)
                    labelMoySelec.Location = New Point(labelMinSelec.Location.X + labelMinSelec.Width + 15, labelMoySelec.Location.Y)
                    labelUniSelec.Location = New Point(labelMoySelec.Location.X + labelMoySelec.Width + 15, labelUniSelec.Location.Y)
                    Uni2Select.Location = New Point(labelUniSelec.Location.X, Uni2Select.Location.Y)
                    labelDuree.Location = New Point(labelUniSelec.Location.X + labelUniSelec.Width + 15, labelUniSelec.Location.Y)
                Else
                    labelMinSelec.Visible = False
                    labelMaxSelec.Visible = False
                    labelMoySelec.Visible = False
                    labelUniSelec.Visible = False
                    Uni2Select.Visible = False
                    labelDuree.Visible = False
                End If
                ' Pens, brushes, paths and regions created in this method are released here, after
                ' their last use.
                penGrise.Dispose()
                penRouge.Dispose()
                Bleu.Dispose()
                penNor.Dispose()
                cheminNor.Dispose()
                cheminMax.Dispose()
                clipRegion.Dispose()
                ClipRegionAxeY.Dispose()
            Catch ex As Exception
            End Try
        End If

    End Sub
End Class
