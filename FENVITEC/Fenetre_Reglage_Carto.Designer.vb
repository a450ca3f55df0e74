<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Reglage_Carto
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
        Me.groupAuto = New System.Windows.Forms.GroupBox
        Me.labelCouleurChaude = New System.Windows.Forms.Label
        Me.labelCouleurFroide = New System.Windows.Forms.Label
        Me.labelPas = New System.Windows.Forms.Label
        Me.taillePas = New System.Windows.Forms.TextBox
        Me.couleurFin = New System.Windows.Forms.PictureBox
        Me.couleurDeb = New System.Windows.Forms.PictureBox
        Me.groupPalier = New System.Windows.Forms.GroupBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.choixCouleur = New System.Windows.Forms.ColorDialog
        Me.radioPerso = New System.Windows.Forms.RadioButton
        Me.radioManuel = New System.Windows.Forms.RadioButton
        Me.boutonFermer = New Glass.GlassButton
        Me.boutonAnnul = New Glass.GlassButton
        Me.labelH = New System.Windows.Forms.Label
        Me.textBH = New System.Windows.Forms.TextBox
        Me.groupAuto.SuspendLayout()
        CType(Me.couleurFin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.couleurDeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupPalier.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupAuto
        '
        Me.groupAuto.Controls.Add(Me.labelCouleurChaude)
        Me.groupAuto.Controls.Add(Me.labelCouleurFroide)
        Me.groupAuto.Controls.Add(Me.labelPas)
        Me.groupAuto.Controls.Add(Me.taillePas)
        Me.groupAuto.Controls.Add(Me.couleurFin)
        Me.groupAuto.Controls.Add(Me.couleurDeb)
        Me.groupAuto.Location = New System.Drawing.Point(11, 87)
        Me.groupAuto.Name = "groupAuto"
        Me.groupAuto.Size = New System.Drawing.Size(191, 117)
        Me.groupAuto.TabIndex = 0
        Me.groupAuto.TabStop = False
        Me.groupAuto.Text = "Dégradé"
        '
        'labelCouleurChaude
        '
        Me.labelCouleurChaude.AutoSize = True
        Me.labelCouleurChaude.Location = New System.Drawing.Point(6, 55)
        Me.labelCouleurChaude.Name = "labelCouleurChaude"
        Me.labelCouleurChaude.Size = New System.Drawing.Size(133, 13)
        Me.labelCouleurChaude.TabIndex = 11
        Me.labelCouleurChaude.Text = "Couleur des zones claires :"
        '
        'labelCouleurFroide
        '
        Me.labelCouleurFroide.AutoSize = True
        Me.labelCouleurFroide.Location = New System.Drawing.Point(6, 24)
        Me.labelCouleurFroide.Name = "labelCouleurFroide"
        Me.labelCouleurFroide.Size = New System.Drawing.Size(142, 13)
        Me.labelCouleurFroide.TabIndex = 10
        Me.labelCouleurFroide.Text = "Couleur des zones sombres :"
        '
        'labelPas
        '
        Me.labelPas.AutoSize = True
        Me.labelPas.BackColor = System.Drawing.Color.Transparent
        Me.labelPas.ForeColor = System.Drawing.Color.Black
        Me.labelPas.Location = New System.Drawing.Point(5, 87)
        Me.labelPas.Name = "labelPas"
        Me.labelPas.Size = New System.Drawing.Size(31, 13)
        Me.labelPas.TabIndex = 9
        Me.labelPas.Text = "Pas :"
        '
        'taillePas
        '
        Me.taillePas.Location = New System.Drawing.Point(146, 84)
        Me.taillePas.MaxLength = 6
        Me.taillePas.Name = "taillePas"
        Me.taillePas.Size = New System.Drawing.Size(32, 20)
        Me.taillePas.TabIndex = 8
        Me.taillePas.Text = "10"
        '
        'couleurFin
        '
        Me.couleurFin.BackColor = System.Drawing.Color.Yellow
        Me.couleurFin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.couleurFin.Location = New System.Drawing.Point(154, 49)
        Me.couleurFin.Name = "couleurFin"
        Me.couleurFin.Size = New System.Drawing.Size(24, 24)
        Me.couleurFin.TabIndex = 7
        Me.couleurFin.TabStop = False
        '
        'couleurDeb
        '
        Me.couleurDeb.BackColor = System.Drawing.Color.Red
        Me.couleurDeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.couleurDeb.Location = New System.Drawing.Point(154, 19)
        Me.couleurDeb.Name = "couleurDeb"
        Me.couleurDeb.Size = New System.Drawing.Size(24, 24)
        Me.couleurDeb.TabIndex = 6
        Me.couleurDeb.TabStop = False
        '
        'groupPalier
        '
        Me.groupPalier.Controls.Add(Me.NumericUpDown1)
        Me.groupPalier.Controls.Add(Me.Label1)
        Me.groupPalier.Enabled = False
        Me.groupPalier.Location = New System.Drawing.Point(11, 210)
        Me.groupPalier.Name = "groupPalier"
        Me.groupPalier.Size = New System.Drawing.Size(191, 276)
        Me.groupPalier.TabIndex = 1
        Me.groupPalier.TabStop = False
        Me.groupPalier.Text = "Paliers personnalisés"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(142, 19)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(36, 20)
        Me.NumericUpDown1.TabIndex = 2
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nombre de paliers :"
        '
        'radioPerso
        '
        Me.radioPerso.AutoSize = True
        Me.radioPerso.Checked = True
        Me.radioPerso.Location = New System.Drawing.Point(11, 37)
        Me.radioPerso.Name = "radioPerso"
        Me.radioPerso.Size = New System.Drawing.Size(66, 17)
        Me.radioPerso.TabIndex = 3
        Me.radioPerso.TabStop = True
        Me.radioPerso.Text = "Dégradé"
        Me.radioPerso.UseVisualStyleBackColor = True
        '
        'radioManuel
        '
        Me.radioManuel.AutoSize = True
        Me.radioManuel.Location = New System.Drawing.Point(11, 60)
        Me.radioManuel.Name = "radioManuel"
        Me.radioManuel.Size = New System.Drawing.Size(123, 17)
        Me.radioManuel.TabIndex = 4
        Me.radioManuel.Text = "Paliers personnalisés"
        Me.radioManuel.UseVisualStyleBackColor = True
        '
        'boutonFermer
        '
        Me.boutonFermer.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonFermer.Location = New System.Drawing.Point(127, 492)
        Me.boutonFermer.Name = "boutonFermer"
        Me.boutonFermer.Size = New System.Drawing.Size(75, 23)
        Me.boutonFermer.TabIndex = 5
        Me.boutonFermer.Text = "Valider"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(11, 492)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 6
        Me.boutonAnnul.Text = "Annuler"
        '
        'labelH
        '
        Me.labelH.AutoSize = True
        Me.labelH.Location = New System.Drawing.Point(12, 12)
        Me.labelH.Name = "labelH"
        Me.labelH.Size = New System.Drawing.Size(90, 13)
        Me.labelH.TabIndex = 7
        Me.labelH.Text = "H des luminaires :"
        '
        'textBH
        '
        Me.textBH.Location = New System.Drawing.Point(157, 9)
        Me.textBH.Name = "textBH"
        Me.textBH.Size = New System.Drawing.Size(32, 20)
        Me.textBH.TabIndex = 8
        '
        'Fenetre_Reglage_Carto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(214, 527)
        Me.Controls.Add(Me.textBH)
        Me.Controls.Add(Me.labelH)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.boutonFermer)
        Me.Controls.Add(Me.radioManuel)
        Me.Controls.Add(Me.radioPerso)
        Me.Controls.Add(Me.groupPalier)
        Me.Controls.Add(Me.groupAuto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Reglage_Carto"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Réglages de la cartographie :"
        Me.groupAuto.ResumeLayout(False)
        Me.groupAuto.PerformLayout()
        CType(Me.couleurFin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.couleurDeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupPalier.ResumeLayout(False)
        Me.groupPalier.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents groupAuto As System.Windows.Forms.GroupBox
    Friend WithEvents labelPas As System.Windows.Forms.Label
    Friend WithEvents taillePas As System.Windows.Forms.TextBox
    Friend WithEvents couleurFin As System.Windows.Forms.PictureBox
    Friend WithEvents couleurDeb As System.Windows.Forms.PictureBox
    Friend WithEvents labelCouleurChaude As System.Windows.Forms.Label
    Friend WithEvents labelCouleurFroide As System.Windows.Forms.Label
    Friend WithEvents groupPalier As System.Windows.Forms.GroupBox
    Friend WithEvents choixCouleur As System.Windows.Forms.ColorDialog
    Friend WithEvents radioPerso As System.Windows.Forms.RadioButton
    Friend WithEvents radioManuel As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents boutonFermer As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents labelH As System.Windows.Forms.Label
    Friend WithEvents textBH As System.Windows.Forms.TextBox
End Class
