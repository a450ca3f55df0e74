Imports System.IO
Public Class CartoTempoTests
    Private Function Ouvrir(ByVal chemin As String, ByVal typeFich As Integer) As Fenetre_Fille
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "fenvitec_cartotempo")
        Directory.CreateDirectory(dossier)
        File.WriteAllText(Path.Combine(dossier, "data.ini"), "[data]" & vbCrLf & "langue=Français" & vbCrLf & "dossierreleve=" & dossier & vbCrLf, Text.Encoding.GetEncoding(1252))
        Module_Variables_Globales.dir = dossier
        InstallerLangues()
        FermerLesMessages()
        Dim p As New Fenetre_Principale()
        p.Show()
        Application.DoEvents()
        Dim f As New Fenetre_Fille With {.typeFich = typeFich}
        f.LectureDepuisFichier(chemin)
        f.MdiParent = p
        f.type = 1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub Essai()
        Dim f = Ouvrir("/tmp/g2/salle.ldc", 2)
        Dim t = CType(f.Controls.Find("TabControlFichier", True)(0), TabControl)
        Console.WriteLine("pages " & t.TabPages.Count & " sel " & t.SelectedIndex)
        t.SelectedIndex = 1
        Application.DoEvents()
        Console.WriteLine("sel " & t.SelectedIndex & " vis " & t.TabPages(1).Visible & " " & t.TabPages(0).Visible & " " & t.TabPages(1).Name)
        Dim pb = CType(f.Controls.Find("PictureBox_Graphique", True)(0), PictureBox)
        Console.WriteLine("pb " & pb.Size.ToString() & " " & pb.Visible)
        Dim bmp As New Bitmap(f.Width, f.Height)
        f.DrawToBitmap(bmp, New Rectangle(0, 0, f.Width, f.Height))
        bmp.Save("/tmp/g2/t1.png")
        Console.WriteLine(String.Join("|", Installation.Messages))
    End Sub
End Class
