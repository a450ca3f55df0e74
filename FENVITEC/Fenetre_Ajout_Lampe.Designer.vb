<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Ajout_Lampe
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
        Me.transparence = New System.Windows.Forms.CheckBox()
        Me.sliderAlpha = New System.Windows.Forms.TrackBar()
        Me.labelniveautrans = New System.Windows.Forms.Label()
        Me.labelAlphaSlider = New System.Windows.Forms.Label()
        Me.labelPuissance = New System.Windows.Forms.Label()
        Me.textPuissance = New System.Windows.Forms.TextBox()
        Me.labelDescription = New System.Windows.Forms.Label()
        Me.textDescription = New System.Windows.Forms.TextBox()
        Me.affValeur = New System.Windows.Forms.CheckBox()
        Me.labelCouleurFond = New System.Windows.Forms.Label()
        Me.choixCouleurFond = New System.Windows.Forms.ColorDialog()
        Me.pictureApercu = New System.Windows.Forms.PictureBox()
        Me.pictureCouleurFond = New System.Windows.Forms.PictureBox()
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.boutonAmpoule = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton()
        Me.boutonLuminaire = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton()
        Me.boutonGraphique = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton()
        Me.panelGraphique = New System.Windows.Forms.Panel()
        Me.radioRect = New System.Windows.Forms.RadioButton()
        Me.radioLampe = New System.Windows.Forms.RadioButton()
        Me.panelLuminaire = New System.Windows.Forms.Panel()
        Me.textFlux = New System.Windows.Forms.TextBox()
        Me.labelFlux = New System.Windows.Forms.Label()
        Me.textAllum = New System.Windows.Forms.TextBox()
        Me.labelnombreAllum = New System.Windows.Forms.Label()
        Me.textNombreTube = New System.Windows.Forms.TextBox()
        Me.labelNombreTube = New System.Windows.Forms.Label()
        Me.textRendemLumi = New System.Windows.Forms.TextBox()
        Me.labelRendemLumi = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.textConstLumi = New System.Windows.Forms.TextBox()
        Me.labelRefConstrLumi = New System.Windows.Forms.Label()
        Me.textTypeLumi = New System.Windows.Forms.TextBox()
        Me.labelTypeLumi = New System.Windows.Forms.Label()
        Me.panelTube = New System.Windows.Forms.Panel()
        Me.textDureeVie = New System.Windows.Forms.TextBox()
        Me.labelDuree = New System.Windows.Forms.Label()
        Me.textEffi = New System.Windows.Forms.TextBox()
        Me.labelEffi = New System.Windows.Forms.Label()
        Me.textFluxTube = New System.Windows.Forms.TextBox()
        Me.labelFluxTube = New System.Windows.Forms.Label()
        Me.textIRC = New System.Windows.Forms.TextBox()
        Me.labelIRC = New System.Windows.Forms.Label()
        Me.textTemp = New System.Windows.Forms.TextBox()
        Me.labelTemp = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.textConstTube = New System.Windows.Forms.TextBox()
        Me.labelConstTube = New System.Windows.Forms.Label()
        Me.textTube = New System.Windows.Forms.TextBox()
        Me.labelTypeTube = New System.Windows.Forms.Label()
        Me.boutonValid = New Glass.GlassButton()
        Me.boutonAnnul = New Glass.GlassButton()
        CType(Me.sliderAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureCouleurFond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMenu.SuspendLayout()
        Me.panelGraphique.SuspendLayout()
        Me.panelLuminaire.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTube.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'transparence
        '
        Me.transparence.AutoSize = True
        Me.transparence.Checked = True
        Me.transparence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.transparence.Location = New System.Drawing.Point(11, 147)
        Me.transparence.Name = "transparence"
        Me.transparence.Size = New System.Drawing.Size(138, 17)
        Me.transparence.TabIndex = 5
        Me.transparence.Text = "Arrière-plan transparent."
        Me.transparence.UseVisualStyleBackColor = True
        '
        'sliderAlpha
        '
        Me.sliderAlpha.Location = New System.Drawing.Point(10, 190)
        Me.sliderAlpha.Maximum = 255
        Me.sliderAlpha.Name = "sliderAlpha"
        Me.sliderAlpha.Size = New System.Drawing.Size(253, 45)
        Me.sliderAlpha.TabIndex = 4
        Me.sliderAlpha.TickFrequency = 5
        Me.sliderAlpha.Value = 127
        '
        'labelniveautrans
        '
        Me.labelniveautrans.AutoSize = True
        Me.labelniveautrans.Location = New System.Drawing.Point(7, 174)
        Me.labelniveautrans.Name = "labelniveautrans"
        Me.labelniveautrans.Size = New System.Drawing.Size(107, 13)
        Me.labelniveautrans.TabIndex = 7
        Me.labelniveautrans.Text = "Opacité de la lampe :"
        '
        'labelAlphaSlider
        '
        Me.labelAlphaSlider.AutoSize = True
        Me.labelAlphaSlider.Location = New System.Drawing.Point(149, 174)
        Me.labelAlphaSlider.Name = "labelAlphaSlider"
        Me.labelAlphaSlider.Size = New System.Drawing.Size(0, 13)
        Me.labelAlphaSlider.TabIndex = 8
        '
        'labelPuissance
        '
        Me.labelPuissance.AutoSize = True
        Me.labelPuissance.Location = New System.Drawing.Point(3, 96)
        Me.labelPuissance.Name = "labelPuissance"
        Me.labelPuissance.Size = New System.Drawing.Size(62, 13)
        Me.labelPuissance.TabIndex = 9
        Me.labelPuissance.Text = "Puissance :"
        '
        'textPuissance
        '
        Me.textPuissance.Location = New System.Drawing.Point(6, 112)
        Me.textPuissance.MaxLength = 5
        Me.textPuissance.Name = "textPuissance"
        Me.textPuissance.Size = New System.Drawing.Size(264, 20)
        Me.textPuissance.TabIndex = 2
        '
        'labelDescription
        '
        Me.labelDescription.AutoSize = True
        Me.labelDescription.Location = New System.Drawing.Point(7, 52)
        Me.labelDescription.Name = "labelDescription"
        Me.labelDescription.Size = New System.Drawing.Size(66, 13)
        Me.labelDescription.TabIndex = 11
        Me.labelDescription.Text = "Description :"
        '
        'textDescription
        '
        Me.textDescription.Location = New System.Drawing.Point(10, 76)
        Me.textDescription.MaxLength = 255
        Me.textDescription.Multiline = True
        Me.textDescription.Name = "textDescription"
        Me.textDescription.Size = New System.Drawing.Size(253, 65)
        Me.textDescription.TabIndex = 3
        '
        'affValeur
        '
        Me.affValeur.AutoSize = True
        Me.affValeur.Checked = True
        Me.affValeur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.affValeur.Location = New System.Drawing.Point(9, 33)
        Me.affValeur.Name = "affValeur"
        Me.affValeur.Size = New System.Drawing.Size(100, 17)
        Me.affValeur.TabIndex = 12
        Me.affValeur.Text = "Afficher un titre."
        Me.affValeur.UseVisualStyleBackColor = True
        '
        'labelCouleurFond
        '
        Me.labelCouleurFond.AutoSize = True
        Me.labelCouleurFond.Location = New System.Drawing.Point(8, 246)
        Me.labelCouleurFond.Name = "labelCouleurFond"
        Me.labelCouleurFond.Size = New System.Drawing.Size(88, 13)
        Me.labelCouleurFond.TabIndex = 14
        Me.labelCouleurFond.Text = "Couleur du fond :"
        '
        'choixCouleurFond
        '
        Me.choixCouleurFond.AnyColor = True
        Me.choixCouleurFond.Color = System.Drawing.Color.White
        '
        'pictureApercu
        '
        Me.pictureApercu.BackColor = System.Drawing.Color.White
        Me.pictureApercu.Location = New System.Drawing.Point(10, 267)
        Me.pictureApercu.Name = "pictureApercu"
        Me.pictureApercu.Size = New System.Drawing.Size(253, 103)
        Me.pictureApercu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictureApercu.TabIndex = 15
        Me.pictureApercu.TabStop = False
        '
        'pictureCouleurFond
        '
        Me.pictureCouleurFond.BackColor = System.Drawing.Color.White
        Me.pictureCouleurFond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureCouleurFond.Location = New System.Drawing.Point(102, 235)
        Me.pictureCouleurFond.Name = "pictureCouleurFond"
        Me.pictureCouleurFond.Size = New System.Drawing.Size(48, 24)
        Me.pictureCouleurFond.TabIndex = 13
        Me.pictureCouleurFond.TabStop = False
        '
        'panelMenu
        '
        Me.panelMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelMenu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelMenu.Controls.Add(Me.boutonAmpoule)
        Me.panelMenu.Controls.Add(Me.boutonLuminaire)
        Me.panelMenu.Controls.Add(Me.boutonGraphique)
        Me.panelMenu.Location = New System.Drawing.Point(12, 12)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Size = New System.Drawing.Size(132, 380)
        Me.panelMenu.TabIndex = 27
        '
        'boutonAmpoule
        '
        Me.boutonAmpoule.BackColor = System.Drawing.Color.Transparent
        Me.boutonAmpoule.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonAmpoule.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonAmpoule.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonAmpoule.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonAmpoule.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAmpoule.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAmpoule.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAmpoule.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAmpoule.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonAmpoule.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonAmpoule.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonAmpoule.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonAmpoule.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonAmpoule.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonAmpoule.DisabledColor = System.Drawing.Color.Gray
        Me.boutonAmpoule.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonAmpoule.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonAmpoule.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAmpoule.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonAmpoule.HoverForeColor = System.Drawing.Color.White
        Me.boutonAmpoule.Location = New System.Drawing.Point(3, 253)
        Me.boutonAmpoule.Name = "boutonAmpoule"
        Me.boutonAmpoule.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAmpoule.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAmpoule.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonAmpoule.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonAmpoule.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonAmpoule.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonAmpoule.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonAmpoule.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonAmpoule.Size = New System.Drawing.Size(122, 117)
        Me.boutonAmpoule.TabIndex = 2
        Me.boutonAmpoule.Text = "Tubes"
        Me.boutonAmpoule.ToolTipActive = True
        '
        'boutonLuminaire
        '
        Me.boutonLuminaire.BackColor = System.Drawing.Color.Transparent
        Me.boutonLuminaire.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonLuminaire.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonLuminaire.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonLuminaire.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonLuminaire.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonLuminaire.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonLuminaire.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonLuminaire.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonLuminaire.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonLuminaire.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonLuminaire.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonLuminaire.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonLuminaire.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonLuminaire.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonLuminaire.DisabledColor = System.Drawing.Color.Gray
        Me.boutonLuminaire.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonLuminaire.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonLuminaire.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonLuminaire.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonLuminaire.HoverForeColor = System.Drawing.Color.White
        Me.boutonLuminaire.Location = New System.Drawing.Point(3, 128)
        Me.boutonLuminaire.Name = "boutonLuminaire"
        Me.boutonLuminaire.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonLuminaire.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonLuminaire.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonLuminaire.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonLuminaire.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonLuminaire.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonLuminaire.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonLuminaire.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonLuminaire.Size = New System.Drawing.Size(122, 117)
        Me.boutonLuminaire.TabIndex = 1
        Me.boutonLuminaire.Text = "Luminaire"
        Me.boutonLuminaire.ToolTipActive = True
        '
        'boutonGraphique
        '
        Me.boutonGraphique.BackColor = System.Drawing.Color.Transparent
        Me.boutonGraphique.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonGraphique.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonGraphique.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonGraphique.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonGraphique.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonGraphique.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonGraphique.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonGraphique.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonGraphique.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonGraphique.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonGraphique.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonGraphique.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonGraphique.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonGraphique.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonGraphique.DisabledColor = System.Drawing.Color.Gray
        Me.boutonGraphique.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonGraphique.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonGraphique.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonGraphique.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonGraphique.HoverForeColor = System.Drawing.Color.White
        Me.boutonGraphique.Location = New System.Drawing.Point(3, 3)
        Me.boutonGraphique.Name = "boutonGraphique"
        Me.boutonGraphique.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonGraphique.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonGraphique.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonGraphique.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonGraphique.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonGraphique.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonGraphique.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonGraphique.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonGraphique.Size = New System.Drawing.Size(122, 117)
        Me.boutonGraphique.TabIndex = 0
        Me.boutonGraphique.Text = "Affichage"
        Me.boutonGraphique.ToolTipActive = True
        '
        'panelGraphique
        '
        Me.panelGraphique.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelGraphique.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelGraphique.Controls.Add(Me.radioRect)
        Me.panelGraphique.Controls.Add(Me.radioLampe)
        Me.panelGraphique.Controls.Add(Me.transparence)
        Me.panelGraphique.Controls.Add(Me.sliderAlpha)
        Me.panelGraphique.Controls.Add(Me.labelniveautrans)
        Me.panelGraphique.Controls.Add(Me.textDescription)
        Me.panelGraphique.Controls.Add(Me.labelDescription)
        Me.panelGraphique.Controls.Add(Me.pictureApercu)
        Me.panelGraphique.Controls.Add(Me.labelAlphaSlider)
        Me.panelGraphique.Controls.Add(Me.labelCouleurFond)
        Me.panelGraphique.Controls.Add(Me.affValeur)
        Me.panelGraphique.Controls.Add(Me.pictureCouleurFond)
        Me.panelGraphique.Location = New System.Drawing.Point(150, 12)
        Me.panelGraphique.Name = "panelGraphique"
        Me.panelGraphique.Size = New System.Drawing.Size(277, 380)
        Me.panelGraphique.TabIndex = 28
        '
        'radioRect
        '
        Me.radioRect.AutoSize = True
        Me.radioRect.Location = New System.Drawing.Point(102, 7)
        Me.radioRect.Name = "radioRect"
        Me.radioRect.Size = New System.Drawing.Size(91, 17)
        Me.radioRect.TabIndex = 17
        Me.radioRect.Text = "Rectangulaire"
        Me.radioRect.UseVisualStyleBackColor = True
        '
        'radioLampe
        '
        Me.radioLampe.AutoSize = True
        Me.radioLampe.Checked = True
        Me.radioLampe.Location = New System.Drawing.Point(9, 7)
        Me.radioLampe.Name = "radioLampe"
        Me.radioLampe.Size = New System.Drawing.Size(57, 17)
        Me.radioLampe.TabIndex = 16
        Me.radioLampe.TabStop = True
        Me.radioLampe.Text = "Ronde"
        Me.radioLampe.UseVisualStyleBackColor = True
        '
        'panelLuminaire
        '
        Me.panelLuminaire.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelLuminaire.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelLuminaire.Controls.Add(Me.textFlux)
        Me.panelLuminaire.Controls.Add(Me.labelFlux)
        Me.panelLuminaire.Controls.Add(Me.textAllum)
        Me.panelLuminaire.Controls.Add(Me.labelnombreAllum)
        Me.panelLuminaire.Controls.Add(Me.textNombreTube)
        Me.panelLuminaire.Controls.Add(Me.labelNombreTube)
        Me.panelLuminaire.Controls.Add(Me.textRendemLumi)
        Me.panelLuminaire.Controls.Add(Me.labelRendemLumi)
        Me.panelLuminaire.Controls.Add(Me.PictureBox1)
        Me.panelLuminaire.Controls.Add(Me.textConstLumi)
        Me.panelLuminaire.Controls.Add(Me.labelRefConstrLumi)
        Me.panelLuminaire.Controls.Add(Me.textTypeLumi)
        Me.panelLuminaire.Controls.Add(Me.labelTypeLumi)
        Me.panelLuminaire.Location = New System.Drawing.Point(150, 12)
        Me.panelLuminaire.Name = "panelLuminaire"
        Me.panelLuminaire.Size = New System.Drawing.Size(277, 380)
        Me.panelLuminaire.TabIndex = 29
        '
        'textFlux
        '
        Me.textFlux.Location = New System.Drawing.Point(6, 320)
        Me.textFlux.MaxLength = 6
        Me.textFlux.Name = "textFlux"
        Me.textFlux.Size = New System.Drawing.Size(264, 20)
        Me.textFlux.TabIndex = 12
        '
        'labelFlux
        '
        Me.labelFlux.AutoSize = True
        Me.labelFlux.Location = New System.Drawing.Point(3, 295)
        Me.labelFlux.Name = "labelFlux"
        Me.labelFlux.Size = New System.Drawing.Size(76, 13)
        Me.labelFlux.TabIndex = 11
        Me.labelFlux.Text = "Flux lumineux :"
        '
        'textAllum
        '
        Me.textAllum.Location = New System.Drawing.Point(6, 264)
        Me.textAllum.MaxLength = 4
        Me.textAllum.Name = "textAllum"
        Me.textAllum.Size = New System.Drawing.Size(264, 20)
        Me.textAllum.TabIndex = 10
        '
        'labelnombreAllum
        '
        Me.labelnombreAllum.AutoSize = True
        Me.labelnombreAllum.Location = New System.Drawing.Point(3, 240)
        Me.labelnombreAllum.Name = "labelnombreAllum"
        Me.labelnombreAllum.Size = New System.Drawing.Size(182, 13)
        Me.labelnombreAllum.TabIndex = 9
        Me.labelnombreAllum.Text = "Nombre de tubes/ampoules allumés :"
        '
        'textNombreTube
        '
        Me.textNombreTube.Location = New System.Drawing.Point(6, 209)
        Me.textNombreTube.MaxLength = 4
        Me.textNombreTube.Name = "textNombreTube"
        Me.textNombreTube.Size = New System.Drawing.Size(264, 20)
        Me.textNombreTube.TabIndex = 8
        '
        'labelNombreTube
        '
        Me.labelNombreTube.AutoSize = True
        Me.labelNombreTube.Location = New System.Drawing.Point(3, 185)
        Me.labelNombreTube.Name = "labelNombreTube"
        Me.labelNombreTube.Size = New System.Drawing.Size(144, 13)
        Me.labelNombreTube.TabIndex = 7
        Me.labelNombreTube.Text = "Nombre de tubes/ampoules :"
        '
        'textRendemLumi
        '
        Me.textRendemLumi.Location = New System.Drawing.Point(6, 154)
        Me.textRendemLumi.MaxLength = 6
        Me.textRendemLumi.Name = "textRendemLumi"
        Me.textRendemLumi.Size = New System.Drawing.Size(264, 20)
        Me.textRendemLumi.TabIndex = 6
        '
        'labelRendemLumi
        '
        Me.labelRendemLumi.AutoSize = True
        Me.labelRendemLumi.Location = New System.Drawing.Point(3, 130)
        Me.labelRendemLumi.Name = "labelRendemLumi"
        Me.labelRendemLumi.Size = New System.Drawing.Size(68, 13)
        Me.labelRendemLumi.TabIndex = 5
        Me.labelRendemLumi.Text = "Rendement :"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(6, 118)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(264, 1)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'textConstLumi
        '
        Me.textConstLumi.Location = New System.Drawing.Point(6, 84)
        Me.textConstLumi.MaxLength = 100
        Me.textConstLumi.Name = "textConstLumi"
        Me.textConstLumi.Size = New System.Drawing.Size(264, 20)
        Me.textConstLumi.TabIndex = 3
        '
        'labelRefConstrLumi
        '
        Me.labelRefConstrLumi.AutoSize = True
        Me.labelRefConstrLumi.Location = New System.Drawing.Point(3, 60)
        Me.labelRefConstrLumi.Name = "labelRefConstrLumi"
        Me.labelRefConstrLumi.Size = New System.Drawing.Size(57, 13)
        Me.labelRefConstrLumi.TabIndex = 2
        Me.labelRefConstrLumi.Text = "Fabricant :"
        '
        'textTypeLumi
        '
        Me.textTypeLumi.Location = New System.Drawing.Point(6, 29)
        Me.textTypeLumi.MaxLength = 100
        Me.textTypeLumi.Name = "textTypeLumi"
        Me.textTypeLumi.Size = New System.Drawing.Size(264, 20)
        Me.textTypeLumi.TabIndex = 1
        '
        'labelTypeLumi
        '
        Me.labelTypeLumi.AutoSize = True
        Me.labelTypeLumi.Location = New System.Drawing.Point(3, 5)
        Me.labelTypeLumi.Name = "labelTypeLumi"
        Me.labelTypeLumi.Size = New System.Drawing.Size(96, 13)
        Me.labelTypeLumi.TabIndex = 0
        Me.labelTypeLumi.Text = "Type de luminaire :"
        '
        'panelTube
        '
        Me.panelTube.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelTube.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelTube.Controls.Add(Me.textDureeVie)
        Me.panelTube.Controls.Add(Me.labelDuree)
        Me.panelTube.Controls.Add(Me.textEffi)
        Me.panelTube.Controls.Add(Me.labelEffi)
        Me.panelTube.Controls.Add(Me.textFluxTube)
        Me.panelTube.Controls.Add(Me.labelFluxTube)
        Me.panelTube.Controls.Add(Me.textIRC)
        Me.panelTube.Controls.Add(Me.labelIRC)
        Me.panelTube.Controls.Add(Me.textTemp)
        Me.panelTube.Controls.Add(Me.labelTemp)
        Me.panelTube.Controls.Add(Me.PictureBox2)
        Me.panelTube.Controls.Add(Me.textPuissance)
        Me.panelTube.Controls.Add(Me.textConstTube)
        Me.panelTube.Controls.Add(Me.labelPuissance)
        Me.panelTube.Controls.Add(Me.labelConstTube)
        Me.panelTube.Controls.Add(Me.textTube)
        Me.panelTube.Controls.Add(Me.labelTypeTube)
        Me.panelTube.Location = New System.Drawing.Point(150, 12)
        Me.panelTube.Name = "panelTube"
        Me.panelTube.Size = New System.Drawing.Size(277, 380)
        Me.panelTube.TabIndex = 30
        '
        'textDureeVie
        '
        Me.textDureeVie.Location = New System.Drawing.Point(3, 327)
        Me.textDureeVie.MaxLength = 7
        Me.textDureeVie.Name = "textDureeVie"
        Me.textDureeVie.Size = New System.Drawing.Size(264, 20)
        Me.textDureeVie.TabIndex = 16
        '
        'labelDuree
        '
        Me.labelDuree.AutoSize = True
        Me.labelDuree.Location = New System.Drawing.Point(3, 309)
        Me.labelDuree.Name = "labelDuree"
        Me.labelDuree.Size = New System.Drawing.Size(120, 13)
        Me.labelDuree.TabIndex = 15
        Me.labelDuree.Text = "Durée de vie moyenne :"
        '
        'textEffi
        '
        Me.textEffi.Location = New System.Drawing.Point(6, 284)
        Me.textEffi.MaxLength = 6
        Me.textEffi.Name = "textEffi"
        Me.textEffi.Size = New System.Drawing.Size(264, 20)
        Me.textEffi.TabIndex = 14
        '
        'labelEffi
        '
        Me.labelEffi.AutoSize = True
        Me.labelEffi.Location = New System.Drawing.Point(3, 266)
        Me.labelEffi.Name = "labelEffi"
        Me.labelEffi.Size = New System.Drawing.Size(107, 13)
        Me.labelEffi.TabIndex = 13
        Me.labelEffi.Text = "Efficacité lumineuse :"
        '
        'textFluxTube
        '
        Me.textFluxTube.Location = New System.Drawing.Point(6, 241)
        Me.textFluxTube.MaxLength = 6
        Me.textFluxTube.Name = "textFluxTube"
        Me.textFluxTube.Size = New System.Drawing.Size(264, 20)
        Me.textFluxTube.TabIndex = 12
        '
        'labelFluxTube
        '
        Me.labelFluxTube.AutoSize = True
        Me.labelFluxTube.Location = New System.Drawing.Point(3, 223)
        Me.labelFluxTube.Name = "labelFluxTube"
        Me.labelFluxTube.Size = New System.Drawing.Size(76, 13)
        Me.labelFluxTube.TabIndex = 11
        Me.labelFluxTube.Text = "Flux lumineux :"
        '
        'textIRC
        '
        Me.textIRC.Location = New System.Drawing.Point(6, 198)
        Me.textIRC.MaxLength = 5
        Me.textIRC.Name = "textIRC"
        Me.textIRC.Size = New System.Drawing.Size(264, 20)
        Me.textIRC.TabIndex = 10
        '
        'labelIRC
        '
        Me.labelIRC.AutoSize = True
        Me.labelIRC.Location = New System.Drawing.Point(3, 178)
        Me.labelIRC.Name = "labelIRC"
        Me.labelIRC.Size = New System.Drawing.Size(31, 13)
        Me.labelIRC.TabIndex = 9
        Me.labelIRC.Text = "IRC :"
        '
        'textTemp
        '
        Me.textTemp.Location = New System.Drawing.Point(6, 155)
        Me.textTemp.MaxLength = 6
        Me.textTemp.Name = "textTemp"
        Me.textTemp.Size = New System.Drawing.Size(264, 20)
        Me.textTemp.TabIndex = 8
        '
        'labelTemp
        '
        Me.labelTemp.AutoSize = True
        Me.labelTemp.Location = New System.Drawing.Point(3, 137)
        Me.labelTemp.Name = "labelTemp"
        Me.labelTemp.Size = New System.Drawing.Size(126, 13)
        Me.labelTemp.TabIndex = 7
        Me.labelTemp.Text = "Température de couleur :"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(3, 90)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(264, 1)
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'textConstTube
        '
        Me.textConstTube.Location = New System.Drawing.Point(6, 62)
        Me.textConstTube.MaxLength = 100
        Me.textConstTube.Name = "textConstTube"
        Me.textConstTube.Size = New System.Drawing.Size(264, 20)
        Me.textConstTube.TabIndex = 3
        '
        'labelConstTube
        '
        Me.labelConstTube.AutoSize = True
        Me.labelConstTube.Location = New System.Drawing.Point(3, 47)
        Me.labelConstTube.Name = "labelConstTube"
        Me.labelConstTube.Size = New System.Drawing.Size(57, 13)
        Me.labelConstTube.TabIndex = 2
        Me.labelConstTube.Text = "Fabricant :"
        '
        'textTube
        '
        Me.textTube.Location = New System.Drawing.Point(6, 22)
        Me.textTube.MaxLength = 100
        Me.textTube.Name = "textTube"
        Me.textTube.Size = New System.Drawing.Size(264, 20)
        Me.textTube.TabIndex = 1
        '
        'labelTypeTube
        '
        Me.labelTypeTube.AutoSize = True
        Me.labelTypeTube.Location = New System.Drawing.Point(3, 7)
        Me.labelTypeTube.Name = "labelTypeTube"
        Me.labelTypeTube.Size = New System.Drawing.Size(121, 13)
        Me.labelTypeTube.TabIndex = 0
        Me.labelTypeTube.Text = "Type de tube/ampoule :"
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(352, 399)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 31
        Me.boutonValid.Text = "OK"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(12, 399)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 32
        Me.boutonAnnul.Text = "Annuler"
        '
        'Fenetre_Ajout_Lampe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 434)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.boutonValid)
        Me.Controls.Add(Me.panelMenu)
        Me.Controls.Add(Me.panelTube)
        Me.Controls.Add(Me.panelLuminaire)
        Me.Controls.Add(Me.panelGraphique)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Ajout_Lampe"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ajouter/modifier une lampe :"
        CType(Me.sliderAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureCouleurFond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMenu.ResumeLayout(False)
        Me.panelGraphique.ResumeLayout(False)
        Me.panelGraphique.PerformLayout()
        Me.panelLuminaire.ResumeLayout(False)
        Me.panelLuminaire.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTube.ResumeLayout(False)
        Me.panelTube.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents transparence As System.Windows.Forms.CheckBox
    Friend WithEvents sliderAlpha As System.Windows.Forms.TrackBar
    Friend WithEvents labelniveautrans As System.Windows.Forms.Label
    Friend WithEvents labelAlphaSlider As System.Windows.Forms.Label
    Friend WithEvents labelPuissance As System.Windows.Forms.Label
    Friend WithEvents textPuissance As System.Windows.Forms.TextBox
    Friend WithEvents labelDescription As System.Windows.Forms.Label
    Friend WithEvents textDescription As System.Windows.Forms.TextBox
    Friend WithEvents affValeur As System.Windows.Forms.CheckBox
    Friend WithEvents pictureCouleurFond As System.Windows.Forms.PictureBox
    Friend WithEvents labelCouleurFond As System.Windows.Forms.Label
    Friend WithEvents choixCouleurFond As System.Windows.Forms.ColorDialog
    Friend WithEvents pictureApercu As System.Windows.Forms.PictureBox
    Friend WithEvents panelMenu As System.Windows.Forms.Panel
    Friend WithEvents boutonAmpoule As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonLuminaire As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonGraphique As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents panelGraphique As System.Windows.Forms.Panel
    Friend WithEvents panelLuminaire As System.Windows.Forms.Panel
    Friend WithEvents textTypeLumi As System.Windows.Forms.TextBox
    Friend WithEvents labelTypeLumi As System.Windows.Forms.Label
    Friend WithEvents textConstLumi As System.Windows.Forms.TextBox
    Friend WithEvents labelRefConstrLumi As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents textRendemLumi As System.Windows.Forms.TextBox
    Friend WithEvents labelRendemLumi As System.Windows.Forms.Label
    Friend WithEvents textNombreTube As System.Windows.Forms.TextBox
    Friend WithEvents labelNombreTube As System.Windows.Forms.Label
    Friend WithEvents textFlux As System.Windows.Forms.TextBox
    Friend WithEvents labelFlux As System.Windows.Forms.Label
    Friend WithEvents textAllum As System.Windows.Forms.TextBox
    Friend WithEvents labelnombreAllum As System.Windows.Forms.Label
    Friend WithEvents panelTube As System.Windows.Forms.Panel
    Friend WithEvents textFluxTube As System.Windows.Forms.TextBox
    Friend WithEvents labelFluxTube As System.Windows.Forms.Label
    Friend WithEvents textIRC As System.Windows.Forms.TextBox
    Friend WithEvents labelIRC As System.Windows.Forms.Label
    Friend WithEvents textTemp As System.Windows.Forms.TextBox
    Friend WithEvents labelTemp As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents textConstTube As System.Windows.Forms.TextBox
    Friend WithEvents labelConstTube As System.Windows.Forms.Label
    Friend WithEvents textTube As System.Windows.Forms.TextBox
    Friend WithEvents labelTypeTube As System.Windows.Forms.Label
    Friend WithEvents textDureeVie As System.Windows.Forms.TextBox
    Friend WithEvents labelDuree As System.Windows.Forms.Label
    Friend WithEvents textEffi As System.Windows.Forms.TextBox
    Friend WithEvents labelEffi As System.Windows.Forms.Label
    Friend WithEvents radioRect As System.Windows.Forms.RadioButton
    Friend WithEvents radioLampe As System.Windows.Forms.RadioButton
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
End Class
