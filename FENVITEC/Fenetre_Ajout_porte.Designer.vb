<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Ajout_porte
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
        Me.radioporte = New System.Windows.Forms.RadioButton()
        Me.radioFenetre = New System.Windows.Forms.RadioButton()
        Me.labelType = New System.Windows.Forms.Label()
        Me.transparence = New System.Windows.Forms.CheckBox()
        Me.sliderAlpha = New System.Windows.Forms.TrackBar()
        Me.labelniveautrans = New System.Windows.Forms.Label()
        Me.textDescription = New System.Windows.Forms.TextBox()
        Me.labelDescription = New System.Windows.Forms.Label()
        Me.pictureApercu = New System.Windows.Forms.PictureBox()
        Me.labelAlphaSlider = New System.Windows.Forms.Label()
        Me.labelCouleurFond = New System.Windows.Forms.Label()
        Me.affValeur = New System.Windows.Forms.CheckBox()
        Me.pictureCouleurFond = New System.Windows.Forms.PictureBox()
        Me.choixCouleurFond = New System.Windows.Forms.ColorDialog()
        Me.boutonValid = New Glass.GlassButton()
        Me.boutonAnnul = New Glass.GlassButton()
        Me.radioMur = New System.Windows.Forms.RadioButton()
        CType(Me.sliderAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureCouleurFond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'radioporte
        '
        Me.radioporte.AutoSize = True
        Me.radioporte.Checked = True
        Me.radioporte.Location = New System.Drawing.Point(112, 12)
        Me.radioporte.Name = "radioporte"
        Me.radioporte.Size = New System.Drawing.Size(50, 17)
        Me.radioporte.TabIndex = 0
        Me.radioporte.TabStop = True
        Me.radioporte.Text = "Porte"
        Me.radioporte.UseVisualStyleBackColor = True
        '
        'radioFenetre
        '
        Me.radioFenetre.AutoSize = True
        Me.radioFenetre.Location = New System.Drawing.Point(112, 35)
        Me.radioFenetre.Name = "radioFenetre"
        Me.radioFenetre.Size = New System.Drawing.Size(61, 17)
        Me.radioFenetre.TabIndex = 1
        Me.radioFenetre.Text = "Fenêtre"
        Me.radioFenetre.UseVisualStyleBackColor = True
        '
        'labelType
        '
        Me.labelType.AutoSize = True
        Me.labelType.Location = New System.Drawing.Point(16, 19)
        Me.labelType.Name = "labelType"
        Me.labelType.Size = New System.Drawing.Size(85, 13)
        Me.labelType.TabIndex = 2
        Me.labelType.Text = "Type d'élément :"
        '
        'transparence
        '
        Me.transparence.AutoSize = True
        Me.transparence.Checked = True
        Me.transparence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.transparence.Location = New System.Drawing.Point(21, 170)
        Me.transparence.Name = "transparence"
        Me.transparence.Size = New System.Drawing.Size(138, 17)
        Me.transparence.TabIndex = 18
        Me.transparence.Text = "Arrière-plan transparent."
        Me.transparence.UseVisualStyleBackColor = True
        '
        'sliderAlpha
        '
        Me.sliderAlpha.Location = New System.Drawing.Point(20, 213)
        Me.sliderAlpha.Maximum = 255
        Me.sliderAlpha.Name = "sliderAlpha"
        Me.sliderAlpha.Size = New System.Drawing.Size(253, 45)
        Me.sliderAlpha.TabIndex = 17
        Me.sliderAlpha.TickFrequency = 5
        Me.sliderAlpha.Value = 127
        '
        'labelniveautrans
        '
        Me.labelniveautrans.AutoSize = True
        Me.labelniveautrans.Location = New System.Drawing.Point(17, 197)
        Me.labelniveautrans.Name = "labelniveautrans"
        Me.labelniveautrans.Size = New System.Drawing.Size(117, 13)
        Me.labelniveautrans.TabIndex = 19
        Me.labelniveautrans.Text = "Opacité de l'ouverture :"
        '
        'textDescription
        '
        Me.textDescription.Location = New System.Drawing.Point(20, 99)
        Me.textDescription.MaxLength = 255
        Me.textDescription.Multiline = True
        Me.textDescription.Name = "textDescription"
        Me.textDescription.Size = New System.Drawing.Size(253, 65)
        Me.textDescription.TabIndex = 16
        '
        'labelDescription
        '
        Me.labelDescription.AutoSize = True
        Me.labelDescription.Location = New System.Drawing.Point(17, 75)
        Me.labelDescription.Name = "labelDescription"
        Me.labelDescription.Size = New System.Drawing.Size(66, 13)
        Me.labelDescription.TabIndex = 21
        Me.labelDescription.Text = "Description :"
        '
        'pictureApercu
        '
        Me.pictureApercu.BackColor = System.Drawing.Color.White
        Me.pictureApercu.Location = New System.Drawing.Point(20, 290)
        Me.pictureApercu.Name = "pictureApercu"
        Me.pictureApercu.Size = New System.Drawing.Size(253, 103)
        Me.pictureApercu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictureApercu.TabIndex = 25
        Me.pictureApercu.TabStop = False
        '
        'labelAlphaSlider
        '
        Me.labelAlphaSlider.AutoSize = True
        Me.labelAlphaSlider.Location = New System.Drawing.Point(159, 197)
        Me.labelAlphaSlider.Name = "labelAlphaSlider"
        Me.labelAlphaSlider.Size = New System.Drawing.Size(0, 13)
        Me.labelAlphaSlider.TabIndex = 20
        '
        'labelCouleurFond
        '
        Me.labelCouleurFond.AutoSize = True
        Me.labelCouleurFond.Location = New System.Drawing.Point(18, 269)
        Me.labelCouleurFond.Name = "labelCouleurFond"
        Me.labelCouleurFond.Size = New System.Drawing.Size(88, 13)
        Me.labelCouleurFond.TabIndex = 24
        Me.labelCouleurFond.Text = "Couleur du fond :"
        '
        'affValeur
        '
        Me.affValeur.AutoSize = True
        Me.affValeur.Checked = True
        Me.affValeur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.affValeur.Location = New System.Drawing.Point(19, 56)
        Me.affValeur.Name = "affValeur"
        Me.affValeur.Size = New System.Drawing.Size(100, 17)
        Me.affValeur.TabIndex = 22
        Me.affValeur.Text = "Afficher un titre."
        Me.affValeur.UseVisualStyleBackColor = True
        '
        'pictureCouleurFond
        '
        Me.pictureCouleurFond.BackColor = System.Drawing.Color.White
        Me.pictureCouleurFond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureCouleurFond.Location = New System.Drawing.Point(112, 258)
        Me.pictureCouleurFond.Name = "pictureCouleurFond"
        Me.pictureCouleurFond.Size = New System.Drawing.Size(48, 24)
        Me.pictureCouleurFond.TabIndex = 23
        Me.pictureCouleurFond.TabStop = False
        '
        'choixCouleurFond
        '
        Me.choixCouleurFond.AnyColor = True
        Me.choixCouleurFond.Color = System.Drawing.Color.White
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(198, 400)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 28
        Me.boutonValid.Text = "OK"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(19, 400)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 29
        Me.boutonAnnul.Text = "Annuler"
        '
        'radioMur
        '
        Me.radioMur.AutoSize = True
        Me.radioMur.Location = New System.Drawing.Point(198, 12)
        Me.radioMur.Name = "radioMur"
        Me.radioMur.Size = New System.Drawing.Size(43, 17)
        Me.radioMur.TabIndex = 30
        Me.radioMur.TabStop = True
        Me.radioMur.Text = "Mur"
        Me.radioMur.UseVisualStyleBackColor = True
        '
        'Fenetre_Ajout_porte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 435)
        Me.Controls.Add(Me.radioMur)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.boutonValid)
        Me.Controls.Add(Me.transparence)
        Me.Controls.Add(Me.sliderAlpha)
        Me.Controls.Add(Me.labelniveautrans)
        Me.Controls.Add(Me.textDescription)
        Me.Controls.Add(Me.labelDescription)
        Me.Controls.Add(Me.pictureApercu)
        Me.Controls.Add(Me.labelAlphaSlider)
        Me.Controls.Add(Me.labelCouleurFond)
        Me.Controls.Add(Me.affValeur)
        Me.Controls.Add(Me.pictureCouleurFond)
        Me.Controls.Add(Me.labelType)
        Me.Controls.Add(Me.radioFenetre)
        Me.Controls.Add(Me.radioporte)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Ajout_porte"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ajouter une ouverture :"
        CType(Me.sliderAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureCouleurFond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents radioporte As System.Windows.Forms.RadioButton
    Friend WithEvents radioFenetre As System.Windows.Forms.RadioButton
    Friend WithEvents labelType As System.Windows.Forms.Label
    Friend WithEvents transparence As System.Windows.Forms.CheckBox
    Friend WithEvents sliderAlpha As System.Windows.Forms.TrackBar
    Friend WithEvents labelniveautrans As System.Windows.Forms.Label
    Friend WithEvents textDescription As System.Windows.Forms.TextBox
    Friend WithEvents labelDescription As System.Windows.Forms.Label
    Friend WithEvents pictureApercu As System.Windows.Forms.PictureBox
    Friend WithEvents labelAlphaSlider As System.Windows.Forms.Label
    Friend WithEvents labelCouleurFond As System.Windows.Forms.Label
    Friend WithEvents affValeur As System.Windows.Forms.CheckBox
    Friend WithEvents pictureCouleurFond As System.Windows.Forms.PictureBox
    Friend WithEvents choixCouleurFond As System.Windows.Forms.ColorDialog
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents radioMur As System.Windows.Forms.RadioButton
End Class
