<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Ajout_Meuble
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
        Me.labelDesc = New System.Windows.Forms.Label()
        Me.description = New System.Windows.Forms.TextBox()
        Me.choixCouleurFond = New System.Windows.Forms.ColorDialog()
        Me.LabelType = New System.Windows.Forms.Label()
        Me.radioRect = New System.Windows.Forms.RadioButton()
        Me.labelAlphaSlider = New System.Windows.Forms.Label()
        Me.radioAng = New System.Windows.Forms.RadioButton()
        Me.pictureApercu = New System.Windows.Forms.PictureBox()
        Me.labelniveautrans = New System.Windows.Forms.Label()
        Me.sliderAlpha = New System.Windows.Forms.TrackBar()
        Me.labelCouleurFond = New System.Windows.Forms.Label()
        Me.transparence = New System.Windows.Forms.CheckBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.pictureCouleurFond = New System.Windows.Forms.PictureBox()
        Me.labelArrondir = New System.Windows.Forms.Label()
        Me.labelAngle = New System.Windows.Forms.Label()
        Me.affValeur = New System.Windows.Forms.CheckBox()
        Me.boutonValid = New Glass.GlassButton()
        Me.boutonAnnul = New Glass.GlassButton()
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sliderAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureCouleurFond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelDesc
        '
        Me.labelDesc.AutoSize = True
        Me.labelDesc.Location = New System.Drawing.Point(7, 34)
        Me.labelDesc.Name = "labelDesc"
        Me.labelDesc.Size = New System.Drawing.Size(66, 13)
        Me.labelDesc.TabIndex = 0
        Me.labelDesc.Text = "Description :"
        '
        'description
        '
        Me.description.Location = New System.Drawing.Point(10, 50)
        Me.description.MaxLength = 255
        Me.description.Multiline = True
        Me.description.Name = "description"
        Me.description.Size = New System.Drawing.Size(268, 100)
        Me.description.TabIndex = 1
        '
        'choixCouleurFond
        '
        Me.choixCouleurFond.AnyColor = True
        Me.choixCouleurFond.Color = System.Drawing.Color.White
        '
        'LabelType
        '
        Me.LabelType.AutoSize = True
        Me.LabelType.Location = New System.Drawing.Point(7, 9)
        Me.LabelType.Name = "LabelType"
        Me.LabelType.Size = New System.Drawing.Size(90, 13)
        Me.LabelType.TabIndex = 41
        Me.LabelType.Text = "Type de mobilier :"
        '
        'radioRect
        '
        Me.radioRect.AutoSize = True
        Me.radioRect.Checked = True
        Me.radioRect.Location = New System.Drawing.Point(103, 7)
        Me.radioRect.Name = "radioRect"
        Me.radioRect.Size = New System.Drawing.Size(91, 17)
        Me.radioRect.TabIndex = 39
        Me.radioRect.TabStop = True
        Me.radioRect.Text = "Rectangulaire"
        Me.radioRect.UseVisualStyleBackColor = True
        '
        'labelAlphaSlider
        '
        Me.labelAlphaSlider.AutoSize = True
        Me.labelAlphaSlider.Location = New System.Drawing.Point(138, 230)
        Me.labelAlphaSlider.Name = "labelAlphaSlider"
        Me.labelAlphaSlider.Size = New System.Drawing.Size(0, 13)
        Me.labelAlphaSlider.TabIndex = 34
        '
        'radioAng
        '
        Me.radioAng.AutoSize = True
        Me.radioAng.Location = New System.Drawing.Point(200, 7)
        Me.radioAng.Name = "radioAng"
        Me.radioAng.Size = New System.Drawing.Size(69, 17)
        Me.radioAng.TabIndex = 40
        Me.radioAng.Text = "Angulaire"
        Me.radioAng.UseVisualStyleBackColor = True
        '
        'pictureApercu
        '
        Me.pictureApercu.BackColor = System.Drawing.Color.White
        Me.pictureApercu.Location = New System.Drawing.Point(12, 325)
        Me.pictureApercu.Name = "pictureApercu"
        Me.pictureApercu.Size = New System.Drawing.Size(266, 175)
        Me.pictureApercu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictureApercu.TabIndex = 38
        Me.pictureApercu.TabStop = False
        '
        'labelniveautrans
        '
        Me.labelniveautrans.AutoSize = True
        Me.labelniveautrans.Location = New System.Drawing.Point(7, 230)
        Me.labelniveautrans.Name = "labelniveautrans"
        Me.labelniveautrans.Size = New System.Drawing.Size(94, 13)
        Me.labelniveautrans.TabIndex = 33
        Me.labelniveautrans.Text = "Opacité du poste :"
        '
        'sliderAlpha
        '
        Me.sliderAlpha.Location = New System.Drawing.Point(7, 246)
        Me.sliderAlpha.Maximum = 255
        Me.sliderAlpha.Name = "sliderAlpha"
        Me.sliderAlpha.Size = New System.Drawing.Size(271, 45)
        Me.sliderAlpha.TabIndex = 31
        Me.sliderAlpha.TickFrequency = 5
        Me.sliderAlpha.Value = 127
        '
        'labelCouleurFond
        '
        Me.labelCouleurFond.AutoSize = True
        Me.labelCouleurFond.Location = New System.Drawing.Point(9, 301)
        Me.labelCouleurFond.Name = "labelCouleurFond"
        Me.labelCouleurFond.Size = New System.Drawing.Size(88, 13)
        Me.labelCouleurFond.TabIndex = 37
        Me.labelCouleurFond.Text = "Couleur du fond :"
        '
        'transparence
        '
        Me.transparence.AutoSize = True
        Me.transparence.Checked = True
        Me.transparence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.transparence.Location = New System.Drawing.Point(10, 210)
        Me.transparence.Name = "transparence"
        Me.transparence.Size = New System.Drawing.Size(138, 17)
        Me.transparence.TabIndex = 32
        Me.transparence.Text = "Arrière-plan transparent."
        Me.transparence.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(2, 169)
        Me.TrackBar1.Maximum = 33
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(276, 45)
        Me.TrackBar1.TabIndex = 29
        '
        'pictureCouleurFond
        '
        Me.pictureCouleurFond.BackColor = System.Drawing.Color.White
        Me.pictureCouleurFond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureCouleurFond.Location = New System.Drawing.Point(103, 295)
        Me.pictureCouleurFond.Name = "pictureCouleurFond"
        Me.pictureCouleurFond.Size = New System.Drawing.Size(48, 24)
        Me.pictureCouleurFond.TabIndex = 36
        Me.pictureCouleurFond.TabStop = False
        '
        'labelArrondir
        '
        Me.labelArrondir.AutoSize = True
        Me.labelArrondir.Location = New System.Drawing.Point(7, 153)
        Me.labelArrondir.Name = "labelArrondir"
        Me.labelArrondir.Size = New System.Drawing.Size(99, 13)
        Me.labelArrondir.TabIndex = 28
        Me.labelArrondir.Text = "Arrondir les angles :"
        '
        'labelAngle
        '
        Me.labelAngle.AutoSize = True
        Me.labelAngle.Location = New System.Drawing.Point(109, 194)
        Me.labelAngle.Name = "labelAngle"
        Me.labelAngle.Size = New System.Drawing.Size(0, 13)
        Me.labelAngle.TabIndex = 30
        '
        'affValeur
        '
        Me.affValeur.AutoSize = True
        Me.affValeur.Checked = True
        Me.affValeur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.affValeur.Location = New System.Drawing.Point(175, 297)
        Me.affValeur.Name = "affValeur"
        Me.affValeur.Size = New System.Drawing.Size(103, 17)
        Me.affValeur.TabIndex = 35
        Me.affValeur.Text = "Afficher un nom."
        Me.affValeur.UseVisualStyleBackColor = True
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(203, 506)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 42
        Me.boutonValid.Text = "OK"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(12, 506)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 43
        Me.boutonAnnul.Text = "Annuler"
        '
        'Fenetre_Ajout_Meuble
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 540)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.boutonValid)
        Me.Controls.Add(Me.LabelType)
        Me.Controls.Add(Me.radioRect)
        Me.Controls.Add(Me.labelAlphaSlider)
        Me.Controls.Add(Me.radioAng)
        Me.Controls.Add(Me.pictureApercu)
        Me.Controls.Add(Me.labelniveautrans)
        Me.Controls.Add(Me.sliderAlpha)
        Me.Controls.Add(Me.labelCouleurFond)
        Me.Controls.Add(Me.transparence)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.pictureCouleurFond)
        Me.Controls.Add(Me.labelArrondir)
        Me.Controls.Add(Me.labelAngle)
        Me.Controls.Add(Me.affValeur)
        Me.Controls.Add(Me.description)
        Me.Controls.Add(Me.labelDesc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Ajout_Meuble"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ajouter/modifier un poste :"
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sliderAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureCouleurFond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelDesc As System.Windows.Forms.Label
    Friend WithEvents description As System.Windows.Forms.TextBox
    Friend WithEvents choixCouleurFond As System.Windows.Forms.ColorDialog
    Friend WithEvents LabelType As System.Windows.Forms.Label
    Friend WithEvents radioRect As System.Windows.Forms.RadioButton
    Friend WithEvents labelAlphaSlider As System.Windows.Forms.Label
    Friend WithEvents radioAng As System.Windows.Forms.RadioButton
    Friend WithEvents pictureApercu As System.Windows.Forms.PictureBox
    Friend WithEvents labelniveautrans As System.Windows.Forms.Label
    Friend WithEvents sliderAlpha As System.Windows.Forms.TrackBar
    Friend WithEvents labelCouleurFond As System.Windows.Forms.Label
    Friend WithEvents transparence As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents pictureCouleurFond As System.Windows.Forms.PictureBox
    Friend WithEvents labelArrondir As System.Windows.Forms.Label
    Friend WithEvents labelAngle As System.Windows.Forms.Label
    Friend WithEvents affValeur As System.Windows.Forms.CheckBox
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton

End Class
