Imports System.IO
Imports Lumiere.LumiereControle

' The plan elements of a document window: lamps, furniture and openings added through their
' dialogs, the element menu (copy, paste, delete, undo), the background gradient and Traduction.
Public Class ElementsPlanTests
    ''' <summary>
    ''' Created once when the class loads; CreateDirectory also succeeds when the folder already
    ''' exists and returns its full path.
    ''' </summary>
    Private Shared ReadOnly dossier As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fenvitec_elements")).FullName

    ' A temporal record saved and opened as Fenetre_Principale opens one, shown in creation mode.
    Private Function Document() As Fenetre_Fille
        ' data.ini is rewritten before each document so every test starts in French with the same
        ' records folder; code page 1252 is used because "Français" holds a non-ASCII letter.
        File.WriteAllText(Path.Combine(dossier, "data.ini"), "[data]" & vbCrLf & "langue=Français" & vbCrLf & "dossierreleve=" & dossier & vbCrLf, Text.Encoding.GetEncoding(1252))
        Module_Variables_Globales.dir = dossier
        InstallerLangues()
        FermerLesMessages()
        ' The main window is shown first because it becomes the MDI parent of the document and
        ' reads the data.ini written just above.
        Dim p As New Fenetre_Principale()
        p.Show()
        Application.DoEvents()
        ' Three readings whose min, max and mean (320, 360, 340) match the fields set below.
        Dim valeurs = {320.0, 340, 360}
        Dim f As New Fenetre_Fille With {.typeFich = 1, .nbrValeur = 3, .tableau = valeurs, .tableauCom = {"", "", ""}, .Text = "Bureau",
            .commentaireGlobale = "", .nomCli = "", .adresse1Cli = "", .adresse2Cli = "", .cpCli = "", .adresse3Cli = "", .observaCli = "",
            .numSerieAppareil = "", .numSerieCellule = "", .dateEtalonnage = "", .numeroCertificat = "", .referenceFichier = "",
            .heureDepart = New DateTime(2020, 3, 4, 8, 30, 0), .pasTempo = 10, .hauteur = 0.75, .surface = 12, .min = 320, .max = 360, .moy = 340}
        ' One grid row per value, matching nbrValeur = 3, before the record is saved.
        f.dataGridValeurs.Rows.Add(3)
        Dim chemin = Path.Combine(dossier, "releve.ldt")
        ' The record is saved and then read back into a second window, so the document under test
        ' comes from the file and not from the fields above.
        f.SauvegardeVersFichier(chemin)
        Dim g As New Fenetre_Fille With {.typeFich = 1}
        Assert.True(g.LectureDepuisFichier(chemin))
        g.MdiParent = p
        g.type = 0
        g.Show()
        ' Switches to the second tab and pumps pending messages so its controls are laid out
        ' before the tests use them.
        g.TabControlFichier.SelectedIndex = 1
        Application.DoEvents()
        Return g
    End Function

    ' Runs action while a timer confirms the first dialog of type T it opens, after regler.
    Private Sub Valider(Of T As Form)(ByVal action As Action, Optional ByVal regler As Action(Of T) = Nothing)
        ' Only the first dialog of type T is handled, because the timer keeps ticking while action
        ' runs.
        Dim fait As Boolean
        Using minuteur As New Timer With {.Interval = 100}
            AddHandler minuteur.Tick, Sub()
                                          Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                          ' The timer's ticks are pumped by the dialog's own modal
                                          ' loop, which blocks action; waiting for Visible avoids
                                          ' touching a form that is still being set up.
                                          If d Is Nothing OrElse fait OrElse Not d.Visible Then Return
                                          fait = True
                                          If regler IsNot Nothing Then regler(d)
                                          ' Controls("boutonValid") searches only the form's
                                          ' direct children, so the button must sit directly on
                                          ' the dialog.
                                          CType(d.Controls("boutonValid"), Button).PerformClick()
                                      End Sub
            minuteur.Start()
            action()
        End Using
        ' Fails the test when action never opened a visible dialog of type T.
        Assert.True(fait)
    End Sub

    ''' <summary>
    ''' Gathers the names from the second level of the lamp tree only, skipping the group nodes
    ''' above them.
    ''' </summary>
    Private Function Noms(ByVal f As Fenetre_Fille) As List(Of String)
        Dim l As New List(Of String)
        For Each groupe As HybridTools.Forms.TreeListNode In f.treeeListLampe.Nodes
            For Each n As HybridTools.Forms.TreeListNode In groupe.Nodes
                l.Add(n.Text)
            Next
        Next
        Return l
    End Function

    ' Raises a protected On<Event> of a control, as the window system does for a user action.
    Private Sub Lever(ByVal c As Control, ByVal evenement As String, ByVal e As EventArgs)
        ' The lookup matches the exact runtime type of e, so e must be the exact argument type of
        ' the On<Event> method or GetMethod returns Nothing.
        GetType(Control).GetMethod("On" & evenement, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    <Fact>
    Public Sub Ajout_Lampe_Par_Le_Dialogue_Va_Sur_Le_Plan_Et_Dans_L_Arbre()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick(),
                                        Sub(d)
                                            d.textDescription.Text = "Plafonnier"
                                            ' A non-numeric colour temperature is stored as 0,
                                            ' which the assertion below checks.
                                            d.textTemp.Text = "abc"
                                        End Sub)

        Dim lampe = f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().Single()
        ' The first lamp on a plan is named E1.
        Assert.Equal({"E1", "Plafonnier", "0"}, {lampe.valeur, lampe.description, CStr(lampe.tempCouleur)})
        Assert.Equal({"E1"}, Noms(f))
    End Sub

    ' The rotation of an angular piece snaps down to a quarter turn: 135 is kept as 90.
    <Fact>
    Public Sub Ajout_Meuble_Angulaire_Garde_Sa_Rotation()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Meuble)(Sub() f.boutonAjoutMeuble.PerformClick(),
                                         Sub(d)
                                             d.radioAng.Checked = True
                                             d.TrackBar1.Value = 135
                                             ' Setting Value does not raise Scroll, so OnScroll is
                                             ' called to run the dialog's scroll handler as a user
                                             ' drag would.
                                             GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.TrackBar1, {EventArgs.Empty})
                                         End Sub)

        Dim meuble = f.PictureBox_Graphique.Controls.OfType(Of elementMeuble)().Single()
        Assert.Equal({CInt(styleMeuble.bureau), 90}, {CInt(meuble.skin), meuble.rotate})
        ' Furniture is numbered with a P prefix, separately from lamps.
        Assert.Equal({"P1"}, Noms(f))
    End Sub

    ' The preview of an angular piece draws its outline once its Region is set by a first paint.
    <Fact>
    Public Sub Apercu_Du_Meuble_Angulaire_Montre_Le_Bureau()
        Dim f = Document()
        Dim image As Bitmap = Nothing
        Valider(Of Fenetre_Ajout_Meuble)(Sub() f.boutonAjoutMeuble.PerformClick(),
                                         Sub(d)
                                             d.radioAng.Checked = True
                                             Dim apercu = d.pictureApercu.Controls.OfType(Of elementMeuble)().Single()
                                             image = New Bitmap(apercu.Width, apercu.Height)
                                             apercu.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
                                             apercu.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
                                         End Sub)

        ' The outline of the left leg stands out from the plain area beside the desk.
        Assert.NotEqual(image.GetPixel(image.Width * 3 \ 4, image.Height \ 4), image.GetPixel(1, image.Height \ 2))
    End Sub

    <Fact>
    Public Sub Ajout_Fenetre_Et_Mur_Seule_La_Fenetre_Est_Listee()
        Dim f = Document()
        ' One opening is added as a window and a second as a wall through the same dialog.
        Valider(Of Fenetre_Ajout_porte)(Sub() f.boutonPorte.PerformClick(), Sub(d) d.radioFenetre.Checked = True)
        Valider(Of Fenetre_Ajout_porte)(Sub() f.boutonPorte.PerformClick(), Sub(d) d.radioMur.Checked = True)

        Dim portes = f.PictureBox_Graphique.Controls.OfType(Of elementPorte)().OrderBy(Function(p) p.valeur).ToList()
        ' A window is named with the O prefix and a wall with the M prefix; ordinal sorting puts
        ' "M1" before "O1".
        Assert.Equal({"M1 mur", "O1 fenetre"}, portes.Select(Function(p) p.valeur & " " & p.type.ToString()))
        ' The wall is placed on the plan but is not listed in the tree.
        Assert.Equal({"O1"}, Noms(f))
    End Sub

    <Fact>
    Public Sub Copier_Coller_Donne_Une_Seconde_Lampe()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick())
        ' The light flux is changed after the lamp is added, so an equal value on the paste shows
        ' that the copy carries it over.
        f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().Single().fluxLumi = 2600
        f.CopierLelementTool.PerformClick()
        f.CollerLelementTool.PerformClick()

        ' The pasted lamp receives the next free number, E2.
        Assert.Equal({"E1", "E2"}, f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().Select(Function(l) l.valeur).OrderBy(Function(v) v))
        Assert.All(f.PictureBox_Graphique.Controls.OfType(Of elementLampe)(), Sub(l) Assert.Equal(2600, l.fluxLumi))
        Assert.Equal({"E1", "E2"}, Noms(f))
    End Sub

    <Fact>
    Public Sub Supprimer_Puis_Annuler_Rend_La_Lampe()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick(), Sub(d) d.textDescription.Text = "Applique")
        ' The lamp just added is the one removed, so adding a lamp leaves it selected.
        f.SupprimerLelementTool.PerformClick()
        Assert.Empty(f.PictureBox_Graphique.Controls.OfType(Of elementLampe)())

        f.contextAnnuler.PerformClick()
        Dim lampe = f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().Single()
        ' Undo brings back the same name and description, not a fresh lamp.
        Assert.Equal({"E1", "Applique"}, {lampe.valeur, lampe.description})
    End Sub

    <Fact>
    Public Sub Modifier_Change_La_Lampe_Selectionnee()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick(), Sub(d) d.textDescription.Text = "Applique")
        Dim lu As String = Nothing
        ' The modify dialog opens pre-filled from the selected lamp, which is what lu records.
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.ModifierLelementTool.PerformClick(),
                                        Sub(d)
                                            lu = d.textDescription.Text
                                            d.textDescription.Text = "Plafonnier"
                                            d.radioRect.Checked = True
                                        End Sub)

        Dim lampe = f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().Single()
        ' Choosing the rectangular option stores the neon skin on the lamp.
        Assert.Equal({"Applique", "Plafonnier", CStr(stylesLampes.neon)}, {lu, lampe.description, CStr(lampe.skin)})
    End Sub

    <Fact>
    Public Sub Informations_Montrent_La_Lampe_Selectionnee()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick(), Sub(d) d.textTypeLumi.Text = "T5")
        Dim lu As String = Nothing
        ' The information window has no validate button, so this timer reads its label and closes
        ' it instead of using Valider.
        Using minuteur As New Timer With {.Interval = 100}
            AddHandler minuteur.Tick, Sub()
                                          Dim d = Application.OpenForms.OfType(Of Fenetre_Infos_Lampe)().FirstOrDefault()
                                          If d Is Nothing OrElse lu IsNot Nothing Then Return
                                          lu = d.labelTypeResult.Text
                                          d.Close()
                                      End Sub
            minuteur.Start()
            f.InformationsComplètesTool.PerformClick()
        End Using
        Assert.Equal("T5", lu)
    End Sub

    <Fact>
    Public Sub Double_Clic_Sur_Le_Plan_Ecrit_Le_Degrade_Dans_Data_Ini()
        Dim f = Document()
        ' A double click on the plan opens the background dialog; style index 1 and four colours
        ' are set before it is validated.
        Valider(Of Fenetre_Fond_Picture)(Sub() Lever(f.PictureBox_Graphique, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 10, 10, 0)),
                                         Sub(d)
                                             d.comboStyle.SelectedIndex = 1
                                             d.pict1.BackColor = Color.Red : d.pict2.BackColor = Color.Green
                                             d.pict3.BackColor = Color.Blue : d.pict4.BackColor = Color.Yellow
                                         End Sub)

        Dim donnees = Path.Combine(dossier, "data.ini")
        ' Validation writes the style index and each colour as its ARGB integer under the data
        ' section.
        Assert.Equal({"1", CStr(Color.Red.ToArgb()), CStr(Color.Green.ToArgb()), CStr(Color.Blue.ToArgb()), CStr(Color.Yellow.ToArgb())},
                     {"typedegrade", "couleur1", "couleur2", "couleur3", "couleur4"}.Select(Function(k) INI.GetIni("data", k, donnees)))
    End Sub

    ' Two lamps selected together follow the move handle of one of them.
    <Fact>
    Public Sub La_Poignee_Deplace_Toute_La_Selection()
        Dim f = Document()
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick())
        Valider(Of Fenetre_Ajout_Lampe)(Sub() f.boutonAjoutlampe.PerformClick())
        Dim lampes = f.PictureBox_Graphique.Controls.OfType(Of elementLampe)().ToList()
        ' The second lamp is moved 100 px right so the two expected positions differ.
        lampes(1).Location = New Point(100, 0)
        lampes(1).SelectControl()
        ' As a Ctrl+click on the first one leaves it.
        lampes(0).selection = True
        ' Exactly one move handle may be visible at this point.
        Dim poignee = f.PictureBox_Graphique.Controls.OfType(Of boutonDeplac)().Single(Function(b) b.Visible)

        Lever(poignee, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Lever(poignee, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 20, 0))
        Lever(poignee, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 30, 20, 0))

        ' Both lamps move by the drag offset (30, 20): the first from the origin to (30, 20) and
        ' the second from (100, 0) to (130, 20).
        Assert.Equal({New Point(30, 20), New Point(130, 20)}, lampes.Select(Function(l) l.Location))
    End Sub

    <Fact>
    Public Sub Annuler_Le_Degrade_Laisse_Data_Ini()
        Dim f = Document()
        Dim donnees = Path.Combine(dossier, "data.ini")
        ' Snapshot of data.ini taken before the dialog opens.
        Dim avant = File.ReadAllText(donnees)
        Dim annule As Boolean
        Using minuteur As New Timer With {.Interval = 100}
            AddHandler minuteur.Tick, Sub()
                                          Dim d = Application.OpenForms.OfType(Of Fenetre_Fond_Picture)().FirstOrDefault()
                                          If d Is Nothing OrElse annule OrElse Not d.Visible Then Return
                                          annule = True
                                          d.pict1.BackColor = Color.Red
                                          ' A colour is changed before Cancel, so an unchanged
                                          ' file shows that Cancel writes nothing.
                                          d.boutonAnnul.PerformClick()
                                      End Sub
            minuteur.Start()
            ' The dialog opens here from a double click on the temporal graph, not the plan.
            Lever(f.picture_tempo_graph, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 10, 10, 0))
        End Using
        Assert.True(annule)
        Assert.Equal(avant, File.ReadAllText(donnees))
    End Sub

    <Fact>
    Public Sub Langues_Retraduit_La_Fenetre()
        Dim f = Document()
        Dim p As Fenetre_Principale = f.MdiParent
        For Each item As ToolStripMenuItem In p.Languesmenu.DropDownItems
            If item.Text = "English" Then item.PerformClick()
        Next
        Dim anglais = Path.Combine(Application.StartupPath, "langues", "English.ini")
        ' The expected texts are read from English.ini itself rather than written out here.
        Assert.Equal(INI.GetIni("fenetre", "copier", anglais), f.CopierLelementTool.Text)
        Assert.Equal(INI.GetIni("fenetre", "lampes", anglais), f.checkLampe.Text)
        ' Checks that the French entry differs, so the English comparison above cannot pass on an
        ' unchanged label.
        Assert.NotEqual(INI.GetIni("fenetre", "lampes", Path.Combine(Application.StartupPath, "langues", "Français.ini")), f.checkLampe.Text)
        ' French is restored because the language choice persists in data.ini and in shared state
        ' for later tests.
        For Each item As ToolStripMenuItem In p.Languesmenu.DropDownItems
            If item.Text = "Français" Then item.PerformClick()
        Next
    End Sub
End Class
