Partial Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

    'NOTE: la procédure suivante est requise par le concepteur Windows Form
    'Elle peut être modifiée à l'aide du concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fenetre_Principale))
        Me.MenuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.NouvelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterUnReleveTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.EnregistrerTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnregistrerSousTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFermer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuQuitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimerTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphiqueTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.RapportTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExporterTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportValeurMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportRapportMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAppareil = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDechargement = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutilsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuDossierSauvegarde = New System.Windows.Forms.ToolStripMenuItem()
        Me.Languesmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FenêtreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAide = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuApropos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.boutonOuvrir = New System.Windows.Forms.ToolStripButton()
        Me.boutonEnregistrer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.boutonImprim = New System.Windows.Forms.ToolStripSplitButton()
        Me.boutonImprimGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.boutonImprimRapport = New System.Windows.Forms.ToolStripMenuItem()
        Me.boutonExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.exportValBouton = New System.Windows.Forms.ToolStripMenuItem()
        Me.exportPDFBouton = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.boutonDecharge = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.boutonClient = New System.Windows.Forms.ToolStripButton()
        Me.boutonReleve = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.modeVisualisation = New System.Windows.Forms.ToolStripButton()
        Me.modeCreation = New System.Windows.Forms.ToolStripButton()
        Me.MdiTabStrip1 = New MdiTabStrip.MdiTabStrip()
        Me.boiteSauvegarder = New System.Windows.Forms.SaveFileDialog()
        Me.boiteCharger = New System.Windows.Forms.OpenFileDialog()
        Me.sauvegarderDialog = New System.Windows.Forms.SaveFileDialog()
        Me.impressionDialog = New System.Windows.Forms.PrintDialog()
        Me.documentImpression = New System.Drawing.Printing.PrintDocument()
        Me.apercuImpression = New System.Windows.Forms.PrintPreviewDialog()
        Me.panelCli = New UI.Glass.Panel()
        Me.LabelnomCli2 = New System.Windows.Forms.Label()
        Me.labelNomCli = New System.Windows.Forms.Label()
        Me.panel_explor = New System.Windows.Forms.Panel()
        Me.treeFichiers = New System.Windows.Forms.TreeView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.bouton_explor = New System.Windows.Forms.Button()
        Me.documentGraphique = New System.Drawing.Printing.PrintDocument()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MenuPrincipal.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.MdiTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelCli.SuspendLayout()
        Me.panel_explor.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NouvelleToolStripMenuItem, Me.ImprimerTool, Me.ExporterTool, Me.MenuAppareil, Me.OutilsMenu, Me.FenêtreToolStripMenuItem, Me.MenuAide})
        Me.MenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MenuPrincipal.MdiWindowListItem = Me.FenêtreToolStripMenuItem
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuPrincipal.Size = New System.Drawing.Size(792, 24)
        Me.MenuPrincipal.TabIndex = 0
        Me.MenuPrincipal.Text = "MenuStrip1"
        '
        'NouvelleToolStripMenuItem
        '
        Me.NouvelleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirToolStripMenuItem, Me.ImporterUnReleveTool, Me.ToolStripSeparator5, Me.EnregistrerTool, Me.EnregistrerSousTool, Me.ToolStripSeparator1, Me.MenuFermer, Me.ToolStripSeparator2, Me.MenuQuitter})
        Me.NouvelleToolStripMenuItem.Name = "NouvelleToolStripMenuItem"
        Me.NouvelleToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.NouvelleToolStripMenuItem.Text = "Fichier"
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Image = CType(resources.GetObject("OuvrirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OuvrirToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.OuvrirToolStripMenuItem.Text = "Ouvrir un relevé ..."
        '
        'ImporterUnReleveTool
        '
        Me.ImporterUnReleveTool.Name = "ImporterUnReleveTool"
        Me.ImporterUnReleveTool.Size = New System.Drawing.Size(213, 22)
        Me.ImporterUnReleveTool.Text = "Importer un relevé ..."
        Me.ImporterUnReleveTool.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(210, 6)
        '
        'EnregistrerTool
        '
        Me.EnregistrerTool.Image = CType(resources.GetObject("EnregistrerTool.Image"), System.Drawing.Image)
        Me.EnregistrerTool.Name = "EnregistrerTool"
        Me.EnregistrerTool.Size = New System.Drawing.Size(213, 22)
        Me.EnregistrerTool.Text = "Enregistrer"
        '
        'EnregistrerSousTool
        '
        Me.EnregistrerSousTool.Name = "EnregistrerSousTool"
        Me.EnregistrerSousTool.Size = New System.Drawing.Size(213, 22)
        Me.EnregistrerSousTool.Text = "Enregistrer sous ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'MenuFermer
        '
        Me.MenuFermer.Image = CType(resources.GetObject("MenuFermer.Image"), System.Drawing.Image)
        Me.MenuFermer.Name = "MenuFermer"
        Me.MenuFermer.Size = New System.Drawing.Size(213, 22)
        Me.MenuFermer.Text = "Fermer"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(210, 6)
        '
        'MenuQuitter
        '
        Me.MenuQuitter.Image = CType(resources.GetObject("MenuQuitter.Image"), System.Drawing.Image)
        Me.MenuQuitter.Name = "MenuQuitter"
        Me.MenuQuitter.Size = New System.Drawing.Size(213, 22)
        Me.MenuQuitter.Text = "Quitter"
        '
        'ImprimerTool
        '
        Me.ImprimerTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphiqueTool, Me.RapportTool})
        Me.ImprimerTool.Name = "ImprimerTool"
        Me.ImprimerTool.Size = New System.Drawing.Size(68, 20)
        Me.ImprimerTool.Text = "Imprimer"
        '
        'GraphiqueTool
        '
        Me.GraphiqueTool.Name = "GraphiqueTool"
        Me.GraphiqueTool.Size = New System.Drawing.Size(129, 22)
        Me.GraphiqueTool.Text = "Graphique"
        '
        'RapportTool
        '
        Me.RapportTool.Name = "RapportTool"
        Me.RapportTool.Size = New System.Drawing.Size(129, 22)
        Me.RapportTool.Text = "Rapport"
        '
        'ExporterTool
        '
        Me.ExporterTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportValeurMenu, Me.ExportRapportMenu})
        Me.ExporterTool.Name = "ExporterTool"
        Me.ExporterTool.Size = New System.Drawing.Size(62, 20)
        Me.ExporterTool.Text = "Exporter"
        '
        'ExportValeurMenu
        '
        Me.ExportValeurMenu.Name = "ExportValeurMenu"
        Me.ExportValeurMenu.Size = New System.Drawing.Size(156, 22)
        Me.ExportValeurMenu.Text = "Valeurs en texte"
        '
        'ExportRapportMenu
        '
        Me.ExportRapportMenu.Name = "ExportRapportMenu"
        Me.ExportRapportMenu.Size = New System.Drawing.Size(156, 22)
        Me.ExportRapportMenu.Text = "Rapport en PDF"
        '
        'MenuAppareil
        '
        Me.MenuAppareil.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDechargement})
        Me.MenuAppareil.Name = "MenuAppareil"
        Me.MenuAppareil.Size = New System.Drawing.Size(46, 20)
        Me.MenuAppareil.Text = "LIS30"
        '
        'MenuDechargement
        '
        Me.MenuDechargement.Image = CType(resources.GetObject("MenuDechargement.Image"), System.Drawing.Image)
        Me.MenuDechargement.Name = "MenuDechargement"
        Me.MenuDechargement.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MenuDechargement.Size = New System.Drawing.Size(276, 22)
        Me.MenuDechargement.Text = "Déchargement d'un appareil ..."
        '
        'OutilsMenu
        '
        Me.OutilsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurationsMenu, Me.menuDossierSauvegarde, Me.Languesmenu})
        Me.OutilsMenu.Name = "OutilsMenu"
        Me.OutilsMenu.Size = New System.Drawing.Size(12, 20)
        '
        'ConfigurationsMenu
        '
        Me.ConfigurationsMenu.Name = "ConfigurationsMenu"
        Me.ConfigurationsMenu.Size = New System.Drawing.Size(237, 22)
        Me.ConfigurationsMenu.Text = "Configurations des documents"
        '
        'menuDossierSauvegarde
        '
        Me.menuDossierSauvegarde.Name = "menuDossierSauvegarde"
        Me.menuDossierSauvegarde.Size = New System.Drawing.Size(237, 22)
        Me.menuDossierSauvegarde.Text = "Dossier de sauvegarde"
        '
        'Languesmenu
        '
        Me.Languesmenu.Name = "Languesmenu"
        Me.Languesmenu.Size = New System.Drawing.Size(237, 22)
        Me.Languesmenu.Text = "Langues"
        '
        'FenêtreToolStripMenuItem
        '
        Me.FenêtreToolStripMenuItem.Name = "FenêtreToolStripMenuItem"
        Me.FenêtreToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.FenêtreToolStripMenuItem.Text = "Fenêtre"
        '
        'MenuAide
        '
        Me.MenuAide.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuApropos})
        Me.MenuAide.Name = "MenuAide"
        Me.MenuAide.Size = New System.Drawing.Size(43, 20)
        Me.MenuAide.Text = "Aide"
        '
        'MenuApropos
        '
        Me.MenuApropos.Name = "MenuApropos"
        Me.MenuApropos.Size = New System.Drawing.Size(134, 22)
        Me.MenuApropos.Text = "A propos ..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.boutonOuvrir, Me.boutonEnregistrer, Me.ToolStripSeparator4, Me.boutonImprim, Me.boutonExport, Me.ToolStripSeparator8, Me.boutonDecharge, Me.ToolStripSeparator6, Me.boutonClient, Me.boutonReleve, Me.ToolStripSeparator7, Me.modeVisualisation, Me.modeCreation})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(792, 55)
        Me.ToolStrip1.TabIndex = 1
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 55)
        '
        'boutonOuvrir
        '
        Me.boutonOuvrir.Image = CType(resources.GetObject("boutonOuvrir.Image"), System.Drawing.Image)
        Me.boutonOuvrir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonOuvrir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonOuvrir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonOuvrir.Name = "boutonOuvrir"
        Me.boutonOuvrir.Size = New System.Drawing.Size(52, 52)
        Me.boutonOuvrir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonOuvrir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'boutonEnregistrer
        '
        Me.boutonEnregistrer.Image = CType(resources.GetObject("boutonEnregistrer.Image"), System.Drawing.Image)
        Me.boutonEnregistrer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonEnregistrer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonEnregistrer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonEnregistrer.Name = "boutonEnregistrer"
        Me.boutonEnregistrer.Size = New System.Drawing.Size(52, 52)
        Me.boutonEnregistrer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonEnregistrer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 55)
        '
        'boutonImprim
        '
        Me.boutonImprim.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.boutonImprimGraph, Me.boutonImprimRapport})
        Me.boutonImprim.Image = CType(resources.GetObject("boutonImprim.Image"), System.Drawing.Image)
        Me.boutonImprim.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonImprim.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonImprim.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonImprim.Name = "boutonImprim"
        Me.boutonImprim.Size = New System.Drawing.Size(64, 52)
        Me.boutonImprim.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonImprim.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'boutonImprimGraph
        '
        Me.boutonImprimGraph.Name = "boutonImprimGraph"
        Me.boutonImprimGraph.Size = New System.Drawing.Size(129, 22)
        Me.boutonImprimGraph.Text = "Graphique"
        '
        'boutonImprimRapport
        '
        Me.boutonImprimRapport.Name = "boutonImprimRapport"
        Me.boutonImprimRapport.Size = New System.Drawing.Size(129, 22)
        Me.boutonImprimRapport.Text = "Rapport"
        '
        'boutonExport
        '
        Me.boutonExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.exportValBouton, Me.exportPDFBouton})
        Me.boutonExport.Image = CType(resources.GetObject("boutonExport.Image"), System.Drawing.Image)
        Me.boutonExport.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonExport.Name = "boutonExport"
        Me.boutonExport.Size = New System.Drawing.Size(64, 52)
        Me.boutonExport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'exportValBouton
        '
        Me.exportValBouton.Name = "exportValBouton"
        Me.exportValBouton.Size = New System.Drawing.Size(156, 22)
        Me.exportValBouton.Text = "Valeurs en texte"
        '
        'exportPDFBouton
        '
        Me.exportPDFBouton.Name = "exportPDFBouton"
        Me.exportPDFBouton.Size = New System.Drawing.Size(156, 22)
        Me.exportPDFBouton.Text = "Rapport en PDF"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 55)
        '
        'boutonDecharge
        '
        Me.boutonDecharge.Image = CType(resources.GetObject("boutonDecharge.Image"), System.Drawing.Image)
        Me.boutonDecharge.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonDecharge.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonDecharge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonDecharge.Name = "boutonDecharge"
        Me.boutonDecharge.Size = New System.Drawing.Size(52, 52)
        Me.boutonDecharge.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonDecharge.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 55)
        '
        'boutonClient
        '
        Me.boutonClient.Image = CType(resources.GetObject("boutonClient.Image"), System.Drawing.Image)
        Me.boutonClient.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonClient.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonClient.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonClient.Name = "boutonClient"
        Me.boutonClient.Size = New System.Drawing.Size(52, 52)
        Me.boutonClient.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonClient.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'boutonReleve
        '
        Me.boutonReleve.Image = CType(resources.GetObject("boutonReleve.Image"), System.Drawing.Image)
        Me.boutonReleve.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.boutonReleve.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.boutonReleve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boutonReleve.Name = "boutonReleve"
        Me.boutonReleve.Size = New System.Drawing.Size(52, 52)
        Me.boutonReleve.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boutonReleve.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 55)
        '
        'modeVisualisation
        '
        Me.modeVisualisation.Image = CType(resources.GetObject("modeVisualisation.Image"), System.Drawing.Image)
        Me.modeVisualisation.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.modeVisualisation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.modeVisualisation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.modeVisualisation.Name = "modeVisualisation"
        Me.modeVisualisation.Size = New System.Drawing.Size(52, 52)
        Me.modeVisualisation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.modeVisualisation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'modeCreation
        '
        Me.modeCreation.Image = CType(resources.GetObject("modeCreation.Image"), System.Drawing.Image)
        Me.modeCreation.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.modeCreation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.modeCreation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.modeCreation.Name = "modeCreation"
        Me.modeCreation.Size = New System.Drawing.Size(52, 52)
        Me.modeCreation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.modeCreation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'MdiTabStrip1
        '
        Me.MdiTabStrip1.ActiveTabColor = System.Drawing.Color.Chocolate
        Me.MdiTabStrip1.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MdiTabStrip1.AllowDrop = True
        Me.MdiTabStrip1.AutoScroll = True
        Me.MdiTabStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MdiTabStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MdiTabStrip1.InactiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MdiTabStrip1.Location = New System.Drawing.Point(0, 535)
        Me.MdiTabStrip1.MdiNewTabImage = Nothing
        Me.MdiTabStrip1.MinimumSize = New System.Drawing.Size(50, 33)
        Me.MdiTabStrip1.MouseOverTabColor = System.Drawing.Color.BurlyWood
        Me.MdiTabStrip1.MouseOverTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MdiTabStrip1.Name = "MdiTabStrip1"
        Me.MdiTabStrip1.NewTabToolTipText = ""
        Me.MdiTabStrip1.Padding = New System.Windows.Forms.Padding(5, 3, 20, 5)
        Me.MdiTabStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MdiTabStrip1.ShowTabToolTip = False
        Me.MdiTabStrip1.Size = New System.Drawing.Size(792, 33)
        Me.MdiTabStrip1.TabIndex = 3
        '
        'boiteCharger
        '
        Me.boiteCharger.Filter = "Fichiers FENVITEC (*.ldu;*.ldt;*.ldc)|*.ldu;*.ldt;*.ldc|FENVITEC Uniformité (*.ldu)|*.l" & _
            "du|FENVITEC Temporel (*.ldt)|*.ldt|FENVITEC Cartographie (*.ldc)|*.ldc"
        '
        'impressionDialog
        '
        Me.impressionDialog.UseEXDialog = True
        '
        'apercuImpression
        '
        Me.apercuImpression.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.apercuImpression.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.apercuImpression.ClientSize = New System.Drawing.Size(400, 300)
        Me.apercuImpression.Enabled = True
        Me.apercuImpression.Icon = CType(resources.GetObject("apercuImpression.Icon"), System.Drawing.Icon)
        Me.apercuImpression.Name = "apercuImpression"
        Me.apercuImpression.UseAntiAlias = True
        Me.apercuImpression.Visible = False
        '
        'panelCli
        '
        Me.panelCli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelCli.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelCli.Controls.Add(Me.LabelnomCli2)
        Me.panelCli.Controls.Add(Me.labelNomCli)
        Me.panelCli.GlassColor = System.Drawing.Color.Sienna
        Me.panelCli.Location = New System.Drawing.Point(615, 27)
        Me.panelCli.MouseReflection = True
        Me.panelCli.Name = "panelCli"
        Me.panelCli.Opacity = 25
        Me.panelCli.Radius = 5.0!
        Me.panelCli.Size = New System.Drawing.Size(174, 65)
        Me.panelCli.TabIndex = 5
        '
        'LabelnomCli2
        '
        Me.LabelnomCli2.AutoEllipsis = True
        Me.LabelnomCli2.AutoSize = True
        Me.LabelnomCli2.BackColor = System.Drawing.Color.Transparent
        Me.LabelnomCli2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelnomCli2.Location = New System.Drawing.Point(11, 32)
        Me.LabelnomCli2.Name = "LabelnomCli2"
        Me.LabelnomCli2.Size = New System.Drawing.Size(0, 12)
        Me.LabelnomCli2.TabIndex = 1
        Me.LabelnomCli2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelNomCli
        '
        Me.labelNomCli.AutoEllipsis = True
        Me.labelNomCli.AutoSize = True
        Me.labelNomCli.BackColor = System.Drawing.Color.Transparent
        Me.labelNomCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelNomCli.Location = New System.Drawing.Point(11, 11)
        Me.labelNomCli.Name = "labelNomCli"
        Me.labelNomCli.Size = New System.Drawing.Size(0, 12)
        Me.labelNomCli.TabIndex = 0
        Me.labelNomCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panel_explor
        '
        Me.panel_explor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panel_explor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panel_explor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_explor.Controls.Add(Me.treeFichiers)
        Me.panel_explor.Location = New System.Drawing.Point(0, 95)
        Me.panel_explor.Name = "panel_explor"
        Me.panel_explor.Size = New System.Drawing.Size(183, 434)
        Me.panel_explor.TabIndex = 10
        '
        'treeFichiers
        '
        Me.treeFichiers.HotTracking = True
        Me.treeFichiers.Location = New System.Drawing.Point(11, 3)
        Me.treeFichiers.Name = "treeFichiers"
        Me.treeFichiers.Size = New System.Drawing.Size(153, 416)
        Me.treeFichiers.TabIndex = 12
        '
        'Timer2
        '
        Me.Timer2.Interval = 50
        '
        'bouton_explor
        '
        Me.bouton_explor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bouton_explor.BackColor = System.Drawing.SystemColors.Control
        Me.bouton_explor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bouton_explor.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bouton_explor.Location = New System.Drawing.Point(0, 95)
        Me.bouton_explor.Name = "bouton_explor"
        Me.bouton_explor.Size = New System.Drawing.Size(20, 434)
        Me.bouton_explor.TabIndex = 9
        Me.bouton_explor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bouton_explor.UseVisualStyleBackColor = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Fenetre_Principale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(792, 568)
        Me.Controls.Add(Me.bouton_explor)
        Me.Controls.Add(Me.panelCli)
        Me.Controls.Add(Me.MdiTabStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuPrincipal)
        Me.Controls.Add(Me.panel_explor)
        Me.DoubleBuffered = True
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuPrincipal
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Fenetre_Principale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuPrincipal.ResumeLayout(False)
        Me.MenuPrincipal.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.MdiTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelCli.ResumeLayout(False)
        Me.panelCli.PerformLayout()
        Me.panel_explor.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
