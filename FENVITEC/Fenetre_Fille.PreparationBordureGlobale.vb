' Draws the border pieces around a cartography grid and keeps the parent MDI window's controls in
' step with the active child. DessinBrodurePreparationGlo walks the flat value array tableau, read
' as columns of nbligne+1 points. For each edge point it fills four values, replacing any -1
' marker through CalculNonValeur, and hands them with a size and a position to DessinBordure.
' Sizes and positions come from the picture size, the ecartColonne and ecartLigne divisors and the
' shared fields nbligne and nbcolonne, so all of these must be set before the method is called.
' When the form is activated, a handler relabels the parent, toggles its graph and export controls
' by file type, and repaints the child.
Imports FENVITEC.Module_Fonction_Calcul


Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws nothing unless the file type is one of the two cartography types. The indexing reads
    ''' tableau as nbcolonne+1 columns of nbligne+1 points stored one column after another. For
    ''' example, with nbligne=2 and nbcolonne=3, tableau has 12 entries: corners are drawn at i=0,
    ''' 3, 9 and 11, left strips at i=1 and 2, right strips at i=10 and 11, top strips at i=0, 3 and
    ''' 6, and bottom strips at i=2, 5 and 8.
    ''' </summary>
    Public Sub DessinBrodurePreparationGlo(ByVal picture As PictureBox, ByVal e As System.Drawing.Graphics)

        If typeFich = typeFichier.Cartographie Or typeFich = typeFichier.CartographieNonValeur Then

            Dim ecartW As Double, ecartH As Double
            Dim a As Integer = 0
            Dim b As Integer = 0

            ' lar and larZ are one ecartColonne or ecartLigne division of the picture, and half of
            ' each becomes the margin ecartW or ecartH. The corner pieces fill these margins, and
            ' they are trimmed from both sides before the inner span is split into cells. For
            ' example, a 400-pixel-high picture with ecartLigne=10 gives larZ=40 and ecartH=20,
            ' which leaves 360 pixels, or 180 per row when nbligne=2.
            Dim lar As Double = picture.Width / ecartColonne
            Dim larZ As Double = picture.Height / ecartLigne

            ecartW = lar / 2
            ecartH = larZ / 2

            ' Holds the four values for one piece and is reused for every piece, so a is reset to
            ' 0 before each fill. In vertical strips, slots 0-1 come from the upper point and
            ' slots 2-3 from the lower point. In horizontal strips, slots 0 and 3 come from the
            ' current column and slots 1-2 from the next column.
            Dim tabBordure(3) As Double

            For i As Integer = 0 To tableau.Length - 1

                ' First point of the first column gives the top-left corner, with the same value
                ' in all four slots.
                If i = 0 Then


                    ' -1 marks a point without a value, and CalculNonValeur supplies its
                    ' replacement from the array, the index and the grid dimensions.
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    ' The fifth argument is always built from heights and the sixth from widths.
                    ' 25 is subtracted from every vertical value in this method, and the
                    ' horizontal 0 puts this corner at the left edge.
                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, ecartH), -25, 0)

                End If

                'Bordure col 2

                If i > 0 And i <= nbligne Then


                    ' Left edge: one strip for each gap between consecutive points i-1 and i of
                    ' the first column. Here b equals i, so b-1 is the gap's row. With a 180-pixel
                    ' row and ecartH=20, i=2 lands at 180+20-25=175.
                    a = 0

                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1

                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    ' The strip is one row high, (Height-2*ecartH)/nbligne, and it starts below
                    ' the top margin, b-1 rows down.
                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, (picture.Height - ecartH * 2) / nbligne), (b - 1) * (picture.Height - ecartH * 2) / nbligne + ecartH - 25, 0)

                End If

                ' Bottom-left corner, reached at the first point of the second column, repeats
                ' tableau(nbligne), the last value of the first column. Its vertical value,
                ' nbligne*row+ecartH-25, reduces to Height-ecartH-25.
                If i = nbligne + 1 Then
                    'Bordure ligne 2

                    a = 0

                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1

                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, ecartH), nbligne * (picture.Height - ecartH * 2) / nbligne + ecartH - 25, 0)

                End If

                ' Last point overall: draws the bottom-right corner from the final value, then the
                ' lowest right-edge strip between the last two points. The horizontal value
                ' nbcolonne*cell+ecartW reduces to Width-ecartW.
                If i = tableau.Length - 1 Then
                    'bord col 3
                    'bordure
                    a = 0

                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, ecartH), nbligne * (picture.Height - ecartH * 2) / nbligne + ecartH - 25, nbcolonne * (picture.Width - ecartW * 2) / nbcolonne + ecartW)

                    'bordure ligne zie
                    a = 0

                    ' Slots 0-1 take the next-to-last point and slots 2-3 the last point, so the
                    ' strip joins rows nbligne-1 and nbligne of the last column.
                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, (picture.Height - ecartH * 2) / nbligne), (nbligne - 1) * (picture.Height - ecartH * 2) / nbligne + ecartH - 25, nbcolonne * (picture.Width - ecartW * 2) / nbcolonne + ecartW)
                End If

                ' First point of the last column, index Length-nbligne-1, gives the top-right
                ' corner at vertical -25 and at the right-edge horizontal position.
                If i = tableau.Length - nbligne - 1 Then

                    'bordure 3ieme ligne
                    a = 0

                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, ecartH), -25, nbcolonne * (picture.Width - ecartW * 2) / nbcolonne + ecartW)

                End If

                ' Other points of the last column: right-edge strips between i-1 and i, placed by
                ' the row counter b in the same way as the left-edge strips.
                If i > tableau.Length - nbligne - 1 And i < tableau.Length Then

                    'bordure derniere ligne
                    a = 0

                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i - 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i - 1)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF(ecartW, (picture.Height - ecartH * 2) / nbligne), (b - 1) * (picture.Height - ecartH * 2) / nbligne + ecartH - 25, nbcolonne * (picture.Width - ecartW * 2) / nbcolonne + ecartW)

                End If

                ' Top edge: each first-row point outside the last column is paired with the same
                ' row of the next column, nbligne+1 entries further on. The guard i <
                ' Length-nbligne-1 keeps that index inside the array.
                If b = 0 And i < tableau.Length - nbligne - 1 Then

                    'bordure 1ere col
                    a = 0

                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i + nbligne + 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i + nbligne + 1)
                    End If
                    a = a + 1
                    If tableau(i + nbligne + 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i + nbligne + 1)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    ' The strip is one cell wide, (Width-2*ecartW)/nbcolonne. Because b=0, i is a
                    ' multiple of nbligne+1, so i/(nbligne+1) is the column number. With
                    ' nbligne=2, i=6 gives column 2, and the strip starts two cells past ecartW.
                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF((picture.Width - ecartW * 2) / nbcolonne, ecartH), -25, i / (nbligne + 1) * (picture.Width - ecartW * 2) / nbcolonne + ecartW)

                End If

                ' Bottom edge: each last-row point (b=nbligne) outside the last column is paired
                ' with the bottom point of the next column.
                If b = nbligne And i < tableau.Length - nbligne - 1 Then
                    'bordure 2ime col
                    a = 0

                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1
                    If tableau(i + nbligne + 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i + nbligne + 1)
                    End If
                    a = a + 1
                    If tableau(i + nbligne + 1) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i + nbligne + 1)
                    End If
                    a = a + 1
                    If tableau(i) = -1 Then
                        tabBordure(a) = CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        tabBordure(a) = tableau(i)
                    End If
                    a = a + 1

                    ' Height-ecartH*2+ecartH-25 is Height-ecartH-25, the same level as the bottom
                    ' corners. i-nbligne is the column's first index, so dividing it by nbligne+1
                    ' gives the column number. With nbligne=2, i=5 gives (5-2)/3=1.
                    DessinBordure(picture, e, tabBordure, New Drawing.SizeF((picture.Width - ecartW * 2) / nbcolonne, ecartH), picture.Height - ecartH * 2 + ecartH - 25, (i - nbligne) / (nbligne + 1) * (picture.Width - ecartW * 2) / nbcolonne + ecartW)

                End If

                ' b is the row of the next point within its column, and it wraps to 0 after
                ' nbligne. This wrap lets the b tests above follow column boundaries.
                b = b + 1
                If b = nbligne + 1 Then
                    b = 0
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Runs each time this child becomes active, so the parent's shared label, toolbar and menu
    ''' match this window's file.
    ''' </summary>
    Private Sub Fenetre_Fille_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' DirectCast throws if the MDI parent is another form type. Without an MDI parent, frm2 is
        ' Nothing and the next line throws.
        Dim frm2 As Fenetre_Principale = DirectCast(Me.MdiParent, Fenetre_Principale)

        ' The label shows the 'societe' entry of the 'outils' section of the file at cheminlangue,
        ' then the client name.
        frm2.labelNomCli.Text = INI.GetIni("outils", "societe", cheminlangue) & " : " & nomCli

        ' Uniformity files get no graph, graph printing or value export. Every other type
        ' re-enables these controls, which matters when another child has turned them off.
        If typeFich = typeFichier.Uniformite Then
            frm2.GraphiqueTool.Enabled = False
            frm2.boutonImprimGraph.Enabled = False
            frm2.exportValBouton.Enabled = False
            frm2.ExportValeurMenu.Enabled = False
        Else
            frm2.GraphiqueTool.Enabled = True
            frm2.boutonImprimGraph.Enabled = True
            frm2.exportValBouton.Enabled = True
            frm2.ExportValeurMenu.Enabled = True
        End If

        ' Invalidates this form and its children and repaints them at once.
        Me.Refresh()

    End Sub

End Class
