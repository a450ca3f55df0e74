Public Class Fenetre_ChangerNom
    ''' <summary>
    ''' Le nouveau nom, sans extension, sous lequel le fichier de sauvegarde ("back...") est copié ;
    ''' l'appelant le lit après OK.
    ''' </summary>
    Public nom As String = ""

    Private Sub Fenetre_ChangerNom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonValid)
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonAnnuler)
        Me.Text = INI.GetIni("commun", "nom", cheminlangue) & " :"
        Me.boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)
        Me.boutonAnnuler.Text = INI.GetIni("commun", "annuler", cheminlangue)
    End Sub

    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        nom = Me.textBoxNom.Text
    End Sub
End Class
