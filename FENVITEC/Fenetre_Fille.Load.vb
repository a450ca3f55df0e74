' Prepares the child window when it loads: it styles the panels, buttons and tree lists, sets grid
' and tree column headers from the language file, and takes PDF header details from data.ini. It
' then lays out the controls and processes the data for the file type held in typeFich, using
' shared variables such as tableau, nbligne, nbcolonne, ecartLigne and ordre. For a mapping file
' it resizes the reading arrays, computes statistics, lets Fenetre_Non_Valeur replace readings,
' fills both grids and the statistic trees, and derives zoom ratios. For uniformity and temporal
' files it uses the statistics already held, and a temporal file also starts BackgroundWorker1.
' Every type then runs a common tail that sizes the trees, sets splitters and applies the
' translation, with fromOpening True until the load ends or fails.
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports FENVITEC.Module_Variables_Globales
Imports FENVITEC.Module_Fonctions_Tableau
Imports FENVITEC.Module_Fonctions_Presentation

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. A file of type Charger skips every type-specific branch and
    ''' only runs the common tail from AjusterTreeView onward. Because the steps share variables,
    ''' their order matters: the arrays are resized before min, max and moy are computed, those feed
    ''' pas and decim, and ecartLigne and ecartColonne are widened before the zoom ratios are
    ''' derived from them.
    ''' </summary>
    Private Sub Fenetre_Fille_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failure at any step ends the load with a message. The steps after it do not run,
        ' but fromOpening is reset.
        Try
            ChangerCouleurPanel(Graphicpanel_Graphique)
            ChangerCouleurPanel(GraphicPanel_Valeurs)
            ChangerCouleurPanel(GraphicPanel_Vue_Globale)
            ChangerCouleurPanel(Graphicpanel_Stat)
            ChangerCouleurPanel(Graphic_Panel_Statistiques_Un)
            ChangerCouleurPanel(Graphic_Panel_Valeurs_Un)
            ChangerCouleurPanel(GraphicPanelStatTempo)
            ChangerCouleurPanel(GraphicPanelTempoGlo)
            ChangerCouleurPanel(GraphicPanelTempoGraph)

            ChangerCouleurBouton(boutonFleche)
            ChangerCouleurBouton(boutonFleche2)
            ChangerCouleurBouton(boutonPorte)
            ChangerCouleurBouton(boutonAjoutlampe)
            ChangerCouleurBouton(boutonAjoutMeuble)
            ChangerCouleurBouton(boutonZoomAvant)
            ChangerCouleurBouton(boutonRecharge)
            ChangerCouleurBouton(boutonDeplace)
            ChangerCouleurBouton(zoomArriereTempo)
            ChangerCouleurBouton(zoomAvantTempo)
            ChangerCouleurBouton(deplaceTempo)
            ChangerCouleurBouton(boutonEchelle)
            ChangerCouleurBouton(boutonCourbe)
            ChangerCouleurBouton(boutonPoints)
            ChangerCouleurBouton(boutonGuide)
            ChangerCouleurBouton(boutonReglageCarto)
            ChangerCouleurBouton(boutonAffiche)
            ChangerCouleurBouton(afficheGlo)
            ChangerCouleurBouton(afficheGloTemp)
            ChangerCouleurBouton(reglcarto)

            ChangerCouleurTreeList(treeeListLampe)
            ChangerCouleurTreeList(treeListStats)
            ChangerCouleurTreeList(treeListStats_un)
            ChangerCouleurTreeList(TreeListStatTempo)

            ' These are starting splitter positions. SplitDroiteGauche and SplitContainer2 are set
            ' again near the end from the tree widths, so only SplitContainer3 and
            ' SplitGaucheHautBas keep these values.
            SplitContainer2.SplitterDistance = 150
            SplitDroiteGauche.SplitterDistance = 150
            SplitContainer3.SplitterDistance = 180
            SplitGaucheHautBas.SplitterDistance = 180

            ' Both grids use the same column layout: 0 point, 1 column, 2 value in lux, 3 comment,
            ' 4 non-value in lux. Later code writes replacement values into column 4 of both grids
            ' and compares column 2 with column 4, so these indices must stay in line with the
            ' designer columns.
            dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
            dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
            dataGridValeurs.Columns(2).HeaderText = GetIni("fenetre", "valeur", cheminlangue) & " (lx)"
            dataGridValeurs.Columns(3).HeaderText = GetIni("fenetre", "commentaire", cheminlangue)
            dataGridValeurs.Columns(4).HeaderText = GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)"

            DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
            DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
            DataGridView1.Columns(2).HeaderText = GetIni("fenetre", "valeur", cheminlangue) & " (lx)"
            DataGridView1.Columns(3).HeaderText = GetIni("fenetre", "commentaire", cheminlangue)
            DataGridView1.Columns(4).HeaderText = GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)"

            ' The tree list is cast to ContainerListView to reach its Columns. Several headers
            ' join two labels with " / ", so one column holds text for two kinds of row, such as
            ' type and name.
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(0).Text = GetIni("ouverture", "type", cheminlangue) & " / " & GetIni("commun", "nom", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(1).Text = GetIni("lampe", "description", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(2).Text = GetIni("lampe", "lumitype", cheminlangue) & " / " & GetIni("commun", "ampoule", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(3).Text = GetIni("lampe", "fabri", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(4).Text = GetIni("lampe", "lumirend ", cheminlangue) & " / " & GetIni("lampe", "tubepui", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(5).Text = GetIni("lampe", "nombtube", cheminlangue) & " / " & GetIni("lampe", "tempcoul", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(6).Text = GetIni("lampe", "nomballu", cheminlangue) & " / " & GetIni("lampe", "irc", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(7).Text = GetIni("lampe", "fluxlumi", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(8).Text = GetIni("lampe", "efficacite", cheminlangue)
            CType(treeeListLampe, HybridTools.Forms.ContainerListView).Columns(9).Text = GetIni("lampe", "dureevie", cheminlangue)

            'Remplissage entete Pdf
            If GetIni("data", "logo", dir & "\data.ini") <> "" Then monLogo = GetIni("data", "logo", dir & "\data.ini")
            ' Each PDF header value is replaced only when data.ini holds a non-empty entry for its
            ' key. An empty or missing key leaves the value that monNom, monAdr1 and the others
            ' already had. Each key is read twice, once for the test and once for the value.
            If GetIni("data", "raisonsociale", dir & "\data.ini") <> "" Then monNom = GetIni("data", "raisonsociale", dir & "\data.ini")
            If GetIni("data", "adresse1", dir & "\data.ini") <> "" Then monAdr1 = GetIni("data", "adresse1", dir & "\data.ini")
            If GetIni("data", "adresse2", dir & "\data.ini") <> "" Then monAdr2 = GetIni("data", "adresse2", dir & "\data.ini")
            If GetIni("data", "adresse3", dir & "\data.ini") <> "" Then monAdr3 = GetIni("data", "adresse3", dir & "\data.ini")
            If GetIni("data", "cp", dir & "\data.ini") <> "" Then monCP = GetIni("data", "cp", dir & "\data.ini")
            If GetIni("data", "mentionslegales", dir & "\data.ini") <> "" Then monObs = GetIni("data", "mentionslegales", dir & "\data.ini")

            'Initialisation
            rapportZoomX = 1
            ' The zoom ratios start at 1:1. The mapping, uniformity and temporal branches replace
            ' them, so a Charger file and a CartographieNonValeur file keep 1 and 1.
            rapportZoomY = 1
            ' fromOpening is set only after the styling and header setup, and is cleared both at
            ' the normal end and in the Catch block.
            fromOpening = True

            ' Everything up to the matching End If depends on the file type. A Charger file goes
            ' straight to the common tail.
            If typeFich <> typeFichier.Charger Then
                ' pas is taken from the text of taillePas through an implicit Visual Basic
                ' conversion. A value of 0 means the step is computed later from the readings.
                pas = taillePas.Text
                'Cas Local
                If typeFich = typeFichier.Uniformite Then
                    ' Uniformity layout: the first panel of SplitContainer1 and the upper part of
                    ' SplitGaucheHautBas are collapsed, and the mapping and zoom controls are
                    ' hidden.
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
                    ' The visible buttons are chained left to right, each starting 5 pixels after
                    ' the right edge of the one before it, on the same Y. For example, if
                    ' boutonPorte is at X 10 with width 30, boutonEchelle goes to X 45. If
                    ' boutonEchelle is 30 wide as well, boutonGuide goes to X 80.
                    boutonEchelle.Location = New Point(boutonPorte.Location.X + boutonPorte.Width + 5, boutonPorte.Location.Y)
                    boutonGuide.Location = New Point(boutonEchelle.Location.X + boutonEchelle.Width + 5, boutonEchelle.Location.Y)
                    boutonAffiche.Location = New Point(boutonGuide.Location.X + boutonGuide.Width + 5, boutonGuide.Location.Y)
                    afficheGloTemp.Location = New Point(boutonCourbe.Location.X + boutonCourbe.Width + 5, boutonCourbe.Location.Y)
                    PictureBox_Graphique.BackColor = Color.White
                    ' Page 2 is disposed before page 0 because disposing a page removes it from
                    ' TabPages and shifts the later indices down. After both calls, the page that
                    ' was at index 1 is the only one left, at index 0. Mono's TabControl leaves it
                    ' hidden, as it was not the selected page, so it is shown here.
                    TabControlFichier.TabPages(2).Dispose()
                    TabControlFichier.TabPages(0).Dispose()
                    TabControlFichier.TabPages(0).Show()
                Else
                    ' Both mapping types lose the third tab and show reglcarto. The buttons are
                    ' chained from boutonReglageCarto. boutonFleche and boutonZoomAvant, hidden
                    ' here, are given the same spot that boutonGuide takes after reglcarto.
                    ' boutonRecharge follows boutonZoomAvant.
                    If typeFich = typeFichier.Cartographie Or typeFich = typeFichier.CartographieNonValeur Then
                        TabControlFichier.TabPages(2).Dispose()
                        boutonEchelle.Visible = False
                        boutonZoomAvant.Visible = False
                        boutonRecharge.Visible = False
                        boutonDeplace.Visible = False
                        reglcarto.Visible = True
                        boutonFleche.Visible = False
                        afficheGlo.Visible = False
                        SplitGaucheHautBas.Panel1Collapsed = True
                        boutonReglageCarto.Location = New Point(boutonPorte.Location.X + boutonPorte.Width + 5, boutonPorte.Location.Y)
                        reglcarto.Location = New Point(boutonReglageCarto.Location.X + boutonReglageCarto.Width + 5, boutonReglageCarto.Location.Y)
                        boutonFleche.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                        boutonZoomAvant.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                        boutonRecharge.Location = New Point(boutonZoomAvant.Location.X + boutonZoomAvant.Width + 5, boutonZoomAvant.Location.Y)
                        boutonGuide.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                        boutonAffiche.Location = New Point(boutonGuide.Location.X + boutonGuide.Width + 5, boutonGuide.Location.Y)
                        boutonZoomAvant.Location = New Point(reglcarto.Location.X + reglcarto.Width + 5, reglcarto.Location.Y)
                        afficheGloTemp.Location = New Point(boutonCourbe.Location.X + boutonCourbe.Width + 5, boutonCourbe.Location.Y)
                    Else
                        ' Any other type, such as Temporel, hides the column and non-value columns
                        ' of dataGridValeurs and renames column 0 to a date header. Its button
                        ' chain is the same as the uniformity layout.
                        dataGridValeurs.Columns(1).Visible = False
                        dataGridValeurs.Columns(4).Visible = False
                        dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "date", cheminlangue)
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
                End If

                ' Only Cartographie enters this data branch. CartographieNonValeur shared the
                ' layout above, but it matches none of the data branches here, so its readings are
                ' not processed. Inside, nbcolonne > 1 selects the multi-column path, and a single
                ' column goes to the Else path that builds a second column.
                If typeFich = typeFichier.Cartographie Then
                    Dim n As Integer
                    Dim i As Integer
                    Dim pasAuto As Boolean = (pas = 0)
                    If nbcolonne > 1 Then
                        ' When the grid has more cells than readings, the three arrays are
                        ' extended and the existing entries are kept. The new slots in tableau are
                        ' set to 0. For example, 3 columns by 4 rows gives 12 cells: with
                        ' nbrValeur 10, the arrays grow to 12, indices 10 and 11 become 0, and
                        ' nbrValeur becomes 12.
                        If nbcolonne * nbligne > nbrValeur Then 'On rajoute les points non saisis
                            ReDim Preserve tableau(nbcolonne * nbligne - 1)
                            ReDim Preserve tableauCom(nbcolonne * nbligne - 1)
                            ReDim Preserve tableauNonValeur(nbcolonne * nbligne - 1)
                            For n = nbrValeur To nbcolonne * nbligne - 1
                                tableau(n) = 0
                            Next
                            nbrValeur = tableau.Length
                        End If
                        ' From here on, nbligne and nbcolonne are one less than the row and column
                        ' counts. That is why ChercherZero receives them with 1 added back.
                        nbligne = nbligne - 1
                        nbcolonne = nbcolonne - 1

                        ' Uniformity is the minimum over the mean, and uniformite2 is the minimum
                        ' over the maximum. For example, min 200, mean 400 and max 500 give 0.5
                        ' and 0.4.
                        min = ChercherMin(tableau)
                        max = ChercherMax(tableau)
                        moy = CalculMoy(tableau)
                        uniformite = min / moy
                        uniformite2 = min / max

                        ' An automatic step is a tenth of the range, rounded up, and it is written
                        ' back to taillePas. For example, max 500 and min 200 give Ceiling(30) =
                        ' 30, and max 505 with min 200 gives Ceiling(30.5) = 31.
                        If pas = 0 Then
                            pas = Math.Ceiling((max - min) / 10)
                            taillePas.Text = pas
                        End If

                        ' Values are shown with one decimal when the largest reading is at most
                        ' 100, and with none above that. For example, max 85 gives decim 1.
                        If max <= 100 Then
                            decim = 1
                        Else
                            decim = 0
                        End If

                        Dim save As Double
                        save = ecartLigne
                        Dim save1 As Double
                        save1 = ecartColonne
                        ' Both spacings turn into total extents plus one. For example, a column
                        ' spacing of 2 with nbcolonne 3 (after the decrement) gives 2 * 3 + 1 = 7.
                        ' These widened values feed RemplirStats and the zoom ratios below.
                        ecartColonne = ecartColonne * nbcolonne
                        ecartLigne = ecartLigne * nbligne
                        ecartColonne = ecartColonne + 1
                        ecartLigne = ecartLigne + 1

                        ChercherZero(tableauPositionY, tableau, tableauCom, tableauNonValeur, nbligne + 1, nbcolonne + 1)
                        NettoisTableauComm(tableauCom)
                        ' For ordre 0 the arrays are reordered twice, with mode 0 and then mode 1,
                        ' and the headers are reset. Execution then reaches the Else below, where
                        ' none of 2, 4 or 1 match, so nothing more happens. Ordre 3 and ordre 1
                        ' only reset headers. Ordre 2 reorders with modes 2 then 1. Ordre 4 resets
                        ' headers and calls OrdonnerTableau twice with mode 1 and a last argument
                        ' of 0.
                        If ordre = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                            dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                            DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                        End If
                        If ordre = 3 Then
                            dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                            DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                        Else
                            If ordre = 2 Then
                                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                            End If
                            If ordre = 4 Then
                                dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, 0)
                                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, 0)
                            Else
                                If ordre = 1 Then
                                    dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                    dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                    DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                    DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                End If
                            End If
                        End If

                        'Remplissage Tableau valeur NV
                        '=========================
                        Dim form As New Fenetre_Non_Valeur(tableau)
                        ' The dialog is built on tableau and given the row and column values as
                        ' they are after the decrement.
                        form.nbL = nbligne
                        form.nbC = nbcolonne
                        ' The dialog is shown only when ChercheMoinsUn returns True. Whether it
                        ' closes with OK or not, every element of tableau is then copied from
                        ' form.tab, so a dialog closed without OK still applies form.tab.
                        If form.ChercheMoinsUn() Then
                            If form.ShowDialog() = DialogResult.OK Then
                                For i = 0 To tableau.Length - 1
                                    tableau(i) = form.tab(i)
                                Next i
                            Else
                                For i = 0 To tableau.Length - 1
                                    tableau(i) = form.tab(i)
                                Next i
                            End If
                        End If

                        ' The wait cursor stays on until the arrow is restored at the end of this
                        ' path. If a step fails first, the Catch block restores it.
                        Me.Cursor = Cursors.WaitCursor

                        ' The statistics are recomputed because the dialog may have replaced
                        ' readings in tableau.
                        min = ChercherMin(tableau)
                        max = ChercherMax(tableau)
                        moy = CalculMoy(tableau)
                        uniformite = min / moy
                        uniformite2 = min / max

                        ' When no step was given in taillePas, pas is recomputed here from the
                        ' readings as the dialog left them.
                        If pasAuto Then
                            pas = Math.Ceiling((max - min) / 10)
                            taillePas.Text = pas
                        End If

                        If max <= 100 Then
                            decim = 1
                        Else
                            decim = 0
                        End If
                        ' The dashboard and both grids are filled from the arrays after the
                        ' dialog's changes. The replacement values below then overwrite column 4.
                        RemplirTableauBord()
                        RemplirDatagrid(tableau, tableauCom, tableauNonValeur, dataGridValeurs, nbligne, nbcolonne, ordre, DataGridView1)
                        ' form.res is read as two rows: row 0 holds a value and row 1 holds the
                        ' index it belongs to. Length counts both rows, so there are Length / 2
                        ' entries. For example, three entries give Length 6, and i runs from 0 to
                        ' 2. The same index serves as the grid row and as the position in
                        ' tableauNonValeur.
                        If form.res.Length > 1 Then
                            For i = 0 To (form.res.Length / 2) - 1
                                dataGridValeurs.Item(4, CInt(form.res(1, i))).Value() = form.res(0, i)
                                DataGridView1.Item(4, CInt(form.res(1, i))).Value() = form.res(0, i)
                                tableauNonValeur(form.res(1, i)) = form.res(0, i)
                            Next i
                        End If

                        ' Only DataGridView1 is reordered by InverserDataGrid, after column 4 has
                        ' been written. The shading loop then runs on that order and marks in
                        ' light gray each row whose value equals its non-value.
                        Call InverserDataGrid(DataGridView1, nbligne, nbcolonne, ordre)
                        For i = 0 To DataGridView1.RowCount - 1
                            If DataGridView1.Item(2, i).Value() = DataGridView1.Item(4, i).Value() Then
                                DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.LightGray
                            End If
                        Next
                        ' The three statistic trees get the same figures and differ only in the
                        ' two flags after nbrValeur: (True, False), (False, False) and (False,
                        ' True).
                        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
                        RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                        RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                        RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)

                        ' The zoom ratios compare the vertical scale, (Height - 80) / ecartLigne,
                        ' with the horizontal scale, (Width - 45) / ecartColonne, and set the
                        ' ratio to 1 on the side with the smaller scale. For example, a panel 500
                        ' wide and 380 high with ecartLigne 10 and ecartColonne 20 gives 30
                        ' against 22.75. The second branch applies: rapportZoomY is 1 and
                        ' rapportZoomX is 10 / (300 / 22.75), about 0.758. Equal scales give 1 and
                        ' 1. The Save copies keep these starting ratios.
                        TabControlFichier.TabPages(1).Show()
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
                    Else
                        ' A grid with a single column is widened to two. Both counts are raised by
                        ' one so the arrays can be sized, and then lowered back. For example,
                        ' nbligne 4 and nbcolonne 1 become 5 and 2, giving ten slots, and then
                        ' return to 4 and 1.
                        nbcolonne = nbcolonne + 1
                        nbligne = nbligne + 1

                        ReDim Preserve tableau(nbcolonne * nbligne - 1)
                        ReDim Preserve tableauCom(nbcolonne * nbligne - 1)
                        ReDim Preserve tableauNonValeur(nbcolonne * nbligne - 1)

                        Dim m As Double
                        ' m is a Double, so the upper bound (Length - 1) / 2 can be fractional.
                        ' With ten slots the bound is 4.5, so m runs from 0 to 4 and copies slots
                        ' 0 to 4 into slots 5 to 9, duplicating the first column into the second.
                        For m = 0 To (tableau.Length - 1) / 2
                            tableau(nbligne + m) = tableau(m)
                            tableauCom(nbligne + m) = tableauCom(m)
                            tableauNonValeur(nbligne + m) = tableauNonValeur(m)
                        Next

                        nbrValeur = tableau.Length
                        nbligne = nbligne - 1
                        nbcolonne = nbcolonne - 1

                        min = ChercherMin(tableau)
                        max = ChercherMax(tableau)
                        moy = CalculMoy(tableau)
                        uniformite = min / moy
                        uniformite2 = min / max

                        If pas = 0 Then
                            pas = Math.Ceiling((max - min) / 10)
                            taillePas.Text = pas
                        End If

                        If max <= 100 Then
                            decim = 1
                        Else
                            decim = 0
                        End If


                        Dim save As Double
                        save = ecartLigne
                        Dim save1 As Double
                        save1 = ecartColonne
                        ecartColonne = ecartColonne * nbcolonne
                        ecartLigne = ecartLigne * nbligne
                        ecartColonne = ecartColonne + 1
                        ecartLigne = ecartLigne + 1

                        ' Unlike the multi-column path, this path does not call ChercherZero and
                        ' does not pad the arrays with zeros.
                        NettoisTableauComm(tableauCom)
                        If ordre = 0 Then
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne, nbcolonne, ordre)
                            OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                            dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                            DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                        End If
                        ' Ordre 3 swaps the row and column counts and the two extents through tmp.
                        ' The dialog, the grids, the zoom ratios and two of the trees below
                        ' therefore work on the swapped orientation.
                        If ordre = 3 Then
                            Dim tmp As Double = nbcolonne
                            nbcolonne = nbligne
                            nbligne = tmp

                            tmp = ecartColonne
                            ecartColonne = ecartLigne
                            ecartLigne = tmp


                            dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                            DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                            DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                        Else
                            If ordre = 2 Then
                                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 2, nbligne, nbcolonne, ordre)
                                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne, nbcolonne, ordre)
                            End If
                            ' Here ordre 4 only resets the headers and does not call
                            ' OrdonnerTableau.
                            If ordre = 4 Then
                                dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                            Else
                                If ordre = 1 Then
                                    dataGridValeurs.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                    dataGridValeurs.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                    DataGridView1.Columns(1).HeaderText = GetIni("fenetre", "colonne", cheminlangue)
                                    DataGridView1.Columns(0).HeaderText = GetIni("fenetre", "point", cheminlangue)
                                End If
                            End If
                        End If

                        'Remplissage Tableau valeur NV
                        '=========================
                        Dim form As New Fenetre_Non_Valeur(tableau)
                        form.nbL = nbligne
                        form.nbC = nbcolonne
                        If form.ChercheMoinsUn() Then
                            If form.ShowDialog() = DialogResult.OK Then
                                For i = 0 To tableau.Length - 1
                                    tableau(i) = form.tab(i)
                                Next i
                            Else
                                For i = 0 To tableau.Length - 1
                                    tableau(i) = form.tab(i)
                                Next i
                            End If
                        End If

                        Me.Cursor = Cursors.WaitCursor

                        min = ChercherMin(tableau)
                        max = ChercherMax(tableau)
                        moy = CalculMoy(tableau)
                        uniformite = min / moy
                        uniformite2 = min / max

                        ' pas can only still be 0 if the earlier automatic step was 0, which
                        ' happens when max equals min. This check then retries using the readings
                        ' as the dialog left them.
                        If pas = 0 Then
                            pas = Math.Ceiling((max - min) / 10)
                            taillePas.Text = pas
                        End If

                        If max <= 100 Then
                            decim = 1
                        Else
                            decim = 0
                        End If
                        RemplirTableauBord()
                        RemplirDatagrid(tableau, tableauCom, tableauNonValeur, dataGridValeurs, nbligne, nbcolonne, ordre, DataGridView1)
                        If form.res.Length > 1 Then
                            For i = 0 To (form.res.Length / 2) - 1
                                dataGridValeurs.Item(4, CInt(form.res(1, i))).Value() = form.res(0, i)
                                DataGridView1.Item(4, CInt(form.res(1, i))).Value() = form.res(0, i)
                                tableauNonValeur(form.res(1, i)) = form.res(0, i)
                            Next i
                        End If

                        Call InverserDataGrid(DataGridView1, nbligne, nbcolonne, ordre)
                        For i = 0 To dataGridValeurs.RowCount - 1
                            If DataGridView1.Item(2, i).Value() = DataGridView1.Item(4, i).Value() Then
                                DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.LightGray
                            End If
                        Next

                        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
                        ' Only treeListStats receives the extents and counts swapped back when
                        ' ordre is 3, so it shows the orientation from before the swap. The other
                        ' two trees get the swapped values. IIf evaluates both arms, which is
                        ' harmless here because they are plain variables.
                        RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3, ecartLigne, ecartColonne), IIf(ordre = 3, ecartColonne, ecartLigne), IIf(ordre = 3, nbcolonne, nbligne), IIf(ordre = 3, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                        RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                        RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                        TabControlFichier.TabPages(1).Show()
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

                        Dim o As Integer

                        ' Only rows 0 to nbligne stay visible in each grid. In the ten-slot
                        ' example, rows 5 to 9, which hold the duplicated column, are hidden.
                        For o = nbligne + 1 To dataGridValeurs.RowCount - 1
                            dataGridValeurs.Rows(o).Visible = False
                        Next
                        For o = nbligne + 1 To DataGridView1.RowCount - 1
                            DataGridView1.Rows(o).Visible = False
                        Next

                        Me.Cursor = Cursors.Arrow
                    End If
                Else
                    ' Uniformity reaches this point with no arrays to process. min, max, moy and
                    ' uniformite keep the values they already held, and only uniformite2 is
                    ' computed. The counts are forced to 1, and RemplirStats receives 2 as the
                    ' value count and False for the flag before minapp.
                    If typeFich = typeFichier.Uniformite Then
                        nbligne = 1
                        nbcolonne = 1

                        uniformite2 = min / max

                        If max <= 100 Then
                            decim = 1
                        Else
                            decim = 0
                        End If
                        RemplirTreeView(PictureBox_Graphique, treeeListLampe)
                        RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, 2, True, True, Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                        RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                        RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbcolonne, nbligne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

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

                        ' Only dataGridValeurs stays visible for this type.
                        DataGridView1.Visible = False
                        dataGridValeurs.Visible = True
                    Else
                        If typeFich = typeFichier.Temporel Then
                            nbligne = 1
                            nbcolonne = 1

                            ' Both offsets start at 0 each time a temporal file is opened.
                            decalageDebut = 0
                            decalageFin = 0

                            If max <= 100 Then
                                decim = 1
                            Else
                                decim = 0
                            End If

                            ' The worker runs on another thread while the load continues, so the
                            ' trees and zoom ratios below are set without waiting for it.
                            ' RunWorkerAsync throws if the worker is already busy, and the Catch
                            ' block would then end the load.
                            BackgroundWorker1.RunWorkerAsync()

                            RemplirTreeView(PictureBox_Graphique, treeeListLampe)
                            ' The selected temporal step starts equal to pasTempo.
                            pasTempoSelec = pasTempo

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

                            DataGridView1.Visible = False
                            dataGridValeurs.Visible = True
                        End If
                    End If
                End If
            End If

            ' This common tail runs for every file type, including Charger. The trees are sized
            ' first because the two splitter distances are then taken from their widths plus 85.
            ' For example, a tree 300 wide puts the splitter at 385.
            AjusterTreeView(treeListStats)
            AjusterTreeView(treeListStats_un)
            AjusterTreeView(treeeListLampe)
            AjusterTreeView(TreeListStatTempo)

            SplitDroiteGauche.SplitterDistance = treeListStats.Width + 85
            SplitContainer2.SplitterDistance = TreeListStatTempo.Width + 85

            ' Label1 is set to a red "m" at (5, 35) for every file type.
            Label1.Text = "m"
            Label1.ForeColor = Color.Red
            Label1.Visible = True
            Label1.Location = New Point(5, 35)

            ' For Charger and the non-mapping types, nbrElem takes the length of tableau as it was
            ' before the load, because those paths do not resize it.
            nbrElem = tableau.Length

            'Remise à jour des références si besoin
            If CompterLampe(PictureBox_Graphique) - 1 + CompterMeuble(PictureBox_Graphique) - 1 + CompterMur(PictureBox_Graphique) - 1 + CompterPorte(PictureBox_Graphique) - 1 > 0 Then
                ' Each count in the test has 1 subtracted, so the sum is positive only when the
                ' four counts total more than 4. One lamp, one furniture item, one wall and one
                ' door give 0, so the call is skipped. A second lamp makes the sum 1, and the
                ' elements are then repositioned for the panel size.
                PositionTailleElem(Graphicpanel_Graphique.Size)
            End If

            ' The translation is applied after every branch, so it sees the final visibility and
            ' layout of the controls.
            Traduction(cheminlangue)

            ' Any ordre other than 0 disables reglcarto, whatever the file type.
            If ordre <> 0 Then
                reglcarto.Enabled = False
            End If
            fromOpening = False
        Catch ex As Exception
            ' The Catch block clears fromOpening and restores the arrow cursor, because a mapping
            ' path may fail while the wait cursor is still on.
            fromOpening = False
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
