''' <summary>
''' Lists campaign files by type in three collapsible panels and opens a chosen file in a child
''' window of the main MDI form. The constructor given file names sorts each name into the uni,
''' tempo or carto list by its last three characters. The three double-click handlers share one
''' path: they build a path under dirReleve, check that the file exists, load it into a new
''' Fenetre_Fille and show it. Each panel's state change resizes the form to fit all three panels.
''' </summary>
Public Class Fenetre_Liste_Campagne_Transfert

    Private Sub Fenetre_Liste_Campagne_Transfert_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Fenetre_Liste_Campagne_Transfert_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub Fenetre_Liste_Campagne_Transfert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Fenetre_Liste_Campagne_Transfert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Opacity = 100
        ChangerCouleurBouton(boutonFermer)
        ' The title, button and panel captions are read from the language INI file at
        ' cheminlangue, so the shown text follows the chosen language.
        Me.Text = INI.GetIni("liste", "titre", cheminlangue) + " :"
        boutonFermer.Text = INI.GetIni("menu", "fermer", cheminlangue)
        panel_uni.TitleText = INI.GetIni("liste", "uni", cheminlangue) + " :"
        panel_tempo.TitleText = INI.GetIni("liste", "temp", cheminlangue) + " :"
        panel_carto.TitleText = INI.GetIni("liste", "carto", cheminlangue) + " :"
        ' The form is kept above other windows, so the list stays visible while child windows
        ' open.
        Me.TopMost = True
    End Sub


    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' on genere la liste de campagne à partir du tableau de chaines passées
    ''' en parametre
    ''' </summary>
    ''' <param name="tab"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal tab() As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Each list is emptied before filling, so it holds only the names from tab.
        list_carto.Clear()
        list_uni.Clear()
        list_tempo.Clear()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        For i = 0 To tab.Length - 1
            ' The extension decides the list: "a.ldu" goes to uni and "a.ldt" goes to tempo. Any
            ' other name, including "ab" (Strings.Right returns all of a string shorter than 3),
            ' goes to carto. An empty array leaves all three lists empty.
            If (Strings.Right(tab(i), 3) = "ldu") Then
                list_uni.Items.Add(tab(i))
            ElseIf (Strings.Right(tab(i), 3) = "ldt") Then
                list_tempo.Items.Add(tab(i))
            Else
                list_carto.Items.Add(tab(i))
            End If

        Next
    End Sub

    Private Sub list_uni_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles list_uni.MouseDoubleClick
        Dim fenetre As New Fenetre_Fille

        ' The file is loaded before the window is set up and shown. If the name is empty, the file
        ' is missing or LectureDepuisFichier does not return True, the new Fenetre_Fille is never
        ' shown.
        If list_uni.SelectedItems(0).Text <> "" Then
            If IO.File.Exists(dirReleve + "\" + list_uni.SelectedItems(0).Text) Then
                If (fenetre.LectureDepuisFichier(dirReleve + "\" + list_uni.SelectedItems(0).Text) = True) Then
                    fenetre.SaveTableauValeurs(fenetre.listProv)
                    fenetre.MdiParent = My.Forms.Fenetre_Principale
                    fenetre.type = 1
                    fenetre.Show()

                End If

            End If

        End If
        ' This list is brought back in front of the child window that was just shown.
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' This follows the same path as the uni handler, but reads the selection from the carto list.
    ''' </summary>
    Private Sub list_carto_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles list_carto.MouseDoubleClick
        Dim fenetre As New Fenetre_Fille

        If list_carto.SelectedItems(0).Text <> "" Then
            If IO.File.Exists(dirReleve + "\" + list_carto.SelectedItems(0).Text) Then
                If (fenetre.LectureDepuisFichier(dirReleve + "\" + list_carto.SelectedItems(0).Text) = True) Then
                    fenetre.SaveTableauValeurs(fenetre.listProv)
                    fenetre.MdiParent = My.Forms.Fenetre_Principale
                    fenetre.type = 1
                    fenetre.Show()

                End If

            End If

        End If
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' This follows the same path as the uni handler, but reads the selection from the tempo list.
    ''' </summary>
    Private Sub list_tempo_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles list_tempo.MouseDoubleClick
        Dim fenetre As New Fenetre_Fille

        If list_tempo.SelectedItems(0).Text <> "" Then
            If IO.File.Exists(dirReleve + "\" + list_tempo.SelectedItems(0).Text) Then
                If (fenetre.LectureDepuisFichier(dirReleve + "\" + list_tempo.SelectedItems(0).Text) = True) Then
                    fenetre.SaveTableauValeurs(fenetre.listProv)
                    fenetre.MdiParent = My.Forms.Fenetre_Principale
                    fenetre.type = 1
                    fenetre.Show()

                End If

            End If

        End If
        Me.BringToFront()
    End Sub

    Private Sub boutonFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonFermer.Click
        Me.Close()
    End Sub

    Private Sub panel_uni_PanelStateChanged(ByVal sender As System.Object, ByVal e As Salamander.Windows.Forms.PanelEventArgs) Handles panel_uni.PanelStateChanged
        ' The height is the three panels plus the button plus a fixed 64 pixels (24 + 40). For
        ' example, panels of 100, 30 and 30 with a 25-pixel button give 249.
        Me.Height = panel_uni.Height + panel_tempo.Height + panel_carto.Height + boutonFermer.Height + 24 + 40
    End Sub

    Private Sub panel_tempo_PanelStateChanged(ByVal sender As System.Object, ByVal e As Salamander.Windows.Forms.PanelEventArgs) Handles panel_tempo.PanelStateChanged
        ' This uses the same formula as the uni handler, so the form gives the same height
        ' whichever panel changes.
        Me.Height = panel_uni.Height + panel_tempo.Height + panel_carto.Height + boutonFermer.Height + 24 + 40
    End Sub

    Private Sub panel_carto_PanelStateChanged(ByVal sender As System.Object, ByVal e As Salamander.Windows.Forms.PanelEventArgs) Handles panel_carto.PanelStateChanged
        Me.Height = panel_uni.Height + panel_tempo.Height + panel_carto.Height + boutonFermer.Height + 24 + 40
    End Sub


    Private Sub list_carto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list_carto.SelectedIndexChanged

    End Sub
End Class
