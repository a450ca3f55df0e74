Imports System.IO
Imports FENVITEC

Public Class DemarrageTests

    ' The start path of Fenetre_Principale's Load: data.ini is read from the shared folder, the
    ' stored language is chosen, the menus are labelled from it, and Langues relabels them.
    <Fact>
    Public Sub Load_LitDataIni_ChoisitLaLangue_EtLangues_Retraduit()
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "fenvitec_demarrage")
        Directory.CreateDirectory(dossier)
        File.WriteAllText(Path.Combine(dossier, "data.ini"), "[data]" & vbCrLf & "langue=English" & vbCrLf & "dossierreleve=" & dossier & vbCrLf)
        Module_Variables_Globales.dir = dossier
        InstallerLangues()
        FermerLesMessages()

        Dim f As New Fenetre_Principale()
        f.Show()
        Application.DoEvents()

        Assert.Equal("English", Module_Variables_Globales.languechoisi)
        Assert.Equal(dossier, Module_Variables_Globales.dirReleve)
        Assert.Equal("Open a record ...", f.OuvrirToolStripMenuItem.Text)

        For Each item As ToolStripMenuItem In f.Languesmenu.DropDownItems
            If item.Text = "Français" Then item.PerformClick()
        Next
        Assert.Equal("Ouvrir un relevé ...", f.OuvrirToolStripMenuItem.Text)
        Assert.Equal("Français", INI.GetIni("data", "langue", dossier & "/data.ini"))
        f.Close()
    End Sub

End Class
