''' <summary>
''' Sets up an information window for a luminaire and its lamp: on load it styles the close button
''' and fills the window title, the close button, the group boxes and the field labels with text
''' read from the language file at cheminlangue.
''' </summary>
Public Class Fenetre_Infos_Lampe

    Private Sub Fenetre_Infos_Lampe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated


    End Sub

    Private Sub Fenetre_Infos_Lampe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangerCouleurBouton(boutonFermer)
        ' Opacity is a fraction from 0 to 1, and the form clamps 100 down to 1.0, so the window
        ' ends up fully opaque.
        Me.Opacity = 100
        ' Each caption is read from a section and key of the file at cheminlangue, so pointing
        ' that path at another file changes the displayed language; most captions get " :"
        ' appended.
        Me.Text = INI.GetIni("lampe", "info", cheminlangue) & " :"
        boutonFermer.Text = INI.GetIni("menu", "fermer", cheminlangue)
        groupLumi.Text = INI.GetIni("commun", "luminaire", cheminlangue) & " :"
        labelType.Text = INI.GetIni("lampe", "lumitype", cheminlangue) & " :"
        labelConstr.Text = INI.GetIni("lampe", "fabri", cheminlangue) & " :"
        labelRend.Text = INI.GetIni("lampe", "lumirend", cheminlangue) & " :"
        labelNbr.Text = INI.GetIni("lampe", "nombtube", cheminlangue) & " :"
        labelAllum.Text = INI.GetIni("lampe", "nomballu", cheminlangue) & " :"
        labelFlux.Text = INI.GetIni("lampe", "fluxlumi", cheminlangue) & " :"
        groupLampe.Text = INI.GetIni("commun", "tube", cheminlangue) & " :"
        labelTypeLampe.Text = INI.GetIni("lampe", "ampoutype", cheminlangue) & " :"
        ' The same "fabri" key serves both the luminaire and the tube manufacturer labels, just as
        ' "fluxlumi" does for both flux labels.
        labelConstrlampe.Text = INI.GetIni("lampe", "fabri", cheminlangue) & " :"
        labelpui.Text = INI.GetIni("lampe", "tubepui", cheminlangue) & " :"
        labelCouleur.Text = INI.GetIni("lampe", "tempcoul", cheminlangue) & " :"
        labelIRC.Text = INI.GetIni("lampe", "irc", cheminlangue) & " :"
        labelFluxTube.Text = INI.GetIni("lampe", "fluxlumi", cheminlangue) & " :"
        labelEffi.Text = INI.GetIni("lampe", "efficacite", cheminlangue) & " :"
        labelDuree.Text = INI.GetIni("lampe", "dureevie", cheminlangue) & " :"
        groupDescr.Text = INI.GetIni("lampe", "description", cheminlangue) & " :"

    End Sub

    Private Sub Fenetre_Infos_Lampe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

  
End Class
