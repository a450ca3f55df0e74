Partial Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    Friend WithEvents picture_tempo_glo As System.Windows.Forms.PictureBox
    Friend WithEvents GraphicPanelStatTempo As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents TreeListStatTempo As HybridTools.Forms.TreeListView
    Friend WithEvents GraphicPanelTempoGraph As DesignUI.CustomUI.Forms.Controls.GraphicPanel
    Friend WithEvents deplaceTempo As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents zoomArriereTempo As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents zoomAvantTempo As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents picture_tempo_graph As System.Windows.Forms.PictureBox
    Friend WithEvents boutonEchelle As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonPoints As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonCourbe As DesignUI.CustomUI.Forms.Controls.HoverGradientButton

    Friend WithEvents pictureGuideHaut As System.Windows.Forms.PictureBox
    Friend WithEvents pictureGuideGauche As System.Windows.Forms.PictureBox
    Friend WithEvents boutonGuide As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents InformationsComplètesTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkLampe As System.Windows.Forms.CheckBox
    Friend WithEvents checkMeuble As System.Windows.Forms.CheckBox
    Friend WithEvents boutonReglageCarto As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents CopierLelementTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuContextGraph As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CollerLelementTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents boutonFleche As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonFleche2 As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonPorte As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents contextGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CalculToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Calcul2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AjouterUnCommentaireTool As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents dataGridValeurs As System.Windows.Forms.DataGridView
End Class
