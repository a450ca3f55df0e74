' Handles mouse and button input for a form that shows a colour map or time-series graph along
' with a value grid and statistics trees. The colour-settings button copies the current palette
' into fenCartoCouleur, shows it modally, and on OK writes the choices back into form fields and
' StrucCoul before redrawing. On the main picture box, MouseDown, MouseMove and MouseUp share
' xstart/ystart/xend/yend and the rapportZoomX/rapportZoomY ratios, which Paint also recomputes.
' The two time graphs share decalageDebut and decalageFin, the number of grid rows hidden before
' and after the visible window, together with the sourisX drag anchor. The numeric modes typeAct
' and typeActTempo decide what each mouse event does.
Imports System.IO
Imports System.Math

Imports System.Drawing

Imports System.Windows.forms

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports UI.Glass

Imports LectPar
Imports System.Net.NetworkInformation
Imports ClassCalFlux
Imports ClassTraceurFlux
Imports System.Reflection
Imports System.Resources

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "Modification éléments"

    ''' <summary>
    ''' On OK, the dialog's choices are copied back, all three statistics trees are refilled,
    ''' StrucCoul is rebuilt, the source file may be backed up, and nouveau is set. On Cancel, only
    ''' the final refresh runs. An exception jumps to the Catch, which still refreshes, but any
    ''' assignments made before the failure stay in place.
    ''' </summary>
    Private Sub boutonReglageCarto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles boutonReglageCarto.Click

        ' affihage fenêtre réglage couleur
        Try


            ' The dialog is prefilled from the form's own fields, so reopening it shows the
            ' settings applied last time.
            fenCartoCouleur.min = min
            fenCartoCouleur.max = max
            fenCartoCouleur.textBH.Text = hauteur

            fenCartoCouleur.radioPerso.Checked = couleursPerso

            fenCartoCouleur.couleurDeb.BackColor = couleurDeb.BackColor
            fenCartoCouleur.couleurFin.BackColor = couleurFin.BackColor

            fenCartoCouleur.taillePas.Text = taillePas.Text


            If fenCartoCouleur.ShowDialog = DialogResult.OK Then

                If fenCartoCouleur.radioPerso.Checked Then

                    ' Ceiling rounds the typed step up, so "2.3" gives pas = 3. Non-numeric text
                    ' makes CDbl throw, and the rest of the update is abandoned in the Catch.
                    pas = Ceiling(CDbl(fenCartoCouleur.taillePas.Text))
                    ' image is set to Nothing in both branches, so any earlier value is dropped
                    ' whenever a palette is applied.
                    image = Nothing
                    couleursPerso = True
                    taillePas.Text = fenCartoCouleur.taillePas.Text

                Else

                    image = Nothing
                    couleursPerso = False

                End If

                ' hauteur is read before RemplirStats so the trees show the new height.
                hauteur = fenCartoCouleur.textBH.Text

                ' For a map with ordre 3 or 4, only treeListStats receives the row/column spacings
                ' and counts swapped. For example, ecartLigne goes where the other calls pass
                ' ecartColonne. The other two trees always get them unswapped, and only map files
                ' pass True as the 19th argument.
                If typeFich = typeFichier.Cartographie Then

                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, False, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, True, minapp, maxapp, moyapp, uniapp, typeFich)

                ElseIf typeFich = typeFichier.Temporel Then

                    ' Temporel files and all other types make identical calls. Only treeListStats
                    ' gets True as the 16th argument.
                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

                Else


                    RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
                    RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

                End If

                ' StrucCoul.degrade mirrors radioPerso and perso mirrors radioManuel. The start
                ' colour becomes the cold colour and the end colour the hot one.
                StrucCoul.degrade = fenCartoCouleur.radioPerso.Checked
                StrucCoul.perso = fenCartoCouleur.radioManuel.Checked
                StrucCoul.couleurChaude = fenCartoCouleur.couleurFin.BackColor
                StrucCoul.couleurFroide = fenCartoCouleur.couleurDeb.BackColor

                StrucCoul.nbrPerso = CType(fenCartoCouleur.NumericUpDown1.Value, Integer)

                ' The ReDim sizes both arrays to the NumericUpDown count and discards earlier
                ' levels. With a count of 0 the upper bound is -1, which gives empty arrays, and
                ' the loop below does not run.
                ReDim StrucCoul.persoColor(StrucCoul.nbrPerso - 1)
                ReDim StrucCoul.persoPas(StrucCoul.nbrPerso - 1)


                ' For level i, the loop scans every control in groupPalier and matches the Tag
                ' "pict" & i for the colour and "text" & i for the threshold. A level with no
                ' matching control keeps its default value, and if two controls share a tag, the
                ' last one scanned wins.
                For i = 0 To StrucCoul.nbrPerso - 1

                    Dim ctr As Object

                    Dim pict As PictureBox
                    Dim txt As TextBox
                    For Each ctr In fenCartoCouleur.groupPalier.Controls

                        If TypeOf ctr Is PictureBox Then

                            pict = CType(ctr, PictureBox)

                            If pict.Tag = "pict" & i Then

                                StrucCoul.persoColor(i) = pict.BackColor

                            End If

                        End If

                        If TypeOf ctr Is TextBox Then

                            txt = CType(ctr, TextBox)

                            If txt.Tag = "text" & i Then

                                StrucCoul.persoPas(i) = txt.Text

                            End If

                        End If

                    Next

                Next

                ' The automatic step chosen in the dialog is stored alongside the manual levels.
                StrucCoul.pasAuto = fenCartoCouleur.pas

                couleurDeb.BackColor = fenCartoCouleur.couleurDeb.BackColor
                couleurFin.BackColor = fenCartoCouleur.couleurFin.BackColor

                ' Only for ordreOrigine 0 or 1 is the source copied into a backup subfolder of
                ' dirReleve as "back_" plus the file name. Mid is 1-based, so LastIndexOf + 2
                ' starts right after the last backslash. For "C:\r\a.txt", LastIndexOf gives 4,
                ' and Mid from position 6 gives "a.txt".
                If ordreOrigine = 0 Or ordreOrigine = 1 Then

                    If Directory.Exists(dirReleve & "\backup") = False Then

                        Directory.CreateDirectory(dirReleve & "\backup")

                    End If

                    If Not (CompareDansDossier(cheminFichier, dirReleve & "\backup")) Then

                        ' Overwrite is False, so an existing copy that CompareDansDossier does not
                        ' report would make Copy throw, ending in the Catch.
                        File.Copy(cheminFichier, dirReleve & "\backup\back_" & Mid(cheminFichier, cheminFichier.LastIndexOf("\") + 2), False)

                    End If

                End If

                ' An ordre of 0 becomes 1 once settings are applied; other values are kept.
                If ordre = 0 Then

                    ordre = 1

                End If

                reglcarto.Enabled = False

                isReglageOpen = False
                nouveau = True

            End If

            ' Refreshing and pumping messages in both the success and Catch paths makes the form
            ' repaint at once, even after a failure.
            PictureBox_Graphique.Refresh()
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

        Catch

            PictureBox_Graphique.Refresh()
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

        End Try

    End Sub

#End Region

#Region "Dévelloppement panneau affichage"

    ''' <summary>
    ''' The panel is shown with its top-left corner at the button's right edge, 2 px below the
    ''' button's bottom. Selected tracks the panel's visibility.
    ''' </summary>
    Private Sub boutonAffiche_Click(ByVal sender As Object, ByVal e As EventArgs) Handles boutonAffiche.Click

        If panelAffiche.Visible Then

            ' si il est apparant on le cache
            panelAffiche.Visible = False

            'on change le bouton sélectionné
            boutonAffiche.Selected = False

        Else

            'dans le cas contraire on le montre

            panelAffiche.Visible = True

            'repositionement du panel
            panelAffiche.Location = New System.Drawing.Point(boutonAffiche.Location.X + boutonAffiche.Width, boutonAffiche.Location.Y + boutonAffiche.Height + 2)


            ' For non-map types the panel is cut to 99 px and the four check boxes are restacked.
            ' With Height 99 their tops come to 5.8, 28.6, 53.4 and 74.2, which the Integer
            ' conversion rounds to 6, 29, 53 and 74. Map types keep the designer layout.
            If Not typeFich = typeFichier.Cartographie And Not typeFich = typeFichier.CartographieNonValeur Then

                panelAffiche.Height = 99
                checkLampe.Location = New System.Drawing.Point(checkLampe.Location.X, panelAffiche.Height - 99.2 + 6.0)
                checkMeuble.Location = New System.Drawing.Point(checkMeuble.Location.X, panelAffiche.Height - 74.4 + 4.0)
                checkouverture.Location = New System.Drawing.Point(checkouverture.Location.X, panelAffiche.Height - 49.6 + 4.0)
                checkMur.Location = New System.Drawing.Point(checkMur.Location.X, panelAffiche.Height - 24.8)


            End If


            boutonAffiche.Selected = True
        End If

    End Sub

#End Region

#Region "PictureBox_Graphique"
    ''' <summary>
    ''' Cartographie files ignore the double-click. Other types open Fenetre_Fond_Picture modally,
    ''' then repaint and set nouveau.
    ''' </summary>
    Private Sub PictureBox_Graphique_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Graphique.MouseDoubleClick

        If Not typeFich = typeFichier.Cartographie Then

            Fenetre_Fond_Picture.ShowDialog()

            PictureBox_Graphique.Refresh()
            nouveau = True


        End If

    End Sub

    ''' <summary>
    ''' First a gradient fills a path covering the whole box. Next the box is resized so both axes
    ''' use the same pixels per unit inside the panel area, which is height minus 80 and width minus
    ''' 45. The rulers are then placed, and the border, graph, and grid/values are drawn in that
    ''' order, so the grid and values land on top.
    ''' </summary>
    Private Sub PictureBox_Graphique_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Graphique.Paint


        Dim newBounds As RectangleF = New RectangleF(0.0F, 0.0F, PictureBox_Graphique.Width, PictureBox_Graphique.Height)

        Dim backBrush As System.Drawing.Drawing2D.GraphicsPath = New GraphicsPath()

        backBrush.AddRectangle(newBounds)

        FondDegrade(e.Graphics, backBrush)
        backBrush.Dispose()

        'Code rajouter car differentes tailles de la picturebox

        If ((Graphicpanel_Graphique.Height - 80) / ecartLigne) < ((Graphicpanel_Graphique.Width - 45) / ecartColonne) Then

            ' rapportZoomX later multiplies the height and rapportZoomY the width. In this branch
            ' the vertical scale is the tighter one, so the height stays full and the width
            ' shrinks.
            rapportZoomX = 1

            rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))

        ElseIf ((Graphicpanel_Graphique.Height - 80) / ecartLigne) > ((Graphicpanel_Graphique.Width - 45) / ecartColonne) Then

            rapportZoomY = 1

            ' Example: an area 400 wide and 300 high, with ecartLigne 10 and ecartColonne 20,
            ' gives 300/10 = 30 against 400/20 = 20, so this branch runs. rapportZoomX = 10 /
            ' (300/20) ≈ 0.667, so the height becomes 200 and the width stays 400, which is 20 px
            ' per unit on both axes.
            rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))

        Else

            rapportZoomX = 1
            rapportZoomY = 1

        End If

        PictureBox_Graphique.Height = (Graphicpanel_Graphique.Height - 80) * rapportZoomX
        PictureBox_Graphique.Width = (Graphicpanel_Graphique.Width - 45) * rapportZoomY

        PictureBox_Graphique.Location = New Point(25, 33)

        ' The left ruler sits in the 4–24 px strip beside the box at x = 25. The other ruler is
        ' placed just below the box, at the box height plus 33.
        pictureGuideGauche.Height = Graphicpanel_Graphique.Height - 65
        pictureGuideGauche.Width = 20
        pictureGuideGauche.Location = New Point(4, 33)

        pictureGuideHaut.Height = 20
        pictureGuideHaut.Width = Graphicpanel_Graphique.Width - 35
        pictureGuideHaut.Location = New Point(20, PictureBox_Graphique.Height + 33)

        DessinBrodurePreparation(PictureBox_Graphique, e.Graphics)
        DessinerGraph(PictureBox_Graphique, e.Graphics, False)

        DessinerGrilleValeur(PictureBox_Graphique, e.Graphics, checkGrille.Checked, checkValeurs.Checked)

    End Sub

    Private Sub PictureBox_Graphique_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox_Graphique.Click

        PictureBox_Graphique.Focus()

    End Sub

    ''' <summary>
    ''' In zoom mode (typeAct 1), a left press resets both the start and end points to the press
    ''' position.
    ''' </summary>
    Private Sub PictureBox_Graphique_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Graphique.MouseDown

        If typeAct = 1 Then ' zoom
            If e.Button = MouseButtons.Left Then

                xstart = e.X
                ystart = e.Y
                xend = e.X
                yend = e.Y

            End If

        End If

    End Sub

    ''' <summary>
    ''' Each move event compares only with the previous point, because the start is reset to the end
    ''' each time. Only direction counts, not distance: rightward or downward steps multiply the
    ''' ratios by 1.01, and leftward or upward steps by 0.99. Growth is refused once the result
    ''' would reach 1. For example, five rightward events raise rapportZoomY by a factor of about
    ''' 1.051.
    ''' </summary>
    Private Sub PictureBox_Graphique_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Graphique.MouseMove

        If typeAct = 1 Then ' zoom
            If e.Button = MouseButtons.Left Then

                xend = e.X
                yend = e.Y

                If xstart < xend Then

                    If rapportZoomY * 1.01 < 1 Then

                        rapportZoomY *= 1.01

                    End If


                ElseIf xstart > xend Then

                    If rapportZoomY * 0.99 > 0 Then

                        rapportZoomY *= 0.99

                    End If

                End If

                If ystart < yend Then

                    If rapportZoomX * 1.01 < 1 Then

                        rapportZoomX *= 1.01

                    End If

                ElseIf ystart > yend Then

                    If rapportZoomX * 0.99 > 0 Then

                        rapportZoomX *= 0.99

                    End If

                End If

                xstart = xend
                ystart = yend

                PictureBox_Graphique.Refresh()

            End If
        End If


        ' The rulers repaint on every move, whatever the mode or button.
        pictureGuideGauche.Refresh()
        pictureGuideHaut.Refresh()

    End Sub

    ''' <summary>
    ''' Releasing in zoom mode only repaints, and errors from the repaint are ignored.
    ''' </summary>
    Private Sub PictureBox_Graphique_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Graphique.MouseUp

        If typeAct = 1 Then ' zoom
            If e.Button = MouseButtons.Left Then

                Try

                    PictureBox_Graphique.Refresh()

                Catch ex As Exception

                End Try


            End If
        End If


    End Sub

#End Region

#Region "picture tempo"

    Private Sub picture_tempo_graph_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture_tempo_graph.MouseClick

        If typeActTempo = 4 Then

            If e.Button = MouseButtons.Left Then

                ' Visible rows are the grid rows minus one, minus both offsets. The plot starts at
                ' x = 55, and Width − 65 pixels are spread over those rows. With Width 565 and 100
                ' visible rows the proportion is 5, so a click at x = 155 gives dateSelection 20,
                ' which is row 20 + decalageDebut.
                Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin

                Dim proportion As Double = (picture_tempo_graph.Width - 65) / nbrRow

                dateSelection = (e.X - 55) / proportion

                If dateSelection >= 0 And dateSelection <= nbrRow Then

                    ' Under Mono, FirstDisplayedScrollingRowIndex only stores the index; making the
                    ' clicked date's row current scrolls the grid to it.
                    dataGridValeurs.CurrentCell = dataGridValeurs(0, CInt(dateSelection + decalageDebut))


                End If

            End If

        End If

        ' This test also passes in mode 4, so a mode-4 click both makes the row current and
        ' scrolls to it. Column 3 of that row is shown as a tooltip, and CInt rounds half values
        ' to even.
        If typeActTempo <> 2 And typeActTempo <> 1 Then

            ' on affiche les valeurs

            If e.Button = MouseButtons.Left Then

                Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin

                Dim proportion As Double = (picture_tempo_graph.Width - 65) / nbrRow

                dateSelection = (e.X - 55) / proportion

                If dateSelection >= 0 And dateSelection <= nbrRow Then

                    dataGridValeurs.FirstDisplayedScrollingRowIndex = CInt(dateSelection) + decalageDebut

                    ToolTip1.Show(dataGridValeurs.Item(3, CInt(dateSelection + decalageDebut)).Value, picture_tempo_graph)

                End If

            End If

        End If

        ' A right-click works in every mode, using the same pixel-to-row mapping. If column 3 of
        ' the row holds text, the "commentaire" item shows it and "ajoutComm" takes the localized
        ' "modifcom" label read through INI.GetIni from cheminlangue. Otherwise the item is hidden
        ' and "ajoutcom" is used. Clicks outside the plot range show no menu.
        If e.Button = MouseButtons.Right Then

            Dim nbrRowMenu As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin
            Dim proportionMenu As Double = (picture_tempo_graph.Width - 65) / nbrRowMenu
            dateSelection = (e.X - 55) / proportionMenu

            If dateSelection >= 0 And dateSelection <= nbrRowMenu Then
                dataGridValeurs.FirstDisplayedScrollingRowIndex = dateSelection + decalageDebut


                If CStr(dataGridValeurs.Item(3, CInt(dateSelection + decalageDebut)).Value) <> "" Then

                    contextTempo.Items.Item("commentaire").Visible = True
                    contextTempo.Items.Item("commentaire").Text = dataGridValeurs.Item(3, CInt(dateSelection + decalageDebut)).Value
                    contextTempo.Items.Item("ajoutComm").Text = INI.GetIni("commun", "modifcom", cheminlangue)
                Else

                    contextTempo.Items.Item("commentaire").Visible = False
                    contextTempo.Items.Item("ajoutComm").Text = INI.GetIni("commun", "ajoutcom", cheminlangue)
                End If


                contextTempo.Show(picture_tempo_graph, e.Location)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Mode 1 starts a selection by drawing a zero-size reversible frame at the press point. Mode 2
    ''' shows the closed-hand cursor from the embedded resource, marks typeActionDeplac as
    ''' Deplacement, and stores the press position as the drag anchor.
    ''' </summary>
    Private Sub picture_tempo_graph_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture_tempo_graph.MouseDown

        If typeActTempo = 1 Then ' la selection zoom

            If e.Button = MouseButtons.Left Then

                xstart = e.X
                ystart = e.Y
                xend = e.X
                yend = e.Y

                ControlPaint.DrawReversibleFrame(picture_tempo_graph.RectangleToScreen(New Rectangle(xstart, ystart, xend - xstart, yend - ystart)), BackColor, FrameStyle.Dashed)

            End If

        End If

        If typeActTempo = 2 Then 'dezoume

            If e.Button = MouseButtons.Left Then

                Me.Cursor = New System.Windows.Forms.Cursor(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("FENVITEC.mainferme.ico"))
                typeActionDeplac = typeAction.Deplacement
                sourisX = e.X
                sourisY = e.Y

            End If

        End If

    End Sub

    ''' <summary>
    ''' Cached closed-hand cursor, filled on first use by CurseurMainFermeeCharge.
    ''' </summary>
    Private curseurMainFermee As System.Windows.Forms.Cursor

    ''' <summary>
    ''' The first call builds the cursor from the resource stream, and later calls return the same
    ''' instance. The Using block closes the stream once the Cursor has been created.
    ''' </summary>
    Private Function CurseurMainFermeeCharge() As System.Windows.Forms.Cursor
        If curseurMainFermee Is Nothing Then
            Using flux As Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("FENVITEC.mainferme.ico")
                curseurMainFermee = New System.Windows.Forms.Cursor(flux)
            End Using
        End If
        Return curseurMainFermee
    End Function

    ''' <summary>
    ''' Any exception in any mode is swallowed, so a failing step never interrupts the drag.
    ''' </summary>
    Private Sub picture_tempo_graph_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture_tempo_graph.MouseMove

        Try

            If typeActTempo = 1 Then 'zoom

                If e.Button = MouseButtons.Left Then

                    ' Reversible frames are drawn by inversion, so drawing the previous rectangle
                    ' again erases it before the clamped new one is drawn. The frame always runs
                    ' from y = 10 with height Height − 45; the mouse Y is stored but not used for
                    ' the frame.
                    ControlPaint.DrawReversibleFrame(picture_tempo_graph.RectangleToScreen(New Rectangle(xstart, 10, xend - xstart, picture_tempo_graph.Height - 45)), BackColor, FrameStyle.Dashed)

                    xend = e.X

                    If xend < 0 Then

                        xend = 0

                    ElseIf xend > picture_tempo_graph.Width - 5 Then

                        xend = picture_tempo_graph.Width - 5

                    End If

                    yend = e.Y

                    If yend < 0 Then

                        yend = 0

                    ElseIf yend > picture_tempo_graph.Height - 5 Then

                        yend = picture_tempo_graph.Height - 5

                    End If

                    ControlPaint.DrawReversibleFrame(picture_tempo_graph.RectangleToScreen(New Rectangle(xstart, 10, xend - xstart, picture_tempo_graph.Height - 45)), BackColor, FrameStyle.Dashed)

                End If

            End If

            ' Dragging left moves the window later. decalageDebut grows by pixels/proportion and
            ' decalageFin shrinks by the same amount, so nbrRow is unchanged; with proportion 5, a
            ' 10 px drag shifts 2 rows. If the move would pass the last row, the window is pinned
            ' to the final nbrRow rows.
            If typeActTempo = 2 Then 'dezoumer

                If e.Button = MouseButtons.Left Then

                    Me.Cursor = CurseurMainFermeeCharge()

                    Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin

                    Dim proportion As Double = (picture_tempo_graph.Width - 65) / nbrRow

                    If e.X < sourisX Then

                        If decalageDebut + nbrRow + ((sourisX - e.X) / proportion) < dataGridValeurs.Rows.Count - 1 Then

                            decalageDebut += (sourisX - e.X) / proportion

                            If decalageFin - ((sourisX - e.X) / proportion) > 0 Then
                                decalageFin -= (sourisX - e.X) / proportion
                            Else

                                decalageFin = 0

                            End If


                        Else

                            decalageFin = 0
                            decalageDebut = dataGridValeurs.Rows.Count - 1 - nbrRow

                        End If

                        If decalageDebut < 0 Then

                            decalageDebut = 0

                        End If

                        If decalageFin < 0 Then

                            decalageFin = 0

                        End If

                        sourisX = e.X

                    ElseIf e.X > sourisX Then

                        ' Dragging right moves the window earlier. decalageFin grows only while
                        ' decalageDebut stays positive, and both offsets are clamped at 0.
                        If decalageDebut < 0 Then

                            decalageDebut = 0

                        Else

                            decalageDebut -= (e.X - sourisX) / proportion

                            If decalageDebut > 0 Then

                                decalageFin += (e.X - sourisX) / proportion

                            End If

                            If decalageDebut < 0 Then

                                decalageDebut = 0

                            End If

                            If decalageFin < 0 Then

                                decalageFin = 0

                            End If

                        End If

                        sourisX = e.X

                    End If

                    ' Both the detail graph and picture_tempo_glo repaint after each pan step.
                    picture_tempo_graph.Refresh()
                    picture_tempo_glo.Refresh()

                End If

            End If

            ' A mode-4 drag repaints the graph and scrolls the grid to the row under the cursor on
            ' each move. Mode 0 below does the same scroll without the repaint.
            If typeActTempo = 4 Then
                'afficher les valeurs
                If e.Button = MouseButtons.Left Then

                    Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin

                    Dim proportion As Double = (picture_tempo_graph.Width - 65) / nbrRow

                    dateSelection = (e.X - 55) / proportion
                    ' gestion du glissement de l'horloge

                    picture_tempo_graph.Refresh()

                    If dateSelection >= 0 And dateSelection <= nbrRow Then

                        dataGridValeurs.FirstDisplayedScrollingRowIndex = CInt(dateSelection) + decalageDebut

                    End If

                End If

            End If


            If typeActTempo = 0 Then

                ' on affiche les valeurs via la tooltip


                If e.Button = MouseButtons.Left Then

                    Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin

                    Dim proportion As Double = (picture_tempo_graph.Width - 65) / nbrRow

                    dateSelection = (e.X - 55) / proportion
                    ' gestion du glissement de l'horloge

                    If dateSelection >= 0 And dateSelection <= nbrRow Then

                        dataGridValeurs.FirstDisplayedScrollingRowIndex = CInt(dateSelection) + decalageDebut

                    End If

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On release, the frame is erased and the dragged x span becomes new offsets, but only when
    ''' more than one row is visible. The ends are swapped so xstart ≤ xend, and a click without
    ''' movement leaves the offsets unchanged.
    ''' </summary>
    Private Sub picture_tempo_graph_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture_tempo_graph.MouseUp

        If typeActTempo = 1 Then 'zoom

            If e.Button = MouseButtons.Left Then

                Try

                    ControlPaint.DrawReversibleFrame(picture_tempo_graph.RectangleToScreen(New Rectangle(xstart, 10, xend - xstart, picture_tempo_graph.Height - 45)), BackColor, FrameStyle.Dashed)

                    Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1 - decalageDebut - decalageFin

                    Dim proportion As Double = (picture_tempo_graph.Width - 65) / nbrRow

                    If nbrRow > 1 Then

                        Dim temp As Integer
                        If xend < xstart Then

                            temp = xstart
                            xstart = xend
                            xend = temp

                        End If

                        If xend - xstart <> 0 Then

                            ' Example: with proportion 5 and xstart = 155, Floor((155 − 55) / 5) =
                            ' 20 more leading rows are hidden.
                            decalageDebut += Math.Floor((xstart - 55) / proportion)

                            If decalageDebut < 0 Then decalageDebut = 0

                            decalageFin += Math.Floor(nbrRow - ((xend - xstart) / proportion) - ((xstart - 45) / proportion))

                        End If

                        If decalageFin < 0 Then decalageFin = 0

                        picture_tempo_graph.Refresh()

                    End If

                Catch ex As Exception

                End Try

            End If

        End If

        ' Any release ends the drag state. In mode 2 the cursor returns to the open hand, and the
        ' graph repaints.
        typeActionDeplac = typeAction.Neutre

        If typeActTempo = 2 Then

            Me.Cursor = New System.Windows.Forms.Cursor(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("FENVITEC.openHand.ico"))

        End If

        picture_tempo_graph.Refresh()

    End Sub

#End Region


#Region "deplacement_Picture_Tempo_Glo"

    ''' <summary>
    ''' The press position becomes the anchor for panning the overview graph.
    ''' </summary>
    Private Sub picture_tempo_glo_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture_tempo_glo.MouseDown

        sourisX = e.X
        sourisY = e.Y

    End Sub

    ''' <summary>
    ''' The overview maps its whole width to all rows, with no margins. Dragging here moves the
    ''' window in the same direction as the mouse, the opposite of the detail graph. Width 400 with
    ''' 201 rows gives a proportion of 2, so a 10 px leftward drag shows 5 earlier rows.
    ''' </summary>
    Private Sub picture_tempo_glo_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture_tempo_glo.MouseMove

        If typeActTempo = 2 Then

            If e.Button = MouseButtons.Left Then

                Dim nbrRow As Integer = dataGridValeurs.Rows.Count - 1

                Dim proportion As Double = (picture_tempo_glo.Width) / nbrRow

                If e.X < sourisX Then

                    ' When the start would drop to 0 or below, it is pinned at 0 and decalageFin
                    ' keeps its value.
                    If decalageDebut - ((sourisX - e.X) / proportion) > 0 Then

                        decalageDebut -= (sourisX - e.X) / proportion
                        decalageFin += (sourisX - e.X) / proportion
                    Else

                        decalageFin = decalageFin
                        decalageDebut = 0


                    End If

                    If decalageDebut < 0 Then

                        decalageDebut = 0

                    End If

                    If decalageFin > nbrRow Then

                        decalageFin = nbrRow

                    End If

                    sourisX = e.X

                ElseIf e.X > sourisX Then


                    ' Symmetrically, when the end offset would reach 0 or below, decalageFin is
                    ' pinned at 0 and decalageDebut keeps its value. Both offsets are capped at
                    ' nbrRow.
                    If decalageFin - ((e.X - sourisX) / proportion) > 0 Then

                        decalageDebut += (e.X - sourisX) / proportion
                        decalageFin -= (e.X - sourisX) / proportion

                    Else

                        decalageDebut = decalageDebut
                        decalageFin = 0

                    End If

                    If decalageDebut > nbrRow Then

                        decalageDebut = nbrRow

                    End If


                    If decalageFin < 0 Then

                        decalageFin = 0

                    End If

                    sourisX = e.X

                End If

                picture_tempo_graph.Refresh()
                picture_tempo_glo.Refresh()

            End If

        End If

    End Sub


#End Region


End Class
