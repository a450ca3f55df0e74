' Handles saving, data transfer, client and comment editing, startup configuration and PDF export
' for the main MDI window; each handler acts on the active child window, a Fenetre_Fille. Startup
' reads data.ini under dir to fix the data folder dirReleve, the colours and the language file
' cheminlangue, builds the language menu, and opens any file passed on the command line. Most
' dialogs take their text from cheminlangue, so Load must set it before the other handlers run.
' Saving writes through the child, may copy the file into a backup folder, and rebuilds the file
' tree from dirReleve.
Imports System.IO
Imports Microsoft.Win32
Imports iTextSharp.text.pdf
Imports HybridTools.Forms

Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The first save of a child shows the dialog. Once DejaSave is set, the handler jumps to
    ''' actions and saves under boiteSauvegarder.FileName with no dialog. Because FileName was just
    ''' reset to the window title, that bare name resolves against the current directory set by the
    ''' earlier ChDir.
    ''' </summary>
    Private Sub boutonEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonEnregistrer.Click
        If MdiChildren.Length > 0 Then
            ' The cast assumes the active child is a Fenetre_Fille, as every handler here does.
            Dim f As Fenetre_Fille = CType(Me.ActiveMdiChild, Fenetre_Fille)

            ' The filter text is read from the language file under a different key when Version is
            ' not 0. If typeFich matches none of the three types, the filter keeps whatever value
            ' it last had.
            If f.typeFich = typeFichier.Uniformite Then

                If Module_Variables_Globales.Version = 0 Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldu", cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "lduk", cheminlangue)
                End If

            ElseIf f.typeFich = typeFichier.Temporel Then
                If Module_Variables_Globales.Version = 0 Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldt", cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldtk", cheminlangue)
                End If

            ElseIf f.typeFich = typeFichier.Cartographie Then
                If Module_Variables_Globales.Version = 0 Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldc", cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldck", cheminlangue)
                End If

            End If
            boiteSauvegarder.FileName = f.Text
            boiteSauvegarder.InitialDirectory = dirReleve

            If f.DejaSave Then GoTo actions
respsauvegarder:
            If boiteSauvegarder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The dialog's folder becomes the current one, as on Windows: the saves without it land there.
                ChDir(Path.GetDirectoryName(boiteSauvegarder.FileName))

                ' When RecupereRepertoire of the current path returns "mples" and the chosen name
                ' is that same path, the user is warned and the dialog reopens. This repeats until
                ' another name is picked or the dialog is cancelled.
                If RecupereRepertoire(f.cheminFichier) = "mples" AndAlso boiteSauvegarder.FileName = f.cheminFichier Then
                    MessageBox.Show(INI.GetIni("commun", "confirexe", cheminlangue))
                    GoTo respsauvegarder
                End If

                ' Writing comes first, so the backup copy below is taken from the file just saved.
                f.SauvegardeVersFichier(boiteSauvegarder.FileName)

                treeFichiers.Nodes.Clear()

                ' Only children whose ordreOrigine is 0 or 1 get a backup.
                If f.ordreOrigine = 0 Or f.ordreOrigine = 1 Then
                    If Not Directory.Exists(dirReleve & "\backup") Then
                        Directory.CreateDirectory(dirReleve & "\backup")
                    End If

                    ' A copy is made only when CompareDansDossier returns False. Mid is 1-based,
                    ' so "+ 2" starts just past the last separator: "C:\data\run.ldu" gives index
                    ' 7, then Mid from 9 gives "run.ldu", saved as "back_run.ldu". Overwrite is
                    ' True, so an older backup of the same name is replaced.
                    If Not CompareDansDossier(f.cheminFichier, dirReleve & "\backup") Then
                        File.Copy(f.cheminFichier, dirReleve & "\backup\back_" & Mid(f.cheminFichier, f.cheminFichier.LastIndexOfAny("\/".ToCharArray) + 2), True)
                    End If
                End If

                ' The tree was cleared above and is rebuilt here, so the new file appears in it.
                Dim listrep As New ListerRepertoire(treeFichiers)
                listrep.ListerMesRepertoire(dirReleve, Nothing)
                ' From now on this child saves without the dialog.
                f.DejaSave = True
            End If
            ' Both a completed save and a cancelled dialog jump past the actions block to fin, so
            ' nouveau is cleared either way.
            GoTo fin

actions:
            ' Same guard as in the dialog path; if it fires, the dialog is shown even though the
            ' child was already saved.
            If RecupereRepertoire(f.cheminFichier) = "mples" AndAlso boiteSauvegarder.FileName = f.cheminFichier Then
                MessageBox.Show(INI.GetIni("commun", "confirexe", cheminlangue))
                GoTo respsauvegarder
            End If

            f.SauvegardeVersFichier(boiteSauvegarder.FileName)

            treeFichiers.Nodes.Clear()

            If f.ordreOrigine = 0 Or f.ordreOrigine = 1 Then
                If Not Directory.Exists(dirReleve & "\backup") Then
                    Directory.CreateDirectory(dirReleve & "\backup")
                End If

                If Not CompareDansDossier(f.cheminFichier, dirReleve & "\backup") Then
                    File.Copy(f.cheminFichier, dirReleve & "\backup\back_" & Mid(f.cheminFichier, f.cheminFichier.LastIndexOfAny("\/".ToCharArray) + 2), True)
                End If
            End If

            Dim listrep2 As New ListerRepertoire(treeFichiers)
            listrep2.ListerMesRepertoire(dirReleve, Nothing)
            f.DejaSave = True
fin:
            f.nouveau = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the communication dialog modally. On OK with at least one file, it opens the transfer
    ''' list as a non-modal window. The file tree is rebuilt whatever the dialog returns.
    ''' </summary>
    Private Sub boutonDecharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonDecharge.Click

        Dim form As New Fenetre_Communication
        If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If form.tab_fichier_ouvert.Length > 0 Then
                Dim listeTransf As New Fenetre_Liste_Campagne_Transfert(form.tab_fichier_ouvert)
                listeTransf.Show()
                form.Close()
            End If
        End If
        treeFichiers.Nodes.Clear()
        Dim listerep2 As New ListerRepertoire(treeFichiers)
        listerep2.ListerMesRepertoire(dirReleve, Nothing)
    End Sub

    ''' <summary>
    ''' Hands the active child to the client dialog's default instance through its shared field f
    ''' before showing it modally, then shows the child's client name.
    ''' </summary>
    Private Sub boutonClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonClient.Click
        If MdiChildren.Length > 0 Then
            Dim f As Fenetre_Fille = Me.ActiveMdiChild
            Fenetre_Creation_Client.f = f
            Fenetre_Creation_Client.ShowDialog()

            If f.nomCli <> "" Then
                labelNomCli.Text = INI.GetIni("outils", "societe", cheminlangue) & " : "
                LabelnomCli2.Text = f.nomCli
                ' The name label fills the panel width left after the caption and a 16-pixel
                ' margin: panel 300, caption 80 gives 204.
                LabelnomCli2.Size = New Size(panelCli.Width - 16 - labelNomCli.Width, labelNomCli.Height)
            Else
                labelNomCli.Text = INI.GetIni("outils", "societe", cheminlangue) & " : "
                LabelnomCli2.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The comment text is copied into the dialog and copied back only on OK; Cancel leaves
    ''' commentaireGlobale unchanged.
    ''' </summary>
    Private Sub boutonReleve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonReleve.Click
        If MdiChildren.Length > 0 Then
            Dim f As Fenetre_Fille = Me.ActiveMdiChild
            Dim fenCom As New Fenetre_Commentaire_General
            fenCom.fen = Me
            fenCom.textComment.Text = f.commentaireGlobale
            If fenCom.ShowDialog = Windows.Forms.DialogResult.OK Then
                f.commentaireGlobale = fenCom.textComment.Text
            End If
        End If


    End Sub

    ''' <summary>
    ''' Order matters here: cheminlangue must be set before AppliquerLangue and before any handler
    ''' reads strings. The whole body is wrapped so any startup exception is shown rather than
    ''' ending the program.
    ''' </summary>
    Private Sub Fenetre_Principale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If MdiChildren.Length = 0 Then
                ' MiseAJourFenetre gets False while no document is open, and True once a child is
                ' shown, both below and on child activation.
                MiseAJourFenetre(False)
            End If

            bouton_explor.BringToFront()
            panel_explor.Visible = False
            ' The explorer starts hidden with the tree only 5 pixels wide; largeurExplor keeps 120
            ' for later use.
            largeurExplor = 120
            treeFichiers.Width = 5
            treeFichiers.Height = panel_explor.Height - 16

            Timer2.Start()

            Dim dirInfo As New DirectoryInfo(Application.StartupPath & "\langues")
            Dim arrayFichiers As FileInfo()

            ' If the language folder cannot be listed, Load returns here and everything below
            ' stays unset, including dirReleve and cheminlangue.
            Try
                arrayFichiers = dirInfo.GetFiles
            Catch exp As Exception
                MessageBox.Show(exp.ToString)
                Exit Sub
            End Try

            ' All settings below are read only when data.ini exists; otherwise the shared
            ' variables keep their prior values.
            If File.Exists(dir & "\data.ini") Then
                ' Data folder order: the stored path if it exists, else dir\releves if it exists,
                ' else the program folder. A fallback is written back to data.ini.
                If INI.GetIni("data", "dossierreleve", dir & "\data.ini") <> "" Then
                    If Directory.Exists(INI.GetIni("data", "dossierreleve", dir & "\data.ini")) Then
                        dirReleve = INI.GetIni("data", "dossierreleve", dir & "\data.ini")
                    ElseIf Not Directory.Exists(dir & "\releves") Then
                        dirReleve = Application.StartupPath
                        INI.SetIni("data", "dossierreleve", dirReleve, dir & "\data.ini")
                    Else
                        dirReleve = dir & "\releves"
                        INI.SetIni("data", "dossierreleve", dirReleve, dir & "\data.ini")
                    End If
                Else
                    If Not Directory.Exists(dir & "\releves") Then
                        dirReleve = Application.StartupPath
                        INI.SetIni("data", "dossierreleve", dirReleve, dir & "\data.ini")
                    Else
                        dirReleve = dir & "\releves"
                        INI.SetIni("data", "dossierreleve", dirReleve, dir & "\data.ini")
                    End If
                End If

                If Not Directory.Exists(dir & "\export") Then
                    Directory.CreateDirectory(dir & "\export")
                End If

                ' A missing value gets a default that is written back, so the next start reads it
                ' from the file. Colours are stored as ARGB integers in decimal through CStr.
                If INI.GetIni("data", "typedegrade", dir & "\data.ini") <> "" Then
                    typedegrade = INI.GetIni("data", "typedegrade", dir & "\data.ini")
                Else
                    typedegrade = 3
                    INI.SetIni("data", "typedegrade", CStr(typedegrade), dir & "\data.ini")
                End If

                If INI.GetIni("data", "couleur1", dir & "\data.ini") <> "" Then
                    couleur1 = INI.GetIni("data", "couleur1", dir & "\data.ini")
                Else
                    couleur1 = System.Drawing.Color.LightGray.ToArgb
                    INI.SetIni("data", "couleur1", CStr(couleur1), dir & "\data.ini")
                End If

                If INI.GetIni("data", "couleur2", dir & "\data.ini") <> "" Then
                    couleur2 = INI.GetIni("data", "couleur2", dir & "\data.ini")
                Else
                    couleur2 = System.Drawing.Color.WhiteSmoke.ToArgb
                    INI.SetIni("data", "couleur2", CStr(couleur2), dir & "\data.ini")
                End If

                If INI.GetIni("data", "couleur3", dir & "\data.ini") <> "" Then
                    couleur3 = INI.GetIni("data", "couleur3", dir & "\data.ini")
                Else
                    couleur3 = System.Drawing.Color.WhiteSmoke.ToArgb
                    INI.SetIni("data", "couleur3", CStr(couleur3), dir & "\data.ini")
                End If

                If INI.GetIni("data", "couleur4", dir & "\data.ini") <> "" Then
                    couleur4 = INI.GetIni("data", "couleur4", dir & "\data.ini")
                Else
                    couleur4 = System.Drawing.Color.LightGray.ToArgb
                    INI.SetIni("data", "couleur4", CStr(couleur4), dir & "\data.ini")
                End If

                If INI.GetIni("data", "langue", dir & "\data.ini") <> "" Then
                    languechoisi = INI.GetIni("data", "langue", dir & "\data.ini")
                    cheminlangue = Application.StartupPath & "\langues\" & languechoisi & ".ini"
                Else
                    ' The first language file whose [code] entry equals ObtenirLangueOS is stored
                    ' and ends the loop. Each file that does not match writes English, so English
                    ' remains when no file matches.
                    For Each fichier As FileInfo In arrayFichiers
                        If INI.GetIni("code", "code", dir & "\langues\" & fichier.Name) = ObtenirLangueOS() Then
                            ' Dropping the last four characters removes ".ini": "Deutsch.ini"
                            ' becomes "Deutsch".
                            INI.SetIni("data", "langue", fichier.Name.Substring(0, fichier.Name.Length - 4), dir & "\data.ini")
                            languechoisi = INI.GetIni("data", "langue", dir & "\data.ini")
                            cheminlangue = Application.StartupPath & "\langues\" & languechoisi & ".ini"
                            Exit For
                        Else
                            INI.SetIni("data", "langue", "English", dir & "\data.ini")
                            languechoisi = INI.GetIni("data", "langue", dir & "\data.ini")
                            cheminlangue = Application.StartupPath & "\langues\" & languechoisi & ".ini"
                        End If
                    Next
                End If

            End If


            ' Adds one menu entry per .ini file, shown without its extension, with the full path
            ' in Tag for ChargerLangue. fichierlangini ends up as the last .ini listed.
            For Each fichier As FileInfo In arrayFichiers
                If fichier.Extension.ToLower = ".ini" Then
                    Module_Variables_Globales.fichierlangini = fichier.FullName
                    menulang = New ToolStripMenuItem
                    AddHandler menulang.Click, AddressOf ChargerLangue
                    menulang.Text = fichier.Name.Substring(0, fichier.Name.Length - 4)
                    menulang.Tag = fichier.FullName
                    Languesmenu.DropDownItems.Add(menulang)

                End If
            Next

            ' Version sets the title, background and icon. For Version 0 and 1, the background
            ' depends on whether the stored language is "Français" or empty; under Version 1 both
            ' branches load the same image.
            If Module_Variables_Globales.Version = 0 Then
                If INI.GetIni("data", "langue", dir & "\data.ini") = "Français" Or INI.GetIni("data", "langue", dir & "\data.ini") = "" Then
                    ' Resource names must match the embedded names exactly, including the "FENVITEC."
                    ' prefix.
                    imgBg = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fond_fra.jpg"))
                Else
                    imgBg = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fond_eng.jpg"))
                End If
                Me.Text = "lorvifen FENVITEC"
            ElseIf Module_Variables_Globales.Version = 1 Then
                Me.Text = "NORNEREN LLX200"
                If INI.GetIni("data", "langue", dir & "\data.ini") = "Français" Or INI.GetIni("data", "langue", dir & "\data.ini") = "" Then
                    imgBg = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fondLLX.jpg"))
                Else
                    imgBg = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fondLLX.jpg"))
                End If
            Else
                Me.Text = "LLX200"
                imgBg = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.fondLLX_neutre.jpg"))
            End If

            Me.BackgroundImage = imgBg

            If Module_Variables_Globales.Version = 0 Then
                Me.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.ico.ico"))
            Else
                Me.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.icoLLX.ico"))
            End If
            ' Applied after the language choice above, so the interface uses the file just
            ' selected.
            AppliquerLangue(cheminlangue)

            treeFichiers.Nodes.Clear()
            Dim listrep As New ListerRepertoire(treeFichiers)
            listrep.ListerMesRepertoire(dirReleve, Nothing)

            labelNomCli.Parent = panelCli

            Dim fichOk = True
            ' Argument 1 is a file to open at startup. Mid takes the four characters after the
            ' last separator: "/d/back_run.ldu" gives "back", which marks a backup that must be
            ' renamed first.
            If Environment.GetCommandLineArgs.Length > 1 Then
                Fenetre_Splash.Close()
                Dim fille As New Fenetre_Fille
                If Mid(Environment.GetCommandLineArgs(1), Environment.GetCommandLineArgs(1).LastIndexOfAny("\/".ToCharArray) + 2, 4) = "back" Then
                    MessageBox.Show(INI.GetIni("commun", "confirback", cheminlangue))
                    Dim formChangerNom As New Fenetre_ChangerNom
                    Dim nom As String = Nothing

                    If formChangerNom.ShowDialog = Windows.Forms.DialogResult.OK Then
                        nom = formChangerNom.nom
                    Else
                        fichOk = False
                    End If

                    If fichOk Then
                        ' The backup is copied into the data folder under the name the user chose,
                        ' with its own extension, replacing any file of that name. If the user
                        ' cancels, nothing is opened.
                        File.Copy(Environment.GetCommandLineArgs(1), dirReleve & "\" & nom & Strings.Right(Environment.GetCommandLineArgs(1), 4), True)
                        ' The renamed copy in the data folder becomes the file to open;
                        ' Strings.Right keeps the last four characters, such as ".ldu", as its
                        ' extension.
                        boiteCharger.FileName = dirReleve & "\" & nom & Strings.Right(Environment.GetCommandLineArgs(1), 4)
                    End If
                Else
                    boiteCharger.FileName = Environment.GetCommandLineArgs(1)
                End If
                If fichOk Then
                    ' If reading fails, no window is shown. On success the values are stored
                    ' through SaveTableauValeurs before the child is attached.
                    If fille.LectureDepuisFichier(boiteCharger.FileName) Then
                        fille.SaveTableauValeurs(fille.listProv)
                        fille.MdiParent = Me
                        ' The title is the name after the last separator: "C:\d\run.ldu" has
                        ' length 12 and last separator at 4, so Right takes 7 and gives "run.ldu".
                        fille.Text = Strings.Right(boiteCharger.FileName, boiteCharger.FileName.Length - boiteCharger.FileName.LastIndexOfAny("\/".ToCharArray) - 1)
                        MdiTabStrip1.ShowTabToolTip = False
                        ' Type 1 makes MdiChildActivate enable modeCreation and disable
                        ' modeVisualisation.
                        fille.type = 1
                        fille.Show()
                        MiseAJourFenetre(True)
                    End If
                End If
            End If

        Catch Exception As Exception
            MessageBox.Show(Exception.ToString)
        End Try
    End Sub

    Private Sub Fenetre_Principale_MdiChildActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        ' Each time a child is activated, document controls are enabled. A child of type 0 can
        ' switch to visualisation; any other type can switch to creation.
        If MdiChildren.Length > 0 And ActiveMdiChild IsNot Nothing Then
            Dim f As Fenetre_Fille = Me.ActiveMdiChild
            MiseAJourFenetre(True)
            If f.type = 0 Then
                modeCreation.Enabled = False
                modeVisualisation.Enabled = True
            Else
                modeCreation.Enabled = True
                modeVisualisation.Enabled = False
            End If
        End If
    End Sub

    Private Sub Fenetre_Principale_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If Module_Variables_Globales.Version = 0 Then
                Exit Sub
            End If

        Catch Exception As Exception
            MessageBox.Show(Exception.ToString)
        End Try


    End Sub

    Private Sub Fenetre_Principale_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' The toolbar button and the menu entry share one export path.
    ''' </summary>
    Private Sub exportPDFBouton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exportPDFBouton.Click

        Call ExportRapportMenu_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Makes sure the export folder exists. It then lets the choice dialog, built for the child's
    ''' typeFich, pick the report sections, asks for a PDF name and writes the report.
    ''' </summary>
    Private Sub ExportRapportMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportRapportMenu.Click
        Try
            If MdiChildren.Length > 0 Then
                Dim f As Fenetre_Fille = Me.ActiveMdiChild

                If Not Directory.Exists(dir & "\export") Then
                    Directory.CreateDirectory(dir & "\export")
                End If

                Dim fenChoix As New Fenetre_Choix_Imprimer(f.typeFich)
                fenChoix.Text = INI.GetIni("exportation", "config", cheminlangue) & " :"
                fenChoix.fen = Me
                If fenChoix.ShowDialog = Windows.Forms.DialogResult.OK Then

                    'export du rapport ....................
                    sauvegarderDialog.InitialDirectory = dir & "\export"
                    sauvegarderDialog.Filter = INI.GetIni("commun", "pdfsauve", cheminlangue)
                    ' The suggested name drops the last four characters of the title: "run.ldu"
                    ' becomes "run". AddExtension then appends the extension from the filter.
                    sauvegarderDialog.FileName = Strings.Left(f.Text, f.Text.Length - 4)
                    sauvegarderDialog.AddExtension = True

                    If sauvegarderDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                        ' The six check boxes of the choice dialog are passed in the order
                        ' ExporterRapport takes them, so a reorder there must be mirrored here.
                        ExporterRapport(sauvegarderDialog.FileName, f, fenChoix.checkStat.Checked, fenChoix.checkVal.Checked, fenChoix.checkComm.Checked, fenChoix.checkNonVal.Checked, fenChoix.checkSpa.Checked, fenChoix.checkTemp.Checked)

                        'on propose d'ouvrir le fichier en pdf
                        If MessageBox.Show(INI.GetIni("commun", "confirmaper", cheminlangue) & " ?", INI.GetIni("commun", "apercu", cheminlangue), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            Try
                                ' This opens the PDF with the desktop's program for it, through
                                ' xdg-open (Mono's Process.Start of the file itself fails). Any
                                ' failure is reported as the file not being found.
                                Process.Start("xdg-open", """" & sauvegarderDialog.FileName.Replace("\", "/") & """")
                            Catch
                                MessageBox.Show("Le fichier PDF créé est introuvable.")
                            End Try
                        End If

                    End If

                End If

            End If
        Catch exp As Exception
            MessageBox.Show(exp.ToString)
        End Try

    End Sub


    Private Function MesureStringPDF(ByVal text As String, ByVal font As BaseFont, ByVal taille As Single, ByVal hauteur As Single)
        Dim largeurtexte As Single

        largeurtexte = font.GetWidth(text)

        Do While largeurtexte > taille
        Loop

    End Function

End Class
