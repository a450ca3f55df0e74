' Handles mouse and menu events of the main MDI window, acting on whichever Fenetre_Fille child is
' active. Double-clicking the client label opens the client dialog on that child and shows the
' name it returns. The save command picks a dialog filter from the child's file type and the
' Version setting, writes the child to disk, backs up the file for some origin orders and rebuilds
' the file tree. Button hover handlers swap the cursor between hand and arrow. A background worker
' reports a single progress step, and its handler shows a timed loading window while the main
' window is hidden.
Imports System.IO
Imports System.Threading

Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing happens without an open child window. The active child is handed to the client
    ''' dialog through its shared field f before the modal dialog opens, so the dialog works on that
    ''' child's nomCli.
    ''' </summary>
    Private Sub labelNomCli_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labelNomCli.MouseDoubleClick
        Dim fenFille As Fenetre_Fille
        If Me.MdiChildren.Length > 0 Then
            fenFille = Me.ActiveMdiChild
            Fenetre_Creation_Client.f = fenFille

            Fenetre_Creation_Client.ShowDialog()
            ' If the name is empty when the dialog closes, both labels stay as they were.
            If fenFille.nomCli <> "" Then
                ' The caption text comes from the language file's outils section, followed by " :
                ' ".
                labelNomCli.Text = INI.GetIni("outils", "societe", Module_Variables_Globales.cheminlangue) & " : "
                LabelnomCli2.Text = fenFille.nomCli
                ' The name label takes the panel width left of the caption label, minus 24 pixels
                ' of margin. For example, a 300-pixel panel and an 80-pixel caption give a width
                ' of 196.
                LabelnomCli2.Size = New System.Drawing.Size(panelCli.Width - 24 - labelNomCli.Width, labelNomCli.Height)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each hover pair below sets the form's cursor to a hand on enter and back to the arrow on
    ''' leave.
    ''' </summary>
    Private Sub modeCreation_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles modeCreation.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub modeCreation_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles modeCreation.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub modeVisualisation_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles modeVisualisation.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub modeVisualisation_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles modeVisualisation.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonReleve_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonReleve.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonReleve_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonReleve.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub boutonClient_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonClient.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonClient_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonClient.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub boutonDecharge_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonDecharge.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonDecharge_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonDecharge.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonExport_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonExport.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonExport_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonExport.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonImprim_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonImprim.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonImprim_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonImprim.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonEnregistrer_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonEnregistrer.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonEnregistrer_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonEnregistrer.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonOuvrir_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonOuvrir.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub boutonOuvrir_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles boutonOuvrir.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub exportValBouton_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles exportValBouton.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub exportValBouton_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles exportValBouton.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub exportPDFBouton_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles exportPDFBouton.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub exportPDFBouton_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles exportPDFBouton.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Saving needs an open child, and the active one is written.
    ''' </summary>
    Private Sub EnregistrerTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnregistrerTool.Click
        If Me.MdiChildren.Length > 0 Then
            Dim fenFille As Fenetre_Fille
            fenFille = Me.ActiveMdiChild
            ' Each file type reads its own filter key from the language file. Any Version other
            ' than 0 reads the key with a trailing k. A type outside these three keeps the filter
            ' already set.
            If fenFille.typeFich = typeFichier.Uniformite Then
                If Module_Variables_Globales.Version = 0 Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldu", Module_Variables_Globales.cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "lduk", Module_Variables_Globales.cheminlangue)
                End If
            ElseIf fenFille.typeFich = typeFichier.Temporel Then
                If Module_Variables_Globales.Version = 0 Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldt", Module_Variables_Globales.cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldtk", Module_Variables_Globales.cheminlangue)
                End If
            ElseIf fenFille.typeFich = typeFichier.Cartographie Then
                If Module_Variables_Globales.Version = 0 Then
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldc", Module_Variables_Globales.cheminlangue)
                Else
                    boiteSauvegarder.Filter = INI.GetIni("commun", "ldck", Module_Variables_Globales.cheminlangue)
                End If
            End If
            ' The suggested name is the child's caption. An already saved child is written to that
            ' name directly, without showing the dialog.
            boiteSauvegarder.FileName = fenFille.Text
            boiteSauvegarder.InitialDirectory = Module_Variables_Globales.dirReleve

            If fenFille.DejaSave = True Then
                Dim listeRep2 As ListerRepertoire

                ' A file in the mples folder may not be overwritten under the same path. The user
                ' is warned and sent to the dialog at B2 to choose another name.
                If Module_Fonction_Calcul.RecupereRepertoire(fenFille.cheminFichier) = "mples" AndAlso boiteSauvegarder.FileName = fenFille.cheminFichier Then
                    MessageBox.Show(INI.GetIni("commun", "confirexe", Module_Variables_Globales.cheminlangue))
                    GoTo B2
                End If
                ' The tree is cleared after writing and refilled from dirReleve afterwards, so it
                ' lists the new file.
                fenFille.SauvegardeVersFichier(boiteSauvegarder.FileName)
                Me.treeFichiers.Nodes.Clear()
                ' Only origin orders 0 and 1 get a backup copy. The backup folder under dirReleve
                ' is created the first time it is needed.
                If fenFille.ordreOrigine = 0 Or fenFille.ordreOrigine = 1 Then
                    If Directory.Exists(Module_Variables_Globales.dirReleve & "\backup") = False Then
                        Directory.CreateDirectory(Module_Variables_Globales.dirReleve & "\backup")
                    End If
                    ' The copy is skipped when CompareDansDossier reports a match in the backup
                    ' folder. Otherwise the file is copied to back_ plus its name, overwriting any
                    ' existing copy. Mid counts from 1 and LastIndexOfAny from 0, hence the +2.
                    ' For C:\r\a.ldu the last separator is at index 4, so Mid starts at position
                    ' 6, which is the a.
                    If Module_Fonction_Calcul.CompareDansDossier(fenFille.cheminFichier, Module_Variables_Globales.dirReleve & "\backup") = False Then
                        File.Copy(fenFille.cheminFichier, Module_Variables_Globales.dirReleve & "\backup\back_" & Mid(fenFille.cheminFichier, CInt(fenFille.cheminFichier.LastIndexOfAny("\/".ToCharArray)) + 2), True)
                    End If
                End If
                listeRep2 = New ListerRepertoire(treeFichiers)
                listeRep2.ListerMesRepertoire(Module_Variables_Globales.dirReleve, Nothing)
                ' Once this flag is set, later saves of this child skip the dialog.
                fenFille.DejaSave = True
            Else
                Dim listeRep2 As ListerRepertoire

' A cancelled dialog saves nothing and leaves DejaSave unchanged. The mples check below loops back
' here until another path is chosen or the dialog is cancelled.
B2:             If boiteSauvegarder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The dialog's folder becomes the current one, as on Windows: the saves without it land there.
                    ChDir(Path.GetDirectoryName(boiteSauvegarder.FileName))
                    If Module_Fonction_Calcul.RecupereRepertoire(fenFille.cheminFichier) = "mples" AndAlso boiteSauvegarder.FileName = fenFille.cheminFichier Then
                        MessageBox.Show(INI.GetIni("commun", "confirexe", Module_Variables_Globales.cheminlangue))
                        GoTo B2
                    End If
                    fenFille.SauvegardeVersFichier(boiteSauvegarder.FileName)
                    Me.treeFichiers.Nodes.Clear()
                    If fenFille.ordreOrigine = 0 Or fenFille.ordreOrigine = 1 Then
                        If Directory.Exists(Module_Variables_Globales.dirReleve & "\backup") = False Then
                            Directory.CreateDirectory(Module_Variables_Globales.dirReleve & "\backup")
                        End If
                        If Module_Fonction_Calcul.CompareDansDossier(fenFille.cheminFichier, Module_Variables_Globales.dirReleve & "\backup") = False Then
                            ' In this branch the backup name is cut from the dialog's path, at the
                            ' position found from the last separator in the child's path.
                            File.Copy(fenFille.cheminFichier, Module_Variables_Globales.dirReleve & "\backup\back_" & Mid(boiteSauvegarder.FileName, CInt(fenFille.cheminFichier.LastIndexOfAny("\/".ToCharArray)) + 2), True)
                        End If
                    End If
                    listeRep2 = New ListerRepertoire(treeFichiers)
                    listeRep2.ListerMesRepertoire(Module_Variables_Globales.dirReleve, Nothing)
                    fenFille.DejaSave = True

                End If
            End If
            ' The child loses its new mark whether or not the dialog was cancelled.
            fenFille.nouveau = False
        End If

    End Sub


    ''' <summary>
    ''' The worker does no work of its own. Its one progress report moves the loading animation to
    ''' ProgressChanged, which is raised on the thread that started the worker.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        BackgroundWorker1.ReportProgress(1)
    End Sub


    ''' <summary>
    ''' The main window is hidden while a loading window fills its bar in eleven steps of 10, from 0
    ''' to 100. Each step sleeps 100 ms, so the animation lasts about 1.1 seconds. Afterwards the
    ''' loading window closes and the main window reappears.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim i As Integer
        Dim Index As Integer = 1
        Dim ord As Single = 0
        Dim Fenetre_Chargement As New Fenetre_Chargement
        Fenetre_Chargement.Show()
        Fenetre_Chargement.ProgressBar1.Minimum = 0
        Fenetre_Chargement.ProgressBar1.Maximum = 100
        Fenetre_Chargement.ProgressBar1.Value = 0
        Me.Visible = False
        For i = 0 To 10
            ' The Single value is converted implicitly to the bar's Integer Value. The values 0 to
            ' 100 stay inside the Minimum and Maximum set above.
            ord = i * 10
            Fenetre_Chargement.ProgressBar1.Value = ord
            Thread.Sleep(100)
            ' DoEvents lets the bar repaint between sleeps, because this handler blocks the thread
            ' that owns both windows.
            System.Windows.Forms.Application.DoEvents()
        Next
        Fenetre_Chargement.Close()
        Me.Visible = True
    End Sub


    ''' <summary>
    ''' Painting these controls and selecting a tree node take no extra action in these handlers.
    ''' </summary>
    Private Sub bouton_explor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles bouton_explor.Paint
    End Sub

    Private Sub treeFichiers_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeFichiers.AfterSelect
    End Sub

    Private Sub panelCli_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelCli.Paint
    End Sub

End Class
