' Sets up the child window for data already loaded into the form's fields. It rearranges the
' toolbar for the file type, reshapes and reorders the value arrays of a cartography, and lets the
' user settle flagged values in a Fenetre_Non_Valeur dialog. It then computes min, max, mean, the
' two uniformity ratios, the step and the number of decimals, and fills the grids and statistic
' trees. Everything runs on shared form state (tableau, tableauCom, tableauNonValeur, nbligne,
' nbcolonne, ecartLigne, ecartColonne, ordre, ordreOrigine, typeFich, min, max, moy), which must
' be set before the call. The Cartographie, Uniformite and Temporel paths each fit the zoom ratios
' to the drawing panel, and every call ends by sizing the trees, translating the labels and
' repainting the picture box.
Imports System.IO.File
Imports DesignUI.CustomUI.Forms.Controls
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs the arrays, counts, spacings, typeFich, ordre and ordreOrigine already filled.
    ''' nbligne, nbcolonne, ecartLigne and ecartColonne are changed in place: decremented,
    ''' multiplied and possibly swapped. Running it twice on the same state would transform them a
    ''' second time.
    ''' </summary>
    Public Sub OuvertureFichier()
        ' Zoom starts at 1:1 so that a path with no fitting step, such as Charger or
        ' CartographieNonValeur, keeps no ratio left over from a previous file.
        rapportZoomX = 1
        rapportZoomY = 1
        nouveau = True
        Dim i As Integer
        Dim alpha As Double
        ' For Charger nothing in this block runs. Only the tree sizing, label, translation and
        ' repaint steps at the end of the method are done.
        If typeFich <> typeFichier.Charger Then  ' Pour ne pas rafaichir dans le cas lampe mobile

            ' The step is read back from the text box on every call, so a value the user typed is
            ' kept. A zero here lets the Cartographie path compute a default step further down.
            pas = taillePas.Text

            ' Uniformite needs neither the left panel nor the cartography controls, so they are
            ' collapsed or hidden before the remaining buttons are repositioned.
            If typeFich = typeFichier.Uniformite Then
                SplitContainer1.Panel1Collapsed = True
                checkGrille.Visible = False
                checkValeurs.Visible = False

                boutonReglageCarto.Visible = False
                boutonZoomAvant.Visible = False
                boutonRecharge.Visible = False
                boutonDeplace.Visible = False
                boutonFleche.Visible = False
                reglcarto.Visible = False
                afficheGlo.Visible = False
                SplitGaucheHautBas.Panel1Collapsed = True

                ' Visible buttons are chained left to right with a 5-pixel gap: each X is the
                ' previous button's X plus its width plus 5, on the same Y. For example, with
                ' boutonPorte at X 10 and 30 wide, boutonEchelle lands at 45 and boutonGuide
                ' follows at 45 plus boutonEchelle's width plus 5.
                boutonEchelle.Location = New Point(boutonPorte.Location.X + boutonPorte.Width + 5, boutonPorte.Location.Y)
                boutonGuide.Location = New Point(boutonEchelle.Location.X + boutonEchelle.Width + 5, boutonEchelle.Location.Y)
                boutonAffiche.Location = New Point(boutonGuide.Location.X + boutonGuide.Width + 5, boutonGuide.Location.Y)
                ' afficheGloTemp is placed after boutonCourbe rather than in the main chain, so it
                ' follows that button wherever it sits.
                afficheGloTemp.Location = New Point(boutonCourbe.Location.X + boutonCourbe.Width + 5, boutonCourbe.Location.Y)
                PictureBox_Graphique.BackColor = Color.White
            ElseIf typeFich = typeFichier.Cartographie Or typeFich = typeFichier.CartographieNonValeur Then

                boutonEchelle.Visible = False
                boutonZoomAvant.Visible = False
                boutonRecharge.Visible = False
                boutonDeplace.Visible = False
                reglcarto.Visible = True
                boutonFleche.Visible = False
                afficheGlo.Visible = False
                SplitGaucheHautBas.Panel1Collapsed = True

                ' With boutonEchelle hidden, the chain runs boutonPorte, boutonReglageCarto,
                ' reglcarto, then boutonGuide and boutonAffiche. boutonFleche, boutonZoomAvant and
                ' boutonRecharge, hidden just above, are placed at the same spot as boutonGuide.
                boutonReglageCarto.Location = New Point(boutonPorte.Location.X + boutonPorte.Width + 5, boutonPorte.Location.Y)
                reglcarto.Location = New Point(boutonReglageCarto.Location.X + boutonReglageCarto.Width + 5, boutonReglageCarto.Location.Y)
                boutonFleche.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                boutonZoomAvant.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                boutonRecharge.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                boutonGuide.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                boutonAffiche.Location = New Point(boutonGuide.Location.X + boutonGuide.Width + 5, boutonGuide.Location.Y)
                boutonZoomAvant.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                afficheGloTemp.Location = New Point(boutonCourbe.Location.X + boutonCourbe.Width + 5, boutonCourbe.Location.Y)
            Else
                ' Every other type, Temporel included, hides grid columns 1 and 4 and titles
                ' column 0 with the language-file text for "date". The rest of the layout matches
                ' the Uniformite case.
                dataGridValeurs.Columns(1).Visible = False
                dataGridValeurs.Columns(4).Visible = False
                dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "date", cheminlangue)
                checkGrille.Visible = False
                checkValeurs.Visible = False

                boutonReglageCarto.Visible = False
                boutonZoomAvant.Visible = False
                boutonRecharge.Visible = False
                boutonDeplace.Visible = False
                boutonFleche.Visible = False
                reglcarto.Visible = False
                afficheGlo.Visible = False
                SplitGaucheHautBas.Panel1Collapsed = True

                boutonEchelle.Location = New Point(boutonPorte.Location.X + boutonPorte.Width + 5, boutonPorte.Location.Y)
                boutonGuide.Location = New Point(boutonEchelle.Location.X + boutonEchelle.Width + 5, boutonEchelle.Location.Y)
                boutonAffiche.Location = New Point(boutonGuide.Location.X + boutonGuide.Width + 5, boutonGuide.Location.Y)
                afficheGloTemp.Location = New Point(boutonCourbe.Location.X + boutonCourbe.Width + 5, boutonCourbe.Location.Y)
                PictureBox_Graphique.BackColor = Color.White

            End If

            'Modification du tableau en inversant colonne
            If typeFich = typeFichier.Cartographie Then
                ' Grids with more than one column take this branch. A single column goes to the
                ' Else branch, which first builds a second copy of the column.
                If nbcolonne > 1 Then 'Ajouter un élement pour le bon affichage de 2 colonnes
                    If nbcolonne * nbligne > nbrValeur Then
                        ' Pads the three parallel arrays so they hold a full nbcolonne × nbligne
                        ' grid. For example, 3 columns × 4 rows with nbrValeur 10 grows each array
                        ' to 12 elements, sets tableau(10) and tableau(11) to 0 and makes
                        ' nbrValeur 12. The new slots of tableauCom and tableauNonValeur keep
                        ' their type's default.
                        ReDim Preserve tableau(nbcolonne * nbligne - 1)
                        ReDim Preserve tableauCom(nbcolonne * nbligne - 1)
                        ReDim Preserve tableauNonValeur(nbcolonne * nbligne - 1)
                        For i = nbrValeur To nbcolonne * nbligne - 1
                            tableau(i) = 0
                        Next
                        nbrValeur = tableau.Length()
                    End If
                    ' From here nbligne and nbcolonne are one less than the counts used to size
                    ' the arrays. OrdonnerTableau, Fenetre_Non_Valeur, RemplirDatagrid and the
                    ' spacing products below all receive these reduced values.
                    nbligne = nbligne - 1
                    nbcolonne = nbcolonne - 1

                    'Calcule Min,Max,Moy,Uniformité
                    min = ChercherMin(tableau)
                    max = ChercherMax(tableau)
                    moy = CalculMoy(tableau)
                    uniformite = min / moy
                    uniformite2 = min / max

                    ' With no step given, the step defaults to a tenth of the range, rounded up:
                    ' 40 to 80 gives 4, and 40 to 83 gives Math.Ceiling(4.3) = 5. It is written
                    ' back to taillePas so the box shows it and the next call reads it at the top.
                    If pas = 0 Then
                        pas = (Math.Ceiling((max - min) / 10))
                        taillePas.Text = pas
                    End If

                    ' One decimal is shown when the largest value is at most 100, none above that.
                    ' For example, max 100 gives decim 1 and max 101 gives 0.
                    If max <= 100 Then
                        decim = 1
                    Else
                        decim = 0
                    End If
                    ' Each spacing becomes its unit spacing times the reduced count, plus one. For
                    ' example, a column spacing of 2 with 3 columns (reduced to 2) gives 2 × 2 + 1
                    ' = 5. Unlike the single-column branch, the +1 is always added here.
                    ecartColonne = ecartColonne * nbcolonne
                    ecartLigne = ecartLigne * nbligne
                    ecartColonne = ecartColonne + 1
                    ecartLigne = ecartLigne + 1
                    NettoisTableauComm(tableauCom)
                    dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                    dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                    DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                    DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                    ' Dispatches on the target order ordre (3, 2, 4, or anything else) and inside
                    ' that on the source order ordreOrigine (0 to 4). Each combination runs a
                    ' fixed sequence of OrdonnerTableau mode passes over the three arrays
                    ' together, so values, comments and non-values stay aligned.
                    If ordre = 3 Then
                        ' For target 3, source 0 gets an extra mode-1 pass before the move to
                        ' ordre. Source 3 already matches the target, so no first pass runs for
                        ' it.
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordreOrigine)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 3 Then
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        End If
                        ' Target 3 transposes the grid: the row and column counts and their
                        ' spacings are swapped through alpha. Every later step, including the zoom
                        ' fit and two of the three statistics trees, sees the swapped dimensions.
                        alpha = nbcolonne
                        nbcolonne = nbligne
                        nbligne = alpha
                        alpha = ecartColonne
                        ecartColonne = ecartLigne
                        ecartLigne = alpha
                        dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        ' After the swap, every source except 3 gets the same mode 5, 5, 1
                        ' sequence, run with ordre as the last argument instead of ordreOrigine.
                        ' Source 3 gets no further pass.
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 3 Then
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        End If
                    ElseIf ordre = 2 Then
                        ' For target 2, only source 0 gets the extra mode-1 pass first, and source
                        ' 2 skips the first move because it already matches. Unlike targets 3 and
                        ' 4, no swap of counts follows.
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordreOrigine)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 2 Then
                        ElseIf ordreOrigine = 3 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        End If
                        ' Modes 6 and then 1 run for every source once the first stage is done.
                        OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                    ElseIf ordre = 4 Then

                        ' For target 4, source 4 skips the first move. Source 0 again takes a
                        ' mode-1 pass before it.
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordreOrigine)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 3 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 4 Then
                        End If
                        ' Target 4 transposes the counts and spacings exactly as target 3 does, so
                        ' the two targets share the swapped-orientation handling in the statistics
                        ' call below.
                        alpha = nbcolonne
                        nbcolonne = nbligne
                        nbligne = alpha
                        alpha = ecartColonne
                        ecartColonne = ecartLigne
                        ecartLigne = alpha
                        dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        If ordreOrigine = 0 Then
                        ElseIf ordreOrigine = 1 Then
                        ElseIf ordreOrigine = 2 Then
                        ElseIf ordreOrigine = 3 Then
                        ElseIf ordreOrigine = 4 Then
                        End If
                        ' After the swap, one mode-5 pass runs whatever the source was.
                        OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)

                    Else
                        ' Any other target runs one of two sequences. Source 0 gets a move to
                        ' ordre then mode 1. Source 1 gets a move to ordre then modes 6, 2, 6.
                        ' Sources 2, 3 and 4 get only modes 6, 2, 6. No dimensions are swapped.
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 3 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        End If
                        dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                    End If
                    ' The dialog object is built on the reordered tableau, so any positions it
                    ' reports in ff.res refer to rows in the new order.
                    Dim ff As New Fenetre_Non_Valeur(tableau) ' Pour les valeurs qui ne sont pas dans le tableau

                    ' The dialog receives the reduced and, for targets 3 and 4, swapped row and
                    ' column counts.
                    ff.nbL = nbligne
                    ff.nbC = nbcolonne
                    ' The dialog is shown only when ChercheMoinsUn is true. Whether the user
                    ' confirms or closes it, every element of tableau is replaced from ff.tab, so
                    ' ff.tab must hold at least tableau.Length values.
                    If ff.ChercheMoinsUn Then
                        ' Pour la minimum
                        If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            For i = 0 To tableau.Length - 1
                                tableau(i) = ff.tab(i)
                            Next
                        Else
                            For i = 0 To tableau.Length - 1
                                tableau(i) = ff.tab(i)
                            Next
                        End If
                    End If
                    ' The wait cursor is set only after the modal dialog has closed, and Arrow is
                    ' restored once the zoom fit is done.
                    Me.Cursor = Cursors.WaitCursor
                    'Calcule Min,Max,Moy,Uniformité
                    min = ChercherMin(tableau)
                    max = ChercherMax(tableau)
                    moy = CalculMoy(tableau)
                    uniformite = min / moy
                    uniformite2 = min / max
                    If pas = 0 Then
                        pas = (Math.Ceiling((max - min) / 10))
                        taillePas.Text = pas
                    End If
                    If max <= 100 Then
                        decim = 1
                    Else
                        decim = 0
                    End If
                    RemplirTableauBord()
                    ' Unlike the single-column branch, which passes Nothing, this branch hands
                    ' DataGridView1 to RemplirDatagrid along with dataGridValeurs.
                    RemplirDatagrid(tableau, tableauCom, tableauNonValeur, dataGridValeurs, nbligne, nbcolonne, ordre, DataGridView1)
                    ' ff.res is a two-row array: row 1 holds a grid row index and row 0 the value
                    ' for it. Length counts both rows, so Length / 2 is the number of pairs. A 2×3
                    ' array has Length 6, so i runs 0 to 2, and Length > 1 means at least one pair
                    ' exists.
                    If ff.res.Length > 1 Then
                        For i = 0 To ff.res.Length / 2 - 1
                            ' Each reported pair writes its value into column 4 of that row, greys
                            ' the row and stores the value in tableauNonValeur. This runs after
                            ' RemplirDatagrid so the marks apply to the grid as just filled.
                            dataGridValeurs.Item(4, CInt(ff.res(1, i))).Value = ff.res(0, i)
                            dataGridValeurs.Rows(ff.res(1, i)).DefaultCellStyle.BackColor = Color.LightGray
                            tableauNonValeur(ff.res(1, i)) = ff.res(0, i)
                        Next
                    End If
                    'Remplire TreeListBox 
                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    ' The two boolean arguments after nbrValeur differ per tree (True/False,
                    ' False/False, False/True). This is the only thing besides the target control
                    ' that distinguishes the three calls.
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    TabControlFichier.TabPages(1).Show()
                    ' Fits the grid to the panel minus a 45-pixel width and 80-pixel height
                    ' margin, comparing pixels per unit vertically and horizontally. For a 800 ×
                    ' 600 panel with ecartColonne 37 and ecartLigne 26, the vertical scale is 520
                    ' / 26 = 20 and the horizontal is 755 / 37 ≈ 20.4. X stays 1 and Y becomes 37
                    ' / (755 / 20) ≈ 0.98, which is the smaller scale over the larger.
                    If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                        rapportZoomX = 1
                        rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
                    ElseIf (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                        rapportZoomY = 1
                        ' Mirror case: the horizontal scale is smaller, so Y stays 1 and
                        ' rapportZoomX becomes the horizontal scale divided by the vertical, again
                        ' below 1.
                        rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
                    Else
                        rapportZoomX = 1
                        rapportZoomY = 1
                    End If
                    ' The fitted ratios are copied to the Save fields after fitting, so both pairs
                    ' start equal.
                    rapportZoomXSave = rapportZoomX
                    rapportZoomYSave = rapportZoomY
                    Me.Cursor = Cursors.Arrow
                Else
                    ' Single-column case: the grid is widened to two columns by duplicating the
                    ' data. For example, with nbligne 5 and nbcolonne 1 on entry, the counts
                    ' become 6 and 2, each array grows to 12 elements, and the counts return to 5
                    ' and 1 afterwards.
                    nbligne = nbligne + 1
                    nbcolonne = nbcolonne + 1
                    ReDim Preserve tableau(nbcolonne * nbligne - 1)
                    ReDim Preserve tableauCom(nbcolonne * nbligne - 1)
                    ReDim Preserve tableauNonValeur(nbcolonne * nbligne - 1)
                    ' With 12 elements the loop bound is 11 / 2 = 5.5, so alpha takes 0 to 5.
                    ' Elements 0 to 5 are copied into 6 to 11, making the second column a copy of
                    ' the first in all three arrays.
                    For alpha = 0 To (tableau.Length - 1) / 2
                        tableau(nbligne + alpha) = tableau(alpha)
                        tableauCom(nbligne + alpha) = tableauCom(alpha)
                        tableauNonValeur(nbligne + alpha) = tableauNonValeur(alpha)
                    Next
                    ' nbrValeur counts the doubled array, so the statistics tree below reports
                    ' twice the original number of values.
                    nbrValeur = tableau.Length
                    nbligne = nbligne - 1
                    nbcolonne = nbcolonne - 1
                    'Calcule Min,Max,Moy,Uniformité
                    min = ChercherMin(tableau)
                    max = ChercherMax(tableau)
                    moy = CalculMoy(tableau)
                    uniformite = min / moy
                    uniformite2 = min / max
                    If pas = 0 Then
                        pas = (Math.Ceiling((max - min) / 10))
                        taillePas.Text = pas
                    End If
                    If max <= 100 Then
                        decim = 1
                    Else
                        decim = 0
                    End If
                    ' Here the +1 is added only for a count above one. For example, column spacing
                    ' 2 with nbcolonne 1 stays 2, while row spacing 2 with nbligne 5 gives 2 × 5 +
                    ' 1 = 11.
                    ecartColonne = ecartColonne * nbcolonne
                    ecartLigne = ecartLigne * nbligne
                    If nbcolonne > 1 Then ecartColonne = ecartColonne + 1
                    If nbligne > 1 Then ecartLigne = ecartLigne + 1
                    NettoisTableauComm(tableauCom)
                    dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                    dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                    DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                    DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                    ' Same ordering table as the multi-column branch, except that for targets 3, 2
                    ' and 4 source 0 gets no extra mode-1 pass before the move to ordre.
                    If ordre = 3 Then
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 3 Then
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        End If
                        alpha = nbcolonne
                        nbcolonne = nbligne
                        nbligne = alpha
                        alpha = ecartColonne
                        ecartColonne = ecartLigne
                        ecartLigne = alpha
                        dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 3 Then
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                        End If
                    ElseIf ordre = 2 Then
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 2 Then
                        ElseIf ordreOrigine = 3 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        End If
                        OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                    ElseIf ordre = 4 Then
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 3 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 4 Then
                        End If
                        alpha = nbcolonne
                        nbcolonne = nbligne
                        nbligne = alpha
                        alpha = ecartColonne
                        ecartColonne = ecartLigne
                        ecartLigne = alpha
                        dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        If ordreOrigine = 0 Then
                        ElseIf ordreOrigine = 1 Then
                        ElseIf ordreOrigine = 2 Then
                        ElseIf ordreOrigine = 3 Then
                        ElseIf ordreOrigine = 4 Then
                        End If
                        OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 5, nbligne, nbcolonne, ordre)

                    Else
                        If ordreOrigine = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                        ElseIf ordreOrigine = 1 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordreOrigine)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 2 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 3 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        ElseIf ordreOrigine = 4 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 6, nbligne, nbcolonne, ordre)
                        End If
                        dataGridValeurs.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        dataGridValeurs.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                        DataGridView1.Columns(1).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
                        DataGridView1.Columns(0).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
                    End If
                    ' The same dialog handling as the multi-column branch, applied to the doubled
                    ' arrays.
                    Dim ff As New Fenetre_Non_Valeur(tableau) ' Pour les valeurs qui ne sont pas dans le tableau

                    ff.nbL = nbligne
                    ff.nbC = nbcolonne
                    If ff.ChercheMoinsUn Then
                        ' Pour la minimum
                        If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            For i = 0 To tableau.Length - 1
                                tableau(i) = ff.tab(i)
                            Next
                        Else
                            For i = 0 To tableau.Length - 1
                                tableau(i) = ff.tab(i)
                            Next
                        End If
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    'Calcule Min,Max,Moy,Uniformité
                    min = ChercherMin(tableau)
                    max = ChercherMax(tableau)
                    moy = CalculMoy(tableau)
                    uniformite = min / moy
                    uniformite2 = min / max
                    If pas = 0 Then
                        pas = (Math.Ceiling((max - min) / 10))
                        taillePas.Text = pas
                    End If
                    If max <= 100 Then
                        decim = 1
                    Else
                        decim = 0
                    End If
                    RemplirTableauBord()

                    ' No second grid is passed here, so only dataGridValeurs is filled from the
                    ' arrays.
                    RemplirDatagrid(tableau, tableauCom, tableauNonValeur, dataGridValeurs, nbligne, nbcolonne, ordre, Nothing)
                    If ff.res.Length > 1 Then
                        For i = 0 To ff.res.Length / 2 - 1
                            dataGridValeurs.Item(4, CInt(ff.res(1, i))).Value = ff.res(0, i)
                            dataGridValeurs.Rows(ff.res(1, i)).DefaultCellStyle.BackColor = Color.LightGray
                            tableauNonValeur(ff.res(1, i)) = ff.res(0, i)
                        Next
                    End If
                    'Remplire TreeListBox 
                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    TabControlFichier.TabPages(1).Show()
                    ' Same panel fit as in the multi-column branch, using the spacings computed
                    ' for the doubled grid.
                    If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                        rapportZoomX = 1
                        rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
                    ElseIf (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                        rapportZoomY = 1
                        rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
                    Else
                        rapportZoomX = 1
                        rapportZoomY = 1
                    End If
                    rapportZoomXSave = rapportZoomX
                    rapportZoomYSave = rapportZoomY
                    Me.Cursor = Cursors.Arrow
                End If

            ElseIf typeFich = typeFichier.Uniformite Then ' porte mobile
                nbligne = 1
                nbcolonne = 1
                uniformite2 = min / max
                If max <= 100 Then
                    decim = 1
                Else
                    decim = 0
                End If
                ' The value count is passed as the constant 2, and the flag after Text is False,
                ' where the Cartographie calls pass nbrValeur and True. The second boolean is True
                ' for all three trees here.
                RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, True, True, Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                ' The fit uses ecartLigne and ecartColonne exactly as they were loaded, since this
                ' path does not scale them by the counts.
                If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                    rapportZoomX = 1
                    rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
                ElseIf (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                    rapportZoomY = 1
                    rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
                Else
                    rapportZoomX = 1
                    rapportZoomY = 1
                End If
                rapportZoomXSave = rapportZoomX
                rapportZoomYSave = rapportZoomY
            ElseIf typeFich = typeFichier.Temporel Then ' cote

                ' The Temporel path forces a 1 × 1 grid and clears both offsets before the
                ' background work starts, so it begins from the first and last samples.
                nbligne = 1
                nbcolonne = 1
                decalageDebut = 0
                decalageFin = 0
                If max <= 100 Then
                    decim = 1
                Else
                    decim = 0
                End If
                ' The statistics for this type are left to BackgroundWorker1. RunWorkerAsync
                ' raises InvalidOperationException if the worker is still busy from an earlier
                ' start.
                BackgroundWorker1.RunWorkerAsync()
                pasTempoSelec = pasTempo
                ' The zoom is fitted right after the worker is launched, without waiting for it,
                ' using the spacings as loaded.
                If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                    rapportZoomX = 1
                    rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
                ElseIf (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                    rapportZoomY = 1
                    rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
                Else
                    rapportZoomX = 1
                    rapportZoomY = 1
                End If
                rapportZoomXSave = rapportZoomX
                rapportZoomYSave = rapportZoomY
            End If
        End If

        'Mise en place des caractéristique de treelist
        AjusterTreeView(treeListStats)
        ' This closing part runs for every file type, Charger included, so each of the four trees
        ' is sized even when the block above was skipped.
        AjusterTreeView(treeListStats_un)
        AjusterTreeView(treeeListLampe)
        AjusterTreeView(TreeListStatTempo)
        ' The unit label is always reset to a red "m" at (5, 35), whatever the file type.
        Label1.Text = "m"
        Label1.ForeColor = Color.Red
        Label1.Visible = True
        Label1.Location = New Point(5, 35)
        ' nbrElem is the highest index of tableau: 12 elements give 11. For Cartographie it
        ' reflects any padding or doubling done above.
        nbrElem = tableau.Length - 1
        ' Runs after the header texts set above, with the same language path.
        Traduction(cheminlangue)
        If ordre = 0 Or ordre = 1 Then
        End If

        ' Forces an immediate repaint so the drawing uses the new data and the freshly fitted zoom
        ' ratios.
        PictureBox_Graphique.Refresh() 'Janvier 2019
    End Sub

End Class
