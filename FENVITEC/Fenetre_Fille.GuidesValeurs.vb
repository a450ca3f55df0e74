Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Math

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    Private Function DessinerTemporelleGlo() As Image
        Try
            Dim bmp As New Bitmap(picture_tempo_glo.Width - 2, picture_tempo_glo.Height - 2)  'on initialise une nouvelle image
            Using g As Graphics = Graphics.FromImage(bmp)    'on initialise un nouveau graphique sur cette image

                Using myPen As Pen = New Pen(System.Drawing.Color.Gray)
                    myPen.DashStyle = Drawing2D.DashStyle.Dot    'donc ca sera en pointillés
                    Dim W As Integer = picture_tempo_glo.Width - 15 'on recupère les hauteurs et largeurs de la picture box
                    Dim H As Integer = picture_tempo_glo.Height - 15

                    ' The baseline sits 10 px above the bottom and x starts 5 px in, which keeps points
                    ' inside the bitmap. The bitmap is 2 px smaller than the box.
                    Dim po1 As PointF = New PointF(5, picture_tempo_glo.Height - 10)
                    Dim po2 As PointF = New PointF(5, picture_tempo_glo.Height - 10)

                    g.SmoothingMode = SmoothingMode.HighQuality            'pour avoir des traits lisses
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit    'pour que les carrés soient bien joints

                    ' The loop below runs 0 To nbre inclusive, so every row is read, and the value comes
                    ' from column 2. With a height of 115 and a range of 0 to 10, H is 100 and deltaY is
                    ' 9.5 px per unit. With a width of 215 and 11 rows, W is 200 and deltaX is 20 px.
                    Dim nbre As Integer = dataGridValeurs.Rows.Count - 1            'on recupere le nombre de valeurs
                    Dim deltaX As Double = W / nbre  'variation de x en pixels proportionnel au nombre de valeurs

                    Dim deltaY As Double     'variation de y en pixels proportionnel a la variation du signal
                    ' For a flat signal, value - min is 0. The y position below is halved so the line sits
                    ' near mid-height instead of on the baseline.
                    If max - min <> 0 Then  'si max et min differents, soit si pas une droite
                        deltaY = (H - 5) / (max - min)
                    Else
                        deltaY = H / 2
                    End If

                    Using gP As New GraphicsPath    'on instancie un objet "GraphicsPath"
                        Dim i As Integer
                        For i = 0 To nbre             'Pour chaque valeur
                            If boutonPoints.Selected = True Then 'on affiche les points
                                If min - max <> 0 Then 'si pas une droite horizontale
                                    g.FillEllipse(Brushes.Blue, New Rectangle(CInt(po2.X + i * deltaX) - 2, CInt(po1.Y - (CSng(dataGridValeurs.Item(2, i).Value) - min) * deltaY) - 2, 4, 4))
                                Else 'si une droite horizontale
                                    g.FillEllipse(Brushes.Blue, New Rectangle(CInt(po2.X + i * deltaX) - 2, CInt(CInt(po1.Y - (CSng(dataGridValeurs.Item(2, i).Value) - min) * deltaY - 2) / 2), 4, 4))
                                End If

                            End If

                            If i > 0 Then   'si ce n'est pas le premier point

                                If min - max <> 0 Then
                                    gP.AddLine(New PointF(po2.X + (i - 1) * deltaX, po1.Y - (CSng(dataGridValeurs.Item(2, i - 1).Value) - min) * deltaY), New Point(po2.X + i * deltaX, po1.Y - (CSng(dataGridValeurs.Item(2, i).Value) - min) * deltaY)) 'gP est un graphicspath, cette methode trace une ligne entre les 2 points definis. L'ensemble obtenu, cad tous les segments sont une courbe caracterisée par le fait que le can
                                Else
                                    gP.AddLine(New PointF(po2.X + (i - 1) * deltaX, (po1.Y - (CSng(dataGridValeurs.Item(2, i - 1).Value) - min) * deltaY) / 2), New Point(po2.X + i * deltaX, (po1.Y - (CSng(dataGridValeurs.Item(2, i).Value) - min) * deltaY) / 2)) 'gP est un graphicspath, cette methode trace une ligne entre les 2 points definis. L'ensemble obtenu, cad tous les segments sont une courbe caracterisée par le fait que le can
                                End If

                            End If
                        Next
                        ' The path is always built, but it is drawn only when the curve button is selected.
                        If boutonCourbe.Selected = True Then
                            g.DrawPath(System.Drawing.Pens.Blue, gP)
                        End If
                        Return bmp
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Sub DessinerTemporelContourGlo(ByVal e As System.Drawing.Graphics)
        Dim nbr As Integer = dataGridValeurs.Rows.Count
        ' Here the full width and the full row count are used. Width 400 with 100 rows is 4 px per
        ' row, so decalageDebut 25 and nbrElem 10 cover x 100 to 140.
        Dim deltaX As Double = picture_tempo_glo.Width / dataGridValeurs.Rows.Count   'variation de x en pixels proportionnel au nombre de valeurs

        ' The fill alpha of 50 keeps the preview visible under the highlight.
        Using br As New SolidBrush(Color.FromArgb(50, 0, 64, 255))
            e.FillRectangle(br, New Rectangle(decalageDebut * deltaX, 0, nbrElem * deltaX, picture_tempo_glo.Height - 2))
        End Using
        Using pn As New Pen(Color.FromArgb(100, 0, 120, 255))
            e.DrawRectangle(pn, New Rectangle(decalageDebut * deltaX, 0, nbrElem * deltaX, picture_tempo_glo.Height - 2))
        End Using
    End Sub
    Public Sub DessinerGrilleGuide(ByVal picture As PictureBox, ByVal gr As Graphics)
        Try
            Using myPen As Pen = New Pen(Color.Gray, 1)   'on initialise un outil "stylo"

                myPen.DashStyle = Drawing2D.DashStyle.Dash    'donc ca sera en pointillés
                gr.SmoothingMode = SmoothingMode.HighQuality            'pour avoir des traits lisses
                gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit    'pour que les carrés soient bien joints
                Dim i As Double, j As Double
                ' The step only controls how many lines are drawn. Their spacing comes from
                ' pasGuideGauche and pasGuideHaut, which are set by DessinerGuideGauche and
                ' DessinerGuideHaut, so those must run first or every line falls at 0.
                For i = 0 To ecartLigne Step CalculPasCarto(pictureGuideGauche.Height, 20, ecartLigne)
                    gr.DrawLine(myPen, 0, CInt(i * pasGuideGauche), picture.Width, CInt(i * pasGuideGauche))
                Next
                For j = 0 To ecartColonne Step CalculPasCarto(pictureGuideHaut.Width, 30, ecartColonne)
                    gr.DrawLine(myPen, CInt(j * pasGuideHaut), 0, CInt(j * pasGuideHaut), picture.Height)
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub
    Public Sub DessinerGuideGauche(ByVal picture As PictureBox, ByVal gr As Graphics)
        Try
            Dim pas As Double = CalculPasCarto(PictureBox_Graphique.Height, 20, ecartLigne)
            Dim echelle As Double = CSng((PictureBox_Graphique.Height - 0) / (ecartLigne))    'le scale permet de placer entre le minimum et le maxmimum le nombre de valeur que l'on veut avoir
            ' This stores the pixel scale for the guide grid. Height 200 with ecartLigne 10 gives
            ' 20 px per unit.
            Me.pasGuideGauche = echelle

            gr.SmoothingMode = SmoothingMode.HighQuality            'pour avoir des traits lisses
            gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit    'pour que les carrés soient bien joints

            Dim i As Double
            ' The label is ecartLigne - i, so 0 sits at the bottom and ecartLigne at the top. The
            ' -2 raises the text slightly above its line.
            For i = ecartLigne To 0 Step -pas
                gr.DrawString(ecartLigne - i, New Font(Font.FontFamily, 7, FontStyle.Regular), Brushes.Black, 0, CInt(i * pasGuideGauche) - 2)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub DessinerGuideHaut(ByVal picture As PictureBox, ByVal gr As Graphics)
        Try
            Dim pas As Double = CalculPasCarto(PictureBox_Graphique.Width, 20, ecartColonne)
            Dim echelle As Double = ((PictureBox_Graphique.Width - 0) / (ecartColonne))    'le scale permet de placer entre le minimum et le maxmimum le nombre de valeur que l'on veut avoir
            ' This stores the scale that DessinerGrilleGuide uses for vertical lines. Labels run 0
            ' to ecartColonne from left to right.
            Me.pasGuideHaut = echelle
            gr.SmoothingMode = SmoothingMode.HighQuality            'pour avoir des traits lisses
            gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit    'pour que les carrés soient bien joints

            Dim i As Double
            For i = 0 To ecartColonne Step pas
                gr.DrawString(i, New Font(Font.FontFamily, 7, FontStyle.Regular), Brushes.Black, CInt(i * pasGuideHaut), 5)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub DessinerGrilleValeur(ByVal picture As PictureBox, ByVal gr As Graphics, ByVal grille As Boolean, ByVal valeur As Boolean)
        Try
            Dim echelle1 As Object = ((picture.Width - 0) / (ecartColonne))    'le scale permet de placer entre le minimum et le maxmimum le nombre de valeur que l'on veut avoir
            Dim echelle2 As Object = ((picture.Height - 0) / (ecartLigne))    'le scale permet de placer entre le minimum et le maxmimum le nombre de valeur que l'on veut avoir

            Dim decalage21 As Object = echelle1 / 2     'on decale les elements d'un bout, de facon a les placer dans la grille
            Dim decalage22 As Object = echelle2 / 2     'on decale les elements d'un bout, de facon a les placer dans la grille

            gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit    'pour que les carrés soient bien joints
            ' One cell is taken off the width and half a cell is added on each side. Width 300
            ' with ecartColonne 10 gives echelle1 30, decalage21 15 and NbreW 270; with nbcolonne
            ' 9 that makes deltaX 30.
            Dim NbreW As Single = picture.Width - (picture.Width - 0) / ecartColonne - 0   ' Correspond à la valeur de 0 à droite ou le 0 
            Dim NbreH As Single = picture.Height - (picture.Height - 0) / ecartLigne - 0     ' Correspond à la valeur de 0 en haut ou le 0
            Dim deltaX As Single = NbreW / nbcolonne 'on calcule l'équivalence couleur <-> axe des y en pixels
            Dim deltaY As Single = NbreH / nbligne 'on calcule l'équivalence couleur <-> axe des x en pixels

            Dim k As Integer
            k = 0
            ' Only grid-type files (typeFich 2) draw anything here.
            If typeFich = typeFichier.Cartographie Then

                If grille = True Then
                    Dim a As Integer
                    For a = 0 To nbcolonne
                        gr.DrawLine(Pens.Black, CInt(decalage21 + a * deltaX), CInt(decalage22), CInt(decalage21 + a * deltaX), CInt(NbreH + decalage22))
                    Next
                    Dim b As Integer
                    For b = 0 To nbligne
                        gr.DrawLine(Pens.Black, CInt(decalage21), CInt(decalage22 + CInt(b * deltaY)), CInt(NbreW + decalage21), CInt(decalage22 + b * deltaY))
                    Next

                End If
                If valeur = True Then
                    Using police As New Font(Font.FontFamily, 7, FontStyle.Regular)
                        Dim decal1 As Integer
                        Dim decal2 As Integer
                        Dim i As Integer
                        Dim j As Integer
                        Dim str As String
                        Dim sizef As System.Drawing.SizeF
                        decal1 = 0
                        decal2 = 0

                        If grille = True Then

                            ' Both loops are inclusive, so the grid holds (nbcolonne+1)*(nbligne+1)
                            ' values read column by column: k = i*(nbligne+1)+j. With 10 columns and 5
                            ' rows, cell (2,3) is k = 2*6+3 = 15, so tableau and tableauNonValeur need
                            ' at least that many entries.
                            For i = 0 To nbcolonne

                                For j = 0 To nbligne
                                    ' A cell counts as missing when it equals its entry in
                                    ' tableauNonValeur or is -1. -1 prints nothing and other missing
                                    ' values print in blue, so only real measurements appear in black.
                                    If (tableauNonValeur(k) = tableau(k)) Or (tableau(k) = -1) Then
                                        If tableau(k) = -1 Then
                                            str = ""
                                        Else
                                            ' Negative values are shown as 0.
                                            str = FormatNumber(Math.Max(tableau(k), 0), decim)
                                        End If

                                        ' In this branch sizef is measured on the text shown. The
                                        ' clamp holds text of that size plus 4 px inside the box.
                                        sizef = gr.MeasureString(str, police)
                                        decal1 = Math.Min(Math.Max(decalage21, CInt(decalage21 + (i * deltaX))), picture.Width - sizef.Width - 4)
                                        decal2 = Math.Min(Math.Max(decalage22, CInt(decalage22 + (j * deltaY))), picture.Height - sizef.Height - 4)
                                        gr.DrawString(str, police, Brushes.Blue, decal1, decal2)
                                    Else
                                        str = FormatNumber(Math.Max(tableau(k), 0), decim)
                                        sizef = gr.MeasureString(str, police)

                                        decal1 = Math.Min(Math.Max(decalage21, CInt(decalage21 + (i * deltaX))), picture.Width - sizef.Width - 4)
                                        decal2 = Math.Min(Math.Max(decalage22, CInt(decalage22 + (j * deltaY))), picture.Height - sizef.Height - 4)
                                        gr.DrawString(str, police, Brushes.Black, decal1, decal2)
                                    End If
                                    k = k + 1
                                Next
                            Next

                        Else

                            For i = 0 To nbcolonne

                                For j = 0 To nbligne
                                    If (tableauNonValeur(k) = tableau(k)) Or (tableau(k) = -1) Then
                                        If tableau(k) = -1 Then
                                            str = ""
                                        Else
                                            str = FormatNumber(Math.Max(tableau(k), 0), decim)
                                        End If
                                        ' Without the grid, text is pulled left 3 px per character and
                                        ' up 8 px so it sits over the intersection rather than in the
                                        ' cell corner.
                                        sizef = gr.MeasureString(str, police)
                                        decal1 = Math.Min(Math.Max(decalage21, CInt(decalage21 + (i * deltaX)) - FormatNumber(tableau(k), decim).Length * 3), picture.Width - sizef.Width - 4)
                                        decal2 = Math.Min(Math.Max(decalage22, CInt(decalage22 + (j * deltaY)) - 8), picture.Height - sizef.Height - 4)
                                        gr.DrawString(str, police, Brushes.Blue, decal1, decal2)

                                    Else
                                        str = FormatNumber(Math.Max(tableau(k), 0), decim)
                                        sizef = gr.MeasureString(str, police)

                                        decal1 = Math.Min(Math.Max(decalage21, CInt(decalage21 + (i * deltaX)) - FormatNumber(tableau(k), decim).Length * 3), picture.Width - sizef.Width - 4)
                                        decal2 = Math.Min(Math.Max(decalage22, CInt(decalage22 + (j * deltaY)) - 8), picture.Height - sizef.Height - 4)
                                        gr.DrawString(str, police, Brushes.Black, decal1, decal2)
                                    End If
                                    k = k + 1
                                Next
                            Next
                        End If
                    End Using
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
