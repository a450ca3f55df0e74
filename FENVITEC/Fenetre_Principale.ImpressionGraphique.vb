' Handles printing for the main form. The graph button, or the Graphique menu item, resets the
' shared print counters, asks for a printer, sets portrait pages with 70-unit margins on
' documentGraphique and opens a preview. Each page the preview or printer renders raises
' documentGraphique_PrintPage, which resets the per-page counters, advances numpage and hands
' drawing to ImprimerTableauValeur. documentImpression follows the same pattern through
' ImprimerRapport. The counters are form fields shared by these handlers, so they are only
' meaningful after the button resets them.
Option Explicit On
Imports System.Drawing.Printing
Imports System.Windows.Forms.TreeNodeCollection
Imports CollapsiblePanelBar 'A Collapsible Panel Bar for .NET
Imports Lumiere

Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

    Private Sub documentImpression_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles documentImpression.PrintPage

        ' Position and count restart for every page, while numpage is not reset here and keeps
        ' climbing across the pages of one run.
        positionPrinter = 0
        nbrImprimee = 0

        numpage = numpage + 1

        ImprimerRapport(e, sauvegarderDialog.FileName, vale, comm, nonval, spa, temp)
    End Sub

    Private Sub documentImpression_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles documentImpression.QueryPageSettings

    End Sub

    Private Sub boutonImprimGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonImprimGraph.Click
        ' With no MDI child open the click does nothing.
        If Me.MdiChildren.Length > 0 Then
            Dim flDon4 As Fenetre_Fille
            flDon4 = Me.ActiveMdiChild
            Dim DialogueImpression As New PrintDialog()
            Dim FaireMiseEnPage As New PageSetupDialog()
            Dim ReglesDeLaPage As New PageSettings
            Dim PrevisionImpression As New PrintPreviewDialog
            ' Every counter is cleared before the printer dialog opens, so they stay cleared even
            ' if the user cancels.
            nbrAImprimer = 0
            nbrFait = 0
            nbrImprimable = 0
            nbrImprimee = 0
            numpage = 0
            pageimpri = 0
            ' nbrFait then starts from the active child's decalageDebut instead of the zero set
            ' above.
            nbrFait = CInt(flDon4.decalageDebut)
            If DialogueImpression.ShowDialog() = DialogResult.OK Then
                ' Margins are in hundredths of an inch, so 70 gives 0.7 inch on every side.
                ReglesDeLaPage.Landscape = False
                ReglesDeLaPage.Margins.Bottom = 70
                ReglesDeLaPage.Margins.Top = 70
                ReglesDeLaPage.Margins.Left = 70
                ReglesDeLaPage.Margins.Right = 70
                ReglesDeLaPage.PrinterSettings = DialogueImpression.PrinterSettings
                documentGraphique.DefaultPageSettings = ReglesDeLaPage
                ' The chosen printer goes into both the page settings and the document, so the
                ' preview lays pages out for that printer.
                documentGraphique.PrinterSettings = DialogueImpression.PrinterSettings
                PrevisionImpression.Document = documentGraphique
                ' The preview raises documentGraphique_PrintPage once for each page it
                ' renders. Mono's preview leaves its print button (tag 0) unwired, and its document
                ' keeps the preview's print controller, which leaves a next preview blank and the button
                ' printing nowhere: both get a standard one here, and the button prints here.
                PrevisionImpression.Document.PrintController = New Printing.StandardPrintController
                For Each barre As ToolBar In PrevisionImpression.Controls.OfType(Of ToolBar)()
                    AddHandler barre.ButtonClick, Sub(s, a)
                                                      If Equals(a.Button.Tag, 0) Then
                                                          PrevisionImpression.Document.PrintController = New Printing.StandardPrintController
                                                          PrevisionImpression.Document.Print()
                                                      End If
                                                  End Sub
                Next
                PrevisionImpression.ShowDialog()
            End If
            ' The dialogs are disposed whether the user confirmed or cancelled.
            PrevisionImpression.Dispose()
            FaireMiseEnPage.Dispose()
            DialogueImpression.Dispose()

        End If
    End Sub

#Region "Graphique : Voir le Graphique dans une nouvelle fenêtre et impressions"


    Private Sub GraphiqueTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphiqueTool.Click
        ' The menu item reuses the button's handler, so both entries behave identically.
        boutonImprimGraph_Click(sender, e)
    End Sub

    Private Sub documentGraphique_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles documentGraphique.PrintPage
        positionPrinter = 0
        nbrImprimee = 0

        numpage = numpage + 1

        ImprimerTableauValeur(e, sauvegarderDialog.FileName)
    End Sub

#End Region

End Class
