''' <summary>
''' About window. On load it restyles the close button, sets the title and button caption through
''' GetIni from the "menu" section of cheminlangue, and shows the assembly name and version.
''' </summary>
Public Class Fenetre_A_Propos
    Private Sub Fenetre_A_Propos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonFermer)
        Me.Text = INI.GetIni("menu", "apropos", cheminlangue)
        Me.boutonFermer.Text = INI.GetIni("menu", "fermer", cheminlangue)
        Me.labelNom.Text = My.Application.Info.AssemblyName & " " & My.Application.Info.Version.ToString()
    End Sub
End Class
