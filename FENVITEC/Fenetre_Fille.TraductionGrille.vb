' Applies localized texts to a child window's panels, check boxes, tooltips, grid headers, tab
' pages and context menu, and keeps the value grid in step with the `tableau` array and the
' statistics tree lists. Traduction reads label strings from INI files and rebuilds the statistics
' lists from form state (min, max, moy, the uniformity ratios, grid spacings and counts), choosing
' arguments by typeFich. When a value or comment cell is edited, the CellEndEdit handler writes
' the entry into tableau or tableauCom. It then recomputes the minimum, maximum, average and both
' uniformity ratios, refills the same lists and repaints after dropping the cached images. A
' right-click on column 4 opens contextGrid, and it shows an average caption only for nonzero
' cells.
Imports System.Windows.Forms.ListView
Imports DesignUI.CustomUI.Forms
Imports DesignUI.CustomUI.Forms.Controls
Imports DesignUI.Helpers
Imports System.Math

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel titles and check box texts come from the INI file passed as fichier, while tooltips
    ''' and the remaining texts come from cheminlangue, so the two sources can differ. It refills
    ''' the statistics lists from the form's fields, so typeFich, the statistics and the grid
    ''' dimensions must be set before it runs.
    ''' </summary>
    Sub Traduction(ByVal fichier As String)

        ' Several panels share one key (statistiques, vueglobale, graphique), so editing one INI
        ' entry changes more than one title.
        Graphic_Panel_Valeurs_Un.Title = INI.GetIni("fenetre", "tableauvaleurs", fichier)
        Graphic_Panel_Statistiques_Un.Title = INI.GetIni("fenetre", "statistiques", fichier)
        GraphicPanel_Vue_Globale.Title = INI.GetIni("fenetre", "vueglobale", fichier)
        Graphicpanel_Stat.Title = INI.GetIni("fenetre", "statistiques", fichier)
        Graphicpanel_Graphique.Title = INI.GetIni("fenetre", "graphique", fichier)
        GraphicPanel_Valeurs.Title = INI.GetIni("fenetre", "listeelements", fichier)
        GraphicPanelTempoGlo.Title = INI.GetIni("fenetre", "vueglobale", fichier)
        GraphicPanelStatTempo.Title = INI.GetIni("fenetre", "statistiques", fichier)
        GraphicPanelTempoGraph.Title = INI.GetIni("fenetre", "graphique", fichier)

        checkLampe.Text = INI.GetIni("fenetre", "lampes", fichier)
        checkMeuble.Text = INI.GetIni("fenetre", "postes", fichier)
        checkouverture.Text = INI.GetIni("fenetre", "ouvertures", fichier)
        checkValeurs.Text = INI.GetIni("fenetre", "valeurs", fichier)
        checkGrille.Text = INI.GetIni("fenetre", "grille", fichier)
        boutonAjoutlampe.ToolTipText = INI.GetIni("infobulle", "ajoutlampe", cheminlangue)
        boutonAjoutMeuble.ToolTipText = INI.GetIni("infobulle", "ajoutmeuble", cheminlangue)
        boutonPorte.ToolTipText = INI.GetIni("infobulle", "ajoutouverture", cheminlangue)
        boutonReglageCarto.ToolTipText = INI.GetIni("infobulle", "reglacarto", cheminlangue)
        boutonEchelle.ToolTipText = INI.GetIni("infobulle", "espace", cheminlangue)
        reglcarto.ToolTipText = INI.GetIni("infobulle", "pivot", cheminlangue)
        boutonGuide.ToolTipText = INI.GetIni("infobulle", "grille", cheminlangue)
        boutonAffiche.ToolTipText = INI.GetIni("infobulle", "options", cheminlangue)
        zoomAvantTempo.ToolTipText = INI.GetIni("infobulle", "zoom", cheminlangue)
        zoomArriereTempo.ToolTipText = INI.GetIni("infobulle", "neutre", cheminlangue)
        deplaceTempo.ToolTipText = INI.GetIni("infobulle", "deplacement", cheminlangue)
        boutonFleche2.ToolTipText = INI.GetIni("infobulle", "fleche", cheminlangue)
        boutonPoints.ToolTipText = INI.GetIni("infobulle", "point", cheminlangue)
        boutonCourbe.ToolTipText = INI.GetIni("infobulle", "courbe", cheminlangue)
        afficheGloTemp.ToolTipText = INI.GetIni("infobulle", "pleinecran", cheminlangue)
        ' Tab 0 is renamed for every file type. Tabs 1 and 2 are renamed only under the file-type
        ' conditions below, and each gets a trailing period.
        TabControlFichier.TabPages(0).Text = INI.GetIni("commun", "tabValeurs", cheminlangue) + "."
        If typeFich = typeFichier.Cartographie Then

            treeListStats.Items.Clear()
            treeListStats_un.Items.Clear()

            ' When ordre is 3 or 4, treeListStats receives the row and column spacings and counts
            ' swapped, while the other two lists always get them unswapped. Example: nbligne 5,
            ' nbcolonne 8 and ordre 3, so treeListStats gets 8 where the others get 5. IIf
            ' evaluates both arms and returns Object, which is converted back when passed.
            Module_Fonctions_TreeView.RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
            ' The three calls differ only in the two Boolean flags after nbrValeur (True/False,
            ' False/False, False/True). The Boolean after Me.Text is True only in this
            ' Cartographie branch.
            Module_Fonctions_TreeView.RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
            Module_Fonctions_TreeView.RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)

        ElseIf typeFich = typeFichier.Temporel Then

            treeListStats.Items.Clear()
            treeListStats_un.Items.Clear()

            ' For time-based files all three statistics lists are emptied before being refilled.
            TreeListStatTempo.Items.Clear()
            Module_Fonctions_TreeView.RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
            Module_Fonctions_TreeView.RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

            Module_Fonctions_TreeView.RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

        ElseIf typeFich = typeFichier.Uniformite Then
            treeListStats.Items.Clear()

            ' For uniformity files the literal 2 is passed where the other branches pass
            ' nbrValeur.
            Module_Fonctions_TreeView.RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
            Module_Fonctions_TreeView.RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
            Module_Fonctions_TreeView.RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 2, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
        End If

        ' The lamp list is rebuilt from PictureBox_Graphique for every file type, unlike the
        ' header texts below.
        treeeListLampe.Items.Clear()
        Module_Fonctions_TreeView.RemplirTreeView(PictureBox_Graphique, treeeListLampe)
        ' Uniformity files skip this block, so their grid headers, lamp-list headers and tab 1
        ' keep their previous text. Both grids need at least five columns and the lamp list ten,
        ' or the indexing throws.
        If typeFich <> typeFichier.Uniformite Then
            dataGridValeurs.Columns(2).HeaderText = INI.GetIni("fenetre", "valeur", cheminlangue) + " (lx)"
            dataGridValeurs.Columns(3).HeaderText = INI.GetIni("fenetre", "commentaire", cheminlangue)
            dataGridValeurs.Columns(4).HeaderText = INI.GetIni("fenetre", "nonvaleur", cheminlangue) + " (lx)"

            DataGridView1.Columns(2).HeaderText = INI.GetIni("fenetre", "valeur", cheminlangue) + " (lx)"
            DataGridView1.Columns(3).HeaderText = INI.GetIni("fenetre", "commentaire", cheminlangue)
            DataGridView1.Columns(4).HeaderText = INI.GetIni("fenetre", "nonvaleur", cheminlangue) + " (lx)"

            treeeListLampe.Columns(0).Text = INI.GetIni("ouverture", "type", cheminlangue) + " / " + INI.GetIni("commun", "nom", cheminlangue)
            treeeListLampe.Columns(1).Text = INI.GetIni("lampe", "description", cheminlangue)
            treeeListLampe.Columns(2).Text = INI.GetIni("lampe", "lumitype", cheminlangue) + " / " + INI.GetIni("commun", "ampoule", cheminlangue)
            treeeListLampe.Columns(3).Text = INI.GetIni("lampe", "fabri", cheminlangue)
            treeeListLampe.Columns(4).Text = INI.GetIni("lampe", "lumirend ", cheminlangue) + " / " + INI.GetIni("lampe", "tubepui", cheminlangue)
            treeeListLampe.Columns(5).Text = INI.GetIni("lampe", "nombtube", cheminlangue) + " / " + INI.GetIni("lampe", "tempcoul", cheminlangue)
            treeeListLampe.Columns(6).Text = INI.GetIni("lampe", "nomballu", cheminlangue) + " / " + INI.GetIni("lampe", "irc", cheminlangue)
            treeeListLampe.Columns(7).Text = INI.GetIni("lampe", "fluxlumi", cheminlangue)
            treeeListLampe.Columns(8).Text = INI.GetIni("lampe", "efficacite", cheminlangue)
            treeeListLampe.Columns(9).Text = INI.GetIni("lampe", "dureevie", cheminlangue)
            TabControlFichier.TabPages(1).Text = INI.GetIni("commun", "representationspatiale", cheminlangue) + "."
        End If

        ' Tab 2 is renamed only for time-based files.
        If typeFich = typeFichier.Temporel Then
            TabControlFichier.TabPages(2).Text = INI.GetIni("commun", "representationtemporelle", cheminlangue) + "."
        End If

        ' The resource names must match the embedded manifest names, including the FENVITEC prefix.
        ' GetManifestResourceStream returns Nothing for an unknown name, and building the Icon
        ' then fails.
        If Module_Variables_Globales.Version = 0 Then

            Me.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.ico.ico"))
        Else
            Me.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.icoLLX.ico"))

        End If
        ' ajoutComm and AjouterUnCommentaireTool both take the "ajoutcom" text.
        ajoutComm.Text = INI.GetIni("commun", "ajoutcom", cheminlangue)
        CollerLelementTool.Text = INI.GetIni("fenetre", "coller", cheminlangue)
        contextAnnuler.Text = INI.GetIni("commun", "annuler", cheminlangue)
        InformationsComplètesTool.Text = INI.GetIni("fenetre", "infoscomplete", cheminlangue) + "..."
        CopierLelementTool.Text = INI.GetIni("fenetre", "copier", cheminlangue)
        ModifierLelementTool.Text = INI.GetIni("fenetre", "modif", cheminlangue) + "..."
        SupprimerLelementTool.Text = INI.GetIni("fenetre", "supprim", cheminlangue)
        AjouterUnCommentaireTool.Text = INI.GetIni("commun", "ajoutcom", cheminlangue)
    End Sub

    ''' <summary>
    ''' Only right-clicks do anything; a left click falls through every branch with no effect. A
    ''' right-click on a nonzero data cell in column 4 shows item 0 as a disabled, centred average
    ''' caption, hides item 1 and shows item 2. Any other right-clicked cell opens the menu with
    ''' items 0 to 2 hidden and the caption cleared.
    ''' </summary>
    Private Sub dataGridValeurs_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dataGridValeurs.CellMouseClick
        ' RowIndex is -1 on the column header, so the row test keeps header clicks from reading a
        ' cell.
        If e.ColumnIndex = 4 AndAlso e.RowIndex >= 0 Then
            If dataGridValeurs.Item(e.ColumnIndex, e.RowIndex).Value <> 0 Then
                If e.Button = MouseButtons.Right Then
                    contextGrid.Show(MousePosition)
                    contextGrid.Items(0).Visible = True
                    contextGrid.Items(1).Visible = False
                    contextGrid.Items(2).Visible = True
                    contextGrid.Items(0).Enabled = False
                    ' AfficheMoyenne gets the clicked row index and the grid dimensions along with
                    ' tableau. Its result is appended to the "moyennede" label.
                    contextGrid.Items(0).Text = INI.GetIni("fenetre", "moyennede", cheminlangue) + AfficheMoyenne(tableau, e.RowIndex, nbligne, nbcolonne)
                    contextGrid.Items(0).TextAlign = ContentAlignment.MiddleCenter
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
        Else
            If e.Button = MouseButtons.Right Then
                contextGrid.Show(MousePosition)

                contextGrid.Items(0).Visible = False
                contextGrid.Items(1).Visible = False
                contextGrid.Items(2).Visible = False
                contextGrid.Items(0).Text = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns an edited cell into array data and refreshes every statistic and view that depends on
    ''' it. Column 2 or 4 edits update tableau, and column 3 edits update tableauCom.
    ''' </summary>
    Private Sub dataGridValeurs_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataGridValeurs.CellEndEdit
        ' The empty Catch swallows any exception, so a failure part way keeps the assignments
        ' already made and skips the rest, including the statistics refresh and the repaint.
        Try
            ' An edit in column 4 also reprocesses column 2 of the same row; only the column 2
            ' value is ever written into tableau.
            If e.ColumnIndex = 2 Or e.ColumnIndex = 4 Then
                ' The text is rewritten through RemplacePointParSeparateurDecimal before the regex
                ' test, so the pattern check and the numeric comparisons below both see the
                ' rewritten form.
                dataGridValeurs.Item(2, e.RowIndex).Value = RemplacePointParSeparateurDecimal(dataGridValeurs.Item(2, e.RowIndex).Value)
                ' On a mismatch the entry is discarded, and the cell shows the row's stored value
                ' formatted by FormatValeurSanstexte.
                If Not regex.IsMatch(dataGridValeurs.Item(2, e.RowIndex).Value) Then
                    dataGridValeurs.Item(2, e.RowIndex).Value = Module_Fonction_Calcul.FormatValeurSanstexte(tableau(e.RowIndex))
                End If
                ' Positive values below 200001 are stored as typed, and values of 200001 or more
                ' store 200000 in tableau. Negative values set both the cell and tableau to 0.
                ' Zero makes tableau take FormatValeurSanstexte of its previous value. Example:
                ' 250000 stores 200000, and -5 stores 0.
                If dataGridValeurs.Item(2, e.RowIndex).Value <> 0 Then
                    If dataGridValeurs.Item(2, e.RowIndex).Value > 0 Then
                        If dataGridValeurs.Item(2, e.RowIndex).Value < 200001 Then
                            tableau(e.RowIndex) = dataGridValeurs.Item(2, e.RowIndex).Value

                        Else
                            tableau(e.RowIndex) = 200000
                        End If
                    Else
                        dataGridValeurs.Item(2, e.RowIndex).Value = 0
                        tableau(e.RowIndex) = 0
                    End If
                Else
                    tableau(e.RowIndex) = FormatValeurSanstexte(tableau(e.RowIndex))
                End If
            End If
            ' Column 3 holds the row comment, kept in tableauCom by row index.
            If e.ColumnIndex = 3 Then
                tableauCom(e.RowIndex) = CStr(dataGridValeurs.Item(e.ColumnIndex, e.RowIndex).Value)

                ' The form must be an MDI child of Fenetre_Principale. Otherwise the assignment
                ' throws, the empty Catch swallows it, and the statistics refresh below is
                ' skipped.
                Dim f As Fenetre_Principale = MdiParent
                f.ajoutcom = True
            End If


            ' Statistics are recomputed after every handled edit, comment edits included, from the
            ' whole tableau array.
            min = ChercherMin(tableau)
            max = ChercherMax(tableau)
            moy = CalculMoy(tableau)
            ' Example: with min 150, moy 300 and max 600, uniformite is 0.5 and uniformite2 is
            ' 0.25.
            uniformite = min / moy
            uniformite2 = min / max
            ' Here 36 is passed where Traduction passes nbrValeur, for mapping files and for the
            ' Else branch (uniformity and any other type). Time-based files keep nbrValeur. The
            ' ordre 3 or 4 swap for treeListStats matches Traduction.
            If typeFich = typeFichier.Cartographie Then

                Module_Fonctions_TreeView.RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, 36, True, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)

                Module_Fonctions_TreeView.RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)


                Module_Fonctions_TreeView.RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)

            ElseIf typeFich = typeFichier.Temporel Then

                Module_Fonctions_TreeView.RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                Module_Fonctions_TreeView.RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)


                Module_Fonctions_TreeView.RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

            Else

                Module_Fonctions_TreeView.RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                Module_Fonctions_TreeView.RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                Module_Fonctions_TreeView.RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, 36, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
            End If

            ' All four lists are adjusted, including the lamp list, which this handler does not
            ' refill.
            Module_Fonctions_TreeView.AjusterTreeView(treeListStats)
            Module_Fonctions_TreeView.AjusterTreeView(treeListStats_un)
            Module_Fonctions_TreeView.AjusterTreeView(treeeListLampe)
            Module_Fonctions_TreeView.AjusterTreeView(TreeListStatTempo)
            ' image and imageTempo are dropped and nouveau is set before Refresh, so the repaint
            ' that follows starts with no cached image.
            image = Nothing
            imageTempo = Nothing
            nouveau = True
            Me.Refresh()
        Catch
        End Try
    End Sub

End Class
