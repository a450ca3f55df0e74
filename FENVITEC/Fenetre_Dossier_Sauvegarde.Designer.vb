<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Dossier_Sauvegarde
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panel_dossier = New UI.Glass.Panel
        Me.boutonAnnul = New Glass.GlassButton
        Me.boutonValid = New Glass.GlassButton
        Me.textParcour = New System.Windows.Forms.TextBox
        Me.boutonparcour = New Glass.GlassButton
        Me.choixdossier = New System.Windows.Forms.FolderBrowserDialog
        Me.panel_dossier.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel_dossier
        '
        Me.panel_dossier.BackColor = System.Drawing.Color.Transparent
        Me.panel_dossier.Controls.Add(Me.boutonAnnul)
        Me.panel_dossier.Controls.Add(Me.boutonValid)
        Me.panel_dossier.Controls.Add(Me.textParcour)
        Me.panel_dossier.Controls.Add(Me.boutonparcour)
        Me.panel_dossier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel_dossier.GlassColor = System.Drawing.Color.Sienna
        Me.panel_dossier.Location = New System.Drawing.Point(0, 0)
        Me.panel_dossier.MouseReflection = True
        Me.panel_dossier.Name = "panel_dossier"
        Me.panel_dossier.Opacity = 25
        Me.panel_dossier.Radius = 5.0!
        Me.panel_dossier.Size = New System.Drawing.Size(365, 143)
        Me.panel_dossier.TabIndex = 0
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(12, 107)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 3
        Me.boutonAnnul.Text = "Annuler"
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(278, 107)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 2
        Me.boutonValid.Text = "Valider"
        '
        'textParcour
        '
        Me.textParcour.Location = New System.Drawing.Point(12, 41)
        Me.textParcour.Multiline = True
        Me.textParcour.Name = "textParcour"
        Me.textParcour.ReadOnly = True
        Me.textParcour.Size = New System.Drawing.Size(341, 60)
        Me.textParcour.TabIndex = 1
        '
        'boutonparcour
        '
        Me.boutonparcour.Location = New System.Drawing.Point(12, 12)
        Me.boutonparcour.Name = "boutonparcour"
        Me.boutonparcour.Size = New System.Drawing.Size(101, 23)
        Me.boutonparcour.TabIndex = 0
        Me.boutonparcour.Text = "Parcourir ..."
        '
        'choixdossier
        '
        Me.choixdossier.RootFolder = System.Environment.SpecialFolder.Startup
        '
        'Fenetre_Dossier_Sauvegarde
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 143)
        Me.Controls.Add(Me.panel_dossier)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Dossier_Sauvegarde"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emplacement des fichiers :"
        Me.panel_dossier.ResumeLayout(False)
        Me.panel_dossier.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panel_dossier As UI.Glass.Panel
    Friend WithEvents choixdossier As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents boutonparcour As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents textParcour As System.Windows.Forms.TextBox
End Class
