' Edits in the two value grids are written into tableau and tableauCom, capped at 200000 and
' copied between DataGridView1 and dataGridValeurs. Each edit then recomputes min, max, mean and
' both uniformity ratios, and refills the three stats tree lists. DataGridView1 reaches tableau
' and dataGridValeurs through the index stored in its column 5, while dataGridValeurs rows map one
' to one onto tableau. After each edit the cached images are cleared, nouveau is set and the form
' refreshes. Other handlers turn typed dots into the culture's decimal separator, build the
' right-click menu, change the cursor and size the graph.
Imports System
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.Reflection
Imports System.Windows.Forms
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'Variables Stats

    ' POUR STOCKER L'IMAGE POUR POUVOIR LA MODIFIER FACILEMENT

#End Region

#Region "Structure"

    Structure CommentaireGraph
        ''' <summary>
        ''' Both fields are declared without an As clause, so each holds Object and accepts any
        ''' value.
        ''' </summary>
        Dim idComm
        Dim texteComm
    End Structure 'COMMENTAIRE

    Structure StructureCouleur
        Dim degrade As Boolean
        Dim perso As Boolean
        Dim couleurFroide As System.Drawing.Color
        Dim couleurChaude As System.Drawing.Color
        Dim nbrPerso As Integer
        ''' <summary>
        ''' persoColor and persoPas are arrays without a size, so they stay Nothing until they are
        ''' dimensioned.
        ''' </summary>
        Dim persoColor() As System.Drawing.Color
        Dim persoPas() As Integer
        Dim pasAuto As Integer
    End Structure


#End Region

#Region "Evènements"

    Private Sub checkMur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkMur.CheckedChanged
        ' The text passed here is the localized "ouvertures" entry read from the language file.
        ' Refresh then repaints the graph at once instead of waiting for the next invalidation.
        AfficherMasquerElement(PictureBox_Graphique, INI.GetIni("fenetre", "ouvertures", cheminlangue), True)
        PictureBox_Graphique.Refresh()
    End Sub


    Public Sub CalculerPasGuideGauche(ByVal picture As PictureBox)
        ' Gives the pixels per row spacing over the full picture height. For example, a height of
        ' 400 with ecartLigne 8 gives 50.
        pasGuideGauche = CSng(((picture.Height - 0) / ecartLigne))

    End Sub

    Public Sub CalculerPasGuideHaut(ByVal picture As PictureBox)
        ' Same calculation along the width: a width of 600 with ecartColonne 4 gives 150 pixels
        ' per column spacing.
        pasGuideHaut = CSng((picture.Width - 0) / ecartColonne)
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            If e.RowIndex >= 0 Then
                ' Columns 2 and 4 hold the same reading and are kept equal, so an edit to either
                ' one rewrites both.
                If e.ColumnIndex = 2 Or e.ColumnIndex = 4 Then
                    DataGridView1.Item(4, e.RowIndex).Value = RemplacePointParSeparateurDecimal(DataGridView1.Item(4, e.RowIndex).Value)
                    DataGridView1.Item(2, e.RowIndex).Value = RemplacePointParSeparateurDecimal(DataGridView1.Item(2, e.RowIndex).Value)
                    ' When column 2 fails the shared regex, it is refilled from column 4, capped
                    ' at 200000, but only if column 4 is neither empty nor zero.
                    If regex.IsMatch(DataGridView1.Item(2, e.RowIndex).Value) = False Then
                        If DataGridView1.Item(4, e.RowIndex).Value <> "" AndAlso DataGridView1.Item(4, e.RowIndex).Value <> 0 Then
                            If DataGridView1.Item(4, e.RowIndex).Value < 200001 Then
                                DataGridView1.Item(2, e.RowIndex).Value = DataGridView1.Item(4, e.RowIndex).Value

                            Else
                                DataGridView1.Item(2, e.RowIndex).Value = 200000
                            End If
                        End If

                    End If
                    ' The column the user edited wins. Column 2 is capped at 200000, column 4 is
                    ' held between -1 and 200000, and the result is copied into the other column.
                    ' For example, typing 250000 in column 4 leaves 200000 in both.
                    If e.ColumnIndex = 2 Then
                        If DataGridView1.Item(2, e.RowIndex).Value > 200000 Then
                            DataGridView1.Item(2, e.RowIndex).Value = 200000
                        End If
                        DataGridView1.Item(4, e.RowIndex).Value = DataGridView1.Item(2, e.RowIndex).Value
                    ElseIf e.ColumnIndex = 4 Then

                        If DataGridView1.Item(4, e.RowIndex).Value > 200000 Then
                            DataGridView1.Item(4, e.RowIndex).Value = 200000
                        End If
                        If DataGridView1.Item(4, e.RowIndex).Value < -1 Then
                            DataGridView1.Item(4, e.RowIndex).Value = -1
                        End If
                        DataGridView1.Item(2, e.RowIndex).Value = DataGridView1.Item(4, e.RowIndex).Value

                    End If


                    ' Second pass for when column 4 fails the regex: column 2 is capped and copied
                    ' back into column 4.
                    If regex.IsMatch(DataGridView1.Item(4, e.RowIndex).Value) = False Then
                        If DataGridView1.Item(2, e.RowIndex).Value > 200001 Then
                            DataGridView1.Item(2, e.RowIndex).Value = 200000

                        End If
                        DataGridView1.Item(4, e.RowIndex).Value = DataGridView1.Item(2, e.RowIndex).Value
                    End If
                    Try
                        ' This last resort replaces a non-numeric column 2 with the formatted
                        ' value already stored in tableau. Its own Try keeps a bad index in column
                        ' 5 from stopping the statistics update.
                        If IsNumeric(DataGridView1.Item(2, e.RowIndex).Value) = False Then
                            ' This falls back using the column 5 index, so it restores the reading
                            ' of this row whatever the order of both grids.
                            DataGridView1.Item(2, e.RowIndex).Value = FormatValeurSanstexte(tableau(DataGridView1.Item(5, e.RowIndex).Value))

                        End If
                    Catch
                    End Try

                    ' Only a numeric result reaches tableau. The same text is written into
                    ' dataGridValeurs at the row given by column 5, so both grids show the same
                    ' reading.
                    If IsNumeric(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        tableau(DataGridView1.Item(5, e.RowIndex).Value) = CDbl(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value)
                        dataGridValeurs.Item(e.ColumnIndex, DataGridView1.Item(5, e.RowIndex).Value).Value = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value

                    End If

                End If

                ' Column 3 is the comment column. It is stored in tableauCom, mirrored into
                ' dataGridValeurs, and the MDI parent's ajoutcom flag is raised.
                If e.ColumnIndex = 3 Then

                    tableauCom(DataGridView1.Item(5, e.RowIndex).Value) = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                    dataGridValeurs.Item(e.ColumnIndex, DataGridView1.Item(5, e.RowIndex).Value).Value = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value

                    Dim fen As Fenetre_Principale
                    fen = MdiParent
                    fen.ajoutcom = True
                End If


                ' The statistics are recomputed from the whole of tableau on every edit. For
                ' example, min 200, max 500 and mean 400 give uniformite 0.5 and uniformite2 0.4.
                min = ChercherMin(tableau)
                max = ChercherMax(tableau)
                moy = CalculMoy(tableau)
                uniformite = min / moy
                uniformite2 = min / max
                If typeFich = typeFichier.Cartographie Then

                    ' For Cartographie files with ordre 3 or 4, only treeListStats gets row and
                    ' column spacing and counts swapped. The other two lists always get them in
                    ' their stored order.
                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, 36, True, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)


                ElseIf typeFich = typeFichier.Temporel Then

                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)


                Else
                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

                End If

                ' Each of the four tree lists is adjusted after refilling, including
                ' treeeListLampe, which is not refilled here.
                AjusterTreeView(treeListStats)
                AjusterTreeView(treeListStats_un)
                AjusterTreeView(treeeListLampe)
                AjusterTreeView(TreeListStatTempo)

                ' Both cached images are released and nouveau is raised before Refresh, so the
                ' repaint that follows finds them empty. The outer Catch swallows any exception,
                ' which stops the remaining steps and keeps whatever was already written.
                image = Nothing
                imageTempo = Nothing
                nouveau = True
                Me.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Nothing and empty both return an empty string. Otherwise every point becomes the current
    ''' decimal separator. If Replace throws, the input is returned as it was.
    ''' </summary>
    Private Function RemplacePointParSeparateurDecimal(ByRef str As String) As String
        Try
            If str IsNot Nothing Then
                Dim str2 As String = ""
                If str.Length > 0 Then
                    ' With a comma-separator culture, "12.5" becomes "12,5". Under a culture whose
                    ' separator is already a dot, the text is returned unchanged.
                    str2 = Replace(str, ".", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                End If
                Return str2
            Else
                Return ""
            End If
        Catch
            If str IsNot Nothing Then
                Return str
            Else
                Return ""
            End If
        End Try
    End Function


    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        Try
            If e.RowIndex >= 0 Then
                ' Only a right click opens contextGrid, at the mouse position. Item 0 carries the
                ' average text only when the clicked column 4 value is nonzero.
                If e.ColumnIndex = 4 Then
                    If DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value <> 0 Then
                        If e.Button = MouseButtons.Right Then
                            contextGrid.Show(MousePosition)
                            contextGrid.Items(0).Visible = True
                            contextGrid.Items(1).Visible = False
                            contextGrid.Items(2).Visible = True
                            contextGrid.Items(0).Enabled = False
                            ' Item 0 is disabled and used as a centered caption. It joins the
                            ' localized "moyennede" label with AfficheMoyenne, computed for the
                            ' tableau index held in column 5.
                            contextGrid.Items(0).Text = INI.GetIni("fenetre", "moyennede", cheminlangue) + AfficheMoyenne(tableau, DataGridView1.Item(5, e.RowIndex).Value, nbligne, nbcolonne)
                            contextGrid.Items(0).TextAlign = ContentAlignment.MiddleCenter
                        End If
                    Else
                        If e.Button = MouseButtons.Right Then
                            contextGrid.Show(MousePosition)
                            ' In every other case, all three menu items are hidden and the caption
                            ' is cleared, so the menu opens with nothing visible.
                            contextGrid.Items(0).Visible = False
                            contextGrid.Items(1).Visible = False
                            contextGrid.Items(2).Visible = False
                            contextGrid.Items(0).Text = ""
                        End If
                    End If
                Else

                    If e.Button = MouseButtons.Right Then
                        contextGrid.Show(MousePosition)
                        contextGrid.Items(0).Visible = False
                        contextGrid.Items(1).Visible = False
                        contextGrid.Items(2).Visible = False
                        contextGrid.Items(0).Text = ""
                    End If

                End If
            End If

        Catch
        End Try
    End Sub

    Private Sub dataGridValeurs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dataGridValeurs.KeyPress
        ' A typed dot becomes the first character of the current decimal separator, so later
        ' IsNumeric and CDbl calls read the digits in the current culture. Under fr-FR, "."
        ' arrives as ",".
        If e.KeyChar = "." Then
            e.KeyChar = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        End If
    End Sub

    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress
        If e.KeyChar = "." Then
            ' Same remapping for DataGridView1, so both grids accept the same keystrokes.
            e.KeyChar = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        End If
    End Sub

    Private Sub dataGridValeurs_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dataGridValeurs.CellValidating
        Try
            If e.ColumnIndex = 2 Or e.ColumnIndex = 4 Then
                ' The cell is not committed yet, so the text being typed is read from
                ' e.FormattedValue. IIf evaluates both branches, so the stored column 2 value is
                ' read even when column 2 is the edited column.
                dataGridValeurs.Item(2, e.RowIndex).Value = RemplacePointParSeparateurDecimal(IIf(e.ColumnIndex = 2, e.FormattedValue, dataGridValeurs.Item(2, e.RowIndex).Value))
                If regex.IsMatch(dataGridValeurs.Item(2, e.RowIndex).Value) = False Then

                    ' If the text fails the regex, the cell goes back to the formatted value
                    ' already stored in tableau for this row.
                    dataGridValeurs.Item(2, e.RowIndex).Value = FormatValeurSanstexte(tableau(e.RowIndex))
                End If
                ' Values from 1 to 200000 are stored as typed, and anything above is stored as
                ' 200000. For example, "250000" leaves tableau at 200000. A zero keeps the
                ' previous tableau value, reformatted.
                If dataGridValeurs.Item(2, e.RowIndex).Value <> 0 Then
                    If dataGridValeurs.Item(2, e.RowIndex).Value < 200001 Then
                        tableau(e.RowIndex) = CDbl(dataGridValeurs.Item(2, e.RowIndex).Value)
                    Else
                        tableau(e.RowIndex) = 200000
                    End If
                Else
                    tableau(e.RowIndex) = FormatValeurSanstexte(tableau(e.RowIndex))

                End If


            End If

            ' Comment edits are stored in tableauCom at this row index, and the MDI parent's
            ' ajoutcom flag is raised, as in DataGridView1_CellEndEdit.
            If e.ColumnIndex = 3 Then
                tableauCom(e.RowIndex) = dataGridValeurs.Item(e.ColumnIndex, e.RowIndex).Value

                Dim fen As Fenetre_Principale
                fen = MdiParent
                fen.ajoutcom = True
            End If


            ' Same statistics refresh as in DataGridView1_CellEndEdit, except that the Temporel
            ' branch passes nbrValeur where every other call passes 36.
            min = ChercherMin(tableau)
            max = ChercherMax(tableau)
            moy = CalculMoy(tableau)
            uniformite = min / moy
            uniformite2 = min / max
            If typeFich = typeFichier.Cartographie Then

                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, 36, True, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)


            ElseIf typeFich = typeFichier.Temporel Then

                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)


            Else
                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

            End If

            AjusterTreeView(treeListStats)
            AjusterTreeView(treeListStats_un)
            AjusterTreeView(treeeListLampe)
            AjusterTreeView(TreeListStatTempo)

            image = Nothing
            imageTempo = Nothing
            nouveau = True
            ' The grid commits the edit itself once this handler returns. On any exception,
            ' CancelEdit reverts the cell to its value before editing.
            Me.Refresh()
        Catch ex As Exception
            ' Any exception in this handler undoes the pending edit.
            dataGridValeurs.CancelEdit()

        End Try

    End Sub


    Private Sub treeeListLampe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeeListLampe.DoubleClick
        Try
        Catch ex As Exception
        End Try

    End Sub

    Private Sub treeeListLampe_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeeListLampe.MouseDoubleClick
        Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub picture_tempo_glo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picture_tempo_glo.MouseEnter
        ' The cursor is loaded from the embedded openHand.ico resource only when typeActTempo
        ' changes to 2. MouseLeave puts back the arrow but leaves typeActTempo unchanged.
        If typeActTempo <> 2 Then
            typeActTempo = 2
            Me.Cursor = New Cursor(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.openHand.ico"))
        End If
    End Sub

    Private Sub picture_tempo_glo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picture_tempo_glo.MouseLeave
        Me.Cursor = Cursors.Arrow

    End Sub

#End Region

#Region "Méthodes"

    Public Sub resizeGraphique(ByVal taille As Size)

        ' The graph first takes the client size minus 80 pixels of height and 45 of width. Those
        ' same margins set the space used below.
        PictureBox_Graphique.Height = taille.Height - 80
        PictureBox_Graphique.Width = taille.Width - 45

        ' Compares pixels per row spacing with pixels per column spacing and shrinks the roomier
        ' axis, so both axes share one scale. For example, 400 by 600 pixels with both spacings at
        ' 4 gives 100 against 150. So rapportZoomY is 4 / (600 / 100) ≈ 0.667 and the width
        ' becomes 400.
        If (taille.Height - 80) / ecartLigne < (taille.Width - 45) / (ecartColonne) Then
            rapportZoomX = 1
            rapportZoomY = ecartColonne / ((taille.Width - 45) / ((taille.Height - 80) / ecartLigne))
        ElseIf ((taille.Height - 80) / ecartLigne > (taille.Width - 45) / (ecartColonne)) Then
            rapportZoomY = 1
            ' Mirror case: height is the roomier axis, so rapportZoomX shrinks it to ecartLigne
            ' times the pixels per column spacing.
            rapportZoomX = ecartLigne / ((taille.Height - 80) / ((taille.Width - 45) / ecartColonne))
        Else
            rapportZoomX = 1
            rapportZoomY = 1

        End If


        ' rapportZoomX scales the height and rapportZoomY the width. The products are rounded to
        ' whole pixels when assigned.
        PictureBox_Graphique.Height = ((taille.Height - 80) * rapportZoomX)
        PictureBox_Graphique.Width = ((taille.Width - 45) * rapportZoomY)

        ' tailleEcranH and tailleEcranW keep the final scaled size. PositionTailleElem still
        ' receives the unscaled taille.
        tailleEcranH = PictureBox_Graphique.Height
        tailleEcranW = PictureBox_Graphique.Width


        PositionTailleElem(taille)


    End Sub


#End Region


End Class
