Imports System.IO
Imports Lumiere.LumiereControle

' The drawing side of a document window: the colour map of a mapping and its settings dialog, the
' temporal chart and its tools, the guides and the display options. These tests pump messages a
' lot and answer the start message box themselves, so they run apart from the other classes,
' whose message boxes they would otherwise answer.
<CollectionDefinition("CartoTempo", DisableParallelization:=True)>
Public Class CartoTempoCollection
End Class

<Collection("CartoTempo")>
Public Class CartoTempoTests
    Implements IDisposable
    Private Shared ReadOnly dossier As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fenvitec_cartotempo")).FullName

    ' A mapping of 5 rows by 4 columns, 1 m apart, as tableau holds it column by column.
    Private Shared ReadOnly carte As Double() = {100, 150, 200, 250, 300, 120, 180, 260, 340, 420, 140, 220, 330, 450, 560, 160, 250, 380, 520, 650}

    ' A record saved, then opened as Fenetre_Principale opens one: read, made an MDI child, shown.
    ' A temporal one is shown once its grid is filled.
    Private Function Document(ByVal typeFich As Integer, ByVal valeurs() As Double) As Fenetre_Fille
        File.WriteAllText(Path.Combine(dossier, "data.ini"), "[data]" & vbCrLf & "langue=Français" & vbCrLf & "dossierreleve=" & dossier & vbCrLf, Text.Encoding.GetEncoding(1252))
        Module_Variables_Globales.dir = dossier
        Module_Variables_Globales.typeActTempo = 0
        InstallerLangues()
        Dim p As New Fenetre_Principale()
        principale = p
        ' The test host's command line reaches Fenetre_Principale_Load as a file to open: its
        ' message box is answered.
        Using minuteur As New Timer With {.Interval = 50}
            AddHandler minuteur.Tick, Sub()
                                          For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(b) b.GetType().Name = "MessageBoxForm").ToList()
                                              m.DialogResult = DialogResult.OK
                                          Next
                                      End Sub
            minuteur.Start()
            p.Show()
            Application.DoEvents()
        End Using
        Dim f As New Fenetre_Fille With {.typeFich = typeFich, .nbrValeur = valeurs.Length, .tableau = valeurs, .tableauCom = valeurs.Select(Function(v) "").ToArray(),
            .Text = "Salle", .commentaireGlobale = "", .nomCli = "", .adresse1Cli = "", .adresse2Cli = "", .cpCli = "", .adresse3Cli = "", .observaCli = "",
            .numSerieAppareil = "", .numSerieCellule = "", .dateEtalonnage = "", .numeroCertificat = "", .referenceFichier = "",
            .heureDepart = New DateTime(2020, 3, 4, 8, 30, 0), .pasTempo = 60, .hauteur = 0.75, .surface = 20,
            .min = valeurs.Min(), .max = valeurs.Max(), .moy = valeurs.Average(), .nbligne = 4, .nbcolonne = 3, .ecartLigne = 5, .ecartColonne = 4}
        f.dataGridValeurs.Rows.Add(valeurs.Length)
        f.checkValeurs.Checked = False
        f.PictureBox_Graphique.Controls.Add(New elementLampe(stylesLampes.neon, typeLampes.encastree) With {.valeur = "E1", .description = "", .typeLumi = "",
            .fabricLumi = "", .typeAmpou = "", .fabricAmpou = "", .Location = New Point(30, 40), .Size = New Size(40, 30)})
        Dim chemin = Path.Combine(dossier, "releve." & {"ldu", "ldt", "ldc"}(typeFich))
        f.SauvegardeVersFichier(chemin)
        Dim g As New Fenetre_Fille With {.typeFich = typeFich}
        Assert.True(g.LectureDepuisFichier(chemin))
        g.MdiParent = p
        g.type = 1
        g.Show()
        Attendre(Function() g.dataGridValeurs.Rows.Count = valeurs.Length AndAlso g.Visible)
        g.TabControlFichier.SelectedIndex = If(typeFich = 1, 2, 1)
        Application.DoEvents()
        Return g
    End Function

    Private principale As Fenetre_Principale

    ' The main window goes with its document, without the closing questions.
    Public Sub Dispose() Implements IDisposable.Dispose
        If principale IsNot Nothing Then principale.Dispose()
    End Sub

    Private Sub Attendre(ByVal condition As Func(Of Boolean))
        Dim fin = DateTime.Now.AddSeconds(30)
        While Not condition() AndAlso DateTime.Now < fin
            Application.DoEvents()
        End While
        Assert.True(condition())
    End Sub

    ' Runs action while a timer sets up the first dialog of type T it opens and presses its OK button.
    Private Sub Valider(Of T As Form)(ByVal action As Action, ByVal regler As Action(Of T), ByVal bouton As String)
        Dim fait As Boolean
        Using minuteur As New Timer With {.Interval = 50}
            AddHandler minuteur.Tick, Sub()
                                          Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                          If d Is Nothing OrElse fait OrElse Not d.Visible Then Return
                                          fait = True
                                          regler(d)
                                          CType(d.Controls.Find(bouton, True)(0), Button).PerformClick()
                                      End Sub
            minuteur.Start()
            action()
        End Using
        Assert.True(fait)
    End Sub

    ' Raises a protected On<Event> of a control, as the window system does for a user action.
    Private Sub Lever(ByVal c As Control, ByVal evenement As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & evenement, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ' The control as its Paint handlers draw it.
    Private Function Peindre(ByVal c As Control) As Bitmap
        Dim image As New Bitmap(c.Width, c.Height)
        Using g = Graphics.FromImage(image)
            Lever(c, "Paint", New PaintEventArgs(g, New Rectangle(0, 0, c.Width, c.Height)))
        End Using
        Return image
    End Function

    ' Pixel of the map point (colonne, ligne), as DessinerGrilleValeur places the values.
    Private Function Point_(ByVal f As Fenetre_Fille, ByVal colonne As Integer, ByVal ligne As Integer) As Point
        Dim w = f.PictureBox_Graphique.Width, h = f.PictureBox_Graphique.Height
        Return New Point(CInt(w / f.ecartColonne / 2 + colonne * (w - w / f.ecartColonne) / f.nbcolonne), CInt(h / f.ecartLigne / 2 + ligne * (h - h / f.ecartLigne) / f.nbligne))
    End Function

    ' Abscissa of the chart for the row at offset rang from the first one shown.
    Private Function X(ByVal f As Fenetre_Fille, ByVal rang As Double) As Integer
        Return CInt(55 + rang * (f.picture_tempo_graph.Width - 65) / (f.dataGridValeurs.Rows.Count - 1 - f.decalageDebut - f.decalageFin))
    End Function

    Private Sub Souris(ByVal c As Control, ByVal evenement As String, ByVal x As Integer, Optional ByVal bouton As MouseButtons = MouseButtons.Left)
        Lever(c, evenement, New MouseEventArgs(bouton, 1, x, 100, 0))
    End Sub

    Private Function Temporel() As Double()
        Return Enumerable.Range(0, 60).Select(Function(i) 300 + 200 * Math.Sin(i / 6.0) + i).ToArray()
    End Function

    <Fact>
    Public Sub Carte_En_Paliers_Montre_La_Couleur_Du_Palier_De_Chaque_Point()
        Dim f = Document(2, carte)
        Dim couleurs = {Color.Blue, Color.Green, Color.Orange, Color.Red}
        Valider(Of Fenetre_Reglage_Carto)(Sub() f.boutonReglageCarto.PerformClick(),
                                          Sub(d)
                                              d.radioManuel.Checked = True
                                              d.NumericUpDown1.Value = 3
                                              For i = 0 To 3
                                                  d.groupPalier.Controls("pict" & i).BackColor = couleurs(i)
                                              Next
                                          End Sub, "boutonFermer")
        f.boutonGuide.PerformClick()

        ' Levels 238, 375 and 513 between 100 and 650: the 100 corner is in the first, 650 in the last.
        Dim image = Peindre(f.PictureBox_Graphique)
        Dim bas = Point_(f, 0, 0), haut = Point_(f, 3, 4)
        Assert.Equal(100.0, f.tableau(0))
        Assert.Equal(650.0, f.tableau(19))
        Assert.Equal(Color.Blue.ToArgb(), image.GetPixel(bas.X + 3, bas.Y + 3).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), image.GetPixel(haut.X - 3, haut.Y - 3).ToArgb())
    End Sub

    <Fact>
    Public Sub Reglage_En_Degrade_Et_Hauteur_Verifiee_Contre_Le_Maximum()
        Dim f = Document(2, carte)
        Valider(Of Fenetre_Reglage_Carto)(Sub() f.boutonReglageCarto.PerformClick(),
                                          Sub(d)
                                              d.radioPerso.Checked = True
                                              d.couleurDeb.BackColor = Color.Blue
                                              d.couleurFin.BackColor = Color.Red
                                              d.taillePas.Text = "50"
                                              d.textBH.Text = "2,5"
                                          End Sub, "boutonFermer")
        Assert.True(f.couleursPerso)
        Assert.Equal(2.5, f.hauteur)
        f.boutonGuide.PerformClick()
        Dim image = Peindre(f.PictureBox_Graphique)
        Dim bas = Point_(f, 0, 0), haut = Point_(f, 3, 4)
        Assert.Equal(Color.Blue.ToArgb(), image.GetPixel(bas.X + 3, bas.Y + 3).ToArgb())
        Assert.NotEqual(Color.Blue.ToArgb(), image.GetPixel(haut.X - 3, haut.Y - 3).ToArgb())

        ' A height above the maximum reading is the mistake: it is brought back to (max - min) / 2.
        Valider(Of Fenetre_Reglage_Carto)(Sub() f.boutonReglageCarto.PerformClick(), Sub(d) d.textBH.Text = "9999", "boutonFermer")
        Assert.Equal(275.0, f.hauteur)
    End Sub

    <Fact>
    Public Sub Paliers_Donnent_A_Chaque_Valeur_La_Couleur_Du_Premier_Seuil_Qui_L_Atteint()
        ' 3 levels between 0 and 400: thresholds 100, 200 and 300, and four colours.
        Dim fen As New Fenetre_Reglage_Carto With {.min = 0, .max = 400}
        fen.NumericUpDown1.Value = 3
        Dim couleur = Function(v As Single) Module_Fonctions_Presentation.CalculerCouleurPerso(v, 0, 400, fen).ToArgb()
        Dim pict = Function(i As Integer) fen.groupPalier.Controls("pict" & i).BackColor.ToArgb()
        Assert.Equal({"100", "200", "300"}, {0, 1, 2}.Select(Function(i) fen.groupPalier.Controls("text" & i).Text))
        Assert.Equal({pict(0), pict(0), pict(1), pict(2), pict(3)}, {couleur(50), couleur(100), couleur(150), couleur(250), couleur(350)})
    End Sub

    <Fact>
    Public Sub Degrade_Avance_D_Un_Cran_Par_Pas()
        Dim couleur = Function(v As Double) Module_Fonctions_Presentation.CalculerCouleur(Color.Red, Color.Yellow, 0, 400, 100, v)
        Assert.Equal(Color.Red.ToArgb(), couleur(0).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), couleur(50).ToArgb())
        Assert.Equal(couleur(100), couleur(199))
        Assert.True(couleur(100).G < couleur(200).G AndAlso couleur(200).G < couleur(400).G)
        Assert.Equal(255, couleur(400).R)
    End Sub

    <Fact>
    Public Sub Chargement_Montre_L_Avancement_Pendant_Le_Remplissage()
        Dim vus As New List(Of Integer)
        Using minuteur As New Timer With {.Interval = 10}
            AddHandler minuteur.Tick, Sub()
                                          For Each c In Application.OpenForms.OfType(Of Fenetre_Chargement)()
                                              vus.Add(c.ProgressBar1.Value)
                                          Next
                                      End Sub
            minuteur.Start()
            Dim f = Document(1, Temporel())
            Assert.Equal(60, f.dataGridValeurs.Rows.Count)
        End Using
        Assert.NotEmpty(vus)
        Assert.True(vus.Max() > 0 AndAlso vus.Max() <= 100)
        Assert.Empty(Application.OpenForms.OfType(Of Fenetre_Chargement)())
    End Sub

    ' An axis shorter than one label still takes one label, every value in a step.
    <Fact>
    Public Sub Graduation_D_Un_Axe_Plus_Court_Qu_Une_Etiquette()
        Dim pas = Task.Run(Function() Module_Fonctions_Presentation.CalculPasTempo(10, 20, 5))
        Assert.True(pas.Wait(5000))
        Assert.Equal(5, pas.Result)
    End Sub

    <Fact>
    Public Sub Courbe_Et_Points_Jamais_Tous_Deux_Masques()
        Dim f = Document(1, Temporel())
        f.boutonPoints.PerformClick()
        Assert.Equal({False, True}, {f.boutonPoints.Selected, f.boutonCourbe.Selected})
        f.boutonCourbe.PerformClick()
        Assert.Equal({True, False}, {f.boutonPoints.Selected, f.boutonCourbe.Selected})
        ' Points only: the blue of the curve is drawn as dots, with no line between them.
        Dim image = Peindre(f.picture_tempo_graph)
        Dim entre = X(f, 0.5)
        Assert.False(Enumerable.Range(0, image.Height).Any(Function(y) image.GetPixel(entre, y).ToArgb() = Color.Blue.ToArgb()))
    End Sub

    <Fact>
    Public Sub Zoom_Par_Cadre_Resserre_La_Courbe_Et_Zoom_Arriere_La_Rend_Entiere()
        Dim f = Document(1, Temporel())
        f.zoomAvantTempo.PerformClick()
        Souris(f.picture_tempo_graph, "MouseDown", X(f, 10.2))
        Souris(f.picture_tempo_graph, "MouseMove", X(f, 30.2))
        Souris(f.picture_tempo_graph, "MouseUp", X(f, 30.2))
        ' From the row of the frame's left edge to about that of its right edge.
        Assert.Equal(10.0, f.decalageDebut)
        Assert.InRange(59 - f.decalageFin, 30.0, 32.0)

        f.zoomArriereTempo.PerformClick()
        Assert.Equal({0.0, 0.0}, {f.decalageDebut, f.decalageFin})
    End Sub

    <Fact>
    Public Sub Statistiques_De_La_Selection_Portent_Sur_Tous_Ses_Points()
        Dim f = Document(1, Temporel())
        f.decalageDebut = 16
        f.decalageFin = 21
        f.picture_tempo_graph.Refresh()
        Peindre(f.picture_tempo_graph)
        Dim vues = f.tableau.Skip(16).Take(23)
        Assert.True(f.labelMoySelec.Visible)
        Assert.EndsWith(" : " & Module_Fonction_Calcul.FormatValeur(vues.Average()), f.labelMoySelec.Text)
        Assert.EndsWith(" : " & Module_Fonction_Calcul.FormatValeur(vues.Max()), f.labelMaxSelec.Text)
    End Sub

    <Fact>
    Public Sub Deplacement_Sur_La_Courbe_Et_Sur_La_Vue_Globale()
        Dim f = Document(1, Temporel())
        f.decalageDebut = 10
        f.decalageFin = 30
        f.deplaceTempo.PerformClick()
        ' Dragging the chart to the left by 5 rows shows later rows, the width kept.
        Souris(f.picture_tempo_graph, "MouseDown", X(f, 10))
        Souris(f.picture_tempo_graph, "MouseMove", X(f, 5))
        Souris(f.picture_tempo_graph, "MouseUp", X(f, 5))
        Assert.InRange(f.decalageDebut, 14.5, 15.5)
        Assert.Equal(40.0, Math.Round(f.decalageDebut + f.decalageFin, 6))

        ' Dragging its frame on the overview to the left by 10 rows shows earlier rows.
        Dim parRang = f.picture_tempo_glo.Width / 59
        Souris(f.picture_tempo_glo, "MouseDown", CInt(30 * parRang))
        Souris(f.picture_tempo_glo, "MouseMove", CInt(20 * parRang))
        Assert.InRange(f.decalageDebut, 4.5, 5.5)
        Assert.InRange(f.decalageFin, 34.5, 35.5)
    End Sub

    <Fact>
    Public Sub Croix_Montre_La_Date_Cliquee_Dans_La_Grille()
        Dim f = Document(1, Temporel())
        f.decalageDebut = 10
        f.decalageFin = 20
        f.boutonFleche2.PerformClick()
        Souris(f.picture_tempo_graph, "MouseClick", X(f, 12))
        Assert.Equal(22, f.dataGridValeurs.CurrentCell.RowIndex)
        Assert.Equal(New DateTime(2020, 3, 4, 8, 52, 0), CDate(f.dataGridValeurs.CurrentRow.Cells(0).Value))
    End Sub

    <Fact>
    Public Sub Commentaire_Pose_Sur_Un_Point_De_La_Courbe()
        Dim f = Document(1, Temporel())
        Souris(f.picture_tempo_graph, "MouseClick", X(f, 7), MouseButtons.Right)
        Assert.True(f.contextTempo.Visible)
        Assert.False(f.contextTempo.Items("commentaire").Visible)
        f.contextTempo.Close()
        Valider(Of Fenetre_Ajout_Commentaire)(Sub() f.ajoutComm.PerformClick(), Sub(d) d.Comm = "ombre", "boutonValid")
        Assert.Equal("ombre", f.tableauCom(7))
        Assert.Equal("ombre", f.dataGridValeurs(3, 7).Value)

        ' Opened again on that point, the menu shows the comment.
        Souris(f.picture_tempo_graph, "MouseClick", X(f, 7), MouseButtons.Right)
        Assert.Equal("ombre", f.contextTempo.Items("commentaire").Text)
        f.contextTempo.Close()
    End Sub

    <Fact>
    Public Sub Guide_Quadrille_Le_Plan_Seulement_S_Il_Est_Choisi()
        Dim f = Document(2, carte)
        Assert.True(f.boutonGuide.Selected)
        Dim avec = Peindre(f.PictureBox_Graphique)
        f.boutonGuide.PerformClick()
        Dim sans = Peindre(f.PictureBox_Graphique)
        ' The dashed lines fall on the ruler graduations (every half metre across), and nowhere between.
        Dim change = Function(c As Integer) Enumerable.Range(0, avec.Height).Count(Function(y) avec.GetPixel(c, y) <> sans.GetPixel(c, y))
        Dim lignes = Enumerable.Range(0, avec.Width).Where(Function(c) change(c) > avec.Height / 3).ToList()
        Assert.Contains(lignes, Function(c) Math.Abs(c - f.pasGuideHaut) <= 1)
        Assert.Contains(lignes, Function(c) Math.Abs(c - f.pasGuideHaut / 2) <= 1)
        Assert.DoesNotContain(lignes, Function(c) Math.Abs(c - f.pasGuideHaut / 4) <= 1)
    End Sub

    <Fact>
    Public Sub Options_D_Affichage_Masquent_Les_Lampes_Et_Montrent_La_Grille()
        Dim f = Document(2, carte)
        f.boutonAffiche.PerformClick()
        Assert.True(f.panelAffiche.Visible)
        Dim lampe = f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().Single()
        Assert.True(lampe.Visible)
        f.checkLampe.Checked = False
        Assert.False(lampe.Visible)

        f.boutonGuide.PerformClick()
        Dim a = Point_(f, 1, 1), b = Point_(f, 2, 1)
        Assert.NotEqual(Color.Black.ToArgb(), Peindre(f.PictureBox_Graphique).GetPixel((a.X + b.X) \ 2, a.Y).ToArgb())
        f.checkGrille.Checked = True
        Assert.Equal(Color.Black.ToArgb(), Peindre(f.PictureBox_Graphique).GetPixel((a.X + b.X) \ 2, a.Y).ToArgb())
        f.boutonAffiche.PerformClick()
        Assert.False(f.panelAffiche.Visible)
    End Sub
End Class
