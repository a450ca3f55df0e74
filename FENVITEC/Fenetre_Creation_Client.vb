' Edits the client details held by the Fenetre_Fille instance in f. Load copies its name, address
' lines, postal code and observation into the text boxes and localises the captions through GetIni
' with cheminlangue. A click on boutonValid writes the boxes back into f. The caller must assign f
' before the form loads, because Load reads from it straight away.
Option Strict On

Public Class Fenetre_Creation_Client
    Public f As Fenetre_Fille

    Private Sub Fenetre_Creation_Client_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub Fenetre_Creation_Client_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub Fenetre_Creation_Client_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangerCouleurBouton(boutonAnnul)
        ChangerCouleurBouton(boutonValid)
        Me.Opacity = 100
        Me.textNomCli.Text = f.nomCli
        Me.textAdresse1.Text = f.adresse1Cli
        Me.textAdresse2.Text = f.adresse2Cli
        Me.textville.Text = f.adresse3Cli
        Me.textCP.Text = f.cpCli
        Me.TextBox1.Text = f.observaCli

        Me.Text = GetIni("outils", "societe", Module_Variables_Globales.cheminlangue) + " :"
        Me.boutonAnnul.Text = GetIni("commun", "annuler", Module_Variables_Globales.cheminlangue)
        Me.boutonValid.Text = GetIni("commun", "valider", Module_Variables_Globales.cheminlangue)
        Me.labelNomCli.Text = GetIni("societe", "nom", Module_Variables_Globales.cheminlangue) + " :"
        Me.labelAdresse1.Text = GetIni("commun", "adresse", Module_Variables_Globales.cheminlangue) + " :"
        Me.labelobser.Text = GetIni("societe", "observation", Module_Variables_Globales.cheminlangue) + " :"
    End Sub


    Private Sub boutonValid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        f.nomCli = textNomCli.Text
        f.adresse1Cli = textAdresse1.Text
        f.adresse2Cli = textAdresse2.Text
        f.adresse3Cli = textville.Text
        ' The postal code is copied back only when IsNumeric accepts it. For example, "75001"
        ' replaces cpCli, while "75 A" or an emptied box leaves the earlier value in f unchanged.
        If (IsNumeric(textCP.Text)) Then
            f.cpCli = Me.textCP.Text
        End If
        f.observaCli = TextBox1.Text

    End Sub

End Class
