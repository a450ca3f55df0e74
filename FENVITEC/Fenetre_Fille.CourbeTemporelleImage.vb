' Draws a time-series chart of the grid rows onto a supplied bitmap, and updates the selection
' statistic labels on the form. DessinerTemporelle reads its data from dataGridValeurs: column 0
' holds the timestamps, column 2 the values and column 3 an optional marker. It also reads shared
' form state: min, max, decalageDebut, decalageFin, dateSelection and typeActTempo. It draws the
' axes, the value grid, the time ticks, the curve, the markers and the selection crosshair, in
' that order. It then sets nbrElem, which the CalculMinSelec family of calls receives when the
' statistics labels are filled in.
#Region "IMPORTS"
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Net.Mail
#End Region
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "DESSIN TCOURBE TEMPORELLE"
    ''' <summary>
    ''' Affichage de la courbe temporelle
    ''' </summary>
    ''' <param name="picture">Bitmap à afficher</param>
    ''' <param name="gr">Graphics crée à partir du bitmap</param>
    ''' <param name="courbe">Affichage courbe : courbe = true, non = false</param>
    ''' <param name="point">Affichage point : point = true, non = false</param>
    ''' <remarks></remarks>
    Public Sub DessinerTemporelle(ByVal picture As System.Drawing.Bitmap, ByVal gr As System.Drawing.Graphics, ByVal courbe As Boolean, ByVal point As Boolean)

        ' Charts only time-based files; for any other typeFich the method returns without drawing
        ' anything or changing the labels.
        If (typeFich = typeFichier.Temporel) Then
            ' Any exception raised while drawing is caught and discarded, so drawing stops where
            ' it failed and the bitmap stays partly drawn, with no message shown.
            Try
                'Déclaration des variables'


                Dim cheminGraphe As New Pen(Color.Gray)
                ' Dotted gray pen for the horizontal value gridlines; it is disposed as soon as
                ' the Y grid loop finishes.
                cheminGraphe.DashStyle = Drawing2D.DashStyle.Dot

                ' Red dotted pen used only for the selection crosshair further down.
                Dim crayonGrille As New Pen(Color.Red)
                crayonGrille.DashStyle = DashStyle.Dot

                Dim brosseFondGrille As New SolidBrush(Color.FromArgb(64, 128, 128, 128))

                ' Margins: the plot is 65 px narrower and 60 px shorter than the bitmap; for an
                ' 800x400 bitmap, the width is 735, the height 340 and the Y-axis origin (45,
                ' 355).
                Dim largeurTotTrceXU As Integer = picture.Width - 65
                Dim hauteurTotTrceYU As Integer = picture.Height - 60
                Dim origineGrapheXY As New PointF(45, picture.Height - 45)

                'Initialisatin des coordonnées du repère'
                Dim origineGrapheXT As New PointF(origineGrapheXY.X + 10, picture.Height - 25)

                'Dessin du graphe'
                'Antialiasing'
                If typeActionDeplac = Module_Variables_Globales.typeAction.Deplacement Then
                    ' While the chart is being dragged, fast low-quality rendering is used;
                    ' otherwise antialiased shapes and ClearType text.
                    gr.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
                    gr.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
                Else
                    gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                End If

                ' The vertical axis runs 10 px higher than the plot height, and the time axis
                ' below it runs 10 px past the plot width, so neither axis ends exactly on the
                ' last tick.
                gr.DrawLine(Pens.Black, origineGrapheXY.X, origineGrapheXY.Y, origineGrapheXY.X, origineGrapheXY.Y - hauteurTotTrceYU - 10)
                gr.DrawLine(Pens.Black, origineGrapheXT.X, origineGrapheXT.Y, origineGrapheXT.X + largeurTotTrceXU + 10, origineGrapheXT.Y)

                ' Rows.Count - 1 is used as the last row index. The visible window drops
                ' decalageDebut rows at the start and decalageFin rows at the end; with 101 rows,
                ' a start of 10 and an end of 20, variationTempo is 70 intervals, covering rows 10
                ' to 80.
                Dim nbElementData As Integer = dataGridValeurs.Rows.Count - 1
                Dim variationTempo As Integer
                variationTempo = nbElementData - decalageDebut - decalageFin

                ' nbrElem counts the points in the window (71 in the example); the statistics
                ' calls at the end receive it.
                nbrElem = variationTempo + 1

                ' Horizontal pixels per sample; 735 / 70 gives 10.5 px between consecutive rows.
                Dim pasTempoPxXU As Double = largeurTotTrceXU / variationTempo

                'Dessinde l'axe Y - Unité
                Dim pasTempoPxYU As Double

                If max - min <> 0 Then
                    ' Pixels per value unit, keeping 5 px of headroom; for min 100 and max 500
                    ' this is 335 / 400 = 0.8375.
                    pasTempoPxYU = (hauteurTotTrceYU - 5) / (max - min)
                Else
                    ' Flat data (min = max) cannot be scaled by the range, so a fixed factor is
                    ' used, and every Y coordinate in the flat branches below is halved to place
                    ' the line near mid-height.
                    pasTempoPxYU = hauteurTotTrceYU / 2
                End If

                ' Integer value step between Y labels, obtained from CalculPasTempo using the plot
                ' height, 20 and the value range.
                Dim pasTempoYU As Integer = CalculPasTempo(hauteurTotTrceYU, 20, max - min)

                Dim tempos As Double

                Using policeGrille As New System.Drawing.Font(Me.Font.FontFamily, 7, FontStyle.Regular)
                    ' The loop goes to max + step so that the top gridline reaches or passes max;
                    ' each line sits at Y origin minus (value - min) times the scale.
                    For tempos = min To max + pasTempoYU Step pasTempoYU

                        If min - max <> 0 Then
                            gr.DrawLine(Pens.Black, origineGrapheXY.X, CSng(origineGrapheXY.Y - (tempos - min) * pasTempoPxYU), origineGrapheXY.X - 5, CSng(origineGrapheXY.Y - (tempos - min) * pasTempoPxYU))
                            gr.DrawLine(cheminGraphe, origineGrapheXT.X, CSng(origineGrapheXY.Y - (tempos - min) * pasTempoPxYU), origineGrapheXT.X + largeurTotTrceXU, CSng(origineGrapheXY.Y - (tempos - min) * pasTempoPxYU))
                            ' Labels start 40 px left of the axis and are raised 5 px to sit level
                            ' with their tick.
                            gr.DrawString(FormatValeurSanstexte(tempos), policeGrille, Brushes.Black, CInt(origineGrapheXY.X - 40), CInt(origineGrapheXY.Y - (tempos - min) * pasTempoPxYU) - 5)
                        Else
                            ' Flat branch: the same tick, gridline and label, with the Y
                            ' coordinate halved.
                            gr.DrawLine(Pens.Black, origineGrapheXY.X, CSng((origineGrapheXY.Y - (tempos - min) * pasTempoPxYU) / 2), origineGrapheXY.X - 5, CSng((origineGrapheXY.Y - (tempos - min) * pasTempoPxYU) / 2))
                            gr.DrawLine(cheminGraphe, origineGrapheXT.X, CSng((origineGrapheXY.Y - (tempos - min) * pasTempoPxYU) / 2), origineGrapheXT.X + largeurTotTrceXU, CSng((origineGrapheXY.Y - (tempos - min) * pasTempoPxYU) / 2))
                            gr.DrawString(FormatValeurSanstexte(tempos), policeGrille, Brushes.Black, CInt(origineGrapheXY.X - 40), CInt((origineGrapheXY.Y - (tempos - min) * pasTempoPxYU - 5) / 2))
                        End If


                    Next tempos
                End Using
                cheminGraphe.Dispose()

                'Réglage du clip de dame en x''
                Dim regionTracetXU As Region = New Region(New Rectangle(46, 0, picture.Width - 43, picture.Height))
                ' Clips out everything left of x = 46, so time labels and curve segments cannot
                ' spill over the value axis.
                gr.Clip = regionTracetXU
                regionTracetXU.Dispose()

                ' Row step between time labels, obtained from CalculPasTempo using the plot width,
                ' 28 and the interval count.
                Dim pasTempoXT As Integer = CalculPasTempo(largeurTotTrceXU, 28, variationTempo)

                Using policeTemps As New System.Drawing.Font(Me.Font.FontFamily, 6.5, FontStyle.Regular)
                    ' Ticks go every pasTempoXT rows from the window start. Each label is the
                    ' column 0 value read as a date and shown as a short time, shifted 12 px left
                    ' to centre it under the tick.
                    For increment As Integer = decalageDebut To decalageDebut + variationTempo Step pasTempoXT
                        gr.DrawLine(Pens.Black, CSng(origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut)), origineGrapheXT.Y, CSng(origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut)), origineGrapheXT.Y + 5)
                        gr.DrawString(CDate(dataGridValeurs(0, increment).Value).ToShortTimeString, policeTemps, Brushes.Black, CInt(origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut)) - 12, origineGrapheXT.Y + 10)

                    Next increment
                End Using

                'DESSIN DU GRAPHE'
                Dim cheminCourbe As New Drawing2D.GraphicsPath
                Dim cheminPoint As New Drawing2D.GraphicsPath

                'BOUCLE DES COORDONNEES'
                For increment As Integer = decalageDebut To decalageDebut + variationTempo
                    ' Each row after the first adds a segment from the previous row's point to its
                    ' own, so the path joins the window's points in order.
                    If (courbe) Then
                        If increment > decalageDebut Then

                            If (min - max <> 0) Then
                                ' A point's X is 55 + (row - decalageDebut) x 10.5 and its Y is
                                ' 355 - (value - min) x 0.8375; a value of 300 gives Y = 187.5.
                                ' The end point is a Point, so its coordinates are rounded to
                                ' whole pixels.
                                cheminCourbe.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut - 1) * pasTempoPxXU, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment - 1).Value) - min) * pasTempoPxYU), New Point(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU))
                            Else
                                cheminCourbe.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut - 1) * pasTempoPxXU, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment - 1).Value) - min) * pasTempoPxYU) / 2), New Point(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU) / 2))
                            End If

                        End If
                    End If

                    ' When markers are requested, a 4x4 blue dot is centred on each data point.
                    If (point) Then
                        'Marqueurs'
                        If min - max <> 0 Then

                            gr.FillEllipse(Brushes.Blue, New RectangleF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 2, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 2, 4, 4))

                        Else
                            gr.FillEllipse(Brushes.Blue, New RectangleF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 2, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 2) / 2, 4, 4))

                        End If
                    End If

                    If (point) Then
                        'Marqueurs'
                        If min - max <> 0 Then

                            gr.FillEllipse(Brushes.Blue, New RectangleF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 2, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 2, 4, 4))

                        Else
                            gr.FillEllipse(Brushes.Blue, New RectangleF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 2, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 2) / 2, 4, 4))

                        End If
                    End If

                    ' A non-empty column 3 cell adds a filled green triangle. Its top edge runs
                    ' from x - 4 to x + 4, 12 px above the point, and its tip is 4 px above the
                    ' point, so it points down at the value.
                    If CStr(dataGridValeurs(3, increment).Value) <> "" Then

                        Dim cheminIndicTemp As New Drawing2D.GraphicsPath

                        If (min - max <> 0) Then
                            cheminIndicTemp.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 4, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12), New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU + 4, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12))
                            cheminIndicTemp.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 4, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12), New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU + 0, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 4))
                            cheminIndicTemp.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 0, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 4), New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU + 4, origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12))
                            gr.FillPath(Brushes.Green, cheminIndicTemp)
                        Else
                            ' Flat branch of the triangle, with each Y coordinate halved as
                            ' elsewhere.
                            cheminIndicTemp.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 4, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12) / 2), New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU + 4, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12) / 2))
                            cheminIndicTemp.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 4, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12) / 2), New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU + 0, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 4) / 2))
                            cheminIndicTemp.AddLine(New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 0, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 4) / 2), New PointF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU + 4, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, increment).Value) - min) * pasTempoPxYU - 12) / 2))
                            gr.FillPath(Brushes.Green, cheminIndicTemp)
                        End If

                    End If

                Next increment

                Dim cheminAxeX As New Pen(Color.Gray, 1)

                If courbe = True Then
                    ' The curve path is stroked only after the loop, so it is drawn over the blue
                    ' markers rather than under them.
                    gr.DrawPath(Pens.Blue, cheminCourbe)
                End If

                ' A selection is drawn only when typeActTempo is 4; dateSelection counts from the
                ' window start, so the matching row is dateSelection + decalageDebut.
                If (typeActTempo = 4) Then
                    For increment As Integer = decalageDebut To decalageDebut + variationTempo
                        If increment = CInt(dateSelection + decalageDebut) Then
                            If (min - max <> 0) Then
                                ' The red crosshair runs vertically from 15 px below the value
                                ' origin up to the selected point, then horizontally from 5 px
                                ' left of the time origin across to the point.
                                gr.DrawLine(crayonGrille, origineGrapheXT.X + CSng(pasTempoPxXU * (increment - decalageDebut)), origineGrapheXY.Y + 15, origineGrapheXT.X + CSng(pasTempoPxXU * (increment - decalageDebut)), origineGrapheXY.Y - CSng(pasTempoPxYU * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)))
                                gr.DrawLine(crayonGrille, origineGrapheXT.X - 5, origineGrapheXY.Y - CSng(pasTempoPxYU * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)), origineGrapheXT.X + CSng(pasTempoPxXU * (increment - decalageDebut)), origineGrapheXY.Y - CSng(pasTempoPxYU * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)))
                                gr.FillEllipse(Brushes.Red, New RectangleF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 2, origineGrapheXY.Y - (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min) * pasTempoPxYU - 2, 4, 4))
                                'Affichage des informations relatives à cette position'
                                gr.DrawString(GetIni("commun", "select", cheminlangue) & " : " & FormatValeur(tableau(dateSelection + decalageDebut)), New System.Drawing.Font(Me.Font.FontFamily, 9, FontStyle.Bold), Brushes.Red, origineGrapheXT.X + 5, 4)

                                ' Near the right edge, the timestamp text is moved 102 px to the
                                ' left to stay visible. For example, with dateSelection 60, 55 +
                                ' 60 x 10.5 = 685 exceeds 735 - 102 = 633, so the text shifts.
                                If origineGrapheXT.X + CInt(dateSelection * pasTempoPxXU) > largeurTotTrceXU - 102 Then
                                    gr.DrawString(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value, New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut) - 102, origineGrapheXY.Y + 5)
                                Else
                                    gr.DrawString(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value, New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut), origineGrapheXY.Y + 5)
                                End If

                            Else
                                ' Flat branch of the selection, using halved Y positions as for
                                ' the curve.
                                gr.DrawLine(crayonGrille, origineGrapheXT.X + CSng(pasTempoPxXU * (increment - decalageDebut)), origineGrapheXY.Y / 2, origineGrapheXT.X + CSng(pasTempoPxXU * (increment - decalageDebut)), origineGrapheXY.Y - CSng(pasTempoPxYU * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min)) / 2)
                                gr.DrawLine(crayonGrille, origineGrapheXT.X - 5, (origineGrapheXY.Y - CSng(pasTempoPxYU * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min))) / 2, origineGrapheXT.X + CSng(pasTempoPxXU * (increment - decalageDebut)), (origineGrapheXY.Y - CSng(pasTempoPxYU * (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min))) / 2)
                                gr.FillEllipse(Brushes.Red, New RectangleF(origineGrapheXT.X + (increment - decalageDebut) * pasTempoPxXU - 2, (origineGrapheXY.Y - (CSng(dataGridValeurs(2, CInt(dateSelection + decalageDebut)).Value) - min) * pasTempoPxYU - 2) / 2, 4, 4))
                                'Affichage des informations relatives à cette position'
                                gr.DrawString(GetIni("commun", "select", cheminlangue) & " : " & FormatValeur(tableau(dateSelection + decalageDebut)), New System.Drawing.Font(Me.Font.FontFamily, 9, FontStyle.Bold), Brushes.Red, origineGrapheXT.X + 5, 4)

                                If origineGrapheXT.X + CInt(dateSelection * pasTempoPxXU) > largeurTotTrceXU - 102 Then
                                    gr.DrawString(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value, New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut) - 102, origineGrapheXY.Y + 5)
                                Else
                                    gr.DrawString(dataGridValeurs(0, CInt(dateSelection + decalageDebut)).Value, New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, origineGrapheXT.X + pasTempoPxXU * (increment - decalageDebut), origineGrapheXY.Y + 5)
                                End If

                            End If
                        End If
                    Next increment
                End If

                'Réglage du clip de dame en x''
                Dim regionTracetTU As Region = New Region(New Rectangle(0, picture.Height - 45, 45, picture.Height))
                ' The clip is reset and then limited to the 45 px wide strip at the bottom left,
                ' where only the unit and time captions are drawn.
                gr.ResetClip()
                gr.Clip = regionTracetTU

                Dim uniteAffichage As String

                ' A uniteRel of 0 selects the lux caption; any other value selects fc.
                If uniteRel = 0 Then
                    gr.DrawString("lux", New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, 0, CInt(origineGrapheXY.Y + 10))
                    uniteAffichage = "lux"
                Else
                    gr.DrawString("fc", New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, 0, CInt(origineGrapheXY.Y + 10))
                    uniteAffichage = "fc"
                End If

                ' Localised caption for the time axis, read through GetIni from the language file,
                ' placed under the left end of the time axis.
                gr.DrawString(GetIni("fenetre", "heure", cheminlangue), New System.Drawing.Font(Me.Font.FontFamily, 8, FontStyle.Regular), Brushes.Red, CInt(origineGrapheXT.X - 44), CInt(origineGrapheXT.Y + 10))

                'Affectation dans le tableau''
                If variationTempo <> tableau.Length - 1 Then
                    ' The statistics labels are shown only when the window is narrower than
                    ' tableau, meaning variationTempo differs from tableau.Length - 1; each
                    ' calculation receives nbrElem as the point count.
                    labelMinSelec.Visible = True
                    labelMinSelec.Text = GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(CalculMinSelec(nbrElem))
                    labelMaxSelec.Visible = True
                    labelMaxSelec.Text = GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(CalculMaxSelec(nbrElem))
                    labelMoySelec.Visible = True
                    labelMoySelec.Text = GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(CalculMoySelec(nbrElem))
                    labelUniSelec.Visible = True
                    ' Two uniformity ratios are shown to two decimals: the first is labelled
                    ' min/moy and the second min/max.
                    labelUniSelec.Text = GetIni("commun", "uni", cheminlangue) & " : " & FormatNumber(CalculUniSelec(nbrElem), 2) & " (" & GetIni("commun", "min", cheminlangue) & "/" & GetIni("commun", "moy", cheminlangue) & ")"
                    Uni2Select.Visible = True
                    Uni2Select.Text = GetIni("commun", "uni", cheminlangue) & "2 : " & FormatNumber(CalculUni2Selec(nbrElem), 2) & " (" & GetIni("commun", "min", cheminlangue) & "/" & GetIni("commun", "max", cheminlangue) & ")"
                    labelDuree.Visible = True
                    ' The duration spans nbrElem - 1 intervals of pasTempoSelec seconds; with 60 s
                    ' and 71 points, 4200 s is shown as 0J : 1H : 10M : 0S.
                    labelDuree.Text = GetIni("fenetre", "duree", cheminlangue) & " : " & CStr(TimeSpan.FromSeconds(pasTempoSelec * (nbrElem - 1)).Days) & "J : " & CStr(TimeSpan.FromSeconds(pasTempoSelec * (nbrElem - 1)).Hours) & "H : " & CStr(TimeSpan.FromSeconds(pasTempoSelec * (nbrElem - 1)).Minutes) & "M : " & CStr(TimeSpan.FromSeconds(pasTempoSelec * (nbrElem - 1)).Seconds) & "S"
                    'Déplacement'
                    labelMaxSelec.Location = New Point(afficheGloTemp.Location.X + afficheGloTemp.Width + 40, labelMaxSelec.Location.Y)
                    ' Min and Max line up 40 px right of afficheGloTemp. Moy and Uni follow in a
                    ' chain with 15 px gaps, Uni2 sits in Uni's column, and Duree follows Uni on
                    ' the same row, so the positions must be set in this order.
                    labelMinSelec.Location = New Point(afficheGloTemp.Location.X + afficheGloTemp.Width + 40, labelMinSelec.Location.Y)
                    labelMoySelec.Location = New Point(labelMinSelec.Location.X + labelMinSelec.Width + 15, labelMoySelec.Location.Y)
                    labelUniSelec.Location = New Point(labelMoySelec.Location.X + labelMoySelec.Width + 15, labelUniSelec.Location.Y)
                    Uni2Select.Location = New Point(labelUniSelec.Location.X, Uni2Select.Location.Y)
                    labelDuree.Location = New Point(labelUniSelec.Location.X + labelUniSelec.Width + 15, labelUniSelec.Location.Y)
                Else
                    ' When the whole dataset is shown, the selection statistics would repeat the
                    ' global ones, so all six labels are hidden.
                    labelMinSelec.Visible = False
                    labelMaxSelec.Visible = False
                    labelMoySelec.Visible = False
                    labelUniSelec.Visible = False
                    Uni2Select.Visible = False
                    labelDuree.Visible = False
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub

#End Region
End Class
