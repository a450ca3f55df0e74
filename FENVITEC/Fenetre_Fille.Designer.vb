Partial Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ColumnHeader1 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader6 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fenetre_Fille))
        Dim ColumnHeader7 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader8 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader9 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader10 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader11 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader2 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader3 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader4 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader5 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim ColumnHeader12 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Dim TreeListNode2 As HybridTools.Forms.TreeListNode = New HybridTools.Forms.TreeListNode
        Dim TreeListNode1 As HybridTools.Forms.TreeListNode = New HybridTools.Forms.TreeListNode
        Dim ColumnHeader13 As HybridTools.Forms.ToggleColumnHeader = New HybridTools.Forms.ToggleColumnHeader
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel
        Me.menuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.titreTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.InformationsComplètesTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ModifierLelementTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CopierLelementTool = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SupprimerLelementTool = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControlFichier = New System.Windows.Forms.TabControl
        Me.TabPageValeurs = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Graphic_Panel_Valeurs_Un = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.dataGridValeurs = New System.Windows.Forms.DataGridView
        Me.posX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.posY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.val = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.comm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.nonValeur = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Graphic_Panel_Statistiques_Un = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.treeListStats_un = New HybridTools.Forms.TreeListView
        Me.TabPageGraph = New System.Windows.Forms.TabPage
        Me.SplitDroiteGauche = New System.Windows.Forms.SplitContainer
        Me.SplitGaucheHautBas = New System.Windows.Forms.SplitContainer
        Me.GraphicPanel_Vue_Globale = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.picture_globale = New System.Windows.Forms.PictureBox
        Me.Graphicpanel_Stat = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.treeListStats = New HybridTools.Forms.TreeListView
        Me.SplitDroitHautBas = New System.Windows.Forms.SplitContainer
        Me.Graphicpanel_Graphique = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.reglcarto = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.afficheGlo = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.panelAffiche = New UI.Glass.Panel
        Me.checkMur = New System.Windows.Forms.CheckBox
        Me.checkouverture = New System.Windows.Forms.CheckBox
        Me.checkMeuble = New System.Windows.Forms.CheckBox
        Me.checkValeurs = New System.Windows.Forms.CheckBox
        Me.checkGrille = New System.Windows.Forms.CheckBox
        Me.checkLampe = New System.Windows.Forms.CheckBox
        Me.boutonAffiche = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonPorte = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonFleche = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonReglageCarto = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonGuide = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.pictureGuideHaut = New System.Windows.Forms.PictureBox
        Me.pictureGuideGauche = New System.Windows.Forms.PictureBox
        Me.boutonEchelle = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonDeplace = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonRecharge = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.boutonZoomAvant = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonAjoutMeuble = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonAjoutlampe = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.PictureBox_Graphique = New System.Windows.Forms.PictureBox
        Me.GraphicPanel_Valeurs = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.treeeListLampe = New HybridTools.Forms.TreeListView
        Me.tabTempo = New System.Windows.Forms.TabPage
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.GraphicPanelTempoGlo = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.picture_tempo_glo = New System.Windows.Forms.PictureBox
        Me.GraphicPanelStatTempo = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.TreeListStatTempo = New HybridTools.Forms.TreeListView
        Me.GraphicPanelTempoGraph = New DesignUI.CustomUI.Forms.Controls.GraphicPanel
        Me.labelDuree = New System.Windows.Forms.Label
        Me.Uni2Select = New System.Windows.Forms.Label
        Me.labelUniSelec = New System.Windows.Forms.Label
        Me.labelMoySelec = New System.Windows.Forms.Label
        Me.labelMaxSelec = New System.Windows.Forms.Label
        Me.labelMinSelec = New System.Windows.Forms.Label
        Me.afficheGloTemp = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonFleche2 = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonPoints = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonCourbe = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.deplaceTempo = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.zoomArriereTempo = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.zoomAvantTempo = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.picture_tempo_graph = New System.Windows.Forms.PictureBox
        Me.menuContextGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CollerLelementTool = New System.Windows.Forms.ToolStripMenuItem
        Me.contextAnnuler = New System.Windows.Forms.ToolStripMenuItem
        Me.contextGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CalculToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Calcul2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.AjouterUnCommentaireTool = New System.Windows.Forms.ToolStripMenuItem
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.contextTempo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ajoutComm = New System.Windows.Forms.ToolStripMenuItem
        Me.commentaire = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.numpoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.menuContext.SuspendLayout()
        Me.TabControlFichier.SuspendLayout()
        Me.TabPageValeurs.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Graphic_Panel_Valeurs_Un.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataGridValeurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Graphic_Panel_Statistiques_Un.SuspendLayout()
        Me.TabPageGraph.SuspendLayout()
        Me.SplitDroiteGauche.Panel1.SuspendLayout()
        Me.SplitDroiteGauche.Panel2.SuspendLayout()
        Me.SplitDroiteGauche.SuspendLayout()
        Me.SplitGaucheHautBas.Panel1.SuspendLayout()
        Me.SplitGaucheHautBas.Panel2.SuspendLayout()
        Me.SplitGaucheHautBas.SuspendLayout()
        Me.GraphicPanel_Vue_Globale.SuspendLayout()
        CType(Me.picture_globale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Graphicpanel_Stat.SuspendLayout()
        Me.SplitDroitHautBas.Panel1.SuspendLayout()
        Me.SplitDroitHautBas.Panel2.SuspendLayout()
        Me.SplitDroitHautBas.SuspendLayout()
        Me.Graphicpanel_Graphique.SuspendLayout()
        Me.panelAffiche.SuspendLayout()
        CType(Me.pictureGuideHaut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureGuideGauche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Graphique, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GraphicPanel_Valeurs.SuspendLayout()
        Me.tabTempo.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.GraphicPanelTempoGlo.SuspendLayout()
        CType(Me.picture_tempo_glo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GraphicPanelStatTempo.SuspendLayout()
        Me.GraphicPanelTempoGraph.SuspendLayout()
        CType(Me.picture_tempo_graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuContextGraph.SuspendLayout()
        Me.contextGrid.SuspendLayout()
        Me.contextTempo.SuspendLayout()
        Me.SuspendLayout()
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Margin = New System.Windows.Forms.Padding(5)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.Size = New System.Drawing.Size(891, 662)
        '
        'menuContext
        '
        Me.menuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.titreTool, Me.ToolStripSeparator2, Me.InformationsComplètesTool, Me.ModifierLelementTool, Me.ToolStripSeparator1, Me.CopierLelementTool, Me.ToolStripSeparator3, Me.SupprimerLelementTool})
        Me.menuContext.Name = "menuContext"
        Me.menuContext.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.menuContext.Size = New System.Drawing.Size(213, 132)
        '
        'titreTool
        '
        Me.titreTool.Name = "titreTool"
        Me.titreTool.Size = New System.Drawing.Size(212, 22)
        Me.titreTool.Text = "Titre"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(209, 6)
        '
        'InformationsComplètesTool
        '
        Me.InformationsComplètesTool.Name = "InformationsComplètesTool"
        Me.InformationsComplètesTool.Size = New System.Drawing.Size(212, 22)
        Me.InformationsComplètesTool.Text = "Informations complètes ..."
        '
        'ModifierLelementTool
        '
        Me.ModifierLelementTool.Name = "ModifierLelementTool"
        Me.ModifierLelementTool.Size = New System.Drawing.Size(212, 22)
        Me.ModifierLelementTool.Text = "Modifier l'élément ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(209, 6)
        '
        'CopierLelementTool
        '
        Me.CopierLelementTool.Name = "CopierLelementTool"
        Me.CopierLelementTool.Size = New System.Drawing.Size(212, 22)
        Me.CopierLelementTool.Text = "Copier l'élément"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(209, 6)
        '
        'SupprimerLelementTool
        '
        Me.SupprimerLelementTool.Name = "SupprimerLelementTool"
        Me.SupprimerLelementTool.Size = New System.Drawing.Size(212, 22)
        Me.SupprimerLelementTool.Text = "Supprimer l'élément"
        '
        'TabControlFichier
        '
        Me.TabControlFichier.Controls.Add(Me.TabPageValeurs)
        Me.TabControlFichier.Controls.Add(Me.TabPageGraph)
        Me.TabControlFichier.Controls.Add(Me.tabTempo)
        Me.TabControlFichier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlFichier.Location = New System.Drawing.Point(0, 0)
        Me.TabControlFichier.Name = "TabControlFichier"
        Me.TabControlFichier.SelectedIndex = 0
        Me.TabControlFichier.Size = New System.Drawing.Size(956, 665)
        Me.TabControlFichier.TabIndex = 9
        '
        'TabPageValeurs
        '
        Me.TabPageValeurs.BackColor = System.Drawing.Color.Transparent
        Me.TabPageValeurs.Controls.Add(Me.SplitContainer1)
        Me.TabPageValeurs.Location = New System.Drawing.Point(4, 22)
        Me.TabPageValeurs.Name = "TabPageValeurs"
        Me.TabPageValeurs.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageValeurs.Size = New System.Drawing.Size(948, 639)
        Me.TabPageValeurs.TabIndex = 0
        Me.TabPageValeurs.Text = "Tableau des valeurs"
        Me.TabPageValeurs.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Graphic_Panel_Valeurs_Un)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Graphic_Panel_Statistiques_Un)
        Me.SplitContainer1.Size = New System.Drawing.Size(942, 633)
        Me.SplitContainer1.SplitterDistance = 425
        Me.SplitContainer1.TabIndex = 0
        '
        'Graphic_Panel_Valeurs_Un
        '
        Me.Graphic_Panel_Valeurs_Un.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.Graphic_Panel_Valeurs_Un.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.Graphic_Panel_Valeurs_Un.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.Graphic_Panel_Valeurs_Un.BorderWidth = 3
        Me.Graphic_Panel_Valeurs_Un.Controls.Add(Me.DataGridView1)
        Me.Graphic_Panel_Valeurs_Un.Controls.Add(Me.dataGridValeurs)
        Me.Graphic_Panel_Valeurs_Un.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graphic_Panel_Valeurs_Un.Location = New System.Drawing.Point(0, 0)
        Me.Graphic_Panel_Valeurs_Un.Name = "Graphic_Panel_Valeurs_Un"
        Me.Graphic_Panel_Valeurs_Un.RayonArc = 8.0!
        Me.Graphic_Panel_Valeurs_Un.Shadow = True
        Me.Graphic_Panel_Valeurs_Un.Size = New System.Drawing.Size(942, 425)
        Me.Graphic_Panel_Valeurs_Un.TabIndex = 0
        Me.Graphic_Panel_Valeurs_Un.Title = "Tableau des valeurs"
        Me.Graphic_Panel_Valeurs_Un.TitleBottomColor = System.Drawing.Color.Black
        Me.Graphic_Panel_Valeurs_Un.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Graphic_Panel_Valeurs_Un.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.Graphic_Panel_Valeurs_Un.TitleMidColor = System.Drawing.Color.DimGray
        Me.Graphic_Panel_Valeurs_Un.TitleTopColor = System.Drawing.Color.LightGray
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.numpoint})
        Me.DataGridView1.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 18
        Me.DataGridView1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.Size = New System.Drawing.Size(513, 322)
        Me.DataGridView1.TabIndex = 1
        '
        'dataGridValeurs
        '
        Me.dataGridValeurs.AllowUserToAddRows = False
        Me.dataGridValeurs.AllowUserToDeleteRows = False
        Me.dataGridValeurs.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dataGridValeurs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridValeurs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.posX, Me.posY, Me.val, Me.comm, Me.nonValeur})
        Me.dataGridValeurs.Location = New System.Drawing.Point(533, 46)
        Me.dataGridValeurs.Name = "dataGridValeurs"
        Me.dataGridValeurs.RowTemplate.Height = 18
        Me.dataGridValeurs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dataGridValeurs.ShowCellToolTips = False
        Me.dataGridValeurs.Size = New System.Drawing.Size(367, 376)
        Me.dataGridValeurs.TabIndex = 0
        Me.dataGridValeurs.Visible = False
        '
        'posX
        '
        Me.posX.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.posX.HeaderText = "Point"
        Me.posX.Name = "posX"
        Me.posX.ReadOnly = True
        Me.posX.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.posX.Width = 37
        '
        'posY
        '
        Me.posY.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.posY.HeaderText = "Colonne"
        Me.posY.Name = "posY"
        Me.posY.ReadOnly = True
        Me.posY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.posY.Width = 52
        '
        'val
        '
        Me.val.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.val.HeaderText = "Valeur"
        Me.val.MaxInputLength = 6
        Me.val.Name = "val"
        Me.val.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.val.Width = 43
        '
        'comm
        '
        Me.comm.FillWeight = 200.0!
        Me.comm.HeaderText = "Commentaires"
        Me.comm.MinimumWidth = 200
        Me.comm.Name = "comm"
        Me.comm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.comm.Width = 200
        '
        'nonValeur
        '
        Me.nonValeur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nonValeur.HeaderText = "Non valeur"
        Me.nonValeur.MaxInputLength = 6
        Me.nonValeur.Name = "nonValeur"
        Me.nonValeur.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.nonValeur.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.nonValeur.Width = 65
        '
        'Graphic_Panel_Statistiques_Un
        '
        Me.Graphic_Panel_Statistiques_Un.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.Graphic_Panel_Statistiques_Un.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.Graphic_Panel_Statistiques_Un.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.Graphic_Panel_Statistiques_Un.BorderWidth = 3
        Me.Graphic_Panel_Statistiques_Un.Controls.Add(Me.treeListStats_un)
        Me.Graphic_Panel_Statistiques_Un.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graphic_Panel_Statistiques_Un.Location = New System.Drawing.Point(0, 0)
        Me.Graphic_Panel_Statistiques_Un.Name = "Graphic_Panel_Statistiques_Un"
        Me.Graphic_Panel_Statistiques_Un.RayonArc = 8.0!
        Me.Graphic_Panel_Statistiques_Un.Shadow = True
        Me.Graphic_Panel_Statistiques_Un.Size = New System.Drawing.Size(942, 204)
        Me.Graphic_Panel_Statistiques_Un.TabIndex = 0
        Me.Graphic_Panel_Statistiques_Un.Title = "Statistiques"
        Me.Graphic_Panel_Statistiques_Un.TitleBottomColor = System.Drawing.Color.Black
        Me.Graphic_Panel_Statistiques_Un.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Graphic_Panel_Statistiques_Un.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.Graphic_Panel_Statistiques_Un.TitleMidColor = System.Drawing.Color.DimGray
        Me.Graphic_Panel_Statistiques_Un.TitleTopColor = System.Drawing.Color.LightGray
        '
        'treeListStats_un
        '
        Me.treeListStats_un.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.treeListStats_un.BackColor = System.Drawing.Color.Silver
        Me.treeListStats_un.BackColor2 = System.Drawing.Color.WhiteSmoke
        Me.treeListStats_un.BorderStyle = System.Windows.Forms.BorderStyle.None
        ColumnHeader1.Hovered = False
        ColumnHeader1.Image = Nothing
        ColumnHeader1.Index = 0
        ColumnHeader1.Pressed = False
        ColumnHeader1.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader1.Selected = False
        ColumnHeader1.Text = Nothing
        ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader1.Visible = True
        Me.treeListStats_un.Columns.AddRange(New HybridTools.Forms.ToggleColumnHeader() {ColumnHeader1})
        Me.treeListStats_un.ColumnSortColor = System.Drawing.Color.Gainsboro
        Me.treeListStats_un.ColumnTrackColor = System.Drawing.Color.WhiteSmoke
        Me.treeListStats_un.GridLineColor = System.Drawing.Color.Transparent
        Me.treeListStats_un.GridLines = True
        Me.treeListStats_un.HeaderMenu = Nothing
        Me.treeListStats_un.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.treeListStats_un.ItemHeight = 20
        Me.treeListStats_un.ItemMenu = Nothing
        Me.treeListStats_un.LabelEdit = False
        Me.treeListStats_un.Location = New System.Drawing.Point(3, 32)
        Me.treeListStats_un.Name = "treeListStats_un"
        Me.treeListStats_un.RowSelectColor = System.Drawing.SystemColors.Highlight
        Me.treeListStats_un.RowTrackColor = System.Drawing.Color.WhiteSmoke
        Me.treeListStats_un.ShowLines = True
        Me.treeListStats_un.Size = New System.Drawing.Size(408, 61)
        Me.treeListStats_un.SmallImageList = Nothing
        Me.treeListStats_un.StateImageList = Nothing
        Me.treeListStats_un.TabIndex = 1
        '
        'TabPageGraph
        '
        Me.TabPageGraph.Controls.Add(Me.SplitDroiteGauche)
        Me.TabPageGraph.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGraph.Name = "TabPageGraph"
        Me.TabPageGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGraph.Size = New System.Drawing.Size(948, 639)
        Me.TabPageGraph.TabIndex = 1
        Me.TabPageGraph.Text = "Représentation spatiale"
        Me.TabPageGraph.UseVisualStyleBackColor = True
        '
        'SplitDroiteGauche
        '
        Me.SplitDroiteGauche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitDroiteGauche.Location = New System.Drawing.Point(3, 3)
        Me.SplitDroiteGauche.Name = "SplitDroiteGauche"
        '
        'SplitDroiteGauche.Panel1
        '
        Me.SplitDroiteGauche.Panel1.Controls.Add(Me.SplitGaucheHautBas)
        '
        'SplitDroiteGauche.Panel2
        '
        Me.SplitDroiteGauche.Panel2.Controls.Add(Me.SplitDroitHautBas)
        Me.SplitDroiteGauche.Size = New System.Drawing.Size(942, 633)
        Me.SplitDroiteGauche.SplitterDistance = 159
        Me.SplitDroiteGauche.TabIndex = 4
        '
        'SplitGaucheHautBas
        '
        Me.SplitGaucheHautBas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitGaucheHautBas.Location = New System.Drawing.Point(0, 0)
        Me.SplitGaucheHautBas.Name = "SplitGaucheHautBas"
        Me.SplitGaucheHautBas.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitGaucheHautBas.Panel1
        '
        Me.SplitGaucheHautBas.Panel1.Controls.Add(Me.GraphicPanel_Vue_Globale)
        '
        'SplitGaucheHautBas.Panel2
        '
        Me.SplitGaucheHautBas.Panel2.Controls.Add(Me.Graphicpanel_Stat)
        Me.SplitGaucheHautBas.Size = New System.Drawing.Size(159, 633)
        Me.SplitGaucheHautBas.SplitterDistance = 163
        Me.SplitGaucheHautBas.TabIndex = 0
        '
        'GraphicPanel_Vue_Globale
        '
        Me.GraphicPanel_Vue_Globale.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.GraphicPanel_Vue_Globale.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanel_Vue_Globale.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.GraphicPanel_Vue_Globale.BorderWidth = 3
        Me.GraphicPanel_Vue_Globale.Controls.Add(Me.picture_globale)
        Me.GraphicPanel_Vue_Globale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphicPanel_Vue_Globale.Location = New System.Drawing.Point(0, 0)
        Me.GraphicPanel_Vue_Globale.Name = "GraphicPanel_Vue_Globale"
        Me.GraphicPanel_Vue_Globale.RayonArc = 8.0!
        Me.GraphicPanel_Vue_Globale.Shadow = True
        Me.GraphicPanel_Vue_Globale.Size = New System.Drawing.Size(159, 163)
        Me.GraphicPanel_Vue_Globale.TabIndex = 3
        Me.GraphicPanel_Vue_Globale.Title = "Vue globale"
        Me.GraphicPanel_Vue_Globale.TitleBottomColor = System.Drawing.Color.Black
        Me.GraphicPanel_Vue_Globale.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphicPanel_Vue_Globale.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanel_Vue_Globale.TitleMidColor = System.Drawing.Color.DimGray
        Me.GraphicPanel_Vue_Globale.TitleTopColor = System.Drawing.Color.LightGray
        '
        'picture_globale
        '
        Me.picture_globale.BackColor = System.Drawing.Color.Transparent
        Me.picture_globale.Location = New System.Drawing.Point(3, 32)
        Me.picture_globale.Name = "picture_globale"
        Me.picture_globale.Size = New System.Drawing.Size(161, 135)
        Me.picture_globale.TabIndex = 8
        Me.picture_globale.TabStop = False
        '
        'Graphicpanel_Stat
        '
        Me.Graphicpanel_Stat.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.Graphicpanel_Stat.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.Graphicpanel_Stat.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.Graphicpanel_Stat.BorderWidth = 3
        Me.Graphicpanel_Stat.Controls.Add(Me.treeListStats)
        Me.Graphicpanel_Stat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graphicpanel_Stat.Location = New System.Drawing.Point(0, 0)
        Me.Graphicpanel_Stat.Name = "Graphicpanel_Stat"
        Me.Graphicpanel_Stat.RayonArc = 8.0!
        Me.Graphicpanel_Stat.Shadow = True
        Me.Graphicpanel_Stat.Size = New System.Drawing.Size(159, 466)
        Me.Graphicpanel_Stat.TabIndex = 0
        Me.Graphicpanel_Stat.Title = "Statistiques"
        Me.Graphicpanel_Stat.TitleBottomColor = System.Drawing.Color.Black
        Me.Graphicpanel_Stat.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Graphicpanel_Stat.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.Graphicpanel_Stat.TitleMidColor = System.Drawing.Color.DimGray
        Me.Graphicpanel_Stat.TitleTopColor = System.Drawing.Color.LightGray
        '
        'treeListStats
        '
        Me.treeListStats.BackColor = System.Drawing.Color.Silver
        Me.treeListStats.BackColor2 = System.Drawing.Color.WhiteSmoke
        Me.treeListStats.BorderStyle = System.Windows.Forms.BorderStyle.None
        ColumnHeader6.Hovered = False
        ColumnHeader6.Image = Nothing
        ColumnHeader6.Index = 0
        ColumnHeader6.Pressed = False
        ColumnHeader6.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader6.Selected = False
        ColumnHeader6.Text = Nothing
        ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader6.Visible = True
        Me.treeListStats.Columns.AddRange(New HybridTools.Forms.ToggleColumnHeader() {ColumnHeader6})
        Me.treeListStats.ColumnSortColor = System.Drawing.Color.Gainsboro
        Me.treeListStats.ColumnTrackColor = System.Drawing.Color.WhiteSmoke
        Me.treeListStats.GridLineColor = System.Drawing.Color.WhiteSmoke
        Me.treeListStats.HeaderMenu = Nothing
        Me.treeListStats.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.treeListStats.ItemHeight = 20
        Me.treeListStats.ItemMenu = Nothing
        Me.treeListStats.LabelEdit = False
        Me.treeListStats.Location = New System.Drawing.Point(3, 31)
        Me.treeListStats.Name = "treeListStats"
        Me.treeListStats.RowSelectColor = System.Drawing.SystemColors.Highlight
        Me.treeListStats.RowTrackColor = System.Drawing.Color.WhiteSmoke
        Me.treeListStats.ShowLines = True
        Me.treeListStats.ShowRootLines = True
        Me.treeListStats.Size = New System.Drawing.Size(198, 210)
        Me.treeListStats.SmallImageList = Nothing
        Me.treeListStats.StateImageList = Nothing
        Me.treeListStats.TabIndex = 8
        Me.treeListStats.Text = "TreeListView1"
        '
        'SplitDroitHautBas
        '
        Me.SplitDroitHautBas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitDroitHautBas.Location = New System.Drawing.Point(0, 0)
        Me.SplitDroitHautBas.Name = "SplitDroitHautBas"
        Me.SplitDroitHautBas.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitDroitHautBas.Panel1
        '
        Me.SplitDroitHautBas.Panel1.Controls.Add(Me.Graphicpanel_Graphique)
        '
        'SplitDroitHautBas.Panel2
        '
        Me.SplitDroitHautBas.Panel2.Controls.Add(Me.GraphicPanel_Valeurs)
        Me.SplitDroitHautBas.Size = New System.Drawing.Size(779, 633)
        Me.SplitDroitHautBas.SplitterDistance = 468
        Me.SplitDroitHautBas.TabIndex = 0
        '
        'Graphicpanel_Graphique
        '
        Me.Graphicpanel_Graphique.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.Graphicpanel_Graphique.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.Graphicpanel_Graphique.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.Graphicpanel_Graphique.BorderWidth = 3
        Me.Graphicpanel_Graphique.Controls.Add(Me.Label3)
        Me.Graphicpanel_Graphique.Controls.Add(Me.reglcarto)
        Me.Graphicpanel_Graphique.Controls.Add(Me.afficheGlo)
        Me.Graphicpanel_Graphique.Controls.Add(Me.panelAffiche)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonAffiche)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonPorte)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonFleche)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonReglageCarto)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonGuide)
        Me.Graphicpanel_Graphique.Controls.Add(Me.pictureGuideHaut)
        Me.Graphicpanel_Graphique.Controls.Add(Me.pictureGuideGauche)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonEchelle)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonDeplace)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonRecharge)
        Me.Graphicpanel_Graphique.Controls.Add(Me.Label1)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonZoomAvant)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonAjoutMeuble)
        Me.Graphicpanel_Graphique.Controls.Add(Me.boutonAjoutlampe)
        Me.Graphicpanel_Graphique.Controls.Add(Me.PictureBox_Graphique)
        Me.Graphicpanel_Graphique.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graphicpanel_Graphique.Location = New System.Drawing.Point(0, 0)
        Me.Graphicpanel_Graphique.Name = "Graphicpanel_Graphique"
        Me.Graphicpanel_Graphique.RayonArc = 8.0!
        Me.Graphicpanel_Graphique.Shadow = True
        Me.Graphicpanel_Graphique.Size = New System.Drawing.Size(779, 468)
        Me.Graphicpanel_Graphique.TabIndex = 0
        Me.Graphicpanel_Graphique.Title = "Graphique"
        Me.Graphicpanel_Graphique.TitleBottomColor = System.Drawing.Color.Black
        Me.Graphicpanel_Graphique.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Graphicpanel_Graphique.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.Graphicpanel_Graphique.TitleMidColor = System.Drawing.Color.DimGray
        Me.Graphicpanel_Graphique.TitleTopColor = System.Drawing.Color.LightGray
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(613, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'reglcarto
        '
        Me.reglcarto.BackColor = System.Drawing.Color.Transparent
        Me.reglcarto.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.reglcarto.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.reglcarto.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.reglcarto.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.reglcarto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.reglcarto.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.reglcarto.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.reglcarto.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.reglcarto.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.reglcarto.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.reglcarto.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.reglcarto.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.reglcarto.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.reglcarto.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.reglcarto.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.reglcarto.DisabledColor = System.Drawing.Color.Gray
        Me.reglcarto.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.reglcarto.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.reglcarto.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.reglcarto.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.reglcarto.HoverForeColor = System.Drawing.Color.White
        Me.reglcarto.Image = CType(resources.GetObject("reglcarto.Image"), System.Drawing.Image)
        Me.reglcarto.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.reglcarto.Location = New System.Drawing.Point(385, 3)
        Me.reglcarto.Name = "reglcarto"
        Me.reglcarto.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.reglcarto.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.reglcarto.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.reglcarto.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.reglcarto.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.reglcarto.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.reglcarto.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.reglcarto.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.reglcarto.Size = New System.Drawing.Size(28, 28)
        Me.reglcarto.TabIndex = 26
        Me.reglcarto.ToolTipActive = True
        '
        'afficheGlo
        '
        Me.afficheGlo.BackColor = System.Drawing.Color.Transparent
        Me.afficheGlo.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.afficheGlo.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.afficheGlo.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.afficheGlo.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.afficheGlo.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.afficheGlo.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.afficheGlo.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.afficheGlo.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.afficheGlo.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.afficheGlo.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.afficheGlo.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.afficheGlo.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.afficheGlo.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.afficheGlo.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.afficheGlo.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.afficheGlo.DisabledColor = System.Drawing.Color.Gray
        Me.afficheGlo.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.afficheGlo.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.afficheGlo.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.afficheGlo.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.afficheGlo.HoverForeColor = System.Drawing.Color.White
        Me.afficheGlo.Image = CType(resources.GetObject("afficheGlo.Image"), System.Drawing.Image)
        Me.afficheGlo.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.afficheGlo.Location = New System.Drawing.Point(521, 3)
        Me.afficheGlo.Name = "afficheGlo"
        Me.afficheGlo.Selected = True
        Me.afficheGlo.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.afficheGlo.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.afficheGlo.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.afficheGlo.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.afficheGlo.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.afficheGlo.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.afficheGlo.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.afficheGlo.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.afficheGlo.Size = New System.Drawing.Size(28, 28)
        Me.afficheGlo.TabIndex = 25
        Me.afficheGlo.ToolTipActive = True
        '
        'panelAffiche
        '
        Me.panelAffiche.BackColor = System.Drawing.Color.Transparent
        Me.panelAffiche.Controls.Add(Me.checkMur)
        Me.panelAffiche.Controls.Add(Me.checkouverture)
        Me.panelAffiche.Controls.Add(Me.checkMeuble)
        Me.panelAffiche.Controls.Add(Me.checkValeurs)
        Me.panelAffiche.Controls.Add(Me.checkGrille)
        Me.panelAffiche.Controls.Add(Me.checkLampe)
        Me.panelAffiche.GlassColor = System.Drawing.Color.Sienna
        Me.panelAffiche.Location = New System.Drawing.Point(503, 150)
        Me.panelAffiche.MouseReflection = True
        Me.panelAffiche.Name = "panelAffiche"
        Me.panelAffiche.Opacity = 25
        Me.panelAffiche.Radius = 5.0!
        Me.panelAffiche.Size = New System.Drawing.Size(151, 152)
        Me.panelAffiche.TabIndex = 24
        Me.panelAffiche.Visible = False
        '
        'checkMur
        '
        Me.checkMur.AutoSize = True
        Me.checkMur.Checked = True
        Me.checkMur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkMur.Location = New System.Drawing.Point(10, 123)
        Me.checkMur.Name = "checkMur"
        Me.checkMur.Size = New System.Drawing.Size(49, 17)
        Me.checkMur.TabIndex = 21
        Me.checkMur.Text = "Murs"
        Me.checkMur.UseVisualStyleBackColor = True
        '
        'checkouverture
        '
        Me.checkouverture.AutoSize = True
        Me.checkouverture.Checked = True
        Me.checkouverture.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkouverture.Location = New System.Drawing.Point(10, 100)
        Me.checkouverture.Name = "checkouverture"
        Me.checkouverture.Size = New System.Drawing.Size(78, 17)
        Me.checkouverture.TabIndex = 20
        Me.checkouverture.Text = "Ouvertures"
        Me.checkouverture.UseVisualStyleBackColor = True
        '
        'checkMeuble
        '
        Me.checkMeuble.AutoSize = True
        Me.checkMeuble.Checked = True
        Me.checkMeuble.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkMeuble.ForeColor = System.Drawing.Color.Black
        Me.checkMeuble.Location = New System.Drawing.Point(10, 77)
        Me.checkMeuble.Name = "checkMeuble"
        Me.checkMeuble.Size = New System.Drawing.Size(104, 17)
        Me.checkMeuble.TabIndex = 19
        Me.checkMeuble.Text = "Postes de travail"
        Me.checkMeuble.UseVisualStyleBackColor = True
        '
        'checkValeurs
        '
        Me.checkValeurs.AutoSize = True
        Me.checkValeurs.Checked = True
        Me.checkValeurs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkValeurs.ForeColor = System.Drawing.Color.Black
        Me.checkValeurs.Location = New System.Drawing.Point(10, 8)
        Me.checkValeurs.Name = "checkValeurs"
        Me.checkValeurs.Size = New System.Drawing.Size(61, 17)
        Me.checkValeurs.TabIndex = 11
        Me.checkValeurs.Text = "Valeurs"
        Me.checkValeurs.UseVisualStyleBackColor = True
        '
        'checkGrille
        '
        Me.checkGrille.AutoSize = True
        Me.checkGrille.ForeColor = System.Drawing.Color.Black
        Me.checkGrille.Location = New System.Drawing.Point(10, 31)
        Me.checkGrille.Name = "checkGrille"
        Me.checkGrille.Size = New System.Drawing.Size(49, 17)
        Me.checkGrille.TabIndex = 12
        Me.checkGrille.Text = "Grille"
        Me.checkGrille.UseVisualStyleBackColor = True
        '
        'checkLampe
        '
        Me.checkLampe.AutoSize = True
        Me.checkLampe.Checked = True
        Me.checkLampe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkLampe.ForeColor = System.Drawing.Color.Black
        Me.checkLampe.Location = New System.Drawing.Point(10, 54)
        Me.checkLampe.Name = "checkLampe"
        Me.checkLampe.Size = New System.Drawing.Size(63, 17)
        Me.checkLampe.TabIndex = 18
        Me.checkLampe.Text = "Lampes"
        Me.checkLampe.UseVisualStyleBackColor = True
        '
        'boutonAffiche
        '
        Me.boutonAffiche.BackColor = System.Drawing.Color.Transparent
        Me.boutonAffiche.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonAffiche.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonAffiche.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonAffiche.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonAffiche.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonAffiche.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAffiche.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAffiche.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAffiche.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAffiche.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAffiche.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAffiche.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonAffiche.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonAffiche.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonAffiche.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonAffiche.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonAffiche.DisabledColor = System.Drawing.Color.Gray
        Me.boutonAffiche.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonAffiche.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonAffiche.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAffiche.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonAffiche.HoverForeColor = System.Drawing.Color.White
        Me.boutonAffiche.Image = CType(resources.GetObject("boutonAffiche.Image"), System.Drawing.Image)
        Me.boutonAffiche.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonAffiche.Location = New System.Drawing.Point(487, 3)
        Me.boutonAffiche.Name = "boutonAffiche"
        Me.boutonAffiche.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAffiche.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAffiche.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonAffiche.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAffiche.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAffiche.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonAffiche.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAffiche.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonAffiche.Size = New System.Drawing.Size(28, 28)
        Me.boutonAffiche.TabIndex = 23
        Me.boutonAffiche.ToolTipActive = True
        '
        'boutonPorte
        '
        Me.boutonPorte.BackColor = System.Drawing.Color.Transparent
        Me.boutonPorte.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonPorte.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonPorte.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonPorte.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonPorte.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonPorte.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonPorte.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonPorte.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonPorte.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonPorte.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonPorte.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonPorte.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonPorte.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonPorte.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonPorte.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonPorte.DisabledColor = System.Drawing.Color.Gray
        Me.boutonPorte.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonPorte.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonPorte.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonPorte.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonPorte.HoverForeColor = System.Drawing.Color.White
        Me.boutonPorte.Image = CType(resources.GetObject("boutonPorte.Image"), System.Drawing.Image)
        Me.boutonPorte.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonPorte.Location = New System.Drawing.Point(181, 3)
        Me.boutonPorte.Name = "boutonPorte"
        Me.boutonPorte.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonPorte.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonPorte.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonPorte.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonPorte.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonPorte.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonPorte.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonPorte.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonPorte.Size = New System.Drawing.Size(28, 28)
        Me.boutonPorte.TabIndex = 22
        Me.boutonPorte.ToolTipActive = True
        '
        'boutonFleche
        '
        Me.boutonFleche.BackColor = System.Drawing.Color.Transparent
        Me.boutonFleche.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonFleche.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonFleche.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonFleche.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonFleche.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonFleche.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFleche.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFleche.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFleche.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFleche.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFleche.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFleche.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonFleche.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonFleche.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonFleche.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonFleche.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonFleche.DisabledColor = System.Drawing.Color.Gray
        Me.boutonFleche.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonFleche.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonFleche.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonFleche.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonFleche.HoverForeColor = System.Drawing.Color.White
        Me.boutonFleche.Image = CType(resources.GetObject("boutonFleche.Image"), System.Drawing.Image)
        Me.boutonFleche.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonFleche.Location = New System.Drawing.Point(419, 3)
        Me.boutonFleche.Name = "boutonFleche"
        Me.boutonFleche.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonFleche.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonFleche.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonFleche.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonFleche.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonFleche.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonFleche.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonFleche.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonFleche.Size = New System.Drawing.Size(28, 28)
        Me.boutonFleche.TabIndex = 21
        Me.boutonFleche.ToolTipActive = True
        '
        'boutonReglageCarto
        '
        Me.boutonReglageCarto.BackColor = System.Drawing.Color.Transparent
        Me.boutonReglageCarto.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonReglageCarto.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonReglageCarto.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonReglageCarto.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonReglageCarto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonReglageCarto.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonReglageCarto.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonReglageCarto.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonReglageCarto.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonReglageCarto.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonReglageCarto.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonReglageCarto.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonReglageCarto.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonReglageCarto.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonReglageCarto.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonReglageCarto.DisabledColor = System.Drawing.Color.Gray
        Me.boutonReglageCarto.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonReglageCarto.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonReglageCarto.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonReglageCarto.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonReglageCarto.HoverForeColor = System.Drawing.Color.White
        Me.boutonReglageCarto.Image = CType(resources.GetObject("boutonReglageCarto.Image"), System.Drawing.Image)
        Me.boutonReglageCarto.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonReglageCarto.Location = New System.Drawing.Point(215, 3)
        Me.boutonReglageCarto.Name = "boutonReglageCarto"
        Me.boutonReglageCarto.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonReglageCarto.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonReglageCarto.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonReglageCarto.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonReglageCarto.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonReglageCarto.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonReglageCarto.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonReglageCarto.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonReglageCarto.Size = New System.Drawing.Size(28, 28)
        Me.boutonReglageCarto.TabIndex = 20
        Me.boutonReglageCarto.ToolTipActive = True
        '
        'boutonGuide
        '
        Me.boutonGuide.BackColor = System.Drawing.Color.Transparent
        Me.boutonGuide.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonGuide.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonGuide.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonGuide.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonGuide.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonGuide.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonGuide.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonGuide.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonGuide.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonGuide.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonGuide.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonGuide.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonGuide.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonGuide.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonGuide.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonGuide.DisabledColor = System.Drawing.Color.Gray
        Me.boutonGuide.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonGuide.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonGuide.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonGuide.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonGuide.HoverForeColor = System.Drawing.Color.White
        Me.boutonGuide.Image = CType(resources.GetObject("boutonGuide.Image"), System.Drawing.Image)
        Me.boutonGuide.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonGuide.Location = New System.Drawing.Point(453, 3)
        Me.boutonGuide.Name = "boutonGuide"
        Me.boutonGuide.Selected = True
        Me.boutonGuide.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonGuide.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonGuide.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonGuide.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonGuide.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonGuide.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonGuide.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonGuide.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonGuide.Size = New System.Drawing.Size(28, 28)
        Me.boutonGuide.TabIndex = 17
        Me.boutonGuide.ToolTipActive = True
        '
        'pictureGuideHaut
        '
        Me.pictureGuideHaut.BackColor = System.Drawing.Color.Transparent
        Me.pictureGuideHaut.Location = New System.Drawing.Point(532, 397)
        Me.pictureGuideHaut.Name = "pictureGuideHaut"
        Me.pictureGuideHaut.Size = New System.Drawing.Size(100, 50)
        Me.pictureGuideHaut.TabIndex = 16
        Me.pictureGuideHaut.TabStop = False
        '
        'pictureGuideGauche
        '
        Me.pictureGuideGauche.BackColor = System.Drawing.Color.Transparent
        Me.pictureGuideGauche.Location = New System.Drawing.Point(518, 308)
        Me.pictureGuideGauche.Name = "pictureGuideGauche"
        Me.pictureGuideGauche.Size = New System.Drawing.Size(100, 50)
        Me.pictureGuideGauche.TabIndex = 15
        Me.pictureGuideGauche.TabStop = False
        '
        'boutonEchelle
        '
        Me.boutonEchelle.BackColor = System.Drawing.Color.Transparent
        Me.boutonEchelle.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonEchelle.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonEchelle.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonEchelle.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonEchelle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonEchelle.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonEchelle.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonEchelle.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonEchelle.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonEchelle.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonEchelle.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonEchelle.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonEchelle.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonEchelle.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonEchelle.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonEchelle.DisabledColor = System.Drawing.Color.Gray
        Me.boutonEchelle.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonEchelle.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonEchelle.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonEchelle.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonEchelle.HoverForeColor = System.Drawing.Color.White
        Me.boutonEchelle.Image = CType(resources.GetObject("boutonEchelle.Image"), System.Drawing.Image)
        Me.boutonEchelle.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonEchelle.Location = New System.Drawing.Point(249, 3)
        Me.boutonEchelle.Name = "boutonEchelle"
        Me.boutonEchelle.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonEchelle.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonEchelle.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonEchelle.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonEchelle.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonEchelle.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonEchelle.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonEchelle.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonEchelle.Size = New System.Drawing.Size(28, 28)
        Me.boutonEchelle.TabIndex = 14
        Me.boutonEchelle.ToolTipActive = True
        '
        'boutonDeplace
        '
        Me.boutonDeplace.BackColor = System.Drawing.Color.Transparent
        Me.boutonDeplace.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonDeplace.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonDeplace.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonDeplace.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonDeplace.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonDeplace.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonDeplace.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonDeplace.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonDeplace.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonDeplace.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonDeplace.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonDeplace.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonDeplace.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonDeplace.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonDeplace.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonDeplace.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonDeplace.DisabledColor = System.Drawing.Color.Gray
        Me.boutonDeplace.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonDeplace.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonDeplace.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonDeplace.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonDeplace.HoverForeColor = System.Drawing.Color.White
        Me.boutonDeplace.Image = CType(resources.GetObject("boutonDeplace.Image"), System.Drawing.Image)
        Me.boutonDeplace.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonDeplace.Location = New System.Drawing.Point(351, 3)
        Me.boutonDeplace.Name = "boutonDeplace"
        Me.boutonDeplace.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonDeplace.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonDeplace.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonDeplace.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonDeplace.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonDeplace.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonDeplace.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonDeplace.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonDeplace.Size = New System.Drawing.Size(28, 28)
        Me.boutonDeplace.TabIndex = 13
        Me.boutonDeplace.ToolTipActive = True
        '
        'boutonRecharge
        '
        Me.boutonRecharge.BackColor = System.Drawing.Color.Transparent
        Me.boutonRecharge.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonRecharge.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonRecharge.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonRecharge.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonRecharge.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonRecharge.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonRecharge.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonRecharge.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonRecharge.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonRecharge.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonRecharge.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonRecharge.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonRecharge.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonRecharge.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonRecharge.DisabledColor = System.Drawing.Color.Gray
        Me.boutonRecharge.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonRecharge.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonRecharge.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonRecharge.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonRecharge.HoverForeColor = System.Drawing.Color.White
        Me.boutonRecharge.Image = CType(resources.GetObject("boutonRecharge.Image"), System.Drawing.Image)
        Me.boutonRecharge.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonRecharge.Location = New System.Drawing.Point(317, 3)
        Me.boutonRecharge.Name = "boutonRecharge"
        Me.boutonRecharge.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonRecharge.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonRecharge.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonRecharge.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonRecharge.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonRecharge.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonRecharge.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonRecharge.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonRecharge.Size = New System.Drawing.Size(28, 28)
        Me.boutonRecharge.TabIndex = 10
        Me.boutonRecharge.ToolTipActive = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(729, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'boutonZoomAvant
        '
        Me.boutonZoomAvant.BackColor = System.Drawing.Color.Transparent
        Me.boutonZoomAvant.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonZoomAvant.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonZoomAvant.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonZoomAvant.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonZoomAvant.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonZoomAvant.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonZoomAvant.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonZoomAvant.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonZoomAvant.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonZoomAvant.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonZoomAvant.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonZoomAvant.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonZoomAvant.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonZoomAvant.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonZoomAvant.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonZoomAvant.DisabledColor = System.Drawing.Color.Gray
        Me.boutonZoomAvant.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonZoomAvant.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonZoomAvant.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonZoomAvant.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonZoomAvant.HoverForeColor = System.Drawing.Color.White
        Me.boutonZoomAvant.Image = CType(resources.GetObject("boutonZoomAvant.Image"), System.Drawing.Image)
        Me.boutonZoomAvant.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonZoomAvant.Location = New System.Drawing.Point(283, 3)
        Me.boutonZoomAvant.Name = "boutonZoomAvant"
        Me.boutonZoomAvant.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonZoomAvant.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonZoomAvant.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonZoomAvant.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonZoomAvant.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonZoomAvant.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonZoomAvant.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonZoomAvant.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonZoomAvant.Size = New System.Drawing.Size(28, 28)
        Me.boutonZoomAvant.TabIndex = 8
        Me.boutonZoomAvant.ToolTipActive = True
        '
        'boutonAjoutMeuble
        '
        Me.boutonAjoutMeuble.BackColor = System.Drawing.Color.Transparent
        Me.boutonAjoutMeuble.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonAjoutMeuble.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonAjoutMeuble.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonAjoutMeuble.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonAjoutMeuble.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAjoutMeuble.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAjoutMeuble.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAjoutMeuble.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAjoutMeuble.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAjoutMeuble.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAjoutMeuble.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonAjoutMeuble.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonAjoutMeuble.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonAjoutMeuble.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonAjoutMeuble.DisabledColor = System.Drawing.Color.Gray
        Me.boutonAjoutMeuble.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonAjoutMeuble.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonAjoutMeuble.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAjoutMeuble.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonAjoutMeuble.HoverForeColor = System.Drawing.Color.White
        Me.boutonAjoutMeuble.Image = CType(resources.GetObject("boutonAjoutMeuble.Image"), System.Drawing.Image)
        Me.boutonAjoutMeuble.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonAjoutMeuble.Location = New System.Drawing.Point(147, 3)
        Me.boutonAjoutMeuble.Name = "boutonAjoutMeuble"
        Me.boutonAjoutMeuble.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAjoutMeuble.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonAjoutMeuble.Size = New System.Drawing.Size(28, 28)
        Me.boutonAjoutMeuble.TabIndex = 7
        Me.boutonAjoutMeuble.ToolTipActive = True
        '
        'boutonAjoutlampe
        '
        Me.boutonAjoutlampe.BackColor = System.Drawing.Color.Transparent
        Me.boutonAjoutlampe.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonAjoutlampe.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonAjoutlampe.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonAjoutlampe.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonAjoutlampe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.boutonAjoutlampe.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAjoutlampe.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAjoutlampe.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAjoutlampe.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAjoutlampe.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAjoutlampe.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAjoutlampe.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonAjoutlampe.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonAjoutlampe.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonAjoutlampe.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonAjoutlampe.DisabledColor = System.Drawing.Color.Gray
        Me.boutonAjoutlampe.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonAjoutlampe.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonAjoutlampe.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAjoutlampe.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonAjoutlampe.HoverForeColor = System.Drawing.Color.White
        Me.boutonAjoutlampe.Image = CType(resources.GetObject("boutonAjoutlampe.Image"), System.Drawing.Image)
        Me.boutonAjoutlampe.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonAjoutlampe.Location = New System.Drawing.Point(113, 3)
        Me.boutonAjoutlampe.Name = "boutonAjoutlampe"
        Me.boutonAjoutlampe.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAjoutlampe.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAjoutlampe.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonAjoutlampe.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAjoutlampe.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAjoutlampe.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonAjoutlampe.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAjoutlampe.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonAjoutlampe.Size = New System.Drawing.Size(28, 28)
        Me.boutonAjoutlampe.TabIndex = 6
        Me.boutonAjoutlampe.ToolTipActive = True
        '
        'PictureBox_Graphique
        '
        Me.PictureBox_Graphique.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_Graphique.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_Graphique.Location = New System.Drawing.Point(54, 136)
        Me.PictureBox_Graphique.Name = "PictureBox_Graphique"
        Me.PictureBox_Graphique.Size = New System.Drawing.Size(404, 271)
        Me.PictureBox_Graphique.TabIndex = 0
        Me.PictureBox_Graphique.TabStop = False
        '
        'GraphicPanel_Valeurs
        '
        Me.GraphicPanel_Valeurs.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.GraphicPanel_Valeurs.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanel_Valeurs.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.GraphicPanel_Valeurs.BorderWidth = 3
        Me.GraphicPanel_Valeurs.Controls.Add(Me.treeeListLampe)
        Me.GraphicPanel_Valeurs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphicPanel_Valeurs.Location = New System.Drawing.Point(0, 0)
        Me.GraphicPanel_Valeurs.Name = "GraphicPanel_Valeurs"
        Me.GraphicPanel_Valeurs.RayonArc = 8.0!
        Me.GraphicPanel_Valeurs.Shadow = True
        Me.GraphicPanel_Valeurs.Size = New System.Drawing.Size(779, 161)
        Me.GraphicPanel_Valeurs.TabIndex = 1
        Me.GraphicPanel_Valeurs.Title = "Listes des éléments"
        Me.GraphicPanel_Valeurs.TitleBottomColor = System.Drawing.Color.Black
        Me.GraphicPanel_Valeurs.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphicPanel_Valeurs.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanel_Valeurs.TitleMidColor = System.Drawing.Color.DimGray
        Me.GraphicPanel_Valeurs.TitleTopColor = System.Drawing.Color.LightGray
        '
        'treeeListLampe
        '
        Me.treeeListLampe.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.treeeListLampe.AllowToggleOnDoubleClick = False
        Me.treeeListLampe.BackColor = System.Drawing.Color.Silver
        Me.treeeListLampe.BackColor2 = System.Drawing.Color.WhiteSmoke
        Me.treeeListLampe.BorderStyle = System.Windows.Forms.BorderStyle.None
        ColumnHeader7.Hovered = False
        ColumnHeader7.Image = Nothing
        ColumnHeader7.Index = 0
        ColumnHeader7.Pressed = False
        ColumnHeader7.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader7.Selected = False
        ColumnHeader7.Text = "test"
        ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader7.Visible = True
        ColumnHeader8.Hovered = False
        ColumnHeader8.Image = Nothing
        ColumnHeader8.Index = 0
        ColumnHeader8.Pressed = False
        ColumnHeader8.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader8.Selected = False
        ColumnHeader8.Text = "ffffr"
        ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader8.Visible = True
        ColumnHeader9.Hovered = False
        ColumnHeader9.Image = Nothing
        ColumnHeader9.Index = 0
        ColumnHeader9.Pressed = False
        ColumnHeader9.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader9.Selected = False
        ColumnHeader9.Text = ""
        ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader9.Visible = True
        ColumnHeader10.Hovered = False
        ColumnHeader10.Image = Nothing
        ColumnHeader10.Index = 0
        ColumnHeader10.Pressed = False
        ColumnHeader10.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader10.Selected = False
        ColumnHeader10.Text = ""
        ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader10.Visible = True
        ColumnHeader11.Hovered = False
        ColumnHeader11.Image = Nothing
        ColumnHeader11.Index = 0
        ColumnHeader11.Pressed = False
        ColumnHeader11.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader11.Selected = False
        ColumnHeader11.Text = ""
        ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader11.Visible = True
        ColumnHeader2.Hovered = False
        ColumnHeader2.Image = Nothing
        ColumnHeader2.Index = 0
        ColumnHeader2.Pressed = False
        ColumnHeader2.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader2.Selected = False
        ColumnHeader2.Text = ""
        ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader2.Visible = True
        ColumnHeader3.Hovered = False
        ColumnHeader3.Image = Nothing
        ColumnHeader3.Index = 0
        ColumnHeader3.Pressed = False
        ColumnHeader3.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader3.Selected = False
        ColumnHeader3.Text = ""
        ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader3.Visible = True
        ColumnHeader4.Hovered = False
        ColumnHeader4.Image = Nothing
        ColumnHeader4.Index = 0
        ColumnHeader4.Pressed = False
        ColumnHeader4.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader4.Selected = False
        ColumnHeader4.Text = ""
        ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader4.Visible = True
        ColumnHeader5.Hovered = False
        ColumnHeader5.Image = Nothing
        ColumnHeader5.Index = 0
        ColumnHeader5.Pressed = False
        ColumnHeader5.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader5.Selected = False
        ColumnHeader5.Text = ""
        ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader5.Visible = True
        ColumnHeader12.Hovered = False
        ColumnHeader12.Image = Nothing
        ColumnHeader12.Index = 0
        ColumnHeader12.Pressed = False
        ColumnHeader12.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader12.Selected = False
        ColumnHeader12.Text = ""
        ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader12.Visible = True
        Me.treeeListLampe.Columns.AddRange(New HybridTools.Forms.ToggleColumnHeader() {ColumnHeader7, ColumnHeader8, ColumnHeader9, ColumnHeader10, ColumnHeader11, ColumnHeader2, ColumnHeader3, ColumnHeader4, ColumnHeader5, ColumnHeader12})
        Me.treeeListLampe.ColumnSortColor = System.Drawing.Color.Gainsboro
        Me.treeeListLampe.ColumnTrackColor = System.Drawing.Color.WhiteSmoke
        Me.treeeListLampe.GridLineColor = System.Drawing.Color.DimGray
        Me.treeeListLampe.GridLines = True
        Me.treeeListLampe.HeaderMenu = Nothing
        Me.treeeListLampe.HideSelection = False
        Me.treeeListLampe.Indent = 10
        Me.treeeListLampe.ItemHeight = 20
        Me.treeeListLampe.ItemMenu = Nothing
        Me.treeeListLampe.LabelEdit = False
        Me.treeeListLampe.Location = New System.Drawing.Point(3, 31)
        Me.treeeListLampe.Name = "treeeListLampe"
        TreeListNode2.BackColor = System.Drawing.SystemColors.Window
        TreeListNode2.CheckBox = False
        TreeListNode2.Checked = False
        TreeListNode2.Focused = False
        TreeListNode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeListNode2.ForeColor = System.Drawing.SystemColors.WindowText
        TreeListNode2.Hovered = False
        TreeListNode2.ImageIndex = 0
        TreeListNode2.Index = 0
        TreeListNode1.BackColor = System.Drawing.SystemColors.Window
        TreeListNode1.CheckBox = False
        TreeListNode1.Checked = False
        TreeListNode1.Focused = False
        TreeListNode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeListNode1.ForeColor = System.Drawing.SystemColors.WindowText
        TreeListNode1.Hovered = False
        TreeListNode1.ImageIndex = 0
        TreeListNode1.Index = 0
        TreeListNode1.Selected = False
        TreeListNode1.StateImageIndex = 0
        TreeListNode1.Tag = Nothing
        TreeListNode1.Text = "dgsgs"
        TreeListNode1.UseItemStyleForSubItems = False
        TreeListNode2.Nodes.AddRange(New HybridTools.Forms.TreeListNode() {TreeListNode1})
        TreeListNode2.Selected = False
        TreeListNode2.StateImageIndex = 0
        TreeListNode2.Tag = Nothing
        TreeListNode2.Text = "eztetrt"
        TreeListNode2.UseItemStyleForSubItems = False
        Me.treeeListLampe.Nodes.AddRange(New HybridTools.Forms.TreeListNode() {TreeListNode2})
        Me.treeeListLampe.RowSelectColor = System.Drawing.SystemColors.Highlight
        Me.treeeListLampe.RowTrackColor = System.Drawing.SystemColors.Highlight
        Me.treeeListLampe.RowTracking = False
        Me.treeeListLampe.ShowLines = True
        Me.treeeListLampe.ShowRootLines = True
        Me.treeeListLampe.Size = New System.Drawing.Size(765, 113)
        Me.treeeListLampe.SmallImageList = Nothing
        Me.treeeListLampe.StateImageList = Nothing
        Me.treeeListLampe.TabIndex = 0
        '
        'tabTempo
        '
        Me.tabTempo.Controls.Add(Me.SplitContainer2)
        Me.tabTempo.Location = New System.Drawing.Point(4, 22)
        Me.tabTempo.Name = "tabTempo"
        Me.tabTempo.Size = New System.Drawing.Size(948, 639)
        Me.tabTempo.TabIndex = 2
        Me.tabTempo.Text = "Repésentation temporelle"
        Me.tabTempo.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GraphicPanelTempoGraph)
        Me.SplitContainer2.Size = New System.Drawing.Size(948, 639)
        Me.SplitContainer2.SplitterDistance = 181
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.GraphicPanelTempoGlo)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.GraphicPanelStatTempo)
        Me.SplitContainer3.Size = New System.Drawing.Size(181, 639)
        Me.SplitContainer3.SplitterDistance = 181
        Me.SplitContainer3.TabIndex = 0
        '
        'GraphicPanelTempoGlo
        '
        Me.GraphicPanelTempoGlo.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.GraphicPanelTempoGlo.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanelTempoGlo.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.GraphicPanelTempoGlo.BorderWidth = 3
        Me.GraphicPanelTempoGlo.Controls.Add(Me.picture_tempo_glo)
        Me.GraphicPanelTempoGlo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphicPanelTempoGlo.Location = New System.Drawing.Point(0, 0)
        Me.GraphicPanelTempoGlo.Name = "GraphicPanelTempoGlo"
        Me.GraphicPanelTempoGlo.RayonArc = 8.0!
        Me.GraphicPanelTempoGlo.Shadow = True
        Me.GraphicPanelTempoGlo.Size = New System.Drawing.Size(181, 181)
        Me.GraphicPanelTempoGlo.TabIndex = 4
        Me.GraphicPanelTempoGlo.Title = "Vue globale"
        Me.GraphicPanelTempoGlo.TitleBottomColor = System.Drawing.Color.Black
        Me.GraphicPanelTempoGlo.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphicPanelTempoGlo.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanelTempoGlo.TitleMidColor = System.Drawing.Color.DimGray
        Me.GraphicPanelTempoGlo.TitleTopColor = System.Drawing.Color.LightGray
        '
        'picture_tempo_glo
        '
        Me.picture_tempo_glo.BackColor = System.Drawing.Color.Transparent
        Me.picture_tempo_glo.Location = New System.Drawing.Point(3, 32)
        Me.picture_tempo_glo.Name = "picture_tempo_glo"
        Me.picture_tempo_glo.Size = New System.Drawing.Size(161, 135)
        Me.picture_tempo_glo.TabIndex = 8
        Me.picture_tempo_glo.TabStop = False
        '
        'GraphicPanelStatTempo
        '
        Me.GraphicPanelStatTempo.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.GraphicPanelStatTempo.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanelStatTempo.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.GraphicPanelStatTempo.BorderWidth = 3
        Me.GraphicPanelStatTempo.Controls.Add(Me.TreeListStatTempo)
        Me.GraphicPanelStatTempo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphicPanelStatTempo.Location = New System.Drawing.Point(0, 0)
        Me.GraphicPanelStatTempo.Name = "GraphicPanelStatTempo"
        Me.GraphicPanelStatTempo.RayonArc = 8.0!
        Me.GraphicPanelStatTempo.Shadow = True
        Me.GraphicPanelStatTempo.Size = New System.Drawing.Size(181, 454)
        Me.GraphicPanelStatTempo.TabIndex = 1
        Me.GraphicPanelStatTempo.Title = "Statistiques"
        Me.GraphicPanelStatTempo.TitleBottomColor = System.Drawing.Color.Black
        Me.GraphicPanelStatTempo.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphicPanelStatTempo.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanelStatTempo.TitleMidColor = System.Drawing.Color.DimGray
        Me.GraphicPanelStatTempo.TitleTopColor = System.Drawing.Color.LightGray
        '
        'TreeListStatTempo
        '
        Me.TreeListStatTempo.BackColor = System.Drawing.Color.Silver
        Me.TreeListStatTempo.BackColor2 = System.Drawing.Color.WhiteSmoke
        Me.TreeListStatTempo.BorderStyle = System.Windows.Forms.BorderStyle.None
        ColumnHeader13.Hovered = False
        ColumnHeader13.Image = Nothing
        ColumnHeader13.Index = 0
        ColumnHeader13.Pressed = False
        ColumnHeader13.ScaleStyle = CType(0, HybridTools.Forms.ColumnScaleStyle)
        ColumnHeader13.Selected = False
        ColumnHeader13.Text = Nothing
        ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ColumnHeader13.Visible = True
        Me.TreeListStatTempo.Columns.AddRange(New HybridTools.Forms.ToggleColumnHeader() {ColumnHeader13})
        Me.TreeListStatTempo.ColumnSortColor = System.Drawing.Color.Gainsboro
        Me.TreeListStatTempo.ColumnTrackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeListStatTempo.GridLineColor = System.Drawing.Color.WhiteSmoke
        Me.TreeListStatTempo.HeaderMenu = Nothing
        Me.TreeListStatTempo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.TreeListStatTempo.ItemHeight = 20
        Me.TreeListStatTempo.ItemMenu = Nothing
        Me.TreeListStatTempo.LabelEdit = False
        Me.TreeListStatTempo.Location = New System.Drawing.Point(3, 31)
        Me.TreeListStatTempo.Name = "TreeListStatTempo"
        Me.TreeListStatTempo.RowSelectColor = System.Drawing.SystemColors.Highlight
        Me.TreeListStatTempo.RowTrackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeListStatTempo.ShowLines = True
        Me.TreeListStatTempo.ShowRootLines = True
        Me.TreeListStatTempo.Size = New System.Drawing.Size(198, 210)
        Me.TreeListStatTempo.SmallImageList = Nothing
        Me.TreeListStatTempo.StateImageList = Nothing
        Me.TreeListStatTempo.TabIndex = 8
        Me.TreeListStatTempo.Text = "TreeListView1"
        '
        'GraphicPanelTempoGraph
        '
        Me.GraphicPanelTempoGraph.BackGradientColor1 = System.Drawing.Color.AliceBlue
        Me.GraphicPanelTempoGraph.BackGradientColor2 = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanelTempoGraph.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.GraphicPanelTempoGraph.BorderWidth = 3
        Me.GraphicPanelTempoGraph.Controls.Add(Me.labelDuree)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.Uni2Select)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.labelUniSelec)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.labelMoySelec)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.labelMaxSelec)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.labelMinSelec)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.afficheGloTemp)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.boutonFleche2)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.boutonPoints)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.boutonCourbe)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.deplaceTempo)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.zoomArriereTempo)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.Label2)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.zoomAvantTempo)
        Me.GraphicPanelTempoGraph.Controls.Add(Me.picture_tempo_graph)
        Me.GraphicPanelTempoGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphicPanelTempoGraph.Location = New System.Drawing.Point(0, 0)
        Me.GraphicPanelTempoGraph.Name = "GraphicPanelTempoGraph"
        Me.GraphicPanelTempoGraph.RayonArc = 8.0!
        Me.GraphicPanelTempoGraph.Shadow = True
        Me.GraphicPanelTempoGraph.Size = New System.Drawing.Size(763, 639)
        Me.GraphicPanelTempoGraph.TabIndex = 1
        Me.GraphicPanelTempoGraph.Title = "Graphique"
        Me.GraphicPanelTempoGraph.TitleBottomColor = System.Drawing.Color.Black
        Me.GraphicPanelTempoGraph.TitleFont = New System.Drawing.Font("Brisk", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphicPanelTempoGraph.TitleForeColor = System.Drawing.Color.WhiteSmoke
        Me.GraphicPanelTempoGraph.TitleMidColor = System.Drawing.Color.DimGray
        Me.GraphicPanelTempoGraph.TitleTopColor = System.Drawing.Color.LightGray
        '
        'labelDuree
        '
        Me.labelDuree.AutoSize = True
        Me.labelDuree.ForeColor = System.Drawing.Color.White
        Me.labelDuree.Location = New System.Drawing.Point(716, 3)
        Me.labelDuree.Name = "labelDuree"
        Me.labelDuree.Size = New System.Drawing.Size(42, 13)
        Me.labelDuree.TabIndex = 29
        Me.labelDuree.Text = "Durée :"
        Me.labelDuree.Visible = False
        '
        'Uni2Select
        '
        Me.Uni2Select.AutoSize = True
        Me.Uni2Select.ForeColor = System.Drawing.Color.White
        Me.Uni2Select.Location = New System.Drawing.Point(642, 16)
        Me.Uni2Select.Name = "Uni2Select"
        Me.Uni2Select.Size = New System.Drawing.Size(29, 13)
        Me.Uni2Select.TabIndex = 28
        Me.Uni2Select.Text = "Uni :"
        Me.Uni2Select.Visible = False
        '
        'labelUniSelec
        '
        Me.labelUniSelec.AutoSize = True
        Me.labelUniSelec.ForeColor = System.Drawing.Color.White
        Me.labelUniSelec.Location = New System.Drawing.Point(642, 3)
        Me.labelUniSelec.Name = "labelUniSelec"
        Me.labelUniSelec.Size = New System.Drawing.Size(29, 13)
        Me.labelUniSelec.TabIndex = 27
        Me.labelUniSelec.Text = "Uni :"
        Me.labelUniSelec.Visible = False
        '
        'labelMoySelec
        '
        Me.labelMoySelec.AutoSize = True
        Me.labelMoySelec.ForeColor = System.Drawing.Color.White
        Me.labelMoySelec.Location = New System.Drawing.Point(516, 3)
        Me.labelMoySelec.Name = "labelMoySelec"
        Me.labelMoySelec.Size = New System.Drawing.Size(33, 13)
        Me.labelMoySelec.TabIndex = 26
        Me.labelMoySelec.Text = "Moy :"
        Me.labelMoySelec.Visible = False
        '
        'labelMaxSelec
        '
        Me.labelMaxSelec.AutoSize = True
        Me.labelMaxSelec.ForeColor = System.Drawing.Color.White
        Me.labelMaxSelec.Location = New System.Drawing.Point(358, 3)
        Me.labelMaxSelec.Name = "labelMaxSelec"
        Me.labelMaxSelec.Size = New System.Drawing.Size(33, 13)
        Me.labelMaxSelec.TabIndex = 25
        Me.labelMaxSelec.Text = "Max :"
        Me.labelMaxSelec.Visible = False
        '
        'labelMinSelec
        '
        Me.labelMinSelec.AutoSize = True
        Me.labelMinSelec.ForeColor = System.Drawing.Color.White
        Me.labelMinSelec.Location = New System.Drawing.Point(361, 16)
        Me.labelMinSelec.Name = "labelMinSelec"
        Me.labelMinSelec.Size = New System.Drawing.Size(30, 13)
        Me.labelMinSelec.TabIndex = 24
        Me.labelMinSelec.Text = "Min :"
        Me.labelMinSelec.Visible = False
        '
        'afficheGloTemp
        '
        Me.afficheGloTemp.BackColor = System.Drawing.Color.Transparent
        Me.afficheGloTemp.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.afficheGloTemp.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.afficheGloTemp.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.afficheGloTemp.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.afficheGloTemp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.afficheGloTemp.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.afficheGloTemp.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.afficheGloTemp.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.afficheGloTemp.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.afficheGloTemp.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.afficheGloTemp.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.afficheGloTemp.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.afficheGloTemp.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.afficheGloTemp.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.afficheGloTemp.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.afficheGloTemp.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.afficheGloTemp.DisabledColor = System.Drawing.Color.Gray
        Me.afficheGloTemp.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.afficheGloTemp.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.afficheGloTemp.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.afficheGloTemp.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.afficheGloTemp.HoverForeColor = System.Drawing.Color.White
        Me.afficheGloTemp.Image = CType(resources.GetObject("afficheGloTemp.Image"), System.Drawing.Image)
        Me.afficheGloTemp.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.afficheGloTemp.Location = New System.Drawing.Point(324, 3)
        Me.afficheGloTemp.Name = "afficheGloTemp"
        Me.afficheGloTemp.Selected = True
        Me.afficheGloTemp.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.afficheGloTemp.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.afficheGloTemp.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.afficheGloTemp.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.afficheGloTemp.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.afficheGloTemp.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.afficheGloTemp.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.afficheGloTemp.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.afficheGloTemp.Size = New System.Drawing.Size(28, 28)
        Me.afficheGloTemp.TabIndex = 23
        Me.afficheGloTemp.ToolTipActive = True
        '
        'boutonFleche2
        '
        Me.boutonFleche2.BackColor = System.Drawing.Color.Transparent
        Me.boutonFleche2.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonFleche2.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonFleche2.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonFleche2.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonFleche2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonFleche2.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFleche2.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFleche2.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFleche2.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFleche2.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFleche2.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFleche2.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonFleche2.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonFleche2.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonFleche2.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonFleche2.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonFleche2.DisabledColor = System.Drawing.Color.Gray
        Me.boutonFleche2.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonFleche2.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonFleche2.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonFleche2.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonFleche2.HoverForeColor = System.Drawing.Color.White
        Me.boutonFleche2.Image = CType(resources.GetObject("boutonFleche2.Image"), System.Drawing.Image)
        Me.boutonFleche2.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonFleche2.Location = New System.Drawing.Point(222, 3)
        Me.boutonFleche2.Name = "boutonFleche2"
        Me.boutonFleche2.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonFleche2.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonFleche2.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonFleche2.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonFleche2.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonFleche2.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonFleche2.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonFleche2.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonFleche2.Size = New System.Drawing.Size(28, 28)
        Me.boutonFleche2.TabIndex = 22
        Me.boutonFleche2.ToolTipActive = True
        '
        'boutonPoints
        '
        Me.boutonPoints.BackColor = System.Drawing.Color.Transparent
        Me.boutonPoints.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonPoints.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonPoints.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonPoints.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonPoints.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonPoints.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonPoints.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonPoints.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonPoints.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonPoints.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonPoints.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonPoints.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonPoints.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonPoints.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonPoints.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonPoints.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonPoints.DisabledColor = System.Drawing.Color.Gray
        Me.boutonPoints.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonPoints.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonPoints.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonPoints.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonPoints.HoverForeColor = System.Drawing.Color.White
        Me.boutonPoints.Image = CType(resources.GetObject("boutonPoints.Image"), System.Drawing.Image)
        Me.boutonPoints.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonPoints.Location = New System.Drawing.Point(256, 3)
        Me.boutonPoints.Name = "boutonPoints"
        Me.boutonPoints.Selected = True
        Me.boutonPoints.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonPoints.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonPoints.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonPoints.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonPoints.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonPoints.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonPoints.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonPoints.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonPoints.Size = New System.Drawing.Size(28, 28)
        Me.boutonPoints.TabIndex = 15
        Me.boutonPoints.ToolTipActive = True
        '
        'boutonCourbe
        '
        Me.boutonCourbe.BackColor = System.Drawing.Color.Transparent
        Me.boutonCourbe.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonCourbe.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonCourbe.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonCourbe.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonCourbe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.boutonCourbe.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonCourbe.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonCourbe.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonCourbe.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonCourbe.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonCourbe.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonCourbe.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.boutonCourbe.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonCourbe.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonCourbe.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonCourbe.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonCourbe.DisabledColor = System.Drawing.Color.Gray
        Me.boutonCourbe.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonCourbe.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonCourbe.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonCourbe.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonCourbe.HoverForeColor = System.Drawing.Color.White
        Me.boutonCourbe.Image = CType(resources.GetObject("boutonCourbe.Image"), System.Drawing.Image)
        Me.boutonCourbe.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.boutonCourbe.Location = New System.Drawing.Point(290, 3)
        Me.boutonCourbe.Name = "boutonCourbe"
        Me.boutonCourbe.Selected = True
        Me.boutonCourbe.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonCourbe.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonCourbe.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonCourbe.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonCourbe.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonCourbe.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonCourbe.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonCourbe.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonCourbe.Size = New System.Drawing.Size(28, 28)
        Me.boutonCourbe.TabIndex = 14
        Me.boutonCourbe.ToolTipActive = True
        '
        'deplaceTempo
        '
        Me.deplaceTempo.BackColor = System.Drawing.Color.Transparent
        Me.deplaceTempo.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.deplaceTempo.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.deplaceTempo.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.deplaceTempo.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.deplaceTempo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.deplaceTempo.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.deplaceTempo.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.deplaceTempo.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.deplaceTempo.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.deplaceTempo.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.deplaceTempo.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.deplaceTempo.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.deplaceTempo.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.deplaceTempo.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.deplaceTempo.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.deplaceTempo.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.deplaceTempo.DisabledColor = System.Drawing.Color.Gray
        Me.deplaceTempo.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.deplaceTempo.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.deplaceTempo.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.deplaceTempo.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.deplaceTempo.HoverForeColor = System.Drawing.Color.White
        Me.deplaceTempo.Image = CType(resources.GetObject("deplaceTempo.Image"), System.Drawing.Image)
        Me.deplaceTempo.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.deplaceTempo.Location = New System.Drawing.Point(188, 3)
        Me.deplaceTempo.Name = "deplaceTempo"
        Me.deplaceTempo.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.deplaceTempo.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.deplaceTempo.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.deplaceTempo.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.deplaceTempo.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.deplaceTempo.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.deplaceTempo.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.deplaceTempo.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.deplaceTempo.Size = New System.Drawing.Size(28, 28)
        Me.deplaceTempo.TabIndex = 13
        Me.deplaceTempo.ToolTipActive = True
        '
        'zoomArriereTempo
        '
        Me.zoomArriereTempo.BackColor = System.Drawing.Color.Transparent
        Me.zoomArriereTempo.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.zoomArriereTempo.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.zoomArriereTempo.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.zoomArriereTempo.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.zoomArriereTempo.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.zoomArriereTempo.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.zoomArriereTempo.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.zoomArriereTempo.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.zoomArriereTempo.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.zoomArriereTempo.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.zoomArriereTempo.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.zoomArriereTempo.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.zoomArriereTempo.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.zoomArriereTempo.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.zoomArriereTempo.DisabledColor = System.Drawing.Color.Gray
        Me.zoomArriereTempo.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.zoomArriereTempo.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.zoomArriereTempo.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.zoomArriereTempo.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.zoomArriereTempo.HoverForeColor = System.Drawing.Color.White
        Me.zoomArriereTempo.Image = CType(resources.GetObject("zoomArriereTempo.Image"), System.Drawing.Image)
        Me.zoomArriereTempo.Location = New System.Drawing.Point(154, 3)
        Me.zoomArriereTempo.Name = "zoomArriereTempo"
        Me.zoomArriereTempo.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.zoomArriereTempo.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.zoomArriereTempo.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.zoomArriereTempo.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.zoomArriereTempo.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.zoomArriereTempo.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.zoomArriereTempo.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.zoomArriereTempo.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.zoomArriereTempo.Size = New System.Drawing.Size(28, 28)
        Me.zoomArriereTempo.TabIndex = 10
        Me.zoomArriereTempo.ToolTipActive = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(226, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'zoomAvantTempo
        '
        Me.zoomAvantTempo.BackColor = System.Drawing.Color.Transparent
        Me.zoomAvantTempo.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.zoomAvantTempo.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.zoomAvantTempo.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.zoomAvantTempo.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.zoomAvantTempo.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.zoomAvantTempo.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.zoomAvantTempo.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.zoomAvantTempo.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.zoomAvantTempo.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.zoomAvantTempo.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.zoomAvantTempo.ButtonType = CType(1, DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType)
        Me.zoomAvantTempo.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.zoomAvantTempo.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.zoomAvantTempo.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.zoomAvantTempo.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.zoomAvantTempo.DisabledColor = System.Drawing.Color.Gray
        Me.zoomAvantTempo.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.zoomAvantTempo.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.zoomAvantTempo.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.zoomAvantTempo.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.zoomAvantTempo.HoverForeColor = System.Drawing.Color.White
        Me.zoomAvantTempo.Image = CType(resources.GetObject("zoomAvantTempo.Image"), System.Drawing.Image)
        Me.zoomAvantTempo.Location = New System.Drawing.Point(120, 3)
        Me.zoomAvantTempo.Name = "zoomAvantTempo"
        Me.zoomAvantTempo.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.zoomAvantTempo.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.zoomAvantTempo.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.zoomAvantTempo.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.zoomAvantTempo.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.zoomAvantTempo.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.zoomAvantTempo.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.zoomAvantTempo.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.zoomAvantTempo.Size = New System.Drawing.Size(28, 28)
        Me.zoomAvantTempo.TabIndex = 8
        Me.zoomAvantTempo.ToolTipActive = True
        '
        'picture_tempo_graph
        '
        Me.picture_tempo_graph.BackColor = System.Drawing.Color.Transparent
        Me.picture_tempo_graph.Location = New System.Drawing.Point(7, 34)
        Me.picture_tempo_graph.Name = "picture_tempo_graph"
        Me.picture_tempo_graph.Size = New System.Drawing.Size(601, 426)
        Me.picture_tempo_graph.TabIndex = 0
        Me.picture_tempo_graph.TabStop = False
        '
        'menuContextGraph
        '
        Me.menuContextGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CollerLelementTool, Me.contextAnnuler})
        Me.menuContextGraph.Name = "menuContextGraph"
        Me.menuContextGraph.Size = New System.Drawing.Size(158, 48)
        '
        'CollerLelementTool
        '
        Me.CollerLelementTool.Enabled = False
        Me.CollerLelementTool.Name = "CollerLelementTool"
        Me.CollerLelementTool.Size = New System.Drawing.Size(157, 22)
        Me.CollerLelementTool.Text = "Coller l'élément"
        '
        'contextAnnuler
        '
        Me.contextAnnuler.Enabled = False
        Me.contextAnnuler.Name = "contextAnnuler"
        Me.contextAnnuler.Size = New System.Drawing.Size(157, 22)
        Me.contextAnnuler.Text = "Annuler"
        '
        'contextGrid
        '
        Me.contextGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalculToolStripMenuItem, Me.Calcul2ToolStripMenuItem, Me.ToolStripSeparator4, Me.AjouterUnCommentaireTool})
        Me.contextGrid.Name = "contextGrid"
        Me.contextGrid.Size = New System.Drawing.Size(205, 76)
        '
        'CalculToolStripMenuItem
        '
        Me.CalculToolStripMenuItem.Name = "CalculToolStripMenuItem"
        Me.CalculToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CalculToolStripMenuItem.Tag = "calcul"
        Me.CalculToolStripMenuItem.Text = "Calcul"
        '
        'Calcul2ToolStripMenuItem
        '
        Me.Calcul2ToolStripMenuItem.Name = "Calcul2ToolStripMenuItem"
        Me.Calcul2ToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.Calcul2ToolStripMenuItem.Text = "Calcul2"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(201, 6)
        '
        'AjouterUnCommentaireTool
        '
        Me.AjouterUnCommentaireTool.Name = "AjouterUnCommentaireTool"
        Me.AjouterUnCommentaireTool.Size = New System.Drawing.Size(204, 22)
        Me.AjouterUnCommentaireTool.Text = "Ajouter un commentaire"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'contextTempo
        '
        Me.contextTempo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ajoutComm, Me.commentaire})
        Me.contextTempo.Name = "contextTempo"
        Me.contextTempo.Size = New System.Drawing.Size(205, 48)
        '
        'ajoutComm
        '
        Me.ajoutComm.Name = "ajoutComm"
        Me.ajoutComm.Size = New System.Drawing.Size(204, 22)
        Me.ajoutComm.Text = "Ajouter un commentaire"
        '
        'commentaire
        '
        Me.commentaire.Enabled = False
        Me.commentaire.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.commentaire.Name = "commentaire"
        Me.commentaire.Size = New System.Drawing.Size(204, 22)
        Me.commentaire.Text = "comm"
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Point"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Colonne"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 50
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Valeur"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 6
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 65
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 65
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Commentaires"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 200
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Non valeur"
        Me.DataGridViewTextBoxColumn5.MaxInputLength = 6
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 85
        '
        'numpoint
        '
        Me.numpoint.HeaderText = "Column1"
        Me.numpoint.Name = "numpoint"
        Me.numpoint.ReadOnly = True
        Me.numpoint.Visible = False
        '
        'Fenetre_Fille
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(956, 665)
        Me.Controls.Add(Me.TabControlFichier)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(480, 320)
        Me.Name = "Fenetre_Fille"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.menuContext.ResumeLayout(False)
        Me.TabControlFichier.ResumeLayout(False)
        Me.TabPageValeurs.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Graphic_Panel_Valeurs_Un.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataGridValeurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Graphic_Panel_Statistiques_Un.ResumeLayout(False)
        Me.TabPageGraph.ResumeLayout(False)
        Me.SplitDroiteGauche.Panel1.ResumeLayout(False)
        Me.SplitDroiteGauche.Panel2.ResumeLayout(False)
        Me.SplitDroiteGauche.ResumeLayout(False)
        Me.SplitGaucheHautBas.Panel1.ResumeLayout(False)
        Me.SplitGaucheHautBas.Panel2.ResumeLayout(False)
        Me.SplitGaucheHautBas.ResumeLayout(False)
        Me.GraphicPanel_Vue_Globale.ResumeLayout(False)
        CType(Me.picture_globale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Graphicpanel_Stat.ResumeLayout(False)
        Me.SplitDroitHautBas.Panel1.ResumeLayout(False)
        Me.SplitDroitHautBas.Panel2.ResumeLayout(False)
        Me.SplitDroitHautBas.ResumeLayout(False)
        Me.Graphicpanel_Graphique.ResumeLayout(False)
        Me.Graphicpanel_Graphique.PerformLayout()
        Me.panelAffiche.ResumeLayout(False)
        Me.panelAffiche.PerformLayout()
        CType(Me.pictureGuideHaut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureGuideGauche, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Graphique, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GraphicPanel_Valeurs.ResumeLayout(False)
        Me.tabTempo.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.GraphicPanelTempoGlo.ResumeLayout(False)
        CType(Me.picture_tempo_glo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GraphicPanelStatTempo.ResumeLayout(False)
        Me.GraphicPanelTempoGraph.ResumeLayout(False)
        Me.GraphicPanelTempoGraph.PerformLayout()
        CType(Me.picture_tempo_graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuContextGraph.ResumeLayout(False)
        Me.contextGrid.ResumeLayout(False)
        Me.contextTempo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
