' The values side of the document window: the value grids and their statistics, the non-value,
' value order and scale dialogs, and the creation / visualisation mode, on documents opened as
' Fenetre_Principale opens them.
Public Class GrilleValeursTests
    Implements IDisposable

    Private ReadOnly dossier As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private principale As Fenetre_Principale
    ' 3 columns of 4 points, read column by column; the sixth reading is missing.
    Private ReadOnly salle As Double() = {100, 150, 200, 250, 300, 0, 180, 260, 340, 420, 140, 220}

    ' Runs action while a timer hands each modal window it opens to repondre, or closes it.
    Private Sub Avec(ByVal action As Action, Optional ByVal repondre As Action(Of Form) = Nothing)
        Dim vus = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
        Using minuteur As New Timer With {.Interval = 100}
            AddHandler minuteur.Tick, Sub()
                                          For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).Except(vus).ToList()
                                              vus.Add(d)
                                              If repondre Is Nothing Then d.Close() Else repondre(d)
                                          Next
                                      End Sub
            minuteur.Start()
            action()
        End Using
    End Sub

    ' A document of 4 rows 2 m apart by 3 columns 1.5 m apart, saved as the program saves it.
    Private Function Document(ByVal typeFich As Integer, ByVal valeurs() As Double, ByVal nom As String) As String
        ' The unit is the program's shared setting, which a file opened before may have changed.
        Module_Variables_Globales.uniteRel = Module_Variables_Globales.unite.lux
        Dim f As New Fenetre_Fille With {.typeFich = typeFich, .nbrValeur = valeurs.Length, .tableau = valeurs, .Text = "Bureau",
            .tableauCom = valeurs.Select(Function(v) "").ToArray(), .commentaireGlobale = "",
            .nomCli = "", .adresse1Cli = "", .adresse2Cli = "", .cpCli = "", .adresse3Cli = "", .observaCli = "",
            .numSerieAppareil = "", .numSerieCellule = "", .dateEtalonnage = "", .numeroCertificat = "", .referenceFichier = "",
            .heureDepart = New DateTime(2020, 3, 4, 8, 30, 0), .pasTempo = 60, .hauteur = 0.75, .surface = 12, .min = 100, .max = 650, .moy = 375, .uniformite = 0.25,
            .nbligne = 3, .nbcolonne = 2, .ecartLigne = 7, .ecartColonne = 4}
        f.dataGridValeurs.Rows.Add(valeurs.Length)
        Dim chemin = IO.Path.Combine(dossier, nom)
        f.SauvegardeVersFichier(chemin)
        Return chemin
    End Function

    ' A mapping as the instrument download leaves it, with its order still 0 (a save stores 1).
    Private Function Telecharge(ByVal chemin As String) As String
        Dim octets = IO.File.ReadAllBytes(chemin)
        BitConverter.GetBytes(0).CopyTo(octets, 16 + 4 + 4 + 4 * chemin.Length + 6 * 4 + 4 + 4 + 4 + 4 * "Bureau".Length + 4)
        Security.Cryptography.MD5.Create().ComputeHash(octets, 16, octets.Length - 16).CopyTo(octets, 0)
        IO.File.WriteAllBytes(chemin, octets)
        Return chemin
    End Function

    ' Opens chemin as Fenetre_Principale opens a file, in a Fenetre_Principale started on a data
    ' folder of this test.
    Private Function Ouvrir(ByVal chemin As String, Optional ByVal repondre As Action(Of Form) = Nothing) As Fenetre_Fille
        If principale Is Nothing Then
            IO.File.WriteAllText(IO.Path.Combine(dossier, "data.ini"), "[data]" & vbCrLf & "langue=Français" & vbCrLf & "dossierreleve=" & dossier & vbCrLf)
            Module_Variables_Globales.dir = dossier
            InstallerLangues()
            principale = New Fenetre_Principale()
            Avec(Sub() principale.Show())
        End If
        Dim f As New Fenetre_Fille
        Assert.True(f.LectureDepuisFichier(chemin))
        f.SaveTableauValeurs(f.listProv)
        f.MdiParent = principale
        f.Text = IO.Path.GetFileName(chemin)
        f.type = 1
        Avec(Sub() f.Show(), repondre)
        principale.MiseAJourFenetre(True)
        Return f
    End Function

    Private Function Temporel() As Fenetre_Fille
        Dim f = Ouvrir(Document(1, Enumerable.Range(0, 40).Select(Function(i) 300.0 + 10 * i).ToArray(), "jour.ldt"))
        ' The grid of a temporal document is filled by its background worker.
        Dim fin = DateTime.Now.AddSeconds(20)
        While f.dataGridValeurs.RowCount < 40 AndAlso DateTime.Now < fin
            Application.DoEvents()
        End While
        Return f
    End Function

    ' Types texte into a cell as the user does: the cell is edited, then the edit ends.
    Private Sub Saisir(ByVal grille As DataGridView, ByVal colonne As Integer, ByVal ligne As Integer, ByVal texte As String)
        grille.CurrentCell = grille.Item(colonne, ligne)
        grille.BeginEdit(True)
        grille.EditingControl.Text = texte
        grille.EndEdit()
    End Sub

    Private Function Textes(ByVal noeuds As IEnumerable(Of HybridTools.Forms.TreeListNode)) As List(Of String)
        Return noeuds.SelectMany(Function(n) {n.Text}.Concat(Textes(n.Nodes))).ToList()
    End Function

    <Fact>
    Public Sub Valeur_Saisie_Avec_Un_Point_Refait_Les_Statistiques()
        Dim f = Temporel()
        Saisir(f.dataGridValeurs, 2, 0, "250.5")

        Assert.Equal({250.5, 250.5, 690, (19800 - 300 + 250.5) / 40}, {f.tableau(0), f.min, f.max, f.moy})
        Assert.Equal(f.min / f.moy, f.uniformite)
        Dim arbre = Textes(f.treeListStats.Nodes)
        Assert.Contains(arbre, Function(t) t.EndsWith(" : " & Module_Fonction_Calcul.FormatValeur(250.5)))
        ' 40 readings a minute apart end 39 minutes after the start.
        Assert.Contains(arbre, Function(t) t.EndsWith(" : " & New DateTime(2020, 3, 4, 9, 9, 0)))
    End Sub

    <Fact>
    Public Sub Uniformite_Montre_Ses_Statistiques_Sur_La_Page_Qui_Reste()
        Dim f = Ouvrir(Document(0, {650.0}, "poste.ldu"))
        Assert.True(f.treeListStats.Visible)
        Assert.Contains(Textes(f.treeListStats.Nodes), Function(t) t.EndsWith(" : " & Module_Fonction_Calcul.FormatValeur(650)))
    End Sub

    <Fact>
    Public Sub Lettre_Refusee_Et_Valeur_Au_Dessus_Du_Plafond_Ramenee_A_200000()
        Dim f = Temporel()
        Saisir(f.dataGridValeurs, 2, 1, "abc")
        Assert.Equal(Module_Fonction_Calcul.FormatValeurSanstexte(310), f.dataGridValeurs.Item(2, 1).Value)
        Assert.Equal(310, f.tableau(1))

        Saisir(f.dataGridValeurs, 2, 2, "250000")
        Assert.Equal({200000.0, 200000}, {f.tableau(2), f.max})
    End Sub

    <Fact>
    Public Sub Cartographie_Valeur_Saisie_En_Non_Valeur()
        Dim f = Ouvrir(Document(2, salle, "salle.ldc"))
        ' The shown grid lists each column from its last point: its row 0 is reading 3. Its
        ' value column is read-only; a reading is typed in the non-value column beside it.
        Assert.Equal(3, f.DataGridView1.Item(5, 0).Value)
        Saisir(f.DataGridView1, 4, 0, "90.5")
        Assert.Equal({90.5, 90.5}, {f.tableau(3), f.min})
        Assert.Equal({"90,5", "90,5"}, {f.DataGridView1.Item(2, 0).Value, f.dataGridValeurs.Item(4, 3).Value})

        ' Below -1 it is marked -1, a reading the statistics leave out.
        Saisir(f.DataGridView1, 4, 1, "-5")
        Assert.Equal({-1.0, -1}, {f.tableau(2), f.DataGridView1.Item(2, 1).Value})
        Assert.Equal({90.5, (salle.Sum() - 250 - 200 + 90.5 + 263) / 11}, {f.min, f.moy})
    End Sub

    <Fact>
    Public Sub Commentaire_Ajoute_Par_Le_Menu_De_La_Grille()
        Dim f = Ouvrir(Document(2, salle, "salle.ldc"))
        f.DataGridView1.CurrentCell = f.DataGridView1.Item(3, 6)
        Avec(Sub() f.AjouterUnCommentaireTool.PerformClick(), Sub(d)
                                                                   DirectCast(d, Fenetre_Ajout_Commentaire).Comm = "vitre sale"
                                                                   d.DialogResult = DialogResult.OK
                                                               End Sub)

        ' Row 6 of the shown grid is reading 5.
        Assert.Equal({"vitre sale", "vitre sale", "vitre sale"}, {f.tableauCom(5), f.DataGridView1.Item(3, 6).Value, f.dataGridValeurs.Item(3, 5).Value})
        Assert.True(principale.ajoutcom)
    End Sub

    <Fact>
    Public Sub Clic_Droit_Sur_Une_Non_Valeur_Montre_Ses_Voisins()
        Dim f = Ouvrir(Document(2, salle, "salle.ldc"))
        Dim clic As New DataGridViewCellMouseEventArgs(4, 6, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {clic})
        f.contextGrid.Close()

        ' Reading 5, shown on row 6, lies between readings 4 and 6 in its column and 1 and 9 beside.
        Assert.EndsWith(" : 300 : 180 : 150 : 420", f.contextGrid.Items(0).Text)
        ' A click on the column's header, as to sort it, shows nothing.
        clic = New DataGridViewCellMouseEventArgs(4, -1, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        GetType(Fenetre_Fille).GetMethod("dataGridValeurs_CellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.dataGridValeurs, clic})
    End Sub

    <Fact>
    Public Sub Non_Valeur_Proposee_Puis_Recalculee_Sur_La_Grille_Du_Releve()
        Dim proposee As String = Nothing
        Dim f = Ouvrir(Document(2, salle, "salle.ldc"), Sub(d)
                                                          Dim nv As Fenetre_Non_Valeur = d
                                                          proposee = nv.datagridvaleurs.Item(2, 0).Value
                                                          nv.datagridvaleurs.Item(2, 0).Value = "abc"
                                                          nv.boutonValid.PerformClick()
                                                      End Sub)

        ' The mean of its four neighbours 300, 180, 150 and 420.
        Assert.Equal("263", proposee)
        Assert.Equal(262.5, f.tableau(5))
        Assert.Equal("263", f.dataGridValeurs.Item(4, 5).Value)

        ' A reading between 0 and 1 before it is no missing point: the proposal keeps its row.
        Dim faible = CType(salle.Clone(), Double())
        faible(2) = 0.5
        Ouvrir(Document(2, faible, "faible.ldc"), Sub(d)
                                                    proposee = CType(d, Fenetre_Non_Valeur).datagridvaleurs.Item(2, 0).Value
                                                    CType(d, Fenetre_Non_Valeur).boutonValid.PerformClick()
                                                End Sub)
        Assert.Equal("263", proposee)
    End Sub

    ' Exporter > valeurs on a map whose point without value was replaced when it opened: a line
    ' a point, the replaced value where the point has one, an empty field where it has none.
    <Fact>
    Public Sub Export_Des_Valeurs_D_Une_Carte_A_Valeur_Remplacee()
        Dim f = Ouvrir(Document(2, salle, "salle.ldc"), Sub(d) CType(d, Fenetre_Non_Valeur).boutonValid.PerformClick())
        Avec(Sub() principale.ExportValeurMenu.PerformClick(), Sub(d)
                                                                    If d.GetType().Name = "MessageBoxForm" Then d.Close() Else CType(d.AcceptButton, Button).PerformClick()
                                                                End Sub)

        Dim lignes = IO.File.ReadAllLines(IO.Directory.GetFiles(IO.Path.Combine(dossier, "export")).Single(), Text.Encoding.Default)
        Assert.Equal(13, lignes.Length)
        Assert.EndsWith(vbTab & "263", lignes(6))
        Assert.Equal(lignes(0).Split(vbTab).Length, lignes(1).Split(vbTab).Length)
    End Sub

    <Fact>
    Public Sub Ordre_Des_Valeurs_Choisi_Sur_Un_Releve_Telecharge()
        Dim f = Ouvrir(Telecharge(Document(2, salle.Select(Function(v) If(v = 0, 310, v)).ToArray(), "salle.ldc")))
        Avec(Sub() f.reglcarto.PerformClick(), Sub(d)
                                                    Dim o As Fenetre_Ordre_Valeur = d
                                                    o.sensHG.Selected = False
                                                    o.sensD.Selected = True
                                                    o.boutonValid.PerformClick()
                                                End Sub)

        Assert.True(IO.File.Exists(IO.Path.Combine(dossier, "backup", "back_salle.ldc")))
        ' Left to right then down: the first points of the three columns come first.
        Assert.Equal({3, 2, 3}, {f.ordre, f.nbligne, f.nbcolonne})
        Assert.Equal({100, 300, 340}.Select(Function(v) Module_Fonction_Calcul.FormatValeurSanstexte(v)), Enumerable.Range(0, 3).Select(Function(i) CStr(f.DataGridView1.Item(2, i).Value)))
    End Sub

    ' Fills the scale dialog and validates it, or cancels it if it stays open. The clicks wait for
    ' the dialog's own loop, where its message boxes are closed.
    Private Sub Echelle(ByVal f As Fenetre_Fille, ByVal longueur As String, ByVal largeur As String, ByVal hauteur As String)
        f.TabControlFichier.SelectedIndex = 1
        Avec(Sub() f.boutonEchelle.PerformClick(), Sub(d)
                                                        If TypeOf d Is Fenetre_Reglage_Echelle Then
                                                            Dim e As Fenetre_Reglage_Echelle = d
                                                            e.textEcartColonne.Text = longueur
                                                            e.textEcartligne.Text = largeur
                                                            e.TextBox1.Text = hauteur
                                                            e.BeginInvoke(Sub()
                                                                              e.boutonValid.PerformClick()
                                                                              If e.DialogResult = DialogResult.None Then e.boutonAnnuler.PerformClick()
                                                                          End Sub)
                                                        Else
                                                            d.Close()
                                                        End If
                                                    End Sub)
    End Sub

    <Fact>
    Public Sub Echelle_Reglee_Passe_Aux_Statistiques()
        Dim f = Temporel()
        Echelle(f, "8", "5", "2,5")

        Assert.Equal({8, 5, 40, 2.5}, {f.ecartColonne, f.ecartLigne, f.surface, f.hauteur})
        Dim arbre = Textes(f.treeListStats.Nodes)
        For Each fin In {" : 8 m", " : 5 m", " : 40 m²", " : 2,5 m"}
            Assert.Contains(arbre, Function(t) t.EndsWith(fin))
        Next
    End Sub

    <Fact>
    Public Sub Echelle_Plus_Large_Que_Longue_Refusee()
        Dim f = Temporel()
        Echelle(f, "8", "9", "2,5")
        Assert.Equal({4, 7, 0.75}, {f.ecartColonne, f.ecartLigne, f.hauteur})
    End Sub

    <Fact>
    Public Sub Modes_Creation_Et_Visualisation_Gerent_Les_Outils_Des_Elements()
        Dim f = Temporel()
        principale.modeCreation.PerformClick()
        Assert.Equal(0, f.type)
        Assert.Equal({True, True, True, False}, {f.boutonAjoutlampe.Enabled, f.boutonPorte.Enabled, f.menuContext.Enabled, f.boutonDeplace.Enabled})
        Assert.True(principale.modeVisualisation.Enabled)

        principale.modeVisualisation.PerformClick()
        Assert.Equal(1, f.type)
        Assert.Equal({False, False, False, True}, {f.boutonAjoutlampe.Enabled, f.boutonPorte.Enabled, f.menuContext.Enabled, f.boutonDeplace.Enabled})
        Assert.True(principale.modeCreation.Enabled)
    End Sub

    <Fact>
    Public Sub Statistiques_Laissent_De_Cote_Les_Non_Valeurs()
        Dim valeurs = {-1, 200, 400, 600.0}
        Assert.Equal({200.0, 600, 400}, {Module_Fonction_Calcul.ChercherMin(valeurs), Module_Fonction_Calcul.ChercherMax(valeurs), Module_Fonction_Calcul.CalculMoy(valeurs)})

        Dim arbre As New HybridTools.Forms.TreeListView
        arbre.Columns.Add(New HybridTools.Forms.ToggleColumnHeader())
        Module_Fonctions_TreeView.RemplirStats(arbre, 200, 600, 400, 0.5, 1 / 3, 7, 4, 3, 2, 12, 0.75, New DateTime(2020, 3, 4, 8, 30, 0), 60, 40, True, True, "salle", True)
        Dim lignes = Textes(arbre.Nodes)
        ' Both uniformities to 2 decimals; the steps are the extents less 1 over the last indices.
        For Each morceau In {" : 0,50 (", "2 : 0,33 (", " : 3 m", " : 1 m", " : 28 m²", " : " & New DateTime(2020, 3, 4, 9, 9, 0)}
            Assert.Contains(lignes, Function(t) t.Contains(morceau))
        Next
    End Sub

    <Fact>
    Public Sub Non_Valeur_Moyenne_De_Ses_Voisins_Renseignes()
        ' 3 columns of 3 points: reading 4 lies between 3 and 5 in its column and 1 and 7 beside.
        Dim grille = {0, 0, 30, 60, 0, 90, 10, 20, 40.0}
        Assert.Equal((60 + 90 + 20) / 3, Module_Fonction_Calcul.CalculNonValeur(grille, 4, 2, 2))
        ' A corner has two neighbours, and one missing leaves the other.
        Assert.Equal(60, Module_Fonction_Calcul.CalculNonValeur(grille, 0, 2, 2))
        ' The dialog reports readings below 1, but not the -1 marks.
        Assert.True(New Fenetre_Non_Valeur(grille).ChercheMoinsUn())
        Assert.False(New Fenetre_Non_Valeur({-1, 5.0}).ChercheMoinsUn())
    End Sub

    <Fact>
    Public Sub Ordre_Des_Valeurs_Emporte_Commentaires_Et_Non_Valeurs()
        ' 3 columns of 2 points, read column by column.
        For Each cas In {({1, 0, 3, 2, 5, 4}, 1), ({0, 1, 2, 3, 4, 5}, 2), ({0, 2, 4, 1, 3, 5}, 3), ({4, 2, 0, 5, 3, 1}, 4), ({5, 4, 3, 2, 1, 0}, 6)}
            Dim valeurs = {0, 1, 2, 3, 4, 5.0}
            Dim commentaires = {"a", "b", "c", "d", "e", "f"}
            Dim nonValeurs = valeurs.Select(Function(v) v * 10).ToArray()
            Module_Fonctions_Tableau.OrdonnerTableau(valeurs, commentaires, nonValeurs, cas.Item2, 1, 2, 0)
            Assert.Equal(cas.Item1.Select(Function(i) CDbl(i)), valeurs)
            Assert.Equal(cas.Item1.Select(Function(i) "abcdef"(i).ToString()), commentaires)
            Assert.Equal(cas.Item1.Select(Function(i) i * 10.0), nonValeurs)
        Next

        ' 2 columns of 3 points, the second point of the first column missing: a slot is put in its
        ' place.
        Dim lus = {10, 30, 40, 50, 60, 0.0}
        Dim notes = {"a", "c", "d", "e", "f", ""}
        Dim nv = {10, 30, 40, 50, 60, 0.0}
        Dim placement = Threading.Tasks.Task.Run(Sub() Module_Fonctions_Tableau.ChercherZero({1, 3, 1, 2, 3}, lus, notes, nv, 3, 2))
        Assert.True(placement.Wait(5000))
        Assert.Equal({10, 0, 30, 40, 50, 60.0}, lus)
        Assert.Equal({"a", "", "c", "d", "e", "f"}, notes)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If principale IsNot Nothing Then principale.Dispose()
    End Sub
End Class
