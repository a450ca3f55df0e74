' Holds the state of a child window that shows one measurement file and handles its editing,
' saving and statistics. Values, comments and positions sit in large parallel arrays kept in file
' order, and the grids display them. Comment edits and reordering write into both the grids and
' the arrays, then set nouveau, which the closing handler checks before asking whether to save.
' reglageCarto captures the values typed into the grid, reloads the file, reorders the arrays and
' writes the captured values back. The Calcul…Selec functions give statistics over a window of
' tableau that starts at decalageDebut.
Imports System.IO
Imports System.Windows.Forms
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports HybridTools.Forms
Imports Lumiere
Imports System.ComponentModel
Imports dr = System.Drawing


Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    Public couleursPerso As Boolean = False
    Dim couleurDeb As New PictureBox
    Dim couleurFin As New PictureBox
    Dim taillePas As New TextBox
    Dim fromOpening As Boolean = False
    Dim isReglageOpen As Boolean = False
    Dim valeurTotaleTempo As Double = 0
    Dim historique(0, 1) As Object
    Dim nbrCamp As Integer = 1
    ''' <summary>
    ''' Count of values in use, starting at 36. It is the denominator of the loading percentage, and
    ''' reglageCarto raises it to the new array length when the map grid has more cells.
    ''' </summary>
    Public nbrValeur As Integer = 36
    Dim nbrElement As Integer = 0
    Public nbrElem As Integer = 0
    Public nomFichier As String = ""
    Public FichierOrigine As String = ""
    ''' <summary>
    ''' Filled by SaveTableauValeurs with the map grid's values in file order, where -2 stands for a
    ''' cell with no numeric value. reglageCarto writes every other entry back into tableau after
    ''' reloading.
    ''' </summary>
    Public listProv As New List(Of Single)
    Public tailleEcranW As Integer = 0
    Public tailleEcranH As Integer = 0
    ''' <summary>
    ''' Each array declared with an upper bound of 100000 has 100001 slots. Index i of tableau,
    ''' tableauCom and tableauNonValeur refers to the same measurement, so writes to one must keep
    ''' the others aligned.
    ''' </summary>
    Public tableau(100000) As Double
    Public tableauOrd(100000) As Double
    Public tableauCom(100000) As String
    Public tableauComOrd(100000) As String
    Public tableauNonValeur(100000) As Double
    Public tableauNonValeurOrd(100000) As Double
    Public tableauPositionX(100000) As Integer
    Public tableauPositionY(100000) As Integer
    ''' <summary>
    ''' Reading order code for the map. The values 0 to 4 are tested in this class, and orders 3 and
    ''' 4 swap the row and column spacing and counts passed to the first statistics tree.
    ''' </summary>
    Public ordre As Integer = 1
    Public ordreOrigine As Integer = 1
    ''' <summary>
    ''' Set after any edit. FormClosing offers to save only when it is True.
    ''' </summary>
    Public nouveau As Boolean = False
    Public DejaSave As Boolean = False
    Dim tabPrec(0) As String
    Dim tabSuiv(0) As String
    ''' <summary>
    ''' Matches a line that holds only an optionally signed number. It accepts digits with the
    ''' current culture's currency decimal separator, as in "-12,5" when that separator is a comma,
    ''' or with a dot, as in ".5". Multiline makes ^ and $ apply to each line, and trailing CR or LF
    ''' characters are allowed.
    ''' </summary>
    Dim regex As New Regex(("^[+-]?(?:\d+\" & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator) & "?\d*|\d*\.?\d+)[\r\n]*$", RegexOptions.Multiline Or RegexOptions.Compiled)
    Dim valeurBord(1000000) As Double
    Dim pas As Integer = 0
    ''' <summary>
    ''' Offset inside the visible time range. ajoutComm_Click adds decalageDebut to it to find the
    ''' grid row and array index.
    ''' </summary>
    Dim dateSelection As Single = 0

    Dim fenCartoCouleur As New Fenetre_Reglage_Carto

    ''' <summary>
    ''' Opens the comment dialog with the current row's comment filled in. On OK it stores the new
    ''' text in column 3 of the grid or grids and in tableauCom, then flags this window and the main
    ''' window as modified.
    ''' </summary>
    Private Sub AjouterUnCommentaireTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjouterUnCommentaireTool.Click

        If typeFich = typeFichier.Cartographie Then
            ' For typeFich 2 the current row is DataGridView1's. Its column 5 holds that row's
            ' index in dataGridValeurs and tableauCom, which keep the order of the file.
            Fenetre_Ajout_Commentaire.Comm = DataGridView1.Item(3, DataGridView1.CurrentCell.RowIndex).Value
            ' In map mode the comment read from DataGridView1 is also copied into the matching
            ' dataGridValeurs row before the dialog opens, so both grids agree even if the user
            ' cancels.
            dataGridValeurs.Item(3, DataGridView1.Item(5, DataGridView1.CurrentCell.RowIndex).Value).Value = Fenetre_Ajout_Commentaire.Comm
        Else
            Fenetre_Ajout_Commentaire.Comm = dataGridValeurs.Item(3, dataGridValeurs.CurrentCell.RowIndex).Value
        End If
        ' A cancelled dialog leaves tableauCom, nouveau and ajoutcom unchanged.
        If Fenetre_Ajout_Commentaire.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If typeFich = typeFichier.Cartographie Then
                DataGridView1.Item(3, DataGridView1.CurrentCell.RowIndex).Value = Fenetre_Ajout_Commentaire.Comm
                dataGridValeurs.Item(3, DataGridView1.Item(5, DataGridView1.CurrentCell.RowIndex).Value).Value = Fenetre_Ajout_Commentaire.Comm
            Else
                dataGridValeurs.Item(3, dataGridValeurs.CurrentCell.RowIndex).Value = Fenetre_Ajout_Commentaire.Comm
            End If
            ' The array index is the file-order index: column 5 in map mode, or the row of
            ' dataGridValeurs otherwise. For example, a displayed map row whose column 5 holds 7
            ' writes to tableauCom(7).
            tableauCom(If(typeFich = typeFichier.Cartographie, DataGridView1.Item(5, DataGridView1.CurrentCell.RowIndex).Value, dataGridValeurs.CurrentCell.RowIndex)) = Fenetre_Ajout_Commentaire.Comm
            ' The cast assumes the window is an MDI child of a Fenetre_Principale.
            Dim parent As Fenetre_Principale = Me.MdiParent
            parent.ajoutcom = True
            nouveau = True
        End If
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' DoubleBuffer with AllPaintingInWmPaint and UserPaint makes the form paint off-screen in
        ' one WM_PAINT pass, which avoids flicker. ResizeRedraw repaints the whole client area on
        ' every resize.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Only stores the path in cheminFichier, which reglageCarto and FormClosing read later. The
    ''' file is not loaded here.
    ''' </summary>
    Public Sub New(ByVal chemin As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        cheminFichier = chemin

    End Sub

    ''' <summary>
    ''' Each MouseEnter and MouseLeave pair below switches the form cursor to a hand over the
    ''' control and back to the arrow when it leaves.
    ''' </summary>
    Private Sub boutonAjoutlampe_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAjoutlampe.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonAjoutlampe_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAjoutlampe.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonAjoutMeuble_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAjoutMeuble.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonAjoutMeuble_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAjoutMeuble.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonPorte_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonPorte.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonPorte_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonPorte.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonReglageCarto_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonReglageCarto.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonReglageCarto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonReglageCarto.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonEchelle_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonEchelle.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonEchelle_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonEchelle.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonZoomAvant_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonZoomAvant.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonZoomAvant_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonZoomAvant.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonRecharge_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonRecharge.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonRecharge_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonRecharge.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonDeplace_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonDeplace.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonDeplace_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonDeplace.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonFleche_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonFleche.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonFleche_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonFleche.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonGuide_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonGuide.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonGuide_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonGuide.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonAffiche_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAffiche.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonAffiche_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAffiche.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub zoomAvantTempo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomAvantTempo.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub zoomAvantTempo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomAvantTempo.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub zoomArriereTempo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomArriereTempo.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub zoomArriereTempo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomArriereTempo.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub deplaceTempo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles deplaceTempo.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub deplaceTempo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles deplaceTempo.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonFleche2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonFleche2.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonFleche2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonFleche2.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonPoints_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonPoints.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonPoints_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonPoints.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonCourbe_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonCourbe.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonCourbe_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonCourbe.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Opens the modal background dialog, then repaints both time graphs so any change made in it
    ''' shows.
    ''' </summary>
    Private Sub picture_tempo_graph_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picture_tempo_graph.MouseDoubleClick
        Fenetre_Fond_Picture.ShowDialog()
        picture_tempo_graph.Refresh()
        picture_tempo_glo.Refresh()
    End Sub

    ''' <summary>
    ''' When afficheGlo is selected, the left panel of SplitDroiteGauche is shown; when it is not,
    ''' the panel collapses.
    ''' </summary>
    Private Sub afficheGlo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles afficheGlo.MouseClick
        If afficheGlo.Selected Then
            SplitDroiteGauche.Panel1Collapsed = False
        Else
            SplitDroiteGauche.Panel1Collapsed = True
        End If
        SplitDroiteGauche.Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle as afficheGlo, applied to the first panel of SplitContainer2.
    ''' </summary>
    Private Sub afficheGloTemp_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles afficheGloTemp.MouseClick
        If afficheGloTemp.Selected Then
            SplitContainer2.Panel1Collapsed = False
        Else
            SplitContainer2.Panel1Collapsed = True
        End If
        SplitContainer2.Refresh()
    End Sub

    Private Sub afficheGlo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles afficheGlo.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub afficheGlo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles afficheGlo.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub afficheGloTemp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles afficheGloTemp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub afficheGloTemp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles afficheGloTemp.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Only reports progress. BackgroundWorker raises ProgressChanged on the thread that started
    ''' it, so the grid filling below runs there and not on the worker thread. ReportProgress
    ''' requires WorkerReportsProgress to be set on the component.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        BackgroundWorker1.ReportProgress(1)
    End Sub

    ''' <summary>
    ''' Rebuilds dataGridValeurs from the arrays while a loading window shows progress and this form
    ''' stays hidden. It then computes the minimum, the maximum, the mean and two uniformity ratios,
    ''' and fills the three statistics trees with them.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim LDUAppli As Integer = 1
        Dim pourcentage As Single = 0
        Dim leChargement As New Fenetre_Chargement
        leChargement.Show()
        leChargement.ProgressBar1.Minimum = 0
        leChargement.ProgressBar1.Maximum = 100
        leChargement.ProgressBar1.Value = 0
        dataGridValeurs.Rows.Clear()
        Me.Visible = False
        For i = 0 To tableau.Length - 1
            dataGridValeurs.Rows.Add()
            ' The time of row i is the start time plus i steps. For example, a start of 10:00:00
            ' with pasTempo 60 gives 10:03:00 for i = 3.
            dataGridValeurs(0, i).Value = heureDepart.AddSeconds((pasTempo) * (i))
            dataGridValeurs(2, i).Value = FormatValeurSanstexte(tableau(i))
            dataGridValeurs(3, i).Value = tableauCom(i)
            ' VB's / operator divides as Double. With i = 9 and nbrValeur = 36 this gives 25,
            ' shown as "9/36 : 25.0 %".
            pourcentage = ((i / nbrValeur) * 100)
            leChargement.Label2.Text = i & "/" & nbrValeur & " : " & FormatNumber(pourcentage, 1) & " %"
            leChargement.ProgressBar1.Value = pourcentage
            ' Lets the loading window repaint between rows. Other queued events can also run
            ' during the loop.
            Application.DoEvents()
        Next
        leChargement.Close()
        min = ChercherMin(tableau)
        max = ChercherMax(tableau)
        moy = CalculMoy(tableau)
        ' uniformite is min over mean and uniformite2 is min over max. For min 200, mean 400 and
        ' max 500 they are 0.5 and 0.4. A zero divisor gives Infinity or NaN rather than an
        ' exception, because these are Double values.
        uniformite = min / moy
        uniformite2 = min / max

        ' Remplir l'arbre
        RemplirStats(treeListStats, min, max, moy, uniformite, uniformite2, IIf(ordre = 3 Or ordre = 4, ecartLigne, ecartColonne), IIf(ordre = 3 Or ordre = 4, ecartColonne, ecartLigne), IIf(ordre = 3 Or ordre = 4, nbcolonne, nbligne), IIf(ordre = 3 Or ordre = 4, nbligne, nbcolonne), surface, hauteur, heureDepart, pasTempo, nbrValeur, True, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)
        ' Remplir l'arbre
        RemplirStats(treeListStats_un, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

        ' The first tree swaps the spacing and the row and column counts when ordre is 3 or 4. The
        ' second tree and this one always receive them unswapped.
        RemplirStats(TreeListStatTempo, min, max, moy, uniformite, uniformite2, ecartColonne, ecartLigne, nbligne, nbcolonne, surface, hauteur, heureDepart, pasTempo, nbrValeur, False, True, Me.Text, False, minapp, maxapp, moyapp, uniapp, typeFich)

        ' Shows the form again after it was hidden for the filling loop.
        Me.Visible = True
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

    End Sub

    ''' <summary>
    ''' Decides whether the window may close. When nouveau is set, the user chooses Yes to save, No
    ''' to close without saving, or Cancel to keep the window open. On every path that lets the
    ''' window close, the main window is updated with MiseAJourFenetre(False) if this is its last
    ''' child.
    ''' </summary>
    Private Sub Fenetre_Fille_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim test As Boolean = BackgroundWorker1.IsBusy
        Dim parent As Fenetre_Principale = Me.ParentForm
        If nouveau Then
            Dim resultat As DialogResult
            resultat = MessageBox.Show(GetIni("commun", "confirmsauve", cheminlangue) & " ?" & vbCrLf & Me.Text, GetIni("commun", "enregistrement", cheminlangue) & " ?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If resultat = DialogResult.Yes Then
                Dim fenSauve As New SaveFileDialog()
                ' The save filter depends on the file type and on Version: 0 selects the plain
                ' key, and any other value selects the "k" key. If typeFich matches none of the
                ' three types, the filter stays empty.
                If typeFich = typeFichier.Cartographie Then
                    If Module_Variables_Globales.Version = 0 Then
                        fenSauve.Filter = GetIni("commun", "ldc", cheminlangue)
                    Else
                        fenSauve.Filter = GetIni("commun", "ldck", cheminlangue)
                    End If

                ElseIf typeFich = typeFichier.Temporel Then
                    If Module_Variables_Globales.Version = 0 Then
                        fenSauve.Filter = GetIni("commun", "ldt", cheminlangue)
                    Else
                        fenSauve.Filter = GetIni("commun", "ldtk", cheminlangue)
                    End If

                ElseIf typeFich = typeFichier.Uniformite Then
                    If Module_Variables_Globales.Version = 0 Then
                        fenSauve.Filter = GetIni("commun", "ldu", cheminlangue)
                    Else
                        fenSauve.Filter = GetIni("commun", "lduk", cheminlangue)
                    End If
                End If
                fenSauve.FileName = Me.Text
                ' The dialog reopens with a message while RecupereRepertoire(cheminFichier)
                ' returns "mples" and the chosen name equals cheminFichier. Any other choice saves
                ' and ends the loop. Cancelling the dialog ends the loop without saving, and the
                ' window still closes.
                While fenSauve.ShowDialog = Windows.Forms.DialogResult.OK
                    If Not RecupereRepertoire(cheminFichier) = "mples" OrElse (Not fenSauve.FileName = cheminFichier) Then
                        SauvegardeVersFichier(fenSauve.FileName)
                        ' After saving, the main window's file tree is cleared and listed again
                        ' from dirReleve so the saved file appears in it.
                        parent.treeFichiers.Nodes.Clear()
                        Dim est As New ListerRepertoire(parent.treeFichiers)
                        est.ListerMesRepertoire(dirReleve, Nothing)
                        Exit While
                    End If
                    MessageBox.Show(GetIni("commun", "confirexe", cheminlangue))
                End While
                ' During FormClosing this form is still in MdiChildren, so a count of 1 means it
                ' is the last child.
                If Me.ParentForm.MdiChildren.Length = 1 Then
                    DirectCast(Me.ParentForm, Fenetre_Principale).MiseAJourFenetre(False)
                End If
            ElseIf resultat = DialogResult.No Then
                If Me.ParentForm.MdiChildren.Length = 1 Then
                    DirectCast(Me.ParentForm, Fenetre_Principale).MiseAJourFenetre(False)
                End If
            Else
                ' Cancel, or closing the message box, aborts the close.
                e.Cancel = True
            End If
        Else
            If Me.ParentForm.MdiChildren.Length = 1 Then
                DirectCast(Me.ParentForm, Fenetre_Principale).MiseAJourFenetre(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The row is dateSelection plus decalageDebut, rounded by CInt to the nearest integer, with
    ''' halves going to the even one. For example, 4.6 + 10 gives row 15. On OK the comment goes to
    ''' both the grid and tableauCom, and the graph is repainted.
    ''' </summary>
    Private Sub ajoutComm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ajoutComm.Click
        Fenetre_Ajout_Commentaire.Comm = dataGridValeurs(3, CInt(dateSelection + decalageDebut)).Value
        If Fenetre_Ajout_Commentaire.ShowDialog = Windows.Forms.DialogResult.OK Then
            dataGridValeurs(3, CInt(dateSelection + decalageDebut)).Value = Fenetre_Ajout_Commentaire.Comm
            tableauCom(CInt(dateSelection + decalageDebut)) = Fenetre_Ajout_Commentaire.Comm
            Dim parent As Fenetre_Principale = Me.MdiParent
            parent.ajoutcom = True
            nouveau = True
            picture_tempo_graph.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new list in file order from DataGridView1. For each file index x, every row is
    ''' scanned for the one whose column 5 equals x, and its column 4 value is appended, or -2 when
    ''' that cell is empty or not numeric. For example, rows (col5 = 1, col4 = "12") and (col5 = 0,
    ''' col4 = empty) give [-2, 12]. The ByRef parameter is replaced by the new list, so the
    ''' caller's variable points to it.
    ''' </summary>
    Public Sub SaveTableauValeurs(ByRef leTableau As List(Of Single))
        leTableau = New List(Of Single)
        If DataGridView1.RowCount > 0 Then
            For x = 0 To DataGridView1.RowCount - 1
                For y = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(5, y).Value = x Then
                        If DataGridView1.Item(4, y).Value IsNot Nothing Then
                            If IsNumeric(DataGridView1.Item(4, y).Value) Then
                                leTableau.Add(DataGridView1.Item(4, y).Value)
                            Else
                                leTableau.Add(-2)
                            End If
                        Else
                            leTableau.Add(-2)
                        End If

                    End If
                Next
            Next

        End If
    End Sub
    Private Sub reglcarto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reglcarto.Click
        reglageCarto()
    End Sub

    ''' <summary>
    ''' Lets the user pick a new reading order for the map and rebuilds the data in that order. It
    ''' keeps the values already typed into the grid, and it returns without changing anything if
    ''' the dialog is cancelled or the order is unchanged.
    ''' </summary>
    Public Sub reglageCarto()
        Dim repcarto As New Fenetre_Ordre_Valeur
        ' Keeps the order in force before the dialog. It is used to detect a change and to choose
        ' how the captured values are reshuffled.
        ordreOrigine = ordre
        repcarto.ordre = ordre
        If repcarto.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not repcarto.ordre = ordreOrigine Then
                If ordreOrigine = 0 Or ordreOrigine = 1 Then
                    ' A backup is made only when the previous order is 0 or 1, and only if
                    ' CompareDansDossier returns False for the backup folder. The folder is
                    ' created if it is missing, and File.Copy overwrites an earlier backup with
                    ' the same name.
                    If Not Directory.Exists(dirReleve & "\backup") Then
                        Directory.CreateDirectory(dirReleve & "\backup")
                    End If
                    If Not CompareDansDossier(cheminFichier, dirReleve & "\backup") Then
                        ' Mid is 1-based, so LastIndexOfAny + 2 starts at the first character after
                        ' the last backslash or slash. For example, "C:\r\a.ldu" gives "a.ldu". A
                        ' path with neither is copied whole into the name.
                        File.Copy(cheminFichier, dirReleve & "\backup\back_" & Mid(cheminFichier, cheminFichier.LastIndexOfAny("\/".ToCharArray) + 2), True)
                    End If
                End If
                SaveTableauValeurs(listProv)
                If listProv IsNot Nothing Then
                    If listProv.Count > 0 Then
                        Dim valeurProv As Single = 0
                        ' The captured list goes through OrdonnerTableau before it is written
                        ' back: code 6 for order 2, code 1 for order 3, and code 6 then code 1 for
                        ' order 4.
                        If ordreOrigine = 2 Then
                            OrdonnerTableau(listProv, 6, nbligne, nbcolonne)
                        End If
                        If ordreOrigine = 3 Then
                            OrdonnerTableau(listProv, 1, nbligne, nbcolonne)
                        End If
                        If ordreOrigine = 4 Then
                            OrdonnerTableau(listProv, 6, nbligne, nbcolonne)
                            OrdonnerTableau(listProv, 1, nbligne, nbcolonne)
                        End If
                    End If
                End If

                ' Reloads the arrays from the file, which drops the values held in memory. That is
                ' why the grid values were captured first.
                LectureDepuisFichier(cheminFichier)
                ' When the map has more cells than values were read, the three main arrays grow to
                ' nbcolonne × nbligne. For example, 6 × 7 = 42 > 36, so indices 36 to 41 of
                ' tableau are zeroed and nbrValeur becomes 42. ReDim Preserve keeps the existing
                ' entries, and new Double slots already start at 0.
                If nbcolonne * nbligne > nbrValeur Then
                    ReDim Preserve tableau(nbcolonne * nbligne - 1)
                    ReDim Preserve tableauCom(nbcolonne * nbligne - 1)
                    ReDim Preserve tableauNonValeur(nbcolonne * nbligne - 1)
                    For i = nbrValeur To nbcolonne * nbligne - 1
                        tableau(i) = 0
                    Next
                    nbrValeur = tableau.Length
                End If

                ChercherZero(tableauPositionY, tableau, tableauCom, tableauNonValeur, nbligne, nbcolonne)
                NettoisTableauComm(tableauCom)
                ' Both calls take the grid size as last indices, count minus one. They run before
                ' ordre takes the dialog's choice, first with the current ordre and then with code
                ' 1.
                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, ordre, nbligne - 1, nbcolonne - 1, 0)
                OrdonnerTableau(tableau, tableauCom, tableauNonValeur, 1, nbligne - 1, nbcolonne - 1, 0)
                ' The new order is stored only after the reordering calls, so those calls use the
                ' earlier values.
                ordreOrigine = 0
                ordre = repcarto.ordre
                If listProv IsNot Nothing Then
                    If listProv.Count > 0 Then
                        ' Writes the captured values back, skipping entries of -2. The loop runs
                        ' to tableau.Length, so it needs listProv to hold at least that many
                        ' entries; indexing a List past its Count throws.
                        For r = 0 To tableau.Length - 1
                            If listProv(r) <> -2 Then
                                tableau(r) = listProv(r)
                                tableauNonValeur(r) = listProv(r)
                            End If
                        Next
                    End If
                End If
                ' Rebuilds the display for the new order. The cached image is cleared, the layout
                ' is recomputed for the graph panel size, and nouveau is set so closing offers to
                ' save.
                OuvertureFichier()
                image = Nothing
                AppliquerCouleurs()
                Me.Refresh()
                PositionTailleElem(Me.Graphicpanel_Graphique.Size)
                nouveau = True
            End If
        End If
    End Sub

    Private Sub EnregistrerCouleurs()
        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub AppliquerCouleurs()
        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub reglcarto_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles reglcarto.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub reglcarto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles reglcarto.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Minimum of tableau over decalageDebut to decalageDebut + nbElem − 1. For example,
    ''' decalageDebut 5 and nbElem 3 scan indices 5, 6 and 7. The search starts from the first
    ''' element of that range, so nbElem 0 returns tableau(decalageDebut).
    ''' </summary>
    Public Function CalculMinSelec(ByVal nbElem As Integer) As Double
        Dim min As Double

        min = tableau(decalageDebut)
        For i As Integer = decalageDebut To decalageDebut + nbElem - 1
            If tableau(i) < min Then
                min = tableau(i)
            End If
        Next
        Return min
    End Function

    Public Function CalculMaxSelec(ByVal nbElem As Integer) As Double
        Dim max As Double

        max = tableau(decalageDebut)
        For i As Integer = decalageDebut To decalageDebut + nbElem - 1
            If tableau(i) > max Then
                max = tableau(i)
            End If
        Next
        Return max
    End Function

    ''' <summary>
    ''' Mean over the same range as CalculMinSelec. With nbElem 0 it is 0/0, which gives NaN.
    ''' </summary>
    Public Function CalculMoySelec(ByVal nbElem As Integer) As Double
        Dim moy As Double = 0
        For i As Integer = decalageDebut To decalageDebut + nbElem - 1
            moy = moy + tableau(i)
        Next
        moy = moy / nbElem
        Return moy
    End Function

    ''' <summary>
    ''' Each ratio rescans the range through the helpers above. For the values 2, 4 and 6,
    ''' CalculUniSelec gives 2/4 = 0.5 and CalculUni2Selec gives 2/6 ≈ 0.333.
    ''' </summary>
    Public Function CalculUniSelec(ByVal nbElem As Integer) As Double
        Dim uni As Double
        uni = CalculMinSelec(nbElem) / CalculMoySelec(nbElem)
        Return uni
    End Function

    Public Function CalculUni2Selec(ByVal nbElem As Integer) As Double
        Dim uni2 As Double
        uni2 = CalculMinSelec(nbElem) / CalculMaxSelec(nbElem)
        Return uni2
    End Function

    Private Sub afficheGlo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles afficheGlo.Click

    End Sub

    ''' <summary>
    ''' Runs on every size change, including during a drag. It recomputes the element layout from
    ''' the graph panel's current size before repainting.
    ''' </summary>
    Private Sub Fenetre_Fille_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionTailleElem(Me.Graphicpanel_Graphique.Size)
        Me.Refresh()
    End Sub

    Private Sub Fenetre_Fille_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd


    End Sub


    Private Sub boutonZoomAvant_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles boutonZoomAvant.MouseMove

    End Sub


End Class
