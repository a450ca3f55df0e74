<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Communication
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fenetre_Communication))
        Me.combo_port = New System.Windows.Forms.ComboBox
        Me.group_info = New System.Windows.Forms.GroupBox
        Me.boutonReglageHorloge = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.label_nb_camp_res = New System.Windows.Forms.Label
        Me.label_nb_camp = New System.Windows.Forms.Label
        Me.label_heure_LIS_res = New System.Windows.Forms.Label
        Me.label_heure_lis = New System.Windows.Forms.Label
        Me.label_heure_res = New System.Windows.Forms.Label
        Me.label_heure = New System.Windows.Forms.Label
        Me.statut_barre = New System.Windows.Forms.StatusStrip
        Me.label_statut = New System.Windows.Forms.ToolStripStatusLabel
        Me.progress_statut = New System.Windows.Forms.ToolStripProgressBar
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.port_com = New System.IO.Ports.SerialPort(Me.components)
        Me.timer_seconde = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Timers.Timer
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.boutonConnexAuto = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonConnexPort = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonEnregistrerCampagne = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.GlassButton1 = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonDeconnecter = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonViderMemoire = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.boutonFermer = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.group_info.SuspendLayout()
        Me.statut_barre.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'combo_port
        '
        Me.combo_port.FormattingEnabled = True
        Me.combo_port.Location = New System.Drawing.Point(285, 54)
        Me.combo_port.Name = "combo_port"
        Me.combo_port.Size = New System.Drawing.Size(95, 21)
        Me.combo_port.TabIndex = 4
        '
        'group_info
        '
        Me.group_info.Controls.Add(Me.boutonReglageHorloge)
        Me.group_info.Controls.Add(Me.label_nb_camp_res)
        Me.group_info.Controls.Add(Me.label_nb_camp)
        Me.group_info.Controls.Add(Me.label_heure_LIS_res)
        Me.group_info.Controls.Add(Me.label_heure_lis)
        Me.group_info.Controls.Add(Me.label_heure_res)
        Me.group_info.Controls.Add(Me.label_heure)
        Me.group_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.group_info.Location = New System.Drawing.Point(12, 86)
        Me.group_info.Name = "group_info"
        Me.group_info.Size = New System.Drawing.Size(368, 106)
        Me.group_info.TabIndex = 5
        Me.group_info.TabStop = False
        Me.group_info.Text = "Informations :"
        '
        'boutonReglageHorloge
        '
        Me.boutonReglageHorloge.BackColor = System.Drawing.Color.Transparent
        Me.boutonReglageHorloge.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonReglageHorloge.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonReglageHorloge.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonReglageHorloge.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonReglageHorloge.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonReglageHorloge.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonReglageHorloge.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonReglageHorloge.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonReglageHorloge.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonReglageHorloge.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonReglageHorloge.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonReglageHorloge.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonReglageHorloge.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonReglageHorloge.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonReglageHorloge.DisabledColor = System.Drawing.Color.Gray
        Me.boutonReglageHorloge.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonReglageHorloge.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonReglageHorloge.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonReglageHorloge.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonReglageHorloge.HoverForeColor = System.Drawing.Color.White
        Me.boutonReglageHorloge.Image = CType(resources.GetObject("boutonReglageHorloge.Image"), System.Drawing.Image)
        Me.boutonReglageHorloge.Location = New System.Drawing.Point(314, 32)
        Me.boutonReglageHorloge.Name = "boutonReglageHorloge"
        Me.boutonReglageHorloge.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonReglageHorloge.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonReglageHorloge.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonReglageHorloge.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonReglageHorloge.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonReglageHorloge.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonReglageHorloge.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonReglageHorloge.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonReglageHorloge.Size = New System.Drawing.Size(48, 48)
        Me.boutonReglageHorloge.TabIndex = 14
        Me.boutonReglageHorloge.ToolTipActive = True
        '
        'label_nb_camp_res
        '
        Me.label_nb_camp_res.AutoSize = True
        Me.label_nb_camp_res.Location = New System.Drawing.Point(169, 74)
        Me.label_nb_camp_res.Name = "label_nb_camp_res"
        Me.label_nb_camp_res.Size = New System.Drawing.Size(0, 16)
        Me.label_nb_camp_res.TabIndex = 5
        '
        'label_nb_camp
        '
        Me.label_nb_camp.AutoSize = True
        Me.label_nb_camp.Location = New System.Drawing.Point(6, 74)
        Me.label_nb_camp.Name = "label_nb_camp"
        Me.label_nb_camp.Size = New System.Drawing.Size(157, 16)
        Me.label_nb_camp.TabIndex = 4
        Me.label_nb_camp.Text = "Nombre de campagnes :"
        '
        'label_heure_LIS_res
        '
        Me.label_heure_LIS_res.AutoSize = True
        Me.label_heure_LIS_res.Location = New System.Drawing.Point(169, 46)
        Me.label_heure_LIS_res.Name = "label_heure_LIS_res"
        Me.label_heure_LIS_res.Size = New System.Drawing.Size(0, 16)
        Me.label_heure_LIS_res.TabIndex = 3
        '
        'label_heure_lis
        '
        Me.label_heure_lis.AutoSize = True
        Me.label_heure_lis.Location = New System.Drawing.Point(6, 46)
        Me.label_heure_lis.Name = "label_heure_lis"
        Me.label_heure_lis.Size = New System.Drawing.Size(105, 16)
        Me.label_heure_lis.TabIndex = 2
        Me.label_heure_lis.Text = "Heure du LIS30 :"
        '
        'label_heure_res
        '
        Me.label_heure_res.AutoSize = True
        Me.label_heure_res.Location = New System.Drawing.Point(169, 18)
        Me.label_heure_res.Name = "label_heure_res"
        Me.label_heure_res.Size = New System.Drawing.Size(0, 16)
        Me.label_heure_res.TabIndex = 1
        '
        'label_heure
        '
        Me.label_heure.AutoSize = True
        Me.label_heure.Location = New System.Drawing.Point(6, 18)
        Me.label_heure.Name = "label_heure"
        Me.label_heure.Size = New System.Drawing.Size(91, 16)
        Me.label_heure.TabIndex = 0
        Me.label_heure.Text = "Heure locale :"
        '
        'statut_barre
        '
        Me.statut_barre.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.label_statut, Me.progress_statut})
        Me.statut_barre.Location = New System.Drawing.Point(0, 403)
        Me.statut_barre.Name = "statut_barre"
        Me.statut_barre.Size = New System.Drawing.Size(396, 22)
        Me.statut_barre.SizingGrip = False
        Me.statut_barre.TabIndex = 6
        '
        'label_statut
        '
        Me.label_statut.Name = "label_statut"
        Me.label_statut.Size = New System.Drawing.Size(0, 17)
        '
        'progress_statut
        '
        Me.progress_statut.Name = "progress_statut"
        Me.progress_statut.Size = New System.Drawing.Size(150, 16)
        Me.progress_statut.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progress_statut.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(12, 272)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(368, 1)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'port_com
        '
        Me.port_com.BaudRate = 19200
        Me.port_com.ReadBufferSize = 20097152
        Me.port_com.WriteBufferSize = 20097152
        '
        'timer_seconde
        '
        Me.timer_seconde.Enabled = True
        Me.timer_seconde.Interval = 1000
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(12, 316)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(368, 1)
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.SynchronizingObject = Me
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'boutonConnexAuto
        '
        Me.boutonConnexAuto.BackColor = System.Drawing.Color.Transparent
        Me.boutonConnexAuto.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.boutonConnexAuto.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonConnexAuto.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonConnexAuto.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonConnexAuto.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonConnexAuto.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonConnexAuto.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonConnexAuto.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonConnexAuto.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonConnexAuto.DisabledColor = System.Drawing.Color.Gray
        Me.boutonConnexAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonConnexAuto.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.boutonConnexAuto.HoverForeColor = System.Drawing.Color.White
        Me.boutonConnexAuto.Location = New System.Drawing.Point(12, 12)
        Me.boutonConnexAuto.Name = "boutonConnexAuto"
        Me.boutonConnexAuto.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.boutonConnexAuto.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.boutonConnexAuto.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.boutonConnexAuto.Size = New System.Drawing.Size(368, 31)
        Me.boutonConnexAuto.TabIndex = 14
        Me.boutonConnexAuto.Text = "Connexion automatique"
        Me.boutonConnexAuto.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.boutonConnexAuto.ToolTipActive = True
        '
        'boutonConnexPort
        '
        Me.boutonConnexPort.BackColor = System.Drawing.Color.Transparent
        Me.boutonConnexPort.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonConnexPort.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonConnexPort.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonConnexPort.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonConnexPort.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonConnexPort.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonConnexPort.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonConnexPort.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonConnexPort.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonConnexPort.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonConnexPort.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonConnexPort.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonConnexPort.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonConnexPort.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonConnexPort.DisabledColor = System.Drawing.Color.Gray
        Me.boutonConnexPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonConnexPort.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonConnexPort.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonConnexPort.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonConnexPort.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonConnexPort.HoverForeColor = System.Drawing.Color.White
        Me.boutonConnexPort.Location = New System.Drawing.Point(12, 49)
        Me.boutonConnexPort.Name = "boutonConnexPort"
        Me.boutonConnexPort.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonConnexPort.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonConnexPort.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonConnexPort.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonConnexPort.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonConnexPort.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonConnexPort.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonConnexPort.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonConnexPort.Size = New System.Drawing.Size(267, 31)
        Me.boutonConnexPort.TabIndex = 14
        Me.boutonConnexPort.Text = "Connexion sur le port :"
        Me.boutonConnexPort.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.boutonConnexPort.ToolTipActive = True
        '
        'boutonEnregistrerCampagne
        '
        Me.boutonEnregistrerCampagne.BackColor = System.Drawing.Color.Transparent
        Me.boutonEnregistrerCampagne.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonEnregistrerCampagne.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonEnregistrerCampagne.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonEnregistrerCampagne.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonEnregistrerCampagne.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonEnregistrerCampagne.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonEnregistrerCampagne.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonEnregistrerCampagne.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonEnregistrerCampagne.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonEnregistrerCampagne.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonEnregistrerCampagne.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonEnregistrerCampagne.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonEnregistrerCampagne.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonEnregistrerCampagne.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonEnregistrerCampagne.DisabledColor = System.Drawing.Color.Gray
        Me.boutonEnregistrerCampagne.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonEnregistrerCampagne.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonEnregistrerCampagne.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonEnregistrerCampagne.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonEnregistrerCampagne.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonEnregistrerCampagne.HoverForeColor = System.Drawing.Color.White
        Me.boutonEnregistrerCampagne.Location = New System.Drawing.Point(12, 198)
        Me.boutonEnregistrerCampagne.Name = "boutonEnregistrerCampagne"
        Me.boutonEnregistrerCampagne.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonEnregistrerCampagne.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonEnregistrerCampagne.Size = New System.Drawing.Size(368, 31)
        Me.boutonEnregistrerCampagne.TabIndex = 15
        Me.boutonEnregistrerCampagne.Text = "Enregistrer les campagnes"
        Me.boutonEnregistrerCampagne.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.boutonEnregistrerCampagne.ToolTipActive = True
        '
        'GlassButton1
        '
        Me.GlassButton1.BackColor = System.Drawing.Color.Transparent
        Me.GlassButton1.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.GlassButton1.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.GlassButton1.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.GlassButton1.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.GlassButton1.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GlassButton1.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.GlassButton1.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GlassButton1.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.GlassButton1.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GlassButton1.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.GlassButton1.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.GlassButton1.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.GlassButton1.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.GlassButton1.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.GlassButton1.DisabledColor = System.Drawing.Color.Gray
        Me.GlassButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassButton1.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.GlassButton1.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.GlassButton1.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GlassButton1.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.GlassButton1.HoverForeColor = System.Drawing.Color.White
        Me.GlassButton1.Location = New System.Drawing.Point(12, 235)
        Me.GlassButton1.Name = "GlassButton1"
        Me.GlassButton1.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GlassButton1.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GlassButton1.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GlassButton1.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GlassButton1.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GlassButton1.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.GlassButton1.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GlassButton1.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.GlassButton1.Size = New System.Drawing.Size(368, 31)
        Me.GlassButton1.TabIndex = 18
        Me.GlassButton1.Text = "Enregistrer puis afficher les campagnes"
        Me.GlassButton1.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.GlassButton1.ToolTipActive = True
        '
        'boutonDeconnecter
        '
        Me.boutonDeconnecter.BackColor = System.Drawing.Color.Transparent
        Me.boutonDeconnecter.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonDeconnecter.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonDeconnecter.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonDeconnecter.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonDeconnecter.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonDeconnecter.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonDeconnecter.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonDeconnecter.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonDeconnecter.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonDeconnecter.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonDeconnecter.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonDeconnecter.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonDeconnecter.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonDeconnecter.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonDeconnecter.DisabledColor = System.Drawing.Color.Gray
        Me.boutonDeconnecter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonDeconnecter.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonDeconnecter.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonDeconnecter.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonDeconnecter.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonDeconnecter.HoverForeColor = System.Drawing.Color.White
        Me.boutonDeconnecter.Location = New System.Drawing.Point(12, 323)
        Me.boutonDeconnecter.Name = "boutonDeconnecter"
        Me.boutonDeconnecter.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonDeconnecter.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonDeconnecter.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonDeconnecter.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonDeconnecter.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonDeconnecter.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonDeconnecter.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonDeconnecter.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonDeconnecter.Size = New System.Drawing.Size(368, 31)
        Me.boutonDeconnecter.TabIndex = 19
        Me.boutonDeconnecter.Text = "Déconnecter le LIS30"
        Me.boutonDeconnecter.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.boutonDeconnecter.ToolTipActive = True
        '
        'boutonViderMemoire
        '
        Me.boutonViderMemoire.BackColor = System.Drawing.Color.Transparent
        Me.boutonViderMemoire.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonViderMemoire.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonViderMemoire.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonViderMemoire.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonViderMemoire.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonViderMemoire.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonViderMemoire.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonViderMemoire.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonViderMemoire.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonViderMemoire.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonViderMemoire.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonViderMemoire.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonViderMemoire.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonViderMemoire.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonViderMemoire.DisabledColor = System.Drawing.Color.Gray
        Me.boutonViderMemoire.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonViderMemoire.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonViderMemoire.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonViderMemoire.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonViderMemoire.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonViderMemoire.HoverForeColor = System.Drawing.Color.White
        Me.boutonViderMemoire.Location = New System.Drawing.Point(12, 279)
        Me.boutonViderMemoire.Name = "boutonViderMemoire"
        Me.boutonViderMemoire.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonViderMemoire.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonViderMemoire.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonViderMemoire.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonViderMemoire.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonViderMemoire.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonViderMemoire.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonViderMemoire.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonViderMemoire.Size = New System.Drawing.Size(368, 31)
        Me.boutonViderMemoire.TabIndex = 20
        Me.boutonViderMemoire.Text = "Vider la mémoire"
        Me.boutonViderMemoire.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.boutonViderMemoire.ToolTipActive = True
        '
        'boutonFermer
        '
        Me.boutonFermer.BackColor = System.Drawing.Color.Transparent
        Me.boutonFermer.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.boutonFermer.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.boutonFermer.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.boutonFermer.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.boutonFermer.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFermer.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFermer.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFermer.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFermer.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.boutonFermer.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.boutonFermer.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.boutonFermer.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.boutonFermer.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.boutonFermer.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.boutonFermer.DisabledColor = System.Drawing.Color.Gray
        Me.boutonFermer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonFermer.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.boutonFermer.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.boutonFermer.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonFermer.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.boutonFermer.HoverForeColor = System.Drawing.Color.White
        Me.boutonFermer.Location = New System.Drawing.Point(12, 360)
        Me.boutonFermer.Name = "boutonFermer"
        Me.boutonFermer.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonFermer.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonFermer.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.boutonFermer.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.boutonFermer.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.boutonFermer.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.boutonFermer.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.boutonFermer.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.boutonFermer.Size = New System.Drawing.Size(368, 31)
        Me.boutonFermer.TabIndex = 21
        Me.boutonFermer.Text = "Fermer cette fenêtre"
        Me.boutonFermer.TextQuality = DesignUI.CustomUI.Forms.Controls.CustomUiEnums.TextRendering.WithoutBorder
        Me.boutonFermer.ToolTipActive = True
        '
        'Fenetre_Communication
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(396, 425)
        Me.Controls.Add(Me.boutonFermer)
        Me.Controls.Add(Me.boutonViderMemoire)
        Me.Controls.Add(Me.boutonDeconnecter)
        Me.Controls.Add(Me.GlassButton1)
        Me.Controls.Add(Me.boutonEnregistrerCampagne)
        Me.Controls.Add(Me.boutonConnexPort)
        Me.Controls.Add(Me.boutonConnexAuto)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.statut_barre)
        Me.Controls.Add(Me.group_info)
        Me.Controls.Add(Me.combo_port)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Communication"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Loggage avec le LIS30 :"
        Me.group_info.ResumeLayout(False)
        Me.group_info.PerformLayout()
        Me.statut_barre.ResumeLayout(False)
        Me.statut_barre.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents combo_port As System.Windows.Forms.ComboBox
    Friend WithEvents group_info As System.Windows.Forms.GroupBox
    Friend WithEvents label_heure_lis As System.Windows.Forms.Label
    Friend WithEvents label_heure_res As System.Windows.Forms.Label
    Friend WithEvents label_heure As System.Windows.Forms.Label
    Friend WithEvents label_nb_camp_res As System.Windows.Forms.Label
    Friend WithEvents label_nb_camp As System.Windows.Forms.Label
    Friend WithEvents label_heure_LIS_res As System.Windows.Forms.Label
    Friend WithEvents statut_barre As System.Windows.Forms.StatusStrip
    Friend WithEvents label_statut As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents progress_statut As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents port_com As System.IO.Ports.SerialPort
    Public WithEvents timer_seconde As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents boutonConnexAuto As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonConnexPort As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonReglageHorloge As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonEnregistrerCampagne As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents GlassButton1 As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonDeconnecter As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonViderMemoire As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents boutonFermer As DesignUI.CustomUI.Forms.Controls.HoverGradientButton


End Class
