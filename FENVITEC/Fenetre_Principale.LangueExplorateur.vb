' Manages the main MDI window's language switching, command enabling, sliding file-explorer panel
' and the opening of record files from that panel. ChargerLangue takes the chosen language from a
' menu item into shared fields, and AppliquerLangue saves it, rechecks the language menu, reloads
' every menu and toolbar caption from the language INI file, picks the title and images, then has
' each child window translate itself. The explorer is toggled by bouton_explor and animated by
' Timer1, resized by mouse handlers that share xstart, panelstart and largeurExplor, and a
' double-clicked file node is loaded into a new Fenetre_Fille before the tree is rebuilt.
' MiseAJourFenetre enables the document commands once a child is open and disables them when none
' remains.
Option Explicit On
Imports System.Object
Imports System.IO
Imports System.Globalization
Imports System.Reflection


Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form


#Region "Chargement Langue"

    ''' <summary>
    ''' The page and row counters are shared with the report document, so each print job (the
    ''' preview, then the print from it) has to reset them before its first page is drawn.
    ''' </summary>
    Private Sub documentGraphique_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles documentGraphique.BeginPrint
        numpage = 0
        ' Counting resumes at the active child's decalageDebut rather than at 0, so an active
        ' child of type Fenetre_Fille must exist when the print job starts.
        nbrFait = CType(ActiveMdiChild, Fenetre_Fille).decalageDebut
    End Sub
    ''' <summary>
    ''' Same reset as the chart document, since both jobs share the counters, and the element lists',
    ''' whose page height a report without the plan leaves at 0.
    ''' </summary>
    Private Sub documentImpression_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles documentImpression.BeginPrint
        numpage = 0
        nbrFait = CType(ActiveMdiChild, Fenetre_Fille).decalageDebut : nbrElemFaitE = 0 : nbrElemFaitP = 0 : nbrElemFaitO = 0 : tailleDispoImprElem = 0
    End Sub
    ''' <summary>
    ''' Clicking the main part of the split print button defaults to printing the report, the same
    ''' path as the report menu button.
    ''' </summary>
    Private Sub boutonImprim_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonImprim.ButtonClick
        boutonImprimRapport_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Pass True once a document window is open and False when none remains. Import and
    ''' visualisation mode stay disabled in both branches, so nothing here re-enables them.
    ''' </summary>
    Public Sub MiseAJourFenetre(ByVal [verif] As Boolean)
        If [verif] = True Then
            modeCreation.Enabled = True
            modeVisualisation.Enabled = False
            boutonEnregistrer.Enabled = True
            EnregistrerSousTool.Enabled = True
            EnregistrerTool.Enabled = True
            ImprimerTool.Enabled = True
            ExporterTool.Enabled = True
            ImporterUnReleveTool.Enabled = False
            boutonClient.Enabled = True
            MenuFermer.Enabled = True
            boutonReleve.Enabled = True
            boutonImprim.Enabled = True
            boutonExport.Enabled = True
            ' With a document open, the explorer button shrinks to a 5 px strip; hovering widens
            ' it to 25 px and leaving shrinks it back.
            bouton_explor.Width = 5

        Else
            modeCreation.Enabled = False
            modeVisualisation.Enabled = False
            boutonEnregistrer.Enabled = False
            EnregistrerSousTool.Enabled = False
            EnregistrerTool.Enabled = False
            ImprimerTool.Enabled = False
            ExporterTool.Enabled = False
            ImporterUnReleveTool.Enabled = False
            boutonClient.Enabled = False
            MenuFermer.Enabled = False
            boutonReleve.Enabled = False
            boutonImprim.Enabled = False
            boutonExport.Enabled = False
            ' No document remains, so the client name shown in the client panel is cleared along
            ' with the commands.
            labelNomCli.Text = ""
            LabelnomCli2.Text = ""
            bouton_explor.Width = 25
        End If
    End Sub

    Private Sub DessineFond(ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Returns the three-letter ISO language code of the current culture, such as "fra" under a
    ''' French culture or "eng" under an English one.
    ''' </summary>
    Public Function ObtenirLangueOS() As String
        Return CultureInfo.CurrentCulture.ThreeLetterISOLanguageName
    End Function

    ''' <summary>
    ''' Handler shared by the language menu items: the item's Text is the language name that is
    ''' saved and compared, and its Tag is the path of that language's INI file. cheminlangue is
    ''' what the message boxes in this file read their texts from. The DirectCast needs the sender
    ''' to be a ToolStripMenuItem.
    ''' </summary>
    Public Sub ChargerLangue(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim menuLangue As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        languechoisi = menuLangue.Text
        fichierlang = menuLangue.Tag
        cheminlangue = menuLangue.Tag
        AppliquerLangue(fichierlang)
    End Sub

    Private Sub AppliquerLangue(ByVal fichierINI As String)
        Try
            Dim res As Short
            ' The chosen language is saved only when data.ini already exists; the SetIni result is
            ' not checked.
            If File.Exists(dir + "\data.ini") Then
                res = SetIni("data", "langue", languechoisi, dir + "\data.ini")
            End If
            ' The form stays hidden while its captions and every child window are retranslated,
            ' and is shown again at the end of the Try block.
            Me.Hide()
            Dim j As Integer
            Dim item As ToolStripMenuItem
            ' Only the item whose Text equals the chosen name exactly gets checked, so the
            ' language menu behaves like a radio group.
            For j = 0 To Languesmenu.DropDownItems.Count() - 1
                item = Languesmenu.DropDownItems(j)
                item.Checked = False
                If item.Text = languechoisi Then
                    item.Checked = True
                End If
            Next

            ' Each caption is a section/key lookup in the language file. Menu entries and their
            ' toolbar twins reuse the same key, such as commun/enregistrer for both
            ' EnregistrerTool and boutonEnregistrer, so one entry renames both.
            NouvelleToolStripMenuItem.Text = GetIni("menu", "fichier", fichierINI)
            OuvrirToolStripMenuItem.Text = GetIni("menu", "ouvrir", fichierINI)
            EnregistrerTool.Text = GetIni("commun", "enregistrer", fichierINI)
            EnregistrerSousTool.Text = GetIni("menu", "enregistrersous", fichierINI)
            MenuFermer.Text = GetIni("menu", "fermer", fichierINI)
            MenuQuitter.Text = GetIni("menu", "quitter", fichierINI)
            FenêtreToolStripMenuItem.Text = GetIni("menu", "fenetre", fichierINI)
            ImprimerTool.Text = GetIni("commun", "imprimer", fichierINI)
            GraphiqueTool.Text = GetIni("fenetre", "tableauvaleurs", fichierINI)
            RapportTool.Text = GetIni("commun", "rapport", fichierINI)
            ExporterTool.Text = GetIni("commun", "exporter", fichierINI)
            ExportRapportMenu.Text = GetIni("commun", "pdf", fichierINI)
            ExportValeurMenu.Text = GetIni("commun", "valeurs", fichierINI)
            ' The device entry's key depends on Version: 0 reads "lis30", any other value reads
            ' "lx200".
            MenuAppareil.Text = GetIni("commun", IIf(Module_Variables_Globales.Version = 0, "lis30", "lx200"), fichierINI)
            MenuDechargement.Text = GetIni("menu", "dechargement", fichierINI)

            OutilsMenu.Text = GetIni("menu", "outils", fichierINI)
            ConfigurationsMenu.Text = GetIni("menu", "configuration", fichierINI)
            menuDossierSauvegarde.Text = GetIni("menu", "dossier", fichierINI)
            Languesmenu.Text = GetIni("menu", "langues", fichierINI)
            MenuAide.Text = GetIni("menu", "aide", fichierINI)
            MenuApropos.Text = GetIni("menu", "apropos", fichierINI)

            boutonOuvrir.Text = GetIni("outils", "ouvrir", fichierINI)
            boutonEnregistrer.Text = GetIni("commun", "enregistrer", fichierINI)
            boutonImprim.Text = GetIni("commun", "imprimer", fichierINI)
            boutonImprimGraph.Text = GetIni("fenetre", "tableauvaleurs", fichierINI)
            boutonImprimRapport.Text = GetIni("commun", "rapport", fichierINI)
            boutonExport.Text = GetIni("commun", "exporter", fichierINI)
            exportValBouton.Text = GetIni("commun", "valeurs", fichierINI)
            exportPDFBouton.Text = GetIni("commun", "pdf", fichierINI)
            boutonDecharge.Text = GetIni("commun", IIf(Module_Variables_Globales.Version = 0, "lis30", "lx200"), fichierINI)
            boutonClient.Text = GetIni("outils", "societe", fichierINI)
            boutonReleve.Text = GetIni("note", "infosCampagne", fichierINI)
            modeVisualisation.Text = GetIni("outils", "visualisation", fichierINI)
            modeCreation.Text = GetIni("outils", "creation", fichierINI)

            ' Version selects the window title and background. For 0 the background follows the
            ' language saved in data.ini, which is treated as French when it is "Français" or
            ' empty; 1 loads the same image in both branches; any other value uses the neutral
            ' image.
            If Module_Variables_Globales.Version = 0 Then
                ' This reads the saved value from data.ini rather than languechoisi, so it
                ' reflects the new choice only when the write at the start of this method took
                ' place.
                If GetIni("data", "langue", dir + "\data.ini") = "Français" Or GetIni("data", "langue", dir + "\data.ini") = "" Then
                    imgBg = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fond_fra.jpg"))
                Else
                    imgBg = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fond_eng.jpg"))
                End If
                Me.Text = "lorvifen FENVITEC"
            ElseIf Module_Variables_Globales.Version = 1 Then
                Me.Text = "NORNEREN LLX200"
                If GetIni("data", "langue", dir + "\data.ini") = "Français" Or GetIni("data", "langue", dir + "\data.ini") = "" Then
                    imgBg = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fondLLX.jpg"))
                Else
                    imgBg = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fondLLX.jpg"))
                End If
            Else
                Me.Text = "LLX200"
                imgBg = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fondLLX_neutre.jpg"))
            End If

            ' Only the exact name "Français" gets the French explorer image; every other language
            ' gets the English one.
            If languechoisi <> "Français" Then
                bouton_explor.Image = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.explorEng.png"))
            Else
                bouton_explor.Image = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.explor.png"))
            End If

            ' The loop variable is typed Fenetre_Fille, so every MDI child must be of that type.
            ' Each one is hidden, translated from the same INI file, then shown and refreshed.
            Dim fille As Fenetre_Fille
            For Each fille In Me.MdiChildren
                fille.Hide()
                fille.Traduction(fichierINI)
                fille.Show()
                fille.Refresh()
            Next
            Me.Show()
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub

#End Region

#Region "aspectMDI"
    Private Sub MdiC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
    Dim collect As New Collection
    ''' <summary>
    ''' Turns on double-buffered user painting for the form, then looks for the MdiClient that hosts
    ''' the child windows. SetStyle is protected, so it is called through reflection with NonPublic
    ''' and Instance to turn on DoubleBuffer for the client area. A SecurityException is swallowed
    ''' so startup continues without that buffering, and the method exits after the first MdiClient
    ''' found.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.UserPaint, True)

        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is MdiClient Then
                mdiCli = ctrl
                Dim flag As ControlStyles
                flag = ControlStyles.DoubleBuffer
                Try
                    Dim [cType] As Type = mdiCli.GetType()

                    Dim flags As BindingFlags = BindingFlags.NonPublic Or
                      BindingFlags.Instance

                    Dim pi As System.Reflection.MethodInfo =
                      [cType].GetMethod("SetStyle", flags)

                    ' The argument array follows the SetStyle(flag, value) signature: the
                    ' ControlStyles value, then the Boolean.
                    Dim pValues As Object() = New Object(1) {}
                    pValues(0) = flag
                    pValues(1) = True

                    pi.Invoke(mdiCli, pValues)

                Catch ex As System.Security.SecurityException
                End Try
                ' The Paint handler is attached even when the reflection call failed.
                AddHandler mdiCli.Paint, AddressOf MdiC_Paint

                Exit Sub
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' numpage is reset by both BeginPrint handlers. ajoutcom, when True with a document open,
    ''' makes a file double-click offer to save the active document first, and it goes back to False
    ''' once a load is confirmed.
    ''' </summary>
    Dim numpage As Integer = 0
    Dim pageimpri As Integer = 0
    Public ajoutcom As Boolean = False
    ''' <summary>
    ''' Places the tree 25 px inside the panel's left edge and 39 px narrower than it, then sets
    ''' affiche and lets Timer1 open or close the panel on its next tick. Stopping Timer2 and
    ''' resetting the border ends the blinking highlight that Timer2 draws.
    ''' </summary>
    Private Sub bouton_explor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bouton_explor.Click
        treeFichiers.Location = New Point(panel_explor.Location.X + 25, 2)
        treeFichiers.Width = panel_explor.Width - 39
        If panel_explor.Visible = False Then
            panel_explor.Visible = True
            affiche = True
            Timer1.Start()
        Else
            affiche = False
            Timer1.Start()
        End If
        Timer2.Stop()
        bouton_explor.FlatAppearance.BorderColor = Color.DimGray
    End Sub
    ''' <summary>
    ''' Runs once per start: the whole slide happens inside one tick, and Timer1 stops itself
    ''' afterwards. Opening grows the width 1 px at a time up to largeurExplor. Closing shrinks it
    ''' in steps of Floor(largeurExplor / 15): with 300, the step is 20, so 300, 280 ... 20, where
    ''' the loop stops; the panel is then hidden at 20 px and grows from there on the next opening.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If affiche Then
            treeFichiers.Location = New Point(panel_explor.Location.X + 25, 2)
            While panel_explor.Width < largeurExplor
                panel_explor.Width += 1
                treeFichiers.Width = panel_explor.Width - 39
            End While
            ' DoEvents lets pending paint messages run so the final width is drawn before the
            ' timer stops.
            Application.DoEvents()
            Timer1.Stop()
        Else
            While panel_explor.Width > Math.Floor(largeurExplor / 15)
                panel_explor.Width -= Math.Floor(largeurExplor / 15)
                treeFichiers.Width = panel_explor.Width - 39
            End While
            Application.DoEvents()
            panel_explor.Visible = False
            Timer1.Stop()
        End If
    End Sub

#Region "Explorateur"
    ''' <summary>
    ''' The drag keeps the mouse position and panel width at the moment the left button is pressed;
    ''' MouseMove measures from these.
    ''' </summary>
    Private Sub panel_explor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panel_explor.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            xstart = e.X
            panelstart = panel_explor.Width
        End If
    End Sub

    ''' <summary>
    ''' The whole panel acts as a resize handle, so the horizontal resize cursor shows as soon as
    ''' the mouse enters it.
    ''' </summary>
    Private Sub panel_explor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panel_explor.MouseEnter
        bouton_explor.Width = 25
        Me.Cursor = Cursors.SizeWE
    End Sub
    Private Sub panel_explor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles panel_explor.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Moves of 2 px or less are ignored. The new width is panelstart plus the mouse travel,
    ''' floored at 120, and left unchanged once it would reach half the form's width. Example:
    ''' panelstart 200, xstart 190, e.X 250 gives 260, applied if the form is wider than 520.
    ''' largeurExplor is updated on every move, so Timer1 reopens the panel at the last dragged
    ''' width.
    ''' </summary>
    Private Sub panel_explor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panel_explor.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Math.Abs(e.X - xstart) > 2 Then
                If panelstart + (e.X - xstart) > 120 Then
                    If panelstart + (e.X - xstart) < (Me.Width / 2) Then
                        panel_explor.Width = panelstart + (e.X - xstart)
                    End If
                Else
                    panel_explor.Width = 120
                End If
                treeFichiers.Width = panel_explor.Width - 39

                panel_explor.Refresh()
            End If
        End If
        largeurExplor = panel_explor.Width
    End Sub

    ''' <summary>
    ''' Each repaint keeps the tree 16 px shorter than the panel, which follows panel resizes.
    ''' </summary>
    Private Sub panel_explor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panel_explor.Paint
        treeFichiers.Height = panel_explor.Height - 16
    End Sub

    ''' <summary>
    ''' The explorer button widens to 25 px under the mouse and the leave handler shrinks it back to
    ''' 5 px.
    ''' </summary>
    Private Sub bouton_explor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles bouton_explor.MouseEnter
        Me.Cursor = Cursors.Hand
        bouton_explor.Width = 25
    End Sub

    Private Sub bouton_explor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles bouton_explor.MouseLeave
        Me.Cursor = Cursors.Arrow
        bouton_explor.Width = 5
    End Sub
    Private Sub treeFichiers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeFichiers.Enter

    End Sub



    ''' <summary>
    ''' Only nodes whose text ends in ldu, ldt, ldc or ldp are opened, and the match is
    ''' case-sensitive. A file name starting with "back" is first copied, with its extension, under
    ''' a name the user enters, overwriting any existing file. Cancelling that dialog opens
    ''' nothing. The tree is rebuilt afterwards in every case.
    ''' </summary>
    Private Sub treeFichiers_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeFichiers.NodeMouseDoubleClick
        Dim lister As ListerRepertoire
        Dim confirm As Boolean = True
        ' Both branches do the same load; with a document open, changes flagged by ajoutcom can
        ' first be saved to that document's own file.
        If ActiveMdiChild IsNot Nothing Then
            Dim fenetre2 As Fenetre_Fille
            fenetre2 = CType(ActiveMdiChild, Fenetre_Fille)
            If (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldu") Or (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldt") Or (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldc") Or (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldp") Then
                If ajoutcom Then
                    If MessageBox.Show(GetIni("commun", "nouveaucom", cheminlangue) & " ?", GetIni("commun", "enregistrement", cheminlangue), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        fenetre2.SauvegardeVersFichier(fenetre2.cheminFichier)
                    End If
                End If
                Dim nomchang As String
                Dim test As String
                ' The dialog is titled with the node text. Answering No loads nothing and leaves
                ' the panel open.
                If MessageBox.Show(GetIni("commun", "confirmcharger", cheminlangue) & " ?", e.Node.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ajoutcom = False
                    ' The file path is dirReleve joined with the node's FullPath. If no file is
                    ' there, nothing is loaded, but the panel still closes.
                    If File.Exists(dirReleve & "\" & e.Node.FullPath) Then
                        ' LastIndexOf is 0-based and Mid is 1-based, so +2 lands on the first
                        ' character of the file name. For "C:\d\backup1.ldu" the last backslash is
                        ' at index 4, and Mid from position 6 gives "back".
                        If Mid(dirReleve & "\" & e.Node.FullPath, (dirReleve & "\" & e.Node.FullPath).LastIndexOf("\") + 2, 4) = "back" Then
                            MessageBox.Show(GetIni("commun", "confirback", cheminlangue))
                            Dim fenchang As New Fenetre_ChangerNom
                            If fenchang.ShowDialog = DialogResult.OK Then
                                nomchang = fenchang.nom
                            Else
                                confirm = False
                            End If
                            If confirm Then
                                ' The last four characters of the path are the dot and the
                                ' three-letter extension, and the copy goes to the root of
                                ' dirReleve, not to the node's subfolder. With the name "essai"
                                ' and "back01.ldt", the result is dirReleve\essai.ldt.
                                File.Copy(dirReleve & "\" & e.Node.FullPath, dirReleve & "\" & nomchang & Strings.Right(e.Node.FullPath, 4), True)
                                test = dirReleve & "\" & nomchang & Strings.Right(e.Node.FullPath, 4)

                            End If
                        Else
                            test = dirReleve & "\" & e.Node.FullPath
                        End If
                        If confirm Then
                            Dim fenetre As New Fenetre_Fille
                            ' The file is read into the new child before its type is known. A
                            ' uniformity file disables chart printing and value export, and any
                            ' other type enables them again.
                            fenetre.LectureDepuisFichier(test)
                            If fenetre.typeFich = typeFichier.Uniformite Then
                                GraphiqueTool.Enabled = False
                                boutonImprimGraph.Enabled = False
                                exportValBouton.Enabled = False
                                ExportValeurMenu.Enabled = False
                            Else
                                GraphiqueTool.Enabled = True
                                boutonImprimGraph.Enabled = True
                                exportValBouton.Enabled = True
                                ExportValeurMenu.Enabled = True
                            End If

                            ' The window title is the file name after the last backslash, found
                            ' with the same Mid offset as the "back" test.
                            fenetre.Text = Mid(test, test.LastIndexOf("\") + 2)
                            fenetre.MdiParent = Me
                            fenetre.type = 1
                            fenetre.Show()
                            ' A document is now open, so the save, print, export and client
                            ' commands are enabled.
                            MiseAJourFenetre(True)
                        End If
                    End If
                    panel_explor.Visible = False
                End If
            End If
        Else
            ' No document is open here, so there is nothing to offer saving; the rest matches the
            ' branch above.
            If (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldu") Or (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldt") Or (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldc") Or (Microsoft.VisualBasic.Right(treeFichiers.SelectedNode.Text, 3) = "ldp") Then
                Dim nomchang As String
                Dim test As String
                If MessageBox.Show(GetIni("commun", "confirmcharger", cheminlangue) & " ?", e.Node.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ajoutcom = False
                    If File.Exists(dirReleve & "\" & e.Node.FullPath) Then
                        If Mid(dirReleve & "\" & e.Node.FullPath, (dirReleve & "\" & e.Node.FullPath).LastIndexOf("\") + 2, 4) = "back" Then
                            MessageBox.Show(GetIni("commun", "confirback", cheminlangue))
                            Dim fenchang As New Fenetre_ChangerNom
                            If fenchang.ShowDialog = DialogResult.OK Then
                                nomchang = fenchang.nom
                            Else
                                confirm = False
                            End If
                            If confirm Then
                                File.Copy(dirReleve & "\" & e.Node.FullPath, dirReleve & "\" & nomchang & Strings.Right(e.Node.FullPath, 4), True)
                                test = dirReleve & "\" & nomchang & Strings.Right(e.Node.FullPath, 4)

                            End If
                        Else
                            test = dirReleve & "\" & e.Node.FullPath
                        End If
                        If confirm Then
                            Dim fenetre As New Fenetre_Fille
                            fenetre.LectureDepuisFichier(test)
                            If fenetre.typeFich = typeFichier.Uniformite Then
                                GraphiqueTool.Enabled = False
                                boutonImprimGraph.Enabled = False
                                exportValBouton.Enabled = False
                                ExportValeurMenu.Enabled = False
                            Else
                                GraphiqueTool.Enabled = True
                                boutonImprimGraph.Enabled = True
                                exportValBouton.Enabled = True
                                ExportValeurMenu.Enabled = True
                            End If

                            fenetre.Text = Mid(test, test.LastIndexOf("\") + 2)
                            fenetre.MdiParent = Me
                            fenetre.type = 1
                            fenetre.Show()
                            MiseAJourFenetre(True)
                        End If
                    End If
                    panel_explor.Visible = False
                End If
            End If
        End If
        ' The tree is rebuilt from dirReleve even when nothing was opened, so a copy made from a
        ' "back" file shows up at once.
        treeFichiers.Nodes.Clear()
        lister = New ListerRepertoire(treeFichiers)
        lister.ListerMesRepertoire(dirReleve, Nothing)
    End Sub


    ''' <summary>
    ''' On OK the new folder becomes dirReleve and is written to data.ini under data/dossierreleve
    ''' without checking that the file exists, unlike the language setting. The tree is then rebuilt
    ''' from it.
    ''' </summary>
    Private Sub menuDossierSauvegarde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDossierSauvegarde.Click
        Dim fenetre As New Fenetre_Dossier_Sauvegarde
        If fenetre.ShowDialog() = DialogResult.OK Then
            dirReleve = fenetre.path
            Dim res As Short = SetIni("data", "dossierreleve", dirReleve, dir + "\data.ini")
            treeFichiers.Nodes.Clear()
            Dim lister As New ListerRepertoire(treeFichiers)
            lister.ListerMesRepertoire(dirReleve, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Colour state for Timer2: b is the current level, and sens tells whether it is rising.
    ''' </summary>
    Dim b As Integer = 0
    Dim sens As Boolean = True
    ''' <summary>
    ''' b climbs in steps of 5 and turns round at 200 and at 20, so after the first ticks it cycles
    ''' between 20 and 200. At b = 100 the border is red 255/100 (2.55, converted to 3), green 155
    ''' and blue 50. Clicking the explorer button stops the timer.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If b >= 200 Then
            sens = False
        ElseIf b <= 20 Then
            sens = True
        End If
        If sens Then
            b += 5
        Else
            b -= 5
        End If

        bouton_explor.FlatAppearance.BorderColor = Color.FromArgb(255, ((255) / b), (255 - b), (b / 2))

    End Sub
#End Region

    ''' <summary>
    ''' The about box is shown modally through its default form instance.
    ''' </summary>
    Private Sub MenuApropos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuApropos.Click
        Fenetre_A_Propos.ShowDialog()
    End Sub

    ''' <summary>
    ''' Works only when a child window is open. The active child is handed to the client dialog
    ''' through its f field before the dialog is shown modally.
    ''' </summary>
    Private Sub panelCli_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelCli.MouseDoubleClick
        If Not MdiChildren.Length <= 0 Then
            Dim fenetrefille As Fenetre_Fille = CType(ActiveMdiChild, Fenetre_Fille)
            Fenetre_Creation_Client.f = fenetrefille
            Fenetre_Creation_Client.ShowDialog()
            ' An empty client name leaves the labels as they were.
            If fenetrefille.nomCli <> "" Then

                labelNomCli.Text = GetIni("outils", "societe", cheminlangue) & " : "
                LabelnomCli2.Text = fenetrefille.nomCli
                ' The name label takes the panel width minus 24 and minus the prefix label's
                ' width; with a 300 px panel and an 80 px prefix, it is 196 px wide.
                LabelnomCli2.Size = New Size(panelCli.Width - 24 - labelNomCli.Width, labelNomCli.Height)

            End If
        End If


    End Sub

End Class
