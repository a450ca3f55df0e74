''' <summary>
''' Lets the user pick a folder path. Load fills the text box with dirReleve and localises the
''' captions. boutonparcour opens the folder dialog rooted at the desktop and puts its choice into
''' the box, and boutonValid copies the box into the public path field for the caller to read.
''' </summary>
Public Class Fenetre_Dossier_Sauvegarde

    ''' <summary>
    ''' Keeps its previous value, which is Nothing if it was never set, unless boutonValid is
    ''' clicked while the box holds text.
    ''' </summary>
    Public path As String

    Private Sub Fenetre_Dossier_Sauvegarde_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub Fenetre_Dossier_Sauvegarde_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub Fenetre_Dossier_Sauvegarde_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangerCouleurBouton(boutonAnnul)
        ChangerCouleurBouton(boutonparcour)
        ChangerCouleurBouton(boutonValid)
        Me.Opacity = 100
        choixdossier.RootFolder = Environment.SpecialFolder.Desktop
        Me.textParcour.Text = dirReleve
        Me.Text = GetIni("sauvegarde", "emplac", Module_Variables_Globales.cheminlangue) + " :"
        Me.boutonAnnul.Text = GetIni("commun", "annuler", Module_Variables_Globales.cheminlangue)
        Me.boutonparcour.Text = GetIni("sauvegarde", "parcourir", Module_Variables_Globales.cheminlangue) + "..."
        Me.boutonValid.Text = GetIni("commun", "valider", Module_Variables_Globales.cheminlangue)
    End Sub

    Private Sub boutonparcour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonparcour.Click
        If choixdossier.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A cancelled dialog or an empty selection leaves the seeded or typed path in the box.
            If choixdossier.SelectedPath <> "" Then
                textParcour.Text = choixdossier.SelectedPath
            End If
        End If
    End Sub

    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        If textParcour.Text <> "" Then
            path = textParcour.Text
        End If
    End Sub
End Class
