''' <summary>
''' Dialog that asks for a discharge name, showing a localized prefix label with today's short date
''' as the default text. Valider copies the text box into nom character by character, skipping / \ "
''' * ? &lt; &gt; | and :. Valider does not close the form, and Annuler closes it without changing
''' nom. GetNom reads or sets nom.
''' </summary>
Public Class Fenetre_Nom_Dechargement
    '################################################################################################
    '######################################## Global ################################################
    '################################################################################################
  
    Private nom As String = ""

    ''' <summary>
    ''' Méthode permettant d'obtenir le nom de la campagne
    ''' </summary>
    ''' <value>Le nom de la campagne</value>
    ''' <returns>Le nom de la campagne sous forme de String
    ''' </returns>
    Public Property GetNom() As String
        Get
            Return nom
        End Get
        Set(ByVal value As String)
            nom = value
        End Set
    End Property

    Private Sub Fenetre_Nom_Dechargement_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Fenetre_Nom_Dechargement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Fenetre_Nom_Dechargement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Opacity = 100
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonValid)
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonAnnuler)
        ' The window title comes from the "decharge" section of the language file at cheminlangue.
        Me.Text = INI.GetIni("decharge", "titre", cheminlangue) & " :"

        Me.boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)

        ' The type and number words are joined with underscores, and the trailing underscore puts
        ' the typed name directly after the prefix.
        Me.labelType.Text = INI.GetIni("decharge", "type", cheminlangue) & "_" & INI.GetIni("decharge", "numero", cheminlangue) & "_"

        Me.textBoxNom.Text = Now.ToShortDateString
        ' Sizes are based on the label's width. For example, with Panel1 at 300 and the label at
        ' 100, the box starts 4 pixels after the label and is 176 wide.
        Me.textBoxNom.Location = New Point(Me.labelType.Location.X + Me.labelType.Width + 4, Me.textBoxNom.Location.Y)
        Me.textBoxNom.Width = Me.Panel1.Width - Me.labelType.Width - 24
    End Sub

    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click

        ' Empty text skips the loop and leaves nom as it was.
        For i As Integer = 0 To Me.textBoxNom.Text.Length - 1

            If Me.textBoxNom.Text.Chars(i) = "/" Or Me.textBoxNom.Text.Chars(i) = "\" Or Me.textBoxNom.Text.Chars(i) = Chr(34) Or _
                Me.textBoxNom.Text.Chars(i) = "*" Or Me.textBoxNom.Text.Chars(i) = "?" Or _
                Me.textBoxNom.Text.Chars(i) = "<" Or Me.textBoxNom.Text.Chars(i) = ">" Or Me.textBoxNom.Text.Chars(i) = "|" Or Me.textBoxNom.Text.Chars(i) = ":" Then
                ' Removed characters add nothing, so "a/b:c" becomes "abc".
                nom = nom & ""
            Else
                ' nom is not cleared first, so each click appends to what nom already holds.
                nom = nom & Me.textBoxNom.Text.Chars(i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Ferme la fenêtre de saisie du nom
    ''' </summary>
    Private Sub boutonAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonAnnuler.Click
        Me.Close()
    End Sub
End Class
