Imports System.IO
Imports Lumiere.LumiereControle

' The reports and settings of the main window, each run from its menu or button as a person runs
' it, a timer answering the dialogs it opens: the values export, the PDF report, the printed
' report and values table, the print header and footer, the records folder and its explorer
' panel, Enregistrer, Fermer, the client and campaign dialogs, and About.
Public Class RapportsTests
    Private ReadOnly dossier As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private p As Fenetre_Principale
    Private g As Fenetre_Fille

    ' Fenetre_Principale on a data folder whose data.ini holds the company fields, with a record
    ' saved then opened as the program opens one: read, made an MDI child, shown. The plan holds a
    ' lamp, a chair and a door unless elements is False.
    Private Sub Ouvrir(ByVal typeFich As Integer, ByVal valeurs() As Double, Optional ByVal elements As Boolean = True)
        File.WriteAllText(Path.Combine(dossier, "data.ini"), String.Join(vbCrLf, "[data]", "langue=Français", "dossierreleve=" & dossier, "raisonsociale=Lumières SA",
            "adresse1=12 rue des Lampes", "adresse2=", "cp=69001", "adresse3=Lyon", "mentionslegales=SIRET 123", ""), Text.Encoding.GetEncoding(1252))
        Module_Variables_Globales.dir = dossier
        InstallerLangues()
        FermerLesMessages()
        p = New Fenetre_Principale()
        p.Show()
        Application.DoEvents()
        Dim f As New Fenetre_Fille With {.typeFich = typeFich, .nbrValeur = valeurs.Length, .tableau = valeurs, .Text = "Bureau",
            .tableauCom = valeurs.Select(Function(v, i) If(i = 1, "vitre sale", "")).ToArray(), .commentaireGlobale = "Étage 2",
            .nomCli = "Dupont", .adresse1Cli = "1 rue Haute", .adresse2Cli = "", .cpCli = "75001", .adresse3Cli = "Paris", .observaCli = "",
            .numSerieAppareil = "LX-12", .numSerieCellule = "C7", .dateEtalonnage = "01/02/2020", .numeroCertificat = "N1", .referenceFichier = "R1",
            .heureDepart = New DateTime(2020, 3, 4, 8, 30, 0), .pasTempo = 10, .hauteur = 0.75, .surface = 12, .ecartLigne = 5, .ecartColonne = 4,
            .min = If(valeurs.Any(), valeurs.Min(), 100), .max = If(valeurs.Any(), valeurs.Max(), 650), .moy = 375, .uniformite = 0.25}
        If valeurs.Length > 0 Then f.dataGridValeurs.Rows.Add(valeurs.Length)
        f.checkValeurs.Checked = False
        If elements Then
            f.PictureBox_Graphique.Controls.Add(New elementLampe(stylesLampes.neon, typeLampes.encastree) With {.valeur = "E1", .description = "Plafonnier", .typeLumi = "T5",
                .fabricLumi = "Lum", .typeAmpou = "Tube", .fabricAmpou = "Amp", .fluxLumi = 2600, .puissance = 28, .Location = New Point(30, 40), .Size = New Size(80, 60)})
            f.PictureBox_Graphique.Controls.Add(New elementMeuble(styleMeuble.chaise, typeMeuble.droit) With {.valeur = "P1", .description = "Chaise", .Location = New Point(200, 10), .Size = New Size(40, 40)})
            f.PictureBox_Graphique.Controls.Add(New elementPorte(stylesLampes.porte, typePorte.fenetre) With {.valeur = "O1", .description = "Baie", .Location = New Point(5, 250), .Size = New Size(90, 20)})
        End If
        Dim chemin = Path.Combine(dossier, "bureau." & {"ldu", "ldt", "ldc"}(typeFich))
        f.SauvegardeVersFichier(chemin)
        g = New Fenetre_Fille With {.typeFich = typeFich}
        Assert.True(g.LectureDepuisFichier(chemin))
        g.SaveTableauValeurs(g.listProv)
        g.MdiParent = p
        g.Text = Path.GetFileName(chemin)
        g.type = 1
        g.Show()
        p.MiseAJourFenetre(True)
        Dim fin = DateTime.Now.AddSeconds(30)
        While g.dataGridValeurs.Rows.Count < valeurs.Length AndAlso DateTime.Now < fin
            Application.DoEvents()
        End While
    End Sub

    ' Runs action while a timer answers the dialogs it opens, in order, each with the next of
    ' reponses (message boxes are left to FermerLesMessages); returns how many it answered.
    Private Function Repondre(ByVal action As Action, ByVal ParamArray reponses() As Action(Of Form)) As Integer
        Dim faits As New List(Of Form)
        Dim occupe As Boolean
        Using minuteur As New Timer With {.Interval = 100}
            AddHandler minuteur.Tick, Sub()
                                          If occupe Then Return
                                          occupe = True
                                          For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso x.GetType().Name <> "MessageBoxForm").Except(faits).ToList()
                                              If faits.Count < reponses.Length Then
                                                  faits.Add(d)
                                                  reponses(faits.Count - 1)(d)
                                              End If
                                          Next
                                          occupe = False
                                      End Sub
            minuteur.Start()
            action()
        End Using
        Return faits.Count
    End Function

    Private Shared Sub Accepter(ByVal d As Form)
        CType(d.AcceptButton, Button).PerformClick()
    End Sub

    Private Shared Sub Valider(ByVal d As Form)
        CType(d.Controls.Find("boutonValid", True)(0), Button).PerformClick()
    End Sub

    ' Fenetre_Choix_Imprimer with every part its rules leave enabled checked, then Valider.
    Private Shared Sub ToutChoisir(ByVal d As Form)
        With CType(d, Fenetre_Choix_Imprimer)
            For Each c In {.checkVal, .checkComm, .checkNonVal, .checkSpa, .checkTemp}
                If c.Enabled Then c.Checked = True
            Next
        End With
        Valider(d)
    End Sub

    Private Function Pdf(ByVal nom As String) As iTextSharp.text.pdf.PdfReader
        Return New iTextSharp.text.pdf.PdfReader(File.ReadAllBytes(Path.Combine(dossier, "export", nom)))
    End Function

    ' The text a page shows, as its content stream holds it (standard fonts, Windows-1252).
    Private Shared Function Texte(ByVal lecteur As iTextSharp.text.pdf.PdfReader, ByVal page As Integer) As String
        Return Text.Encoding.GetEncoding(1252).GetString(lecteur.GetPageContent(page))
    End Function

    <Fact>
    Public Sub ExportValeurs_EcritLesColonnesVisiblesDansExport()
        Ouvrir(1, {120, 80.5, 300})

        Assert.Equal(1, Repondre(Sub() p.ExportValeurMenu.PerformClick(), AddressOf Accepter))

        Dim lignes = File.ReadAllLines(Path.Combine(dossier, "export", "bureau.txt"), Text.Encoding.Default)
        ' The date, value and comment columns; the hidden ones are left out.
        Assert.Equal("Date" & vbTab & "Valeur (lx)" & vbTab & "Commentaires", lignes(0))
        Assert.Equal(g.dataGridValeurs.Item(0, 1).Value & vbTab & "80,5" & vbTab & "vitre sale", lignes(2))
        Assert.Equal(4, lignes.Length)
    End Sub

    <Fact>
    Public Sub ExportPdf_EnTeteClientCampagneElementsEtValeurs()
        Ouvrir(1, Enumerable.Range(1, 40).Select(Function(i) 100.0 + i).ToArray())

        Assert.Equal(2, Repondre(Sub() p.ExportRapportMenu.PerformClick(), AddressOf ToutChoisir, AddressOf Accepter))

        Dim lecteur = Pdf("bureau.pdf")
        ' Statistics, plan, elements, time curve, values.
        Assert.Equal(5, lecteur.NumberOfPages)
        Dim premiere = Texte(lecteur, 1)
        For Each mot In {"Lumières SA", "12 rue des Lampes", "69001 Lyon", "SIRET 123", "Dupont", "Étage 2", "LX-12", "C7", "01/02/2020", "N1", "R1"}
            Assert.Contains(mot, premiere)
        Next
        ' Text blocks follow one another, none inside another.
        Assert.Equal("", String.Join("", Text.RegularExpressions.Regex.Matches(premiere, "\b(BT|ET)\b").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Value)).Replace("BTET", ""))
        Assert.Contains("E1 : Plafonnier", Texte(lecteur, 3))
        Assert.Contains("P1 : Chaise", Texte(lecteur, 3))
        Assert.Contains("vitre sale", Texte(lecteur, 5))
    End Sub

    ' A plan with no lamp, furniture or door still gives a whole report, and exporting it again
    ' to the same file replaces it.
    <Fact>
    Public Sub ExportPdf_SansElements_EtDeNouveauSurLeMemeFichier()
        Ouvrir(0, {}, elements:=False)

        Assert.Equal(2, Repondre(Sub() p.ExportRapportMenu.PerformClick(), AddressOf ToutChoisir, AddressOf Accepter))
        Assert.Equal(3, Pdf("bureau.pdf").NumberOfPages)
        g.nomCli = "Martin"
        Assert.Equal(2, Repondre(Sub() p.ExportRapportMenu.PerformClick(), AddressOf ToutChoisir, AddressOf Accepter))

        Assert.Contains("Martin", Texte(Pdf("bureau.pdf"), 1))
    End Sub

    ' Pages drawn by each run of document: the preview, then the print from its print button, to
    ' a file standing in for the printer. Returns them with the page count the file gives.
    Private Function Imprimer(ByVal document As Printing.PrintDocument, ByVal action As Action, ByVal ParamArray avant() As Action(Of Form)) As Integer()
        Dim pages As New List(Of Integer)
        AddHandler document.BeginPrint, Sub() pages.Add(0)
        AddHandler document.PrintPage, Sub() pages(pages.Count - 1) += 1
        Dim fichier = Path.Combine(dossier, "imprime.ps")
        Dim apercu = Sub(d As Form)
                         ' The preview draws its pages when it is painted.
                         d.Controls.OfType(Of PrintPreviewControl)().First().Refresh()
                         document.PrinterSettings.PrintToFile = True
                         document.PrinterSettings.PrintFileName = fichier
                         Dim barre = d.Controls.OfType(Of ToolBar)().First()
                         ' A click on the print button raises ButtonClick with it.
                         GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(barre, {New ToolBarButtonClickEventArgs(barre.Buttons(0))})
                         d.Close()
                     End Sub
        Assert.Equal(avant.Length + 2, Repondre(action, avant.Concat(New Action(Of Form)() {AddressOf Accepter, apercu}).ToArray()))
        Dim imprimees = Text.RegularExpressions.Regex.Match(File.ReadAllText(fichier), "%%Pages: (\d+)").Groups(1).Value
        Return pages.Concat({CInt(imprimees)}).ToArray()
    End Function

    <Fact>
    Public Sub ImprimerRapport_ApercuPuisImpression()
        Ouvrir(1, Enumerable.Range(1, 40).Select(Function(i) 100.0 + i).ToArray())

        ' Statistics, plan, elements, time curve, then the values at 35 rows a page.
        Assert.Equal({6, 6, 6}, Imprimer(p.documentImpression, Sub() p.RapportTool.PerformClick(), AddressOf ToutChoisir))

        ' Again without the plan, the plan now of ten lamps: the statistics, the curve, the values.
        For i = 2 To 10
            g.PictureBox_Graphique.Controls.Add(New elementLampe(stylesLampes.neon, typeLampes.encastree) With {.valeur = "E" & i, .Location = New Point(30, 40)})
        Next
        Assert.Equal({4, 4, 4}, Imprimer(p.documentImpression, Sub() p.RapportTool.PerformClick(), Sub(d)
                                                                                                        CType(d, Fenetre_Choix_Imprimer).checkVal.Checked = True
                                                                                                        CType(d, Fenetre_Choix_Imprimer).checkTemp.Checked = True
                                                                                                        Valider(d)
                                                                                                    End Sub))
    End Sub

    <Fact>
    Public Sub ImprimerTableauValeurs_ApercuPuisImpression()
        Ouvrir(1, Enumerable.Range(1, 40).Select(Function(i) 100.0 + i).ToArray())

        ' The summary, then the values at 35 rows a page.
        Assert.Equal({3, 3, 3}, Imprimer(p.documentGraphique, Sub() p.GraphiqueTool.PerformClick()))
    End Sub

    Private Shared Function Configurer(ByVal cp As String) As Action(Of Form)
        Return Sub(d As Form)
                   With CType(d, Fenetre_Configuration_Impression)
                       .textRS.Text = "Éclairages Durand"
                       .textAdresse1.Text = "4 quai Sud"
                       .textAdresse3.Text = "Nantes"
                       .textCP.Text = cp
                       .textMention.Text = "RCS 42"
                   End With
                   Valider(d)
               End Sub
    End Function

    <Fact>
    Public Sub ConfigurationImpression_EcritDataIni_CodePostalNumeriqueSeulement()
        Ouvrir(0, {})
        Dim donnees = Path.Combine(dossier, "data.ini")
        Repondre(Sub() p.ConfigurationsMenu.PerformClick(), Configurer("44000"))
        Assert.Equal({"Éclairages Durand", "4 quai Sud", "Nantes", "44000", "RCS 42"},
                     {"raisonsociale", "adresse1", "adresse3", "cp", "mentionslegales"}.Select(Function(k) INI.GetIni("data", k, donnees)).ToArray())

        Repondre(Sub() p.ConfigurationsMenu.PerformClick(), Configurer("44A00"))
        Assert.Equal("", INI.GetIni("data", "cp", donnees))
    End Sub

    Private Shared Function Choisir(ByVal chemin As String) As Action(Of Form)
        Return Sub(d As Form)
                   CType(d, Fenetre_Dossier_Sauvegarde).textParcour.Text = chemin
                   Valider(d)
               End Sub
    End Function

    <Fact>
    Public Sub DossierSauvegarde_DataIniEtArborescenceSuivent()
        Ouvrir(0, {})
        Dim nouveau = Directory.CreateDirectory(Path.Combine(dossier, "campagnes")).FullName
        File.Copy(g.cheminFichier, Path.Combine(nouveau, "salle.ldu"))
        Dim noeuds = Function() p.treeFichiers.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()

        Repondre(Sub() p.menuDossierSauvegarde.PerformClick(), Choisir(nouveau))
        Assert.Equal(nouveau, Module_Variables_Globales.dirReleve)
        Assert.Equal(nouveau, INI.GetIni("data", "dossierreleve", Path.Combine(dossier, "data.ini")))
        Assert.Equal({"salle.ldu"}, noeuds())

        ' An empty folder: chosen all the same, and the tree lists nothing.
        Dim vide = Directory.CreateDirectory(Path.Combine(dossier, "vide")).FullName
        Repondre(Sub() p.menuDossierSauvegarde.PerformClick(), Choisir(vide))
        Assert.Equal(vide, INI.GetIni("data", "dossierreleve", Path.Combine(dossier, "data.ini")))
        Assert.Empty(noeuds())
    End Sub

    <Fact>
    Public Sub Client_NomEnHautADroite_EtDansLeFichierEnregistre_CodePostalNumeriqueSeulement()
        Ouvrir(0, {})

        Repondre(Sub() p.boutonClient.PerformClick(), Sub(d As Form)
                                                          With CType(d, Fenetre_Creation_Client)
                                                              .textNomCli.Text = "École Ferry"
                                                              .textville.Text = "Lille"
                                                              .textCP.Text = "59A00"
                                                          End With
                                                          Valider(d)
                                                      End Sub)

        Assert.Equal("École Ferry", p.LabelnomCli2.Text)
        Dim relu As New Fenetre_Fille With {.typeFich = 0}
        g.SauvegardeVersFichier(g.cheminFichier)
        Assert.True(relu.LectureDepuisFichier(g.cheminFichier))
        ' The non-numeric postal code is not taken: the one saved before stays.
        Assert.Equal({"École Ferry", "Lille", "75001"}, {relu.nomCli, relu.adresse3Cli, relu.cpCli})
    End Sub

    <Fact>
    Public Sub InformationsCampagne_GardeesDansLeFichierEnregistre()
        Ouvrir(0, {})

        Repondre(Sub() p.boutonReleve.PerformClick(), Sub(d As Form)
                                                          With CType(d, Fenetre_Commentaire_General)
                                                              .textComment.Text = "Salle 12"
                                                              .txtNumSerieApp.Text = "LX-2045"
                                                              .txtNumSerieCell.Text = "CEL-77"
                                                              .txtDateEtalon.Text = "02/01/2024"
                                                              .txtNumEtalon.Text = "CERT-991"
                                                              .txtRefFichier.Text = "REF-A"
                                                          End With
                                                          Valider(d)
                                                      End Sub)

        Dim relu As New Fenetre_Fille With {.typeFich = 0}
        g.SauvegardeVersFichier(g.cheminFichier)
        Assert.True(relu.LectureDepuisFichier(g.cheminFichier))
        Assert.Equal({"Salle 12", "LX-2045", "CEL-77", "02/01/2024", "CERT-991", "REF-A"},
                     {relu.commentaireGlobale, relu.numSerieAppareil, relu.numSerieCellule, relu.dateEtalonnage, relu.numeroCertificat, relu.referenceFichier})
    End Sub

    ' The explorer panel listed again from the records folder, as a save or a download lists it.
    Private Function Panneau() As IEnumerable(Of TreeNode)
        p.treeFichiers.Nodes.Clear()
        Dim lister As New ListerRepertoire(p.treeFichiers)
        lister.ListerMesRepertoire(dossier, Nothing)
        Return p.treeFichiers.Nodes.Cast(Of TreeNode)()
    End Function

    ' A double-click on noeud in the explorer panel, its question answered Yes; returns the
    ' active document.
    Private Function DoubleCliquer(ByVal noeud As TreeNode, ByVal ParamArray reponses() As Action(Of Form)) As Fenetre_Fille
        p.treeFichiers.SelectedNode = noeud
        Installation.Reponse = DialogResult.Yes
        Try
            Repondre(Sub() GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.treeFichiers, {New TreeNodeMouseClickEventArgs(noeud, MouseButtons.Left, 2, 0, 0)}), reponses)
        Finally
            Installation.Reponse = DialogResult.OK
        End Try
        Return p.ActiveMdiChild
    End Function

    <Fact>
    Public Sub Explorateur_NomsSansSeparateur_DoubleClicOuvreSousCeNom()
        Ouvrir(1, {120, 80.5, 300})
        File.Copy(g.cheminFichier, Path.Combine(Directory.CreateDirectory(Path.Combine(dossier, "lyon")).FullName, "salle.ldt"))

        Dim noeuds = Panneau()
        Assert.Equal({"bureau.ldt", "export", "lyon"}, noeuds.Select(Function(n) n.Text).OrderBy(Function(t) t))
        Dim salle = noeuds.Single(Function(n) n.Text = "lyon").Nodes(0)
        Assert.Equal("salle.ldt", salle.Text)
        Assert.Equal("salle.ldt", DoubleCliquer(salle).Text)
    End Sub

    ' A backup opened from the panel asks for a new name and opens the copy made under it.
    <Fact>
    Public Sub Explorateur_SauvegardeBackOuverteSousUnNouveauNom()
        Ouvrir(1, {120, 80.5, 300})
        File.Copy(g.cheminFichier, Path.Combine(Directory.CreateDirectory(Path.Combine(dossier, "backup")).FullName, "back_bureau.ldt"))

        Dim back = Panneau().Single(Function(n) n.Text = "backup").Nodes(0)
        Dim f = DoubleCliquer(back, Sub(d)
                                        d.Controls.Find("textBoxNom", True)(0).Text = "copie"
                                        Valider(d)
                                    End Sub)

        Assert.Equal("copie.ldt", f.Text)
        Assert.True(File.Exists(Path.Combine(dossier, "copie.ldt")))
    End Sub

    ' Enregistrer from the toolbar, then from the Fichier menu: the first asks where (the records
    ' folder), the second writes that file again without asking.
    <Fact>
    Public Sub Enregistrer_LaSecondeFoisReecritLeFichierDeLaPremiere()
        Ouvrir(1, {120, 80.5, 300})
        Dim depart = Directory.GetCurrentDirectory()
        Installation.Reponse = DialogResult.Yes
        Try
            For Each bouton As ToolStripItem In {p.boutonEnregistrer, p.EnregistrerTool}
                g.DejaSave = False
                g.commentaireGlobale = "premier"
                Assert.Equal(1, Repondre(Sub() bouton.PerformClick(), AddressOf Accepter))
                g.commentaireGlobale = "second"
                Assert.Equal(0, Repondre(Sub() bouton.PerformClick()))

                Dim relu As New Fenetre_Fille With {.typeFich = 1}
                Assert.True(relu.LectureDepuisFichier(Path.Combine(dossier, "bureau.ldt")))
                Assert.Equal("second", relu.commentaireGlobale)
                Assert.False(File.Exists(Path.Combine(depart, "bureau.ldt")))
            Next
        Finally
            Installation.Reponse = DialogResult.OK
            Directory.SetCurrentDirectory(depart)
        End Try
    End Sub

    ' Fichier > Fermer on one of two documents leaves the tab of the other.
    <Fact>
    Public Sub Fermer_Retire_L_Onglet_Du_Document()
        Ouvrir(1, {120, 80.5, 300})
        DoubleCliquer(Panneau().Single(Function(n) n.Text = "bureau.ldt"))
        Dim onglets = CType(GetType(MdiTabStrip.MdiTabStrip).GetField("onglets", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p.MdiTabStrip1), List(Of Form))
        Assert.Equal(2, onglets.Count)

        p.MenuFermer.PerformClick()

        Assert.Equal({g}, onglets)
    End Sub

    <Fact>
    Public Sub APropos_NommeLeProgrammeEtSaVersion()
        Ouvrir(0, {})
        Dim nom As String = Nothing

        Repondre(Sub() p.MenuApropos.PerformClick(), Sub(d As Form)
                                                         nom = CType(d, Fenetre_A_Propos).labelNom.Text
                                                         CType(d, Fenetre_A_Propos).boutonFermer.PerformClick()
                                                     End Sub)

        Assert.Equal("FENVITEC 1.0.0.0", nom)
    End Sub
End Class
