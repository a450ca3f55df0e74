' Menu and toolbar handlers of the main MDI window: quitting, closing the active child with an
' optional save, opening a recording file into a new child window, saving under a new name with a
' one-time backup copy, and switching the active child between view and creation modes. Opening
' runs a file dialog filtered by typeVersion, optionally copies a file whose name starts with
' "back" under a new name, picks the child's typeFichier from the extension, reads the file, then
' sets cheminFichier, attaches the child and shows it. Saving writes through SauvegardeVersFichier
' and then rebuilds treeFichiers from dirReleve with ListerRepertoire. Labels and dialog filters
' come from the language file in cheminlangue, and MiseAJourFenetre(True/False) switches the
' window state depending on whether a child is open.
Imports System.ComponentModel
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Threading.Thread
Imports System.IO
Imports itextsharp

Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

#Region "Onglets  & Toolstrips"

    Private Sub MenuQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        MenuQuitter.Click
        ' Ends the application directly, without the unsaved-file prompt that MenuFermer_Click
        ' shows.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Closes the active child; only a child flagged nouveau gets the Yes/No/Cancel save prompt,
    ''' and only Yes opens the save dialog before the child is disposed.
    ''' </summary>
    Private Sub MenuFermer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuFermer.Click
        Dim monEnfant As Fenetre_Fille

        Dim Reponse As DialogResult
        Dim elements As ListerRepertoire
        Dim boiteSauvegarder As SaveFileDialog

        If MdiChildren.Length > 0 Then
            ' The active child is assigned to a Fenetre_Fille variable, so the code assumes every
            ' MDI child is that form type.
            monEnfant = ActiveMdiChild
            If monEnfant.nouveau Then
                Reponse = MessageBox.Show(INI.GetIni("commun", "confirmsauve", cheminlangue) & " ?" & vbCrLf & monEnfant.Text, INI.GetIni("commun", "enregistrement", cheminlangue) & " ?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If Reponse = Windows.Forms.DialogResult.Yes Then
                    boiteSauvegarder = New SaveFileDialog
                    ' The filter key depends on the file type and the version: Lorvifen uses ldc,
                    ' ldt and ldu, every other version the keys ending in "k". For a type matching
                    ' none of the three, the dialog keeps its default filter.
                    If monEnfant.TypeFich = typeFichier.Cartographie Then
                        If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
                            boiteSauvegarder.Filter = INI.GetIni("commun", "ldc", cheminlangue)
                        Else
                            boiteSauvegarder.Filter = INI.GetIni("commun", "ldck", cheminlangue)
                        End If
                    ElseIf monEnfant.TypeFich = typeFichier.Temporel Then
                        If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
                            boiteSauvegarder.Filter = INI.GetIni("commun", "ldt", cheminlangue)
                        Else
                            boiteSauvegarder.Filter = INI.GetIni("commun", "ldtk", cheminlangue)
                        End If
                    ElseIf monEnfant.TypeFich = typeFichier.Uniformite Then
                        If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
                            boiteSauvegarder.Filter = INI.GetIni("commun", "ldu", cheminlangue)
                        Else
                            boiteSauvegarder.Filter = INI.GetIni("commun", "lduk", cheminlangue)
                        End If
                    End If
                    boiteSauvegarder.FileName = monEnfant.Text
                    ' The dialog reopens until an allowed name is chosen or the user cancels. A
                    ' name is refused when RecupereRepertoire returns "mples" for the current file
                    ' and the chosen path equals that same file, so a file in that folder cannot
                    ' be overwritten in place; the refusal shows the confirexe message.
                    Do While boiteSauvegarder.ShowDialog() = DialogResult.OK
                        If (Not (RecupereRepertoire(monEnfant.cheminFichier) = "mples" AndAlso boiteSauvegarder.FileName = monEnfant.cheminFichier)) Then
                            monEnfant.SauvegardeVersFichier(boiteSauvegarder.FileName)
                            ' The tree is cleared and rebuilt from dirReleve so that the newly
                            ' written file is listed.
                            treeFichiers.Nodes.Clear()
                            elements = New ListerRepertoire(treeFichiers)
                            elements.ListerMesRepertoire(dirReleve, Nothing)
                            Exit Do
                        End If
                        MessageBox.Show(INI.GetIni("commun", "confirexe", cheminlangue))
                    Loop
                End If
            End If
            ActiveMdiChild.Dispose()
        End If
        ' Dispose has already removed the child from MdiChildren, so this count reflects the
        ' window just closed.
        If MdiChildren.Length = 0 Then MiseAJourFenetre(False)
    End Sub

#Region "Fermeture de l'application"

    ''' <summary>
    ''' Same body as boutonOuvrir_Click; a change to the open logic has to be made in both handlers.
    ''' </summary>
    Private Sub OuvrirToolStripMenuItem_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles OuvrirToolStripMenuItem.Click

        ' Initialisation des variables
        Dim nouvFen As Fenetre_Fille
        Dim exist As Boolean
        Dim fenChangerNom As Fenetre_ChangerNom
        Dim nom As String

        ' Lorvifen reads its file filter from fichierLDL, every other version from fichierLLX.
        If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
            boiteCharger.Filter = INI.GetIni("commun", "fichierLDL", cheminlangue)
        Else
            boiteCharger.Filter = INI.GetIni("commun", "fichierLLX", cheminlangue)
        End If

        ' Cette variable sert de test pour savoir si le fichier a déjà été ouvert
        exist = True
        boiteCharger.InitialDirectory = dirReleve

        'Ouverture du fichier.
        If boiteCharger.ShowDialog() = DialogResult.OK Then
            ' Si le fichier commence par "back", il faut le renommer
            If (Mid(boiteCharger.FileName, boiteCharger.FileName.LastIndexOfAny("\/".ToCharArray) + 2, 4) = "back") Then
                ' The Mid test reads four characters starting just after the last separator: Mid
                ' is 1-based and LastIndexOfAny 0-based, hence +2. For "C:\r\backup1.ldc" the last
                ' "\" is at index 4, so Mid starts at position 6 and returns "back"; with no
                ' separator the index is -1 and Mid starts at the first character.
                MessageBox.Show(INI.GetIni("commun", "confirback", cheminlangue))
                fenChangerNom = New Fenetre_ChangerNom
                If fenChangerNom.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' nom is only read further down when exist is still True, so a cancelled
                    ' rename never uses it.
                    nom = fenChangerNom.nom
                Else
                    ' Si on a cliqué sur annuler, on ne doit pas ouvrir le fichier.
                    exist = False
                End If
                ' The copy keeps the extension of the source type and overwrites a file of that
                ' name in dirReleve. The window then reads the copy, and the "back" file stays
                ' where it was.
                If exist Then
                    ' Si on a cliqué sur ok, il faut renommer le fichier, avec son extension
                    File.Copy(boiteCharger.FileName, dirReleve & "\" & nom & Strings.Right(boiteCharger.FileName, 4), True)
                    ' Strings.Right(..., 4) keeps the dot and extension; for example renaming
                    ' "back_mesure.ldt" to "essai" gives dirReleve & "\essai.ldt".
                    boiteCharger.FileName = dirReleve & "\" & nom & Strings.Right(boiteCharger.FileName, 4)
                End If
            End If

            If exist Then ' Si l'utilisateur a dit Ok à l'écrasement du fichier

                nouvFen = New Fenetre_Fille

                ' Strings.Right compares the last three characters case-sensitively, so anything
                ' other than "ldu" or "ldt" opens as eclair. The toolbar states follow the file
                ' opened last, not the active window.
                If Strings.Right(boiteCharger.FileName, 3) = "ldu" Then
                    ' Uniformity files have no graph, graph printing or value export, so those
                    ' commands are disabled.
                    nouvFen.typeFich = typeFichier.Uniformite
                    GraphiqueTool.Enabled = False
                    boutonImprimGraph.Enabled = False
                    exportValBouton.Enabled = False
                    ExportValeurMenu.Enabled = False
                ElseIf Strings.Right(boiteCharger.FileName, 3) = "ldt" Then
                    nouvFen.typeFich = typeFichier.Temporel
                    GraphiqueTool.Enabled = True
                    boutonImprimGraph.Enabled = True
                    exportValBouton.Enabled = True
                    ExportValeurMenu.Enabled = True
                Else
                    nouvFen.typeFich = typeFichier.Cartographie
                    GraphiqueTool.Enabled = True
                    boutonImprimGraph.Enabled = True
                    exportValBouton.Enabled = True
                    ExportValeurMenu.Enabled = True
                End If

                ' The file is read before cheminFichier is assigned, and listProv is passed to
                ' SaveTableauValeurs before the window is attached and shown.
                nouvFen.LectureDepuisFichier(boiteCharger.FileName)
                nouvFen.SaveTableauValeurs(nouvFen.listProv)

                nouvFen.cheminFichier = boiteCharger.FileName
                nouvFen.MdiParent = Me
                ' The title is everything after the last separator: for "C:\r\essai.ldt" (length
                ' 14, last "\" at index 4) Right keeps 14 - 4 - 1 = 9 characters, "essai.ldt".
                nouvFen.Text = Strings.Right(boiteCharger.FileName, boiteCharger.FileName.Length - boiteCharger.FileName.LastIndexOfAny("\/".ToCharArray) - 1)
                MdiTabStrip1.ShowTabToolTip = False

                ' type 1 is the value modeVisualisation_Click writes, so every opened window
                ' starts in view mode whatever typeVisu currently holds.
                nouvFen.type = 1
                nouvFen.Show()
                MiseAJourFenetre(True)

            End If
        End If

    End Sub

    Private Sub ImporterUnReleveTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImporterUnReleveTool.Click

    End Sub

    ''' <summary>
    ''' Save-as for the active child, using the form-level boiteSauvegarder rather than a fresh
    ''' dialog as MenuFermer_Click does; the filter rules and the "mples" refusal are the same.
    ''' </summary>
    Private Sub EnregistrerSousTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnregistrerSousTool.Click
        Dim fich As Fenetre_Fille
        Dim elements As ListerRepertoire

        If MdiChildren.Length > 0 Then

            fich = ActiveMdiChild

            If fich.typeFich = typeFichier.Uniformite Then
                If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldu", cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "lduk", cheminlangue)
                End If
            ElseIf fich.typeFich = typeFichier.Temporel Then
                If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldt", cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldtk", cheminlangue)
                End If
            ElseIf fich.typeFich = typeFichier.Cartographie Then
                If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldc", cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldck", cheminlangue)
                End If
            End If

            boiteSauvegarder.InitialDirectory = dirReleve

            Do
                ' Cancel leaves the handler before anything is written or the tree is cleared.
                If boiteSauvegarder.ShowDialog() <> DialogResult.OK Then Exit Sub
                If (Not (RecupereRepertoire(fich.cheminFichier) = "mples" AndAlso (boiteSauvegarder.FileName = fich.cheminFichier))) _
                    Then Exit Do
                MessageBox.Show(INI.GetIni("commun", "confirexe", cheminlangue))
            Loop

            fich.SauvegardeVersFichier(boiteSauvegarder.FileName)

            treeFichiers.Nodes.Clear()


            ' Only windows whose ordreOrigine is 0 or 1 get a backup copy.
            If fich.ordreOrigine = 0 Or fich.ordreOrigine = 1 Then

                ' The backup folder is created on first use under dirReleve.
                If Not (IO.Directory.Exists(dirReleve & "\backup")) Then
                    IO.Directory.CreateDirectory(dirReleve & "\backup")
                End If

                ' Verifie qu'une sauvegarde de ce fichier n'ait pas déjà été effectuée.
                If Not CompareDansDossier(fich.cheminFichier, dirReleve & "\backup") Then
                    ' cheminFichier is not updated by this handler, so the copy is of the file the
                    ' window was loaded from; "C:\r\essai.ldt" becomes dirReleve &
                    ' "\backup\back_essai.ldt". That "back" prefix is what the open handlers
                    ' detect before forcing a rename.
                    File.Copy(fich.cheminFichier, dirReleve & "\backup\" & "back_" & Mid(fich.cheminFichier, fich.cheminFichier.LastIndexOfAny("\/".ToCharArray) + 2), True)
                End If

            End If
            ' The tree is rebuilt only after the save and the backup copy have both been written.
            elements = New ListerRepertoire(treeFichiers)
            elements.ListerMesRepertoire(dirReleve, Nothing)
            ' Retitles the window from the new name in the same way as the open handlers, and
            ' clearing nouveau stops MenuFermer_Click from prompting for this window again.
            fich.Text = Strings.Right(boiteSauvegarder.FileName, boiteSauvegarder.FileName.Length - boiteSauvegarder.FileName.LastIndexOfAny("\/".ToCharArray) - 1)
            fich.nouveau = False

        End If

    End Sub

#End Region

#End Region

#Region "Toolstrip Controles"

    Private Sub MenuDechargement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        MenuDechargement.Click
        ' The menu entry reuses the toolbar button's handler, so both follow the same unload path.
        boutonDecharge_Click(sender, e)
    End Sub

    Private Sub ConfigurationsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ConfigurationsMenu.Click
        ' Shows the print configuration form modally through its default instance.
        Fenetre_Configuration_Impression.ShowDialog()
    End Sub

    Private Sub modeVisualisation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        modeVisualisation.Click
        Dim fChild As Fenetre_Fille
        ' MiseAJourFenetre(True) and the button swap run even when no child is open, but typeVisu
        ' is only set to 1 when a child exists.
        MiseAJourFenetre(True)
        modeVisualisation.Enabled = False
        modeCreation.Enabled = True
        If MdiChildren.Length > 0 Then
            typeVisu = 1
            fChild = ActiveMdiChild
            fChild.type = typeVisu
            ' The flag passed to InvaliderElement is True for view mode and False for creation
            ' mode; the child is then invalidated and refreshed so it repaints in the new mode.
            InvaliderElement(True, fChild.PictureBox_Graphique)
            ActiveMdiChild.Invalidate()
            fChild.Refresh()
        End If
    End Sub

    Private Sub modeCreation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        modeCreation.Click
        Dim fChild As Fenetre_Fille
        MiseAJourFenetre(True)
        modeCreation.Enabled = False
        modeVisualisation.Enabled = True
        ' Unlike view mode, typeVisu is reset to 0 before the child check, so it changes even with
        ' no window open.
        typeVisu = 0
        If MdiChildren.Length > 0 Then
            fChild = ActiveMdiChild
            fChild.type = typeVisu
            InvaliderElement(False, fChild.PictureBox_Graphique)
            ActiveMdiChild.Invalidate()
            fChild.Refresh()
        End If
    End Sub

#End Region

#Region "Bouton Open"

    ''' <summary>
    ''' Same body as OuvrirToolStripMenuItem_Click: Lorvifen or other filter, the "back" rename
    ''' through Fenetre_ChangerNom, file type from the last three characters, then reading, titling
    ''' and showing the new child in view mode.
    ''' </summary>
    Private Sub boutonOuvrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonOuvrir.Click
        ' Initialisation des variables
        Dim nouvFen As Fenetre_Fille
        Dim exist As Boolean
        Dim fenChangerNom As Fenetre_ChangerNom
        Dim nom As String


        If Module_Variables_Globales.Version = typeVersion.Lorvifen Then
            boiteCharger.Filter = INI.GetIni("commun", "fichierLDL", cheminlangue)
        Else
            boiteCharger.Filter = INI.GetIni("commun", "fichierLLX", cheminlangue)
        End If

        ' Cette variable sert de test pour savoir si le fichier a déjà été ouvert
        exist = True
        boiteCharger.InitialDirectory = dirReleve

        'Ouverture du fichier.
        If boiteCharger.ShowDialog() = DialogResult.OK Then
            ' Si le fichier commence par "back", il faut le renommer
            If (Mid(boiteCharger.FileName, boiteCharger.FileName.LastIndexOfAny("\/".ToCharArray) + 2, 4) = "back") Then
                ' Files whose name starts with "back" cannot be opened under that name; the user
                ' must give a new one or cancel the open.
                MessageBox.Show(INI.GetIni("commun", "confirback", cheminlangue))
                fenChangerNom = New Fenetre_ChangerNom
                If fenChangerNom.ShowDialog = Windows.Forms.DialogResult.OK Then
                    nom = fenChangerNom.nom
                Else
                    ' Si on a cliqué sur annuler, on ne doit pas ouvrir le fichier.
                    exist = False
                End If
                If exist Then
                    ' Si on a cliqué sur ok, il faut renommer le fichier, avec son extension
                    File.Copy(boiteCharger.FileName, dirReleve & "\" & nom & Strings.Right(boiteCharger.FileName, 4), True)
                    boiteCharger.FileName = dirReleve & "\" & nom & Strings.Right(boiteCharger.FileName, 4)
                End If
            End If

            If exist Then ' Si l'utilisateur a dit Ok à l'écrasement du fichier

                nouvFen = New Fenetre_Fille

                ' Uniformity files disable the graph, graph printing and value export commands;
                ' temporal and map files enable them again.
                If Strings.Right(boiteCharger.FileName, 3) = "ldu" Then
                    nouvFen.typeFich = typeFichier.Uniformite
                    GraphiqueTool.Enabled = False
                    boutonImprimGraph.Enabled = False
                    exportValBouton.Enabled = False
                    ExportValeurMenu.Enabled = False
                ElseIf Strings.Right(boiteCharger.FileName, 3) = "ldt" Then
                    nouvFen.typeFich = typeFichier.Temporel
                    GraphiqueTool.Enabled = True
                    boutonImprimGraph.Enabled = True
                    exportValBouton.Enabled = True
                    ExportValeurMenu.Enabled = True
                Else
                    nouvFen.typeFich = typeFichier.Cartographie
                    GraphiqueTool.Enabled = True
                    boutonImprimGraph.Enabled = True
                    exportValBouton.Enabled = True
                    ExportValeurMenu.Enabled = True
                End If

                nouvFen.LectureDepuisFichier(boiteCharger.FileName)
                nouvFen.SaveTableauValeurs(nouvFen.listProv)

                nouvFen.cheminFichier = boiteCharger.FileName
                nouvFen.MdiParent = Me
                ' Title is the file name after the last separator, as in the menu handler.
                nouvFen.Text = Strings.Right(boiteCharger.FileName, boiteCharger.FileName.Length - boiteCharger.FileName.LastIndexOfAny("\/".ToCharArray) - 1)
                MdiTabStrip1.ShowTabToolTip = False

                nouvFen.type = 1
                nouvFen.Show()
                MiseAJourFenetre(True)

            End If
        End If



    End Sub

#End Region

End Class
