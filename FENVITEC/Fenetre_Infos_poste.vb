''' <summary>
''' Window whose load handler styles GlassButton1, makes the form fully opaque and sets the button
''' caption from GetIni; its Activated and FormClosing handlers are empty.
''' </summary>
Public Class Fenetre_Infos_Poste

    '****************************************************************************
    Private Sub Fenetre_Infos_Poste_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub
    '****************************************************************************

    '****************************************************************************
    Private Sub Fenetre_Infos_Poste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangerCouleurBouton(GlassButton1)
        ' Form opacity runs from 0 to 1, and Windows Forms caps larger values at 1, so 100 gives a
        ' fully opaque window.
        Opacity = 100
        ' The caption comes from GetIni using "menu", "fermer" and cheminlangue, rather than being
        ' fixed in code.
        GlassButton1.Text = GetIni("menu", "fermer", cheminlangue)
    End Sub
    '****************************************************************************

    '****************************************************************************
    Private Sub Fenetre_Infos_Poste_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    '****************************************************************************

End Class
