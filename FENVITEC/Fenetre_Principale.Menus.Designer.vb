Partial Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NouvelleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OuvrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FenêtreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuApropos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFermer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuQuitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAppareil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDechargement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents modeVisualisation As System.Windows.Forms.ToolStripButton
    Friend WithEvents modeCreation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EnregistrerSousTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnregistrerTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimerTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphiqueTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RapportTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImporterUnReleveTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExporterTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MdiTabStrip1 As MdiTabStrip.MdiTabStrip
    Friend WithEvents boiteSauvegarder As System.Windows.Forms.SaveFileDialog
    Friend WithEvents boiteCharger As System.Windows.Forms.OpenFileDialog
    Friend WithEvents boutonEnregistrer As System.Windows.Forms.ToolStripButton
    Friend WithEvents boutonOuvrir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents boutonDecharge As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExportValeurMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportRapportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutilsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Languesmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents boutonClient As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sauvegarderDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents impressionDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents documentImpression As System.Drawing.Printing.PrintDocument
    Friend WithEvents apercuImpression As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents panelCli As UI.Glass.Panel
    Friend WithEvents labelNomCli As System.Windows.Forms.Label
    Friend WithEvents boutonReleve As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents boutonImprim As System.Windows.Forms.ToolStripSplitButton

End Class
