Public Class Fenetre_Ajout_Commentaire
    ''' <summary>
    ''' Le commentaire d'une valeur ou d'un point de la courbe : l'appelant le donne avant
    ''' ShowDialog et le relit après OK.
    ''' </summary>
    Public Property Comm() As String
        Get
            Return Me.textComment.Text
        End Get
        Set(ByVal value As String)
            Me.textComment.Text = value
        End Set
    End Property

    Private Sub Fenetre_Ajout_Commentaire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonValid)
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonAnnuler)
        Me.Text = INI.GetIni("commun", "ajoutcom", cheminlangue)
        Me.boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)
        Me.boutonAnnuler.Text = INI.GetIni("commun", "annuler", cheminlangue)
    End Sub
End Class
