' These are the event handlers of the Fenetre_Fille form, covering two views: a spectrum graph and
' a time-based curve with its overview. Clicking the arrow buttons changes the pointer tool state
' held in typeAct and typeActTempo, and the MouseEnter handlers read the same tool buttons to pick
' the matching cursor. Paint handlers draw a gradient background and derive the
' rapportGloX/rapportGloY ratios between each overview and its main graph. The guide rulers
' repaint to track the pointer. Resize handlers lay out child controls and compute the
' rapportZoomX/rapportZoomY aspect correction, then call PositionTailleElem and AjusterTreeView.
' Resizing the time view clears the imageTempo cache so the next paint rebuilds it.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports System.IO.Ports
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "EvenementsGraphique"

    Private Sub PictureBox_Graphique_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Graphique.MouseClick
        ' The context menu opens at the click point, given in PictureBox_Graphique client
        ' coordinates, because the menu is shown relative to that control.
        If (e.Button = MouseButtons.Right) Then
            menuContextGraph.Show(PictureBox_Graphique, e.Location)
        End If
        If (e.Button = MouseButtons.Left) Then
            If typeAct = 4 Then

            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the spectrum view's display tool. From ZoomAvant, Deplacement or ZoomArriere, the
    ''' first block resets typeAct to Neutre. The second If then sees Neutre and falls into its Else
    ''' branch, so one click goes straight from zooming to Affichage with the cross cursor. Only the
    ''' move and zoom-in buttons are deselected here.
    ''' </summary>
    Private Sub boutonFleche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonFleche.Click
        If typeAct = TypeAction.ZoomAvant Or typeAct = typeAction.Deplacement Or typeAct = TypeAction.ZoomArriere Then
            typeAct = typeAction.Neutre
            boutonDeplace.Selected = False
            boutonZoomAvant.Selected = False
            Me.Cursor = Cursors.Arrow
        End If
        ' A second click while in Affichage switches the tool off and returns to the arrow cursor.
        If typeAct = typeAction.Affichage Then
            boutonFleche.Selected = False
            typeAct = typeAction.Neutre
            Me.Cursor = Cursors.Arrow

        Else
            If typeAct = typeAction.Neutre Then
                boutonFleche.Selected = True
                typeAct = typeAction.Affichage
                ' The manifest resource name must match the embedded icon's name exactly,
                ' including the FENVITEC prefix. Renaming or un-embedding the file breaks every
                ' cursor load that uses it.
                Me.Cursor = New System.Windows.Forms.Cursor(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.cross.ico"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles the time view's display tool with typeActTempo. Clicking while in Affichage switches
    ''' it off and exits early. Every other state ends selected in Affichage, including zoom, move
    ''' and Neutre, and so does any other value.
    ''' </summary>
    Private Sub boutonFleche2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonFleche2.Click
        Try
            If typeActTempo = TypeAction.ZoomAvant Or typeActTempo = typeAction.Deplacement Or typeActTempo = TypeAction.ZoomArriere Then
                typeActTempo = typeAction.Neutre
                zoomArriereTempo.Selected = False
                zoomAvantTempo.Selected = False
                deplaceTempo.Selected = False
                Me.Cursor = Cursors.Arrow
            Else
                If typeActTempo = typeAction.Affichage Then
                    boutonFleche2.Selected = False
                    Me.Cursor = Cursors.Arrow
                    typeActTempo = typeAction.Neutre
                    Exit Sub
                End If
            End If
            ' The button is marked selected and the cursor is loaded before typeActTempo is set.
            ' If the cursor load throws, the empty Catch swallows it, and typeActTempo keeps its
            ' previous value while the button already shows as selected.
            boutonFleche2.Selected = True
            Me.Cursor = New System.Windows.Forms.Cursor(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.cross.ico"))
            typeActTempo = typeAction.Affichage

        Catch
        End Try

    End Sub


#End Region

#Region "Guide"
    ''' <summary>
    ''' Guide rulers are refreshed only while boutonGuide is on. Their Paint handlers read
    ''' Control.MousePosition, so each refresh moves the red tracking line to the current pointer.
    ''' </summary>
    Private Sub elementMouseMouve(ByVal sender As Object, ByVal e As MouseEventArgs)
        If boutonGuide.Selected Then
            pictureGuideGauche.Refresh()
            pictureGuideHaut.Refresh()
        End If

    End Sub

    Private Sub elementMouseMouveDeplac(ByVal sender As Object, ByVal e As MouseEventArgs)
        If boutonGuide.Selected Then
            pictureGuideGauche.Refresh()
            pictureGuideHaut.Refresh()
        End If

    End Sub


    'Positionnement des éléments suivants la forme FENVITEC suivant le guide

    Private Sub elementBouge(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Mouse events on a moved element re-run the whole layout from the current size of the
        ' spectrum graph panel.
        PositionTailleElem(Graphicpanel_Graphique.Size)

    End Sub

    Private Sub elementDimenssion(ByVal sender As Object, ByVal e As MouseEventArgs)
        PositionTailleElem(Graphicpanel_Graphique.Size)

    End Sub

#End Region

#Region "Paint"


    ''' <summary>
    ''' Only sets the ratio between the global picture and the spectrum graph; nothing is drawn
    ''' here. The 65 and 60 pixels are taken off the graph's size before dividing. Example:
    ''' picture_globale 200 wide and PictureBox_Graphique 465 wide gives 200 / 400 = 0.5. The
    ''' time-view Paint also writes rapportGloX/rapportGloY, so whichever view painted last sets
    ''' them.
    ''' </summary>
    Private Sub picture_globale_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picture_globale.Paint

        rapportGloX = (picture_globale.Width) / (PictureBox_Graphique.Width - 65)
        rapportGloY = (picture_globale.Height) / (PictureBox_Graphique.Height - 60)


    End Sub

    Private Sub picture_tempo_graph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picture_tempo_graph.Paint
        Dim rectangle As RectangleF
        Dim GraphicsPath As Drawing2D.GraphicsPath
        ' Cartography files get no gradient. For the others, the background fills the whole
        ' control through a one-rectangle path, and the path is disposed right after use.
        If typeFich <> typeFichier.Cartographie Then
            rectangle = New RectangleF(0, 0, picture_tempo_graph.Width, picture_tempo_graph.Height)
            GraphicsPath = New Drawing2D.GraphicsPath()
            GraphicsPath.AddRectangle(rectangle)
            FondDegrade(e.Graphics, GraphicsPath)
            GraphicsPath.Dispose()
        End If

        ' Overview-to-graph scale for the time view. Example: overview 300 wide and graph 600 wide
        ' gives 0.5. The value is computed before DessinerTemporelle so the drawing can use the
        ' current ratio.
        rapportGloX = (picture_tempo_glo.Width) / (picture_tempo_graph.Width)
        rapportGloY = (picture_tempo_glo.Height) / (picture_tempo_graph.Height)
        DessinerTemporelle(picture_tempo_graph, e.Graphics, boutonCourbe.Selected, boutonPoints.Selected)
        ' The overview is refreshed after every graph paint so its contour follows the graph's
        ' current view.
        picture_tempo_glo.Refresh()
    End Sub

    Private Sub picture_tempo_glo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picture_tempo_glo.Paint
        Dim rectangle As RectangleF
        Dim GraphicsPath As Drawing2D.GraphicsPath
        If typeFich <> typeFichier.Cartographie Then
            rectangle = New RectangleF(0, 0, picture_tempo_glo.Width, picture_tempo_glo.Height)
            GraphicsPath = New Drawing2D.GraphicsPath()
            GraphicsPath.AddRectangle(rectangle)
            FondDegrade(e.Graphics, GraphicsPath)
            GraphicsPath.Dispose()
        End If
        ' imageTempo caches the overview image. It is built only when empty, which is at first
        ' paint or after GraphicPanelTempoGlo_Resize clears it. If the builder returns Nothing, it
        ' is tried again on the next paint.
        If imageTempo Is Nothing Then
            imageTempo = DessinerTemporelleGlo()
        End If
        If Not imageTempo Is Nothing Then
            ' The cached image is stretched to the control's current size, and the contour is
            ' drawn over it fresh on every paint.
            e.Graphics.DrawImage(imageTempo, 0, 0, picture_tempo_glo.Width, picture_tempo_glo.Height)
        End If
        DessinerTemporelContourGlo(e.Graphics)
    End Sub

    Private Sub pictureGuideGauche_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictureGuideGauche.Paint
        DessinerGuideGauche(pictureGuideGauche, e.Graphics)
        ' PointToClient turns the screen pointer position into ruler coordinates, so the red line
        ' sits at the pointer's height across the full width of the left guide.
        e.Graphics.DrawLine(System.Drawing.Pens.Red, 0, pictureGuideGauche.PointToClient(Control.MousePosition).Y, pictureGuideGauche.Width, pictureGuideGauche.PointToClient(Control.MousePosition).Y)
    End Sub

    Private Sub pictureGuideHaut_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictureGuideHaut.Paint
        DessinerGuideHaut(pictureGuideHaut, e.Graphics)
        ' Same tracking as the left guide, but a vertical line at the pointer's X across the full
        ' height of the top guide.
        e.Graphics.DrawLine(System.Drawing.Pens.Red, pictureGuideHaut.PointToClient(Control.MousePosition).X, 0, pictureGuideHaut.PointToClient(Control.MousePosition).X, pictureGuideHaut.Height)
    End Sub


#End Region

#Region "CurseurSouris"

#Region "Courbe Temporelle"
    ''' <summary>
    ''' Holds the last cursor built by ChargerCurseur, so it can be disposed when the next one
    ''' replaces it.
    ''' </summary>
    Private curseurPerso As System.Windows.Forms.Cursor

    ''' <summary>
    ''' Loads a cursor from an embedded resource by its full manifest name. The new cursor is
    ''' assigned to the form before the previous one is disposed, so the form never points at a
    ''' disposed cursor. Using closes the resource stream once the cursor has been built from it.
    ''' Setting Me.Cursor to Cursors.Arrow elsewhere leaves curseurPerso in place until the next
    ''' load disposes it.
    ''' </summary>
    Private Sub ChargerCurseur(ByVal nom As String)
        Dim ancien As System.Windows.Forms.Cursor = curseurPerso
        Using flux As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(nom)
            curseurPerso = New System.Windows.Forms.Cursor(flux)
        End Using
        Me.Cursor = curseurPerso
        If ancien IsNot Nothing Then ancien.Dispose()
    End Sub

    Private Sub picture_tempo_graph_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picture_tempo_graph.MouseEnter
        ' Priority order: move wins over zoom-in, and zoom-in wins over the display tool. The
        ' zoom-out button is not checked, so with it selected the arrow is shown.
        If deplaceTempo.Selected Then
            ChargerCurseur("FENVITEC.openHand.ico")
        Else
            If zoomAvantTempo.Selected Then
                ChargerCurseur("FENVITEC.zoomP.ico")
            Else
                If boutonFleche2.Selected Then
                    ChargerCurseur("FENVITEC.cross.ico")
                Else
                    Me.Cursor = Cursors.Arrow
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same cursor choice as picture_tempo_graph_MouseEnter, so entering the panel around the graph
    ''' or the graph itself gives the same cursor.
    ''' </summary>
    Private Sub GraphicPanelTempoGraph_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanelTempoGraph.MouseEnter
        If deplaceTempo.Selected Then
            ChargerCurseur("FENVITEC.openHand.ico")
        Else
            If zoomAvantTempo.Selected Then
                ChargerCurseur("FENVITEC.zoomP.ico")
            Else
                If boutonFleche2.Selected Then
                    ChargerCurseur("FENVITEC.cross.ico")
                Else
                    Me.Cursor = Cursors.Arrow
                End If
            End If

        End If
    End Sub

    Private Sub GraphicPanelTempoGraph_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanelTempoGraph.MouseLeave
        ' Leaving the panel always restores the arrow, whatever tool is active. The tool state
        ' itself is unchanged.
        Me.Cursor = Cursors.Arrow

    End Sub

#End Region

#Region "Vue Spectre"


    ''' <summary>
    ''' Spectrum-view counterpart of the time-view MouseEnter. It reads boutonDeplace,
    ''' boutonZoomAvant and boutonFleche, and uses the zoomD icon instead of zoomP.
    ''' </summary>
    Private Sub Graphicpanel_Graphique_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graphicpanel_Graphique.MouseEnter
        If boutonDeplace.Selected Then
            ChargerCurseur("FENVITEC.openHand.ico")
        Else
            If boutonZoomAvant.Selected Then
                ChargerCurseur("FENVITEC.zoomD.ico")
            Else
                If boutonFleche.Selected Then
                    ChargerCurseur("FENVITEC.cross.ico")
                Else
                    Me.Cursor = Cursors.Arrow
                End If
            End If

        End If
    End Sub

    Private Sub PictureBox_Graphique_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox_Graphique.MouseEnter
        If boutonDeplace.Selected Then
            ChargerCurseur("FENVITEC.openHand.ico")
        Else
            If boutonZoomAvant.Selected Then
                ChargerCurseur("FENVITEC.zoomD.ico")
            Else
                If boutonFleche.Selected Then
                    ChargerCurseur("FENVITEC.cross.ico")
                Else
                    Me.Cursor = Cursors.Arrow
                End If
            End If

        End If
    End Sub

    Private Sub Graphicpanel_Graphique_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graphicpanel_Graphique.MouseLeave
        Me.Cursor = Cursors.Arrow

    End Sub
#End Region
#End Region

#Region "ResizeEventGrah"

    ''' <summary>
    ''' Lays out the grids and the statistics tree with a 5-pixel left and 35-pixel top offset.
    ''' Height minus 50 leaves 15 pixels below, and width minus 20 leaves 15 on the right. Example:
    ''' a 300x200 panel gives a 280x150 grid at (5,35). Both panels' contents are laid out whichever
    ''' panel resized.
    ''' </summary>
    Private Sub Graphic_Panel_Valeurs_Un_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graphic_Panel_Valeurs_Un.Resize
        dataGridValeurs.Height = Graphic_Panel_Valeurs_Un.Height - 50
        dataGridValeurs.Width = Graphic_Panel_Valeurs_Un.Width - 20
        dataGridValeurs.Location = New Point(5, 35)
        DataGridView1.Height = Graphic_Panel_Valeurs_Un.Height - 50
        DataGridView1.Width = Graphic_Panel_Valeurs_Un.Width - 20
        DataGridView1.Location = New Point(5, 35)
        treeListStats_un.Height = Graphic_Panel_Statistiques_Un.Height - 50
        treeListStats_un.Width = Graphic_Panel_Statistiques_Un.Width - 20
        treeListStats_un.Location = New Point(5, 35)
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(treeListStats_un)
    End Sub

    ''' <summary>
    ''' Same body as Graphic_Panel_Valeurs_Un_Resize, so a resize of either panel gives one
    ''' consistent layout. Edit both together.
    ''' </summary>
    Private Sub Graphic_Panel_Statistiques_Un_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graphic_Panel_Statistiques_Un.Resize
        dataGridValeurs.Height = Graphic_Panel_Valeurs_Un.Height - 50
        dataGridValeurs.Width = Graphic_Panel_Valeurs_Un.Width - 20
        dataGridValeurs.Location = New Point(5, 35)
        DataGridView1.Height = Graphic_Panel_Valeurs_Un.Height - 50
        DataGridView1.Width = Graphic_Panel_Valeurs_Un.Width - 20
        DataGridView1.Location = New Point(5, 35)
        treeListStats_un.Height = Graphic_Panel_Statistiques_Un.Height - 50
        treeListStats_un.Width = Graphic_Panel_Statistiques_Un.Width - 20
        treeListStats_un.Location = New Point(5, 35)
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(treeListStats_un)
    End Sub

    ''' <summary>
    ''' Makes one line step and one column step take the same number of pixels. With H = height
    ''' minus 80 and W = width minus 45, it compares H / ecartLigne with W / ecartColonne and
    ''' shrinks the larger side. rapportZoomX scales the height and rapportZoomY the width. Example:
    ''' a 545x380 panel with ecartLigne 10 and ecartColonne 20 gives 30 against 25. rapportZoomX =
    ''' 10 / (300 / 25) = 0.833, so the picture becomes 500x250, 25 pixels per step on both axes.
    ''' </summary>
    Private Sub GraphicPanel_Vue_Globale_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanel_Vue_Globale.Resize
        PictureBox_Graphique.Height = Graphicpanel_Graphique.Height - 80
        PictureBox_Graphique.Width = Graphicpanel_Graphique.Width - 45
        If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
            rapportZoomX = 1
            rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
        Else
            If (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If
        End If
        ' The Double products are converted to integer pixel sizes when assigned to Height and
        ' Width.
        PictureBox_Graphique.Height = (Graphicpanel_Graphique.Height - 80) * rapportZoomX
        PictureBox_Graphique.Width = (Graphicpanel_Graphique.Width - 45) * rapportZoomY
        PictureBox_Graphique.Location = New Point(25, 33)
        ' The left guide spans the full available height. The top guide is placed just below the
        ' picture at its zoomed height plus the 33-pixel top offset, so it follows the aspect
        ' correction.
        pictureGuideGauche.Height = Graphicpanel_Graphique.Height - 65
        pictureGuideGauche.Width = 20
        pictureGuideGauche.Location = New Point(4, 33)
        pictureGuideHaut.Height = 20
        pictureGuideHaut.Width = Graphicpanel_Graphique.Width - 35
        pictureGuideHaut.Location = New Point(20, PictureBox_Graphique.Height + 33)
        treeeListLampe.Height = GraphicPanel_Valeurs.Height - 50
        treeeListLampe.Width = GraphicPanel_Valeurs.Width - 20
        treeeListLampe.Location = New Point(5, 35)
        treeListStats.Height = Graphicpanel_Stat.Height - 50
        treeListStats.Width = Graphicpanel_Stat.Width - 20
        treeListStats.Location = New Point(5, 35)
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(treeeListLampe)
        AjusterTreeView(treeListStats)
    End Sub

    ''' <summary>
    ''' Same layout and zoom computation as GraphicPanel_Vue_Globale_Resize. Resizing any of the
    ''' four spectrum-view panels recomputes everything, so a change to the layout must be made in
    ''' all four handlers.
    ''' </summary>
    Private Sub Graphicpanel_Stat_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graphicpanel_Stat.Resize
        PictureBox_Graphique.Height = Graphicpanel_Graphique.Height - 80
        PictureBox_Graphique.Width = Graphicpanel_Graphique.Width - 45
        If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
            rapportZoomX = 1
            rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
        Else
            If (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If
        End If
        PictureBox_Graphique.Height = (Graphicpanel_Graphique.Height - 80) * rapportZoomX
        PictureBox_Graphique.Width = (Graphicpanel_Graphique.Width - 45) * rapportZoomY
        PictureBox_Graphique.Location = New Point(25, 33)

        pictureGuideGauche.Height = Graphicpanel_Graphique.Height - 65
        pictureGuideGauche.Width = 20
        pictureGuideGauche.Location = New Point(4, 33)
        pictureGuideHaut.Height = 20
        pictureGuideHaut.Width = Graphicpanel_Graphique.Width - 35
        pictureGuideHaut.Location = New Point(20, PictureBox_Graphique.Height + 33)

        treeeListLampe.Height = GraphicPanel_Valeurs.Height - 50
        treeeListLampe.Width = GraphicPanel_Valeurs.Width - 20
        treeeListLampe.Location = New Point(5, 35)

        treeListStats.Height = Graphicpanel_Stat.Height - 50
        treeListStats.Width = Graphicpanel_Stat.Width - 20
        treeListStats.Location = New Point(5, 35)
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(treeeListLampe)
        AjusterTreeView(treeListStats)
    End Sub


    ''' <summary>
    ''' Third copy of the spectrum layout, run when the values panel resizes.
    ''' </summary>
    Private Sub GraphicPanel_Valeurs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanel_Valeurs.Resize
        PictureBox_Graphique.Height = Graphicpanel_Graphique.Height - 80
        PictureBox_Graphique.Width = Graphicpanel_Graphique.Width - 45
        If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
            rapportZoomX = 1
            rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
        Else
            If (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If
        End If
        PictureBox_Graphique.Height = (Graphicpanel_Graphique.Height - 80) * rapportZoomX
        PictureBox_Graphique.Width = (Graphicpanel_Graphique.Width - 45) * rapportZoomY
        PictureBox_Graphique.Location = New Point(25, 33)
        pictureGuideGauche.Height = Graphicpanel_Graphique.Height - 65
        pictureGuideGauche.Width = 20
        pictureGuideGauche.Location = New Point(4, 33)
        pictureGuideHaut.Height = 20
        pictureGuideHaut.Width = Graphicpanel_Graphique.Width - 35
        pictureGuideHaut.Location = New Point(20, PictureBox_Graphique.Height + 33)
        treeeListLampe.Height = GraphicPanel_Valeurs.Height - 50
        treeeListLampe.Width = GraphicPanel_Valeurs.Width - 20
        treeeListLampe.Location = New Point(5, 35)
        treeListStats.Height = Graphicpanel_Stat.Height - 50
        treeListStats.Width = Graphicpanel_Stat.Width - 20
        treeListStats.Location = New Point(5, 35)
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(treeeListLampe)
        AjusterTreeView(treeListStats)
    End Sub

    ''' <summary>
    ''' Fourth copy of the spectrum layout, the only one that also stores the final picture size in
    ''' tailleEcranH and tailleEcranW. Those two therefore reflect the size at the last resize of
    ''' the graph panel itself.
    ''' </summary>
    Private Sub Graphicpanel_Graphique_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graphicpanel_Graphique.Resize
        PictureBox_Graphique.Height = Graphicpanel_Graphique.Height - 80
        PictureBox_Graphique.Width = Graphicpanel_Graphique.Width - 45
        If (Graphicpanel_Graphique.Height - 80) / ecartLigne < (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
            rapportZoomX = 1
            rapportZoomY = ecartColonne / ((Graphicpanel_Graphique.Width - 45) / ((Graphicpanel_Graphique.Height - 80) / ecartLigne))
        Else
            If (Graphicpanel_Graphique.Height - 80) / ecartLigne > (Graphicpanel_Graphique.Width - 45) / ecartColonne Then
                rapportZoomY = 1
                rapportZoomX = ecartLigne / ((Graphicpanel_Graphique.Height - 80) / ((Graphicpanel_Graphique.Width - 45) / ecartColonne))
            Else
                rapportZoomX = 1
                rapportZoomY = 1
            End If
        End If

        PictureBox_Graphique.Height = (Graphicpanel_Graphique.Height - 80) * rapportZoomX
        PictureBox_Graphique.Width = (Graphicpanel_Graphique.Width - 45) * rapportZoomY
        PictureBox_Graphique.Location = New Point(25, 33)
        ' Recorded after the zoom correction, so they hold the aspect-corrected size, not the full
        ' available area.
        tailleEcranH = PictureBox_Graphique.Height
        tailleEcranW = PictureBox_Graphique.Width

        pictureGuideGauche.Height = Graphicpanel_Graphique.Height - 65
        pictureGuideGauche.Width = 20
        pictureGuideGauche.Location = New Point(4, 33)
        pictureGuideHaut.Height = 20
        pictureGuideHaut.Width = Graphicpanel_Graphique.Width - 35
        pictureGuideHaut.Location = New Point(20, PictureBox_Graphique.Height + 33)

        treeeListLampe.Height = GraphicPanel_Valeurs.Height - 50
        treeeListLampe.Width = GraphicPanel_Valeurs.Width - 20
        treeeListLampe.Location = New Point(5, 35)

        treeListStats.Height = Graphicpanel_Stat.Height - 50
        treeListStats.Width = Graphicpanel_Stat.Width - 20
        treeListStats.Location = New Point(5, 35)
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(treeeListLampe)
        AjusterTreeView(treeListStats)
    End Sub

    ''' <summary>
    ''' Lays out the time view's three panels with the same 5/35 offsets and 20/50 margins.
    ''' </summary>
    Private Sub GraphicPanelTempoGlo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicPanelTempoGlo.Resize
        picture_tempo_graph.Height = GraphicPanelTempoGraph.Height - 50
        picture_tempo_graph.Width = GraphicPanelTempoGraph.Width - 20
        picture_tempo_graph.Location = New Point(5, 35)

        picture_tempo_glo.Height = GraphicPanelTempoGlo.Height - 50
        picture_tempo_glo.Width = GraphicPanelTempoGlo.Width - 20
        picture_tempo_glo.Location = New Point(5, 35)

        TreeListStatTempo.Height = GraphicPanelStatTempo.Height - 50
        TreeListStatTempo.Width = GraphicPanelStatTempo.Width - 20
        TreeListStatTempo.Location = New Point(5, 35)
        ' Clearing imageTempo forces picture_tempo_glo_Paint to rebuild the overview at the new
        ' size, instead of stretching the old image.
        imageTempo = Nothing
        PositionTailleElem(Graphicpanel_Graphique.Size)
        AjusterTreeView(TreeListStatTempo)
    End Sub
#End Region

End Class
