' Measurement files saved by Fenetre_Fille.SauvegardeVersFichier and read back by
' Fenetre_Fille.LectureDepuisFichier, in a window opened as Fenetre_Principale opens one.
Public Class LectureFichierTests
    Implements IDisposable
    ''' <summary>
    ''' The folder is created as the field is initialised, so it exists before any test runs.
    ''' Dispose removes it with everything written into it.
    ''' </summary>
    Private ReadOnly dossier As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(dossier, True)
    End Sub

    ' Runs action and returns how many message boxes it showed (Installation.FermerLesMessages
    ' answers them).
    Private Function Dialogues(ByVal action As Action) As Integer
        ' Messages is shared by every test and never cleared, so only the growth during action is
        ' counted.
        FermerLesMessages()
        Dim avant As Integer = Messages.Count
        action()
        Return Messages.Count - avant
    End Function

    Private Function Plan(ByVal f As Fenetre_Fille) As PictureBox
        ' Find searches nested controls too. Index 0 throws if no control has that name.
        Return f.Controls.Find("PictureBox_Graphique", True)(0)
    End Function

    ' A window holding a campaign, with a lamp, a chair and a door on its plan.
    Private Function Releve(ByVal typeFich As Integer, ByVal valeurs() As Double) As Fenetre_Fille
        ' Only the second reading gets a comment, which the read-back checks look for. With no
        ' values, every array is empty.
        Dim f As New Fenetre_Fille With {.typeFich = typeFich, .nbrValeur = valeurs.Length, .tableau = valeurs, .Text = "Bureau",
            .tableauCom = valeurs.Select(Function(v, i) If(i = 1, "vitre sale", "")).ToArray(), .commentaireGlobale = "Étage 2",
            .nomCli = "Dupont", .adresse1Cli = "1 rue Haute", .adresse2Cli = "", .cpCli = "75001", .adresse3Cli = "Paris", .observaCli = "",
            .numSerieAppareil = "LX-12", .numSerieCellule = "C7", .dateEtalonnage = "01/02/2020", .numeroCertificat = "N1", .referenceFichier = "R1",
            .heureDepart = New DateTime(2020, 3, 4, 8, 30, 0), .pasTempo = 10, .hauteur = 0.75, .surface = 12, .min = 100, .max = 650, .moy = 375, .uniformite = 0.25}
        ' The grid gets one row per value. The guard is needed because Rows.Add with a count
        ' rejects zero.
        If valeurs.Length > 0 Then f.dataGridValeurs.Rows.Add(valeurs.Length)
        ' The box is cleared before saving so that VerifierCommun can see the unchecked state come
        ' back.
        Coche(f, "checkValeurs").Checked = False
        ' The lamp is given non-default flux, power, alpha, colour and display flag, so the round
        ' trip of each field can be checked.
        Plan(f).Controls.Add(New Lumiere.LumiereControle.elementLampe(Lumiere.LumiereControle.stylesLampes.neon, Lumiere.LumiereControle.typeLampes.encastree) With {.valeur = "E1", .description = "Plafonnier", .typeLumi = "T5",
            .fabricLumi = "Lum", .typeAmpou = "Tube", .fabricAmpou = "Amp", .fluxLumi = 2600, .puissance = 28, .affichageValeur = True, .alpha = 120,
            .couleurFond = Color.Gold, .Location = New Point(30, 40), .Size = New Size(80, 60)})
        Plan(f).Controls.Add(New Lumiere.LumiereControle.elementMeuble(Lumiere.LumiereControle.styleMeuble.chaise, Lumiere.LumiereControle.typeMeuble.droit) With {.valeur = "P1", .description = "Chaise", .angle = 90,
            .Location = New Point(200, 10), .Size = New Size(40, 40)})
        Plan(f).Controls.Add(New Lumiere.LumiereControle.elementPorte(Lumiere.LumiereControle.stylesLampes.porte, Lumiere.LumiereControle.typePorte.fenetre) With {.valeur = "O1", .description = "Baie",
            .Location = New Point(5, 250), .Size = New Size(90, 20)})
        Return f
    End Function

    ' Saves f, then opens the file in a new window as Fenetre_Principale does: file type from
    ' the extension, then the read.
    Private Function Rouvrir(ByVal f As Fenetre_Fille, ByVal extension As String) As Fenetre_Fille
        Dim chemin = IO.Path.Combine(dossier, "releve." & extension)
        Assert.Equal(0, Dialogues(Sub() f.SauvegardeVersFichier(chemin)))
        ' The position in the list gives the file type, for example "ldt" gives 1. An extension
        ' outside the list would give -1.
        Dim g As New Fenetre_Fille With {.typeFich = Array.IndexOf({"ldu", "ldt", "ldc"}, extension)}
        Dim lu As Boolean
        ' A good file must be read without any message box, must return True, and must record the
        ' path it came from.
        Assert.Equal(0, Dialogues(Sub() lu = g.LectureDepuisFichier(chemin)))
        Assert.True(lu)
        Assert.Equal(chemin, g.cheminFichier)
        Return g
    End Function

    Private Function Coche(ByVal f As Fenetre_Fille, ByVal nom As String) As CheckBox
        Return f.Controls.Find(nom, True)(0)
    End Function

    Private Sub VerifierCommun(ByVal g As Fenetre_Fille)
        Assert.Equal({"Dupont", "1 rue Haute", "", "75001", "Paris", "Étage 2", "LX-12", "C7", "01/02/2020", "N1", "R1"},
                     {g.nomCli, g.adresse1Cli, g.adresse2Cli, g.cpCli, g.adresse3Cli, g.commentaireGlobale, g.numSerieAppareil, g.numSerieCellule, g.dateEtalonnage, g.numeroCertificat, g.referenceFichier})
        Assert.Equal("Bureau", g.Text)
        Assert.Equal(New DateTime(2020, 3, 4, 8, 30, 0), g.heureDepart)
        Assert.Equal({0.75, 12, 10}, {g.hauteur, g.surface, g.pasTempo})
        Assert.False(Coche(g, "checkValeurs").Checked)
        ' Single fails if the read adds a lamp twice or drops it.
        Dim lampe = Plan(g).Controls.OfType(Of Lumiere.LumiereControle.elementLampe)().Single()
        Assert.Equal({"E1", "Plafonnier", "T5", "Lum", "Tube", "Amp"}, {lampe.valeur, lampe.description, lampe.typeLumi, lampe.fabricLumi, lampe.typeAmpou, lampe.fabricAmpou})
        Assert.Equal({CInt(Lumiere.LumiereControle.stylesLampes.neon), Lumiere.LumiereControle.typeLampes.encastree, 2600, 28, 120}, {CInt(lampe.skin), CInt(lampe.type), lampe.fluxLumi, CInt(lampe.puissance), lampe.alpha})
        Assert.True(lampe.affichageValeur)
        Assert.Equal(Color.Gold.ToArgb(), lampe.couleurFond.ToArgb())
        Assert.Equal(90, Plan(g).Controls.OfType(Of Lumiere.LumiereControle.elementMeuble)().Single().angle)
        Dim porte = Plan(g).Controls.OfType(Of Lumiere.LumiereControle.elementPorte)().Single()
        ' The door type is compared as text, so the enum value must come back by name.
        Assert.Equal({"O1", "Baie", CStr(Lumiere.LumiereControle.typePorte.fenetre)}, {porte.valeur, porte.description, CStr(porte.type)})
    End Sub

    <Fact>
    Public Sub Uniformite_Revient_Entiere()
        Dim f = Releve(0, {})
        ' The custom-colours flag is set so its round trip can be checked, since the other tests
        ' leave it unset.
        f.couleursPerso = True
        Dim g = Rouvrir(f, "ldu")

        Assert.Equal({0, 0}, {g.typeFich, g.nbrValeur})
        Assert.Equal({100, 650, 375, 0.25}, {g.min, g.max, g.moy, g.uniformite})
        Assert.True(g.couleursPerso)
        VerifierCommun(g)
        ' The lamp's position and size come back as saved: 30, 40, 80 by 60.
        Assert.Equal(New Rectangle(30, 40, 80, 60), Plan(g).Controls.OfType(Of Lumiere.LumiereControle.elementLampe)().Single().Bounds)
    End Sub

    <Fact>
    Public Sub Temporel_Revient_Entier()
        Dim g = Rouvrir(Releve(1, {120, 80.5, 300}), "ldt")

        Assert.Equal({1, 3}, {g.typeFich, g.nbrValeur})
        Assert.Equal({120, 80.5, 300}, g.tableau)
        Assert.Equal({"", "vitre sale", ""}, g.tableauCom)
        VerifierCommun(g)
    End Sub

    ' The statistics a file holds are the instrument's: a temporal record shows them beside those
    ' computed from its readings.
    <Fact>
    Public Sub Temporel_Montre_Les_Statistiques_De_L_Appareil()
        ' The unit is a shared global setting, and it is set before the window is shown.
        Module_Variables_Globales.uniteRel = Module_Variables_Globales.unite.lux
        Dim g = Rouvrir(Releve(1, {120, 80.5, 300}), "ldt")
        Assert.Equal(0, Dialogues(Sub() g.Show()))
        Dim fin = DateTime.Now.AddSeconds(20)
        ' Show starts the window's load. The loop pumps messages until the grid holds the three
        ' rows or 20 seconds pass.
        While g.dataGridValeurs.RowCount < 3 AndAlso DateTime.Now < fin
            Application.DoEvents()
        End While

        ' min and max are computed again from the readings, giving 80.5 and 300. minapp and maxapp
        ' keep the 100 and 650 the file held.
        Assert.Equal({80.5, 300, 100, 650}, {g.min, g.max, g.minapp, g.maxapp})
        ' This collects the text of every node two levels below the first root. The two checks
        ' then look for lines ending in the instrument's formatted 100 and 650.
        Dim appareil = g.treeListStats.Nodes(0).Nodes.Cast(Of HybridTools.Forms.TreeListNode)().SelectMany(Function(n) n.Nodes.Cast(Of HybridTools.Forms.TreeListNode)()).Select(Function(n) n.Text)
        Assert.Contains(appareil, Function(t) t.EndsWith(": " & Module_Fonction_Calcul.FormatValeur(100)))
        Assert.Contains(appareil, Function(t) t.EndsWith(": " & Module_Fonction_Calcul.FormatValeur(650)))
        g.Dispose()
    End Sub

    ' Rows and columns as Fenetre_Fille_Load reads them: counts and spacing between points.
    Private Sub VerifierCarto(ByVal g As Fenetre_Fille)
        ' Saved as 2, 1, 5 and 4, the grid reads back as 3 rows by 2 columns, spaced 2 m and 3 m
        ' apart.
        Assert.Equal({3, 2}, {g.nbligne, g.nbcolonne})
        Assert.Equal({2.0, 3.0}, {g.ecartLigne, g.ecartColonne})
        Assert.Equal({100.0, 200, 300, 400, 500, 650}, g.tableau)
        Assert.Equal({"", "vitre sale", "", "", "", ""}, g.tableauCom)
        ' Only the third point carries a non-value, the 300 put in its grid cell.
        Assert.Equal({0.0, 0, 300, 0, 0, 0}, g.tableauNonValeur)
        ' The points run down each column in turn: Y counts 1 to 3 within a column, and X is the
        ' column number.
        Assert.Equal({1, 2, 3, 1, 2, 3}, g.tableauPositionY)
        Assert.Equal({1, 1, 1, 2, 2, 2}, g.tableauPositionX)
    End Sub

    <Fact>
    Public Sub Cartographie_Revient_Entiere_Et_Se_Rouvre_A_L_Identique()
        ' 3 rows by 2 columns, 2 m and 3 m apart, held as Fenetre_Fille_Load leaves them:
        ' last indices and extents. The third point is marked as a non-value.
        Dim f = Releve(2, {100, 200, 300, 400, 500, 650})
        f.nbligne = 2 : f.nbcolonne = 1 : f.ecartLigne = 5 : f.ecartColonne = 4
        ' Column 4 of grid row 2 is the third point's non-value cell.
        f.dataGridValeurs.Item(4, 2).Value = 300
        Dim g = Rouvrir(f, "ldc")
        VerifierCarto(g)
        VerifierCommun(g)

        ' Shown as Fenetre_Principale shows it, saved and opened again: the same file comes back.
        Assert.Equal(0, Dialogues(Sub() g.Show()))
        ' Every Rouvrir writes releve.ldc again, so its bytes are taken before the third save
        ' replaces the file.
        Dim h = Rouvrir(g, "ldc")
        VerifierCarto(h)
        Dim premier = IO.File.ReadAllBytes(h.cheminFichier)
        Assert.Equal(0, Dialogues(Sub() h.Show()))
        Rouvrir(h, "ldc")
        ' Identical bytes show that showing a window and saving it again changes nothing in the
        ' file.
        Assert.Equal(premier, IO.File.ReadAllBytes(h.cheminFichier))
        g.Dispose() : h.Dispose()
    End Sub

    <Fact>
    Public Sub Fichier_Illisible_Refuse_Avec_Un_Message()
        Dim bon = Rouvrir(Releve(0, {}), "ldu").cheminFichier
        Dim octets = IO.File.ReadAllBytes(bon)
        Dim altere = IO.Path.Combine(dossier, "altere.ldu")
        ' One bit is flipped at byte 40, inside the saved data.
        octets(40) = octets(40) Xor CByte(1)
        IO.File.WriteAllBytes(altere, octets)
        Dim court = IO.Path.Combine(dossier, "court.ldu")
        ' The first 19 bytes are too short for a whole file.
        IO.File.WriteAllBytes(court, octets.Take(19).ToArray())
        ' Cut short but with a matching MD5: the read itself runs out of data.
        Dim tronque = IO.Path.Combine(dossier, "tronque.ldu")
        ' The test treats the first 16 bytes as an MD5 of what follows. Bytes 16 to 75 are kept
        ' and given a fresh hash, so the check passes and only the read runs short.
        Dim corps = IO.File.ReadAllBytes(bon).Skip(16).Take(60).ToArray()
        IO.File.WriteAllBytes(tronque, New Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(corps).Concat(corps).ToArray())

        For Each chemin In {altere, court, tronque, IO.Path.Combine(dossier, "absent.ldu")}
            ' lu starts True, so the later False shows the read itself returned it.
            Dim lu As Boolean = True
            ' Each damaged or missing file must give exactly one message.
            Assert.Equal(1, Dialogues(Sub() lu = New Fenetre_Fille().LectureDepuisFichier(chemin)))
            Assert.False(lu)
        Next
    End Sub
End Class
