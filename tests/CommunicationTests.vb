' The 'Déchargement' window (Fenetre_Communication) against the stand-in light meter of
' stubs/Instrument, which each test starts on its own port /dev/ttyUSB90 with its own campaigns.
' The test host needs stubs/Instrument/modemlines.so preloaded (LD_PRELOAD, as .ci/run sets it).
' The window is shown and its buttons clicked; a timer answers its dialogs and message boxes.
' The tests set the program's shared folders and language, so they run apart from the others.
<CollectionDefinition("Instrument", DisableParallelization:=True)>
Public Class CollectionInstrument
End Class

<Collection("Instrument")>
Public Class CommunicationTests
    Implements IDisposable

    Private Const Port As String = "/dev/ttyUSB90"
    Private ReadOnly dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly instrument As Process
    Private ReadOnly fenetre As New Fenetre_Communication
    Private WithEvents repondeur As New Timer With {.Interval = 100}

    Public Sub New()
        Dim racine = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(racine, "FENVITEC.slnx"))
            racine = IO.Path.GetDirectoryName(racine.TrimEnd("/"c))
        Loop
        IO.Directory.CreateDirectory(dossier)
        IO.File.WriteAllLines(IO.Path.Combine(dossier, "campagnes.txt"), {
            "decalage -3600",
            "uniformite 1 14/03/2024 09:12:30 95", "412 398 405",
            "temporelle 1 15/03/2024 08:00:00 10", "320 -1 325",
            "cartographie 1 2.5 1.5", "300 310 320", "305 318 326"})
        IO.File.WriteAllLines(IO.Path.Combine(dossier, "data.ini"), {"[data]", "COM=" & Port, "dossierreleve=" & dossier})
        Module_Variables_Globales.dir = dossier
        Module_Variables_Globales.dirReleve = dossier
        Module_Variables_Globales.cheminlangue = IO.Path.Combine(racine, "FENVITEC/langues/Français.ini")

        Dim exe = IO.Path.Combine(racine, "stubs/Instrument/bin/Debug/net48/Instrument.exe")
        instrument = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" 90 ""{1}""", exe, IO.Path.Combine(dossier, "campagnes.txt"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        For i = 1 To 100
            If IO.File.Exists(Port) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Installation.Reponse = DialogResult.Yes
        fenetre.Show()
        repondeur.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        repondeur.Stop()
        fenetre.Close()
        If Not instrument.HasExited Then
            Process.Start("kill", CStr(instrument.Id)).WaitForExit()
            instrument.WaitForExit(5000)
        End If
        Installation.Reponse = DialogResult.OK
        For i = 1 To 50
            If Not IO.File.Exists(Port) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        IO.Directory.Delete(dossier, True)
    End Sub

    ' Answers the name dialog with "essai" and every message box with Yes (or its only button).
    Private Sub repondeur_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles repondeur.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is Fenetre_Nom_Dechargement Then
                f.Controls.Find("textBoxNom", True)(0).Text = "essai"
                CType(f.Controls.Find("boutonValid", True)(0), Button).PerformClick()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Private Sub Cliquer(ByVal bouton As String)
        CType(fenetre.Controls.Find(bouton, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Function Texte(ByVal membre As String) As String
        Return GetType(Fenetre_Communication).GetProperty(membre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fenetre).Text
    End Function

    ' A file of the records folder, read from past its header: MD5, version, name, six zeros,
    ' two ones and the name again, the name as a length and one Int32 per character.
    Private Function Fichier(ByVal nom As String) As IO.BinaryReader
        Dim lecteur As New IO.BinaryReader(IO.File.OpenRead(IO.Path.Combine(dossier, nom)))
        lecteur.ReadBytes(16 + 4 + 4 + 4 * nom.Length + 6 * 4 + 2 * 4 + 4 + 4 * nom.Length)
        Return lecteur
    End Function

    Private Function HeureLIS() As Date
        Return Date.ParseExact(Texte("label_heure_LIS_res"), "dd/MM/yyyy HH:mm:ss", Nothing)
    End Function

    <Fact>
    Public Sub Connexion_Lit_Puis_Regle_L_Horloge()
        Assert.Equal(Port, fenetre.Controls.Find("combo_port", True)(0).Text)
        Cliquer("boutonConnexPort")
        Assert.Equal("3", Texte("label_nb_camp_res"))
        Assert.InRange(HeureLIS(), Now.AddHours(-1).AddSeconds(-5), Now.AddHours(-1).AddSeconds(5))

        Cliquer("boutonReglageHorloge")
        Assert.InRange(HeureLIS(), Now.AddSeconds(-5), Now.AddSeconds(5))
    End Sub

    <Fact>
    Public Sub Dechargement_Ecrit_Un_Fichier_Par_Campagne()
        Cliquer("boutonConnexPort")
        Cliquer("GlassButton1")
        ' Enregistre sets DialogResult once the files are written and its message box answered.
        For i = 1 To 100
            If fenetre.DialogResult = DialogResult.OK Then Exit For
            Threading.Thread.Sleep(100)
            Application.DoEvents()
        Next
        Assert.Equal({"u_1_essai.ldu", "t_1_essai.ldt", "c_1_essai.ldc"}, fenetre.tab_fichier_ouvert)

        ' After each file's header: type, 0, unit, date in ticks, then the type's own fields.
        Using u = Fichier("u_1_essai.ldu"), t = Fichier("t_1_essai.ldt"), c = Fichier("c_1_essai.ldc")
            Assert.Equal({0, 0, 1}, {u.ReadInt32(), u.ReadInt32(), u.ReadInt32()})
            Assert.Equal(New Date(2024, 3, 14, 9, 12, 30).Ticks, u.ReadInt64())
            Assert.Equal(95, u.ReadInt32())
            u.ReadBytes(4 * 7)
            Assert.Equal({398.0F, 412.0F, 405.0F}, {u.ReadSingle(), u.ReadSingle(), u.ReadSingle()})

            Assert.Equal({1, 0, 1}, {t.ReadInt32(), t.ReadInt32(), t.ReadInt32()})
            Assert.Equal(New Date(2024, 3, 15, 8, 0, 0).Ticks, t.ReadInt64())
            Assert.Equal(10, t.ReadInt32())
            t.ReadBytes(4 * 4)
            Assert.Equal(3, t.ReadInt32())
            ' Each reading: two zeros, the reading, a zero, the reading again; -1 becomes 0.
            For Each lux In {320.0F, 0.0F, 325.0F}
                Assert.Equal({0, 0}, {t.ReadInt32(), t.ReadInt32()})
                Assert.Equal({lux, 0.0F, lux}, {t.ReadSingle(), t.ReadSingle(), t.ReadSingle()})
            Next

            Assert.Equal({2, 0, 1}, {c.ReadInt32(), c.ReadInt32(), c.ReadInt32()})
            c.ReadBytes(8 + 4)
            Assert.Equal({1.5F, 2.5F}, {c.ReadSingle(), c.ReadSingle()})
            c.ReadBytes(4 * 2)
            Assert.Equal(6, c.ReadInt32())
            ' Each point, column by column: row, column (from 1), the reading, a zero, the reading again.
            For Each point In {({1, 1, 300.0F}), ({2, 1, 305.0F}), ({1, 2, 310.0F}), ({2, 2, 318.0F}), ({1, 3, 320.0F}), ({2, 3, 326.0F})}
                Assert.Equal({CInt(point(0)), CInt(point(1))}, {c.ReadInt32(), c.ReadInt32()})
                Assert.Equal({point(2), 0.0F, point(2)}, {c.ReadSingle(), c.ReadSingle(), c.ReadSingle()})
            Next
            ' The highest column and row counters, as nbcolonne and nbligne.
            Assert.Equal({3, 2}, {c.ReadInt32(), c.ReadInt32()})
        End Using

        ' Opened as the campaign list opens it: 2 rows by 3 columns (held as last indices), every reading.
        Dim principale As New Fenetre_Principale()
        principale.Show()
        Dim carte As New Fenetre_Fille
        Assert.True(carte.LectureDepuisFichier(IO.Path.Combine(dossier, "c_1_essai.ldc")))
        carte.SaveTableauValeurs(carte.listProv)
        carte.MdiParent = principale
        carte.type = 1
        carte.Show()
        Application.DoEvents()
        Assert.Equal({1, 2}, {carte.nbligne, carte.nbcolonne})
        Assert.Equal({300.0, 305, 310, 318, 320, 326}, carte.tableau.OrderBy(Function(v) v))
        Assert.Equal({300.0, 305, 310, 318, 320, 326}, carte.dataGridValeurs.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells(2).Value)).OrderBy(Function(v) v))
        principale.Dispose()
    End Sub

    ' Records as long as Enregistre copies them, two bytes past their fields (32 for &HAA, 14 plus 8
    ' a point for &HCC): the scan goes on to the next record, and a counter above 255 stays whole.
    <Fact>
    Public Sub Dechargement_Passe_D_Un_Enregistrement_Au_Suivant()
        Dim flux As New IO.MemoryStream
        Dim ecrivain As New IO.BinaryWriter(flux)
        ecrivain.Write({CByte(&HAA), CByte(1)})
        For Each champ In {14032024, 91230, 95, 0, 0, 0, 0}
            ecrivain.Write(champ)
        Next
        ecrivain.Write({CByte(0), CByte(0), CByte(&HCC), CByte(1)})
        ecrivain.Write(2.5F) : ecrivain.Write(1.5F)
        ecrivain.Write(CUShort(1)) : ecrivain.Write(CUShort(300)) : ecrivain.Write(CUShort(1))
        ecrivain.Write(500.0F)
        ecrivain.Write({CByte(0), CByte(0)})
        Dim membre = Function(nom As String) GetType(Fenetre_Communication).GetField(nom, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        flux.ToArray().CopyTo(CType(membre("tabReponse").GetValue(fenetre), Byte()), 0)
        membre("nom").SetValue(fenetre, "essai")
        fenetre.Controls.Find("label_nb_camp_res", True)(0).Text = "2"
        fenetre.tab_fichier_ouvert = New String(1) {}
        GetType(Fenetre_Communication).GetMethod("Enregistre", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fenetre, Nothing)

        Assert.Equal({"u_1_essai.ldu", "c_1_essai.ldc"}, fenetre.tab_fichier_ouvert)
        Using c = Fichier("c_1_essai.ldc")
            ' Type, 0, unit, date, the spacings and the point count, as above.
            c.ReadBytes(3 * 4 + 8 + 4 + 2 * 4 + 4 * 2 + 4)
            Assert.Equal({300, 1}, {c.ReadInt32(), c.ReadInt32()})
        End Using
    End Sub

    ' LX200 > Déchargement, twice: each time a new window connects and downloads ("save and
    ' show"), then the campaign list opens and the explorer panel lists the files.
    <Fact>
    Public Sub Dechargement_Du_Menu_Montre_Les_Campagnes_A_Chaque_Fois()
        InstallerLangues()
        Dim principale As New Fenetre_Principale()
        principale.Show()
        Dim occupe As Boolean
        Using minuteur As New Timer With {.Interval = 100}
            AddHandler minuteur.Tick, Sub()
                                          Dim d = Application.OpenForms.OfType(Of Fenetre_Communication)().FirstOrDefault(Function(c) c IsNot fenetre AndAlso c.Visible)
                                          If d Is Nothing OrElse occupe Then Return
                                          occupe = True
                                          Dim connexion = CType(d.Controls.Find("boutonConnexPort", True)(0), Button)
                                          If connexion.Enabled Then
                                              connexion.PerformClick()
                                              CType(d.Controls.Find("GlassButton1", True)(0), Button).PerformClick()
                                          Else
                                              d.Close()
                                          End If
                                      End Sub
            minuteur.Start()
            For fois = 1 To 2
                principale.MenuDechargement.PerformClick()
                occupe = False
                Assert.Equal(fois, Application.OpenForms.OfType(Of Fenetre_Liste_Campagne_Transfert)().Count())
            Next
        End Using

        Assert.Contains("t_1_essai.ldt", principale.treeFichiers.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        For Each liste In Application.OpenForms.OfType(Of Fenetre_Liste_Campagne_Transfert)().ToList()
            liste.Close()
        Next
        principale.Dispose()
    End Sub

    ' The steps of boutonViderMemoire_Click past its Yes/No box, which another test's timer may
    ' answer first with OK.
    <Fact>
    Public Sub Vider_La_Memoire_Remet_Le_Compte_A_Zero()
        Cliquer("boutonConnexPort")
        Assert.True(GetType(Fenetre_Communication).GetMethod("ViderMemoire", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fenetre, Nothing))
        Cliquer("boutonDeconnecter")
        Cliquer("boutonConnexPort")
        Assert.Equal("0", Texte("label_nb_camp_res"))
    End Sub

    <Fact>
    Public Sub Sans_Appareil_Sur_Le_Port_La_Connexion_Echoue()
        Process.Start("kill", CStr(instrument.Id)).WaitForExit()
        instrument.WaitForExit(5000)
        Cliquer("boutonConnexPort")
        Assert.Equal("Échec de la connexion.", Texte("label_statut"))
    End Sub
End Class
