Imports GlassButton
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Resources
Imports UI.Glass
Imports Lumiere.PanelNav
Imports Lumiere
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Security.AccessControl
Imports System.security
Imports HybridTools.Forms.Controls.GradientLabel
Imports System.Windows.Forms.Label
Imports itextsharp.text
Imports itextsharp.text.pdf

Partial Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    Friend WithEvents boutonAffiche As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents panelAffiche As UI.Glass.Panel
    Friend WithEvents checkouverture As System.Windows.Forms.CheckBox
    Friend WithEvents contextAnnuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents afficheGlo As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents afficheGloTemp As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents contextTempo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ajoutComm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commentaire As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents reglcarto As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents labelMinSelec As System.Windows.Forms.Label
    Friend WithEvents labelMaxSelec As System.Windows.Forms.Label
    Friend WithEvents labelUniSelec As System.Windows.Forms.Label
    Friend WithEvents labelMoySelec As System.Windows.Forms.Label
    Friend WithEvents Uni2Select As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents labelDuree As System.Windows.Forms.Label
    Friend WithEvents checkMur As System.Windows.Forms.CheckBox
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents posX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents posY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents val As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nonValeur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numpoint As System.Windows.Forms.DataGridViewTextBoxColumn

#Region ""
    Private p_type As Integer
    Private p_typeFichier As Integer
    Public Property type() As Integer
        Get
            Return p_type
        End Get
        Set(ByVal value As Integer)
            p_type = value
        End Set
    End Property
    Public Property typeFich() As Integer
        Get
            Return p_typeFichier
        End Get
        Set(ByVal value As Integer)
            p_typeFichier = value
        End Set
    End Property

#End Region

End Class
