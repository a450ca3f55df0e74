<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Reglage_Echelle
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
		Me.textEcartColonne = New System.Windows.Forms.TextBox
		Me.labelEcartColonne = New System.Windows.Forms.Label
		Me.labelEcartLigne = New System.Windows.Forms.Label
		Me.textEcartligne = New System.Windows.Forms.TextBox
		Me.textSurface = New System.Windows.Forms.TextBox
		Me.labelSurface = New System.Windows.Forms.Label
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.labelHauteur = New System.Windows.Forms.Label
		Me.boutonValid = New Glass.GlassButton
		Me.boutonAnnuler = New Glass.GlassButton
		Me.Panel1 = New UI.Glass.Panel
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'textEcartColonne
		'
		Me.textEcartColonne.Location = New System.Drawing.Point(132, 12)
		Me.textEcartColonne.Name = "textEcartColonne"
		Me.textEcartColonne.Size = New System.Drawing.Size(100, 20)
		Me.textEcartColonne.TabIndex = 0
		'
		'labelEcartColonne
		'
		Me.labelEcartColonne.AutoSize = True
		Me.labelEcartColonne.Location = New System.Drawing.Point(9, 55)
		Me.labelEcartColonne.Name = "labelEcartColonne"
		Me.labelEcartColonne.Size = New System.Drawing.Size(49, 13)
		Me.labelEcartColonne.TabIndex = 1
		Me.labelEcartColonne.Text = "Largeur :"
		'
		'labelEcartLigne
		'
		Me.labelEcartLigne.AutoSize = True
		Me.labelEcartLigne.Location = New System.Drawing.Point(9, 15)
		Me.labelEcartLigne.Name = "labelEcartLigne"
		Me.labelEcartLigne.Size = New System.Drawing.Size(58, 13)
		Me.labelEcartLigne.TabIndex = 2
		Me.labelEcartLigne.Text = "Longueur :"
		'
		'textEcartligne
		'
		Me.textEcartligne.Location = New System.Drawing.Point(132, 52)
		Me.textEcartligne.Name = "textEcartligne"
		Me.textEcartligne.Size = New System.Drawing.Size(100, 20)
		Me.textEcartligne.TabIndex = 3
		'
		'textSurface
		'
		Me.textSurface.Location = New System.Drawing.Point(132, 90)
		Me.textSurface.Name = "textSurface"
		Me.textSurface.Size = New System.Drawing.Size(100, 20)
		Me.textSurface.TabIndex = 7
		'
		'labelSurface
		'
		Me.labelSurface.AutoSize = True
		Me.labelSurface.Location = New System.Drawing.Point(9, 93)
		Me.labelSurface.Name = "labelSurface"
		Me.labelSurface.Size = New System.Drawing.Size(50, 13)
		Me.labelSurface.TabIndex = 6
		Me.labelSurface.Text = "Surface :"
		'
		'TextBox1
		'
		Me.TextBox1.Location = New System.Drawing.Point(132, 129)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Size = New System.Drawing.Size(100, 20)
		Me.TextBox1.TabIndex = 9
		'
		'labelHauteur
		'
		Me.labelHauteur.AutoSize = True
		Me.labelHauteur.Location = New System.Drawing.Point(9, 132)
		Me.labelHauteur.Name = "labelHauteur"
		Me.labelHauteur.Size = New System.Drawing.Size(120, 13)
		Me.labelHauteur.TabIndex = 8
		Me.labelHauteur.Text = "Hauteur des luminaires :"
		'
		'boutonValid
		'
		Me.boutonValid.Location = New System.Drawing.Point(157, 156)
		Me.boutonValid.Name = "boutonValid"
		Me.boutonValid.Size = New System.Drawing.Size(75, 23)
		Me.boutonValid.TabIndex = 10
		Me.boutonValid.Text = "Valider"
		'
		'boutonAnnuler
		'
		Me.boutonAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.boutonAnnuler.Location = New System.Drawing.Point(12, 156)
		Me.boutonAnnuler.Name = "boutonAnnuler"
		Me.boutonAnnuler.Size = New System.Drawing.Size(75, 23)
		Me.boutonAnnuler.TabIndex = 11
		Me.boutonAnnuler.Text = "Annuler"
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.Transparent
		Me.Panel1.Controls.Add(Me.labelEcartLigne)
		Me.Panel1.Controls.Add(Me.boutonAnnuler)
		Me.Panel1.Controls.Add(Me.textEcartColonne)
		Me.Panel1.Controls.Add(Me.boutonValid)
		Me.Panel1.Controls.Add(Me.labelEcartColonne)
		Me.Panel1.Controls.Add(Me.TextBox1)
		Me.Panel1.Controls.Add(Me.textEcartligne)
		Me.Panel1.Controls.Add(Me.labelHauteur)
		Me.Panel1.Controls.Add(Me.labelSurface)
		Me.Panel1.Controls.Add(Me.textSurface)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.GlassColor = System.Drawing.Color.Sienna
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.MouseReflection = True
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Opacity = 25
		Me.Panel1.Radius = 5.0!
		Me.Panel1.Size = New System.Drawing.Size(245, 191)
		Me.Panel1.TabIndex = 12
		'
		'Fenetre_Reglage_Echelle
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(245, 191)
		Me.Controls.Add(Me.Panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Fenetre_Reglage_Echelle"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Dimensions de l'espace :"
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents textEcartColonne As System.Windows.Forms.TextBox
	Friend WithEvents labelEcartColonne As System.Windows.Forms.Label
	Friend WithEvents labelEcartLigne As System.Windows.Forms.Label
	Friend WithEvents textEcartligne As System.Windows.Forms.TextBox
	Friend WithEvents textSurface As System.Windows.Forms.TextBox
	Friend WithEvents labelSurface As System.Windows.Forms.Label
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents labelHauteur As System.Windows.Forms.Label
	Friend WithEvents boutonValid As Glass.GlassButton
	Friend WithEvents boutonAnnuler As Glass.GlassButton
	Friend WithEvents Panel1 As UI.Glass.Panel
End Class
