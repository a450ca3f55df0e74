Imports System.IO

Public Class GrilleValeursTests
    Private ReadOnly dossier As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private principale As Fenetre_Principale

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

    Private Function Document(ByVal typeFich As Integer, ByVal valeurs() As Double, ByVal nom As String) As String
        Dim f As New Fenetre_Fille With {.typeFich = typeFich, .nbrValeur = valeurs.Length, .tableau = valeurs, .Text = "Bureau",
            .tableauCom = valeurs.Select(Function(v) "").ToArray(), .commentaireGlobale = "",
            .nomCli = "", .adresse1Cli = "", .adresse2Cli = "", .cpCli = "", .adresse3Cli = "", .observaCli = "",
            .numSerieAppareil = "", .numSerieCellule = "", .dateEtalonnage = "", .numeroCertificat = "", .referenceFichier = "",
            .heureDepart = New DateTime(2020, 3, 4, 8, 30, 0), .pasTempo = 60, .hauteur = 0.75, .surface = 12, .min = 100, .max = 650, .moy = 375, .uniformite = 0.25}
        If valeurs.Length > 0 Then f.dataGridValeurs.Rows.Add(valeurs.Length)
        ' 4 rows 2 m apart by 3 columns 1.5 m apart, held as Fenetre_Fille_Load leaves them.
        f.nbligne = 3 : f.nbcolonne = 2 : f.ecartLigne = 7 : f.ecartColonne = 4
        Dim chemin = Path.Combine(dossier, nom)
        f.SauvegardeVersFichier(chemin)
        Return chemin
    End Function

    ' Opens chemin as Fenetre_Principale opens a file.
    Private Function Ouvrir(ByVal chemin As String, Optional ByVal repondre As Action(Of Form) = Nothing) As Fenetre_Fille
        If principale Is Nothing Then
            File.WriteAllText(Path.Combine(dossier, "data.ini"), "[data]" & vbCrLf & "langue=Français" & vbCrLf & "dossierreleve=" & dossier & vbCrLf)
            Module_Variables_Globales.dir = dossier
            InstallerLangues()
            principale = New Fenetre_Principale()
            Avec(Sub() principale.Show())
        End If
        Dim f As New Fenetre_Fille
        Assert.True(f.LectureDepuisFichier(chemin))
        f.SaveTableauValeurs(f.listProv)
        f.MdiParent = principale
        f.Text = Path.GetFileName(chemin)
        f.type = 1
        Avec(Sub() f.Show(), repondre)
        Return f
    End Function

    ' A mapping as the instrument download leaves it: with its order still 0.
    Private Function Telecharge(ByVal chemin As String) As String
        Dim octets = File.ReadAllBytes(chemin)
        BitConverter.GetBytes(0).CopyTo(octets, 16 + 4 + 4 + 4 * chemin.Length + 6 * 4 + 4 + 4 + 4 + 4 * "Bureau".Length + 4)
        Security.Cryptography.MD5.Create().ComputeHash(octets, 16, octets.Length - 16).CopyTo(octets, 0)
        File.WriteAllBytes(chemin, octets)
        Return chemin
    End Function

    Private Sub Montrer(ByVal f As Fenetre_Fille)
        Console.WriteLine("tableau " & String.Join(" ", f.tableau))
        Console.WriteLine("nb " & f.nbligne & " " & f.nbcolonne & " ecart " & f.ecartLigne & " " & f.ecartColonne & " ordre " & f.ordre & " reglcarto " & f.reglcarto.Enabled)
        For i = 0 To f.DataGridView1.RowCount - 1
            Dim r = i
            Console.WriteLine("DGV1 " & r & ": " & String.Join(" | ", Enumerable.Range(0, 6).Select(Function(c) CStr(f.DataGridView1.Item(c, r).Value))) & "   DGV: " & String.Join(" | ", Enumerable.Range(0, 5).Select(Function(c) CStr(f.dataGridValeurs.Item(c, r).Value))))
        Next
    End Sub

    <Fact>
    Public Sub Explorer()
        Dim f = Ouvrir(Telecharge(Document(2, {100, 150, 200, 250, 300, 310, 180, 260, 340, 420, 140, 220}, "salle.ldc")))
        Montrer(f)
        Avec(Sub() f.reglageCarto(), Sub(d)
                                         Dim o As Fenetre_Ordre_Valeur = d
                                         o.sensHG.Selected = False : o.sensD.Selected = True
                                         o.boutonValid.PerformClick()
                                     End Sub)
        Montrer(f)
        Console.WriteLine(String.Join(",", Directory.GetFiles(dossier, "*", SearchOption.AllDirectories)))
    End Sub
End Class
