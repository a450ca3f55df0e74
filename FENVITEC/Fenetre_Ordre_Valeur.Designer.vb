<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Ordre_Valeur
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fenetre_Ordre_Valeur))
        Me.boutonValid = New Glass.GlassButton
        Me.pictureApercu = New System.Windows.Forms.PictureBox
        Me.sensG = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.sensHD = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.sensD = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.sensHG = New DesignUI.CustomUI.Forms.Controls.HoverGradientButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'boutonValid
        '
        Me.boutonValid.Location = New System.Drawing.Point(87, 222)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 1
        Me.boutonValid.Text = "Valider"
        '
        'pictureApercu
        '
        Me.pictureApercu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictureApercu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureApercu.Location = New System.Drawing.Point(44, 12)
        Me.pictureApercu.Name = "pictureApercu"
        Me.pictureApercu.Size = New System.Drawing.Size(160, 160)
        Me.pictureApercu.TabIndex = 2
        Me.pictureApercu.TabStop = False
        '
        'sensG
        '
        Me.sensG.BackColor = System.Drawing.Color.Transparent
        Me.sensG.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.sensG.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.sensG.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.sensG.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.sensG.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensG.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensG.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensG.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensG.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensG.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensG.ButtonType = DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType.Radio
        Me.sensG.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.sensG.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.sensG.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.sensG.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.sensG.DisabledColor = System.Drawing.Color.Gray
        Me.sensG.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.sensG.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.sensG.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensG.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.sensG.HoverForeColor = System.Drawing.Color.White
        Me.sensG.Image = CType(resources.GetObject("sensG.Image"), System.Drawing.Image)
        Me.sensG.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sensG.Location = New System.Drawing.Point(149, 187)
        Me.sensG.Name = "sensG"
        Me.sensG.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensG.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensG.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.sensG.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensG.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensG.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sensG.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensG.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.sensG.Size = New System.Drawing.Size(55, 28)
        Me.sensG.TabIndex = 3
        Me.sensG.ToolTipActive = True
        '
        'sensHD
        '
        Me.sensHD.BackColor = System.Drawing.Color.Transparent
        Me.sensHD.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.sensHD.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.sensHD.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.sensHD.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.sensHD.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensHD.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensHD.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensHD.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensHD.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensHD.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensHD.ButtonType = DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType.Radio
        Me.sensHD.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.sensHD.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.sensHD.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.sensHD.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.sensHD.DisabledColor = System.Drawing.Color.Gray
        Me.sensHD.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.sensHD.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.sensHD.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensHD.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.sensHD.HoverForeColor = System.Drawing.Color.White
        Me.sensHD.Image = CType(resources.GetObject("sensHD.Image"), System.Drawing.Image)
        Me.sensHD.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sensHD.Location = New System.Drawing.Point(210, 119)
        Me.sensHD.Name = "sensHD"
        Me.sensHD.Selected = True
        Me.sensHD.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensHD.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensHD.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.sensHD.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensHD.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensHD.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sensHD.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensHD.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.sensHD.Size = New System.Drawing.Size(27, 53)
        Me.sensHD.TabIndex = 4
        Me.sensHD.ToolTipActive = True
        '
        'sensD
        '
        Me.sensD.BackColor = System.Drawing.Color.Transparent
        Me.sensD.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.sensD.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.sensD.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.sensD.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.sensD.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensD.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensD.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensD.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensD.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensD.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensD.ButtonType = DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType.Radio
        Me.sensD.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.sensD.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.sensD.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.sensD.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.sensD.DisabledColor = System.Drawing.Color.Gray
        Me.sensD.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.sensD.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.sensD.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensD.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.sensD.HoverForeColor = System.Drawing.Color.White
        Me.sensD.Image = CType(resources.GetObject("sensD.Image"), System.Drawing.Image)
        Me.sensD.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sensD.Location = New System.Drawing.Point(44, 187)
        Me.sensD.Name = "sensD"
        Me.sensD.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensD.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensD.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.sensD.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensD.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensD.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sensD.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensD.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.sensD.Size = New System.Drawing.Size(55, 28)
        Me.sensD.TabIndex = 5
        Me.sensD.ToolTipActive = True
        '
        'sensHG
        '
        Me.sensHG.BackColor = System.Drawing.Color.Transparent
        Me.sensHG.BackColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.sensHG.BackColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.sensHG.BackColorTop1 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.sensHG.BackColorTop2 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.sensHG.BorderHoverInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensHG.BorderHoverOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensHG.BorderNormalInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensHG.BorderNormalOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensHG.BorderSelectedInColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.sensHG.BorderSelectedOutColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.sensHG.ButtonType = DesignUI.CustomUI.Forms.Controls.HoverGradientButton.HoverButtonType.Radio
        Me.sensHG.ClickColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.sensHG.ClickColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.sensHG.ClickColorTop1 = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.sensHG.ClickColorTop2 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.sensHG.DisabledColor = System.Drawing.Color.Gray
        Me.sensHG.HoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.sensHG.HoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.sensHG.HoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensHG.HoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.sensHG.HoverForeColor = System.Drawing.Color.White
        Me.sensHG.Image = CType(resources.GetObject("sensHG.Image"), System.Drawing.Image)
        Me.sensHG.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sensHG.Location = New System.Drawing.Point(11, 119)
        Me.sensHG.Name = "sensHG"
        Me.sensHG.SelectedColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensHG.SelectedColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensHG.SelectedColorTop1 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.sensHG.SelectedColorTop2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.sensHG.SelectedHoverColorBottom1 = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.sensHG.SelectedHoverColorBottom2 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sensHG.SelectedHoverColorTop1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sensHG.SelectedHoverColorTop2 = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.sensHG.Size = New System.Drawing.Size(27, 53)
        Me.sensHG.TabIndex = 6
        Me.sensHG.ToolTipActive = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(170, 161)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 20)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(52, 161)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(26, 20)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'Fenetre_Ordre_Valeur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 258)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.sensHG)
        Me.Controls.Add(Me.sensD)
        Me.Controls.Add(Me.sensHD)
        Me.Controls.Add(Me.sensG)
        Me.Controls.Add(Me.pictureApercu)
        Me.Controls.Add(Me.boutonValid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Ordre_Valeur"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sens de la cartographie."
        CType(Me.pictureApercu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents pictureApercu As System.Windows.Forms.PictureBox
    Friend WithEvents sensG As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents sensHD As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents sensD As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents sensHG As DesignUI.CustomUI.Forms.Controls.HoverGradientButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
