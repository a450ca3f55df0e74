Partial Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents menuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModifierLelementTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerLelementTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents titreTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControlFichier As System.Windows.Forms.TabControl
    Friend WithEvents TabPageValeurs As System.Windows.Forms.TabPage
    Friend WithEvents TabPageGraph As System.Windows.Forms.TabPage
    Friend WithEvents SplitDroiteGauche As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitGaucheHautBas As System.Windows.Forms.SplitContainer
    Friend WithEvents GraphicPanel_Vue_Globale As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents picture_globale As System.Windows.Forms.PictureBox
    Friend WithEvents Graphicpanel_Stat As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents treeListStats As HybridTools.Forms.TreeListView
    Friend WithEvents SplitDroitHautBas As System.Windows.Forms.SplitContainer
    Friend WithEvents Graphicpanel_Graphique As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents boutonZoomAvant As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonAjoutMeuble As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonAjoutlampe As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents PictureBox_Graphique As System.Windows.Forms.PictureBox
    Friend WithEvents GraphicPanel_Valeurs As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents treeeListLampe As HybridTools.Forms.TreeListView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Graphic_Panel_Valeurs_Un As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents Graphic_Panel_Statistiques_Un As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents boutonRecharge As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents checkGrille As System.Windows.Forms.CheckBox
    Friend WithEvents checkValeurs As System.Windows.Forms.CheckBox
    Friend WithEvents boutonDeplace As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents treeListStats_un As HybridTools.Forms.TreeListView
    Friend WithEvents tabTempo As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents GraphicPanelTempoGlo As DesignUI.CustomUI.Forms.Controls.GraphicPanel
End Class
