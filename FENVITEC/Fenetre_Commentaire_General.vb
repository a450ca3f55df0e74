''' <summary>
''' Dialog for viewing and editing six text values held by the main window's active child: general
''' comment, device and cell serial numbers, calibration date, certificate number and file
''' reference. Load translates the captions from the language INI file and copies the values into
''' text boxes. The validate button writes them back.
''' </summary>
Public Class Fenetre_Commentaire_General
    ''' <summary>
    ''' Must be set before the form loads, because both handlers read its active MDI child.
    ''' </summary>
    Public fen As Fenetre_Principale

    Private Sub Fenetre_Commentaire_General_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Fenetre_Commentaire_General_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Fenetre_Commentaire_General_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonValid)

        Me.Opacity = 100
        ' The active child must be a Fenetre_Fille; CType throws for any other form type.
        Dim f As Fenetre_Fille = CType(fen.ActiveMdiChild, Fenetre_Fille)

        'On traduit :
        Me.Text = INI.GetIni("note", "infosCampagne", cheminlangue) & " :"
        Me.boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)
        Me.labelComment.Text = INI.GetIni("note", "commentgenerel", cheminlangue) & " :"
        Me.lblNumSerieApp.Text = INI.GetIni("note", "numSerieAppareil", cheminlangue) & " :"
        Me.lblNumSerieCell.Text = INI.GetIni("note", "numSerieCellule", cheminlangue) & " :"
        Me.lblDateEtalon.Text = INI.GetIni("impression", "datedernier", cheminlangue) & " :"
        Me.lblNumEtalon.Text = INI.GetIni("impression", "numcertif", cheminlangue) & " :"
        Me.lblRefFichier.Text = INI.GetIni("note", "referenceFichier", cheminlangue) & " :"

        Me.textComment.Text = f.commentaireGlobale
        Me.txtNumSerieApp.Text = f.numSerieAppareil
        Me.txtNumSerieCell.Text = f.numSerieCellule
        Me.txtDateEtalon.Text = f.dateEtalonnage
        Me.txtNumEtalon.Text = f.numeroCertificat
        Me.txtRefFichier.Text = f.referenceFichier
    End Sub

    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        ' The child is looked up again here, so the values go to whichever child is active when
        ' the button is clicked.
        Dim f As Fenetre_Fille = CType(fen.ActiveMdiChild, Fenetre_Fille)

        ' Text is stored as typed with no checks, so the calibration date stays a free string.
        f.commentaireGlobale = Me.textComment.Text
        f.numSerieAppareil = Me.txtNumSerieApp.Text
        f.numSerieCellule = Me.txtNumSerieCell.Text
        f.dateEtalonnage = Me.txtDateEtalon.Text
        f.numeroCertificat = Me.txtNumEtalon.Text
        f.referenceFichier = Me.txtRefFichier.Text
    End Sub
End Class
