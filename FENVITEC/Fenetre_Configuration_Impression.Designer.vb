<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Configuration_Impression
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
        Me.choix_logo = New System.Windows.Forms.OpenFileDialog
        Me.groupInfoFour = New System.Windows.Forms.GroupBox
        Me.textCP = New System.Windows.Forms.TextBox
        Me.textAdresse3 = New System.Windows.Forms.TextBox
        Me.textAdresse2 = New System.Windows.Forms.TextBox
        Me.textAdresse1 = New System.Windows.Forms.TextBox
        Me.labelAdresse = New System.Windows.Forms.Label
        Me.textRS = New System.Windows.Forms.TextBox
        Me.labelRS = New System.Windows.Forms.Label
        Me.boutonRecher = New Glass.GlassButton
        Me.pictureLogo = New System.Windows.Forms.PictureBox
        Me.labelLogo = New System.Windows.Forms.Label
        Me.groupInfoClient = New System.Windows.Forms.GroupBox
        Me.textMention = New System.Windows.Forms.TextBox
        Me.labelMentions = New System.Windows.Forms.Label
        Me.boutonAnnul = New Glass.GlassButton
        Me.boutonValid = New Glass.GlassButton
        Me.groupInfoFour.SuspendLayout()
        CType(Me.pictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupInfoClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'choix_logo
        '
        Me.choix_logo.Filter = """Fichiers image |*.bmp;*.gif;*.jpg;*.png"
        '
        'groupInfoFour
        '
        Me.groupInfoFour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupInfoFour.Controls.Add(Me.textCP)
        Me.groupInfoFour.Controls.Add(Me.textAdresse3)
        Me.groupInfoFour.Controls.Add(Me.textAdresse2)
        Me.groupInfoFour.Controls.Add(Me.textAdresse1)
        Me.groupInfoFour.Controls.Add(Me.labelAdresse)
        Me.groupInfoFour.Controls.Add(Me.textRS)
        Me.groupInfoFour.Controls.Add(Me.labelRS)
        Me.groupInfoFour.Controls.Add(Me.boutonRecher)
        Me.groupInfoFour.Controls.Add(Me.pictureLogo)
        Me.groupInfoFour.Controls.Add(Me.labelLogo)
        Me.groupInfoFour.Location = New System.Drawing.Point(12, 12)
        Me.groupInfoFour.Name = "groupInfoFour"
        Me.groupInfoFour.Size = New System.Drawing.Size(335, 124)
        Me.groupInfoFour.TabIndex = 0
        Me.groupInfoFour.TabStop = False
        Me.groupInfoFour.Text = "En-tête de page :"
        '
        'textCP
        '
        Me.textCP.Location = New System.Drawing.Point(94, 94)
        Me.textCP.MaxLength = 6
        Me.textCP.Name = "textCP"
        Me.textCP.Size = New System.Drawing.Size(64, 20)
        Me.textCP.TabIndex = 9
        '
        'textAdresse3
        '
        Me.textAdresse3.Location = New System.Drawing.Point(164, 94)
        Me.textAdresse3.MaxLength = 100
        Me.textAdresse3.Name = "textAdresse3"
        Me.textAdresse3.Size = New System.Drawing.Size(165, 20)
        Me.textAdresse3.TabIndex = 8
        '
        'textAdresse2
        '
        Me.textAdresse2.Location = New System.Drawing.Point(94, 68)
        Me.textAdresse2.MaxLength = 150
        Me.textAdresse2.Name = "textAdresse2"
        Me.textAdresse2.Size = New System.Drawing.Size(235, 20)
        Me.textAdresse2.TabIndex = 7
        '
        'textAdresse1
        '
        Me.textAdresse1.Location = New System.Drawing.Point(94, 42)
        Me.textAdresse1.MaxLength = 150
        Me.textAdresse1.Name = "textAdresse1"
        Me.textAdresse1.Size = New System.Drawing.Size(235, 20)
        Me.textAdresse1.TabIndex = 6
        '
        'labelAdresse
        '
        Me.labelAdresse.AutoSize = True
        Me.labelAdresse.Location = New System.Drawing.Point(6, 45)
        Me.labelAdresse.Name = "labelAdresse"
        Me.labelAdresse.Size = New System.Drawing.Size(51, 13)
        Me.labelAdresse.TabIndex = 5
        Me.labelAdresse.Text = "Adresse :"
        '
        'textRS
        '
        Me.textRS.Location = New System.Drawing.Point(94, 16)
        Me.textRS.MaxLength = 100
        Me.textRS.Name = "textRS"
        Me.textRS.Size = New System.Drawing.Size(235, 20)
        Me.textRS.TabIndex = 4
        '
        'labelRS
        '
        Me.labelRS.AutoSize = True
        Me.labelRS.Location = New System.Drawing.Point(6, 19)
        Me.labelRS.Name = "labelRS"
        Me.labelRS.Size = New System.Drawing.Size(82, 13)
        Me.labelRS.TabIndex = 3
        Me.labelRS.Text = "Raison sociale :"
        '
        'boutonRecher
        '
        Me.boutonRecher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.boutonRecher.Location = New System.Drawing.Point(203, 14)
        Me.boutonRecher.Name = "boutonRecher"
        Me.boutonRecher.Size = New System.Drawing.Size(86, 23)
        Me.boutonRecher.TabIndex = 2
        Me.boutonRecher.Text = "Rechercher..."
        Me.boutonRecher.Visible = False
        '
        'pictureLogo
        '
        Me.pictureLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictureLogo.BackColor = System.Drawing.Color.White
        Me.pictureLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureLogo.Location = New System.Drawing.Point(204, 42)
        Me.pictureLogo.Name = "pictureLogo"
        Me.pictureLogo.Size = New System.Drawing.Size(125, 72)
        Me.pictureLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictureLogo.TabIndex = 1
        Me.pictureLogo.TabStop = False
        Me.pictureLogo.Visible = False
        '
        'labelLogo
        '
        Me.labelLogo.AutoSize = True
        Me.labelLogo.Location = New System.Drawing.Point(6, 16)
        Me.labelLogo.Name = "labelLogo"
        Me.labelLogo.Size = New System.Drawing.Size(37, 13)
        Me.labelLogo.TabIndex = 0
        Me.labelLogo.Text = "Logo :"
        Me.labelLogo.Visible = False
        '
        'groupInfoClient
        '
        Me.groupInfoClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupInfoClient.Controls.Add(Me.textMention)
        Me.groupInfoClient.Controls.Add(Me.labelMentions)
        Me.groupInfoClient.Location = New System.Drawing.Point(12, 142)
        Me.groupInfoClient.Name = "groupInfoClient"
        Me.groupInfoClient.Size = New System.Drawing.Size(335, 130)
        Me.groupInfoClient.TabIndex = 1
        Me.groupInfoClient.TabStop = False
        Me.groupInfoClient.Text = "Pied de page :"
        '
        'textMention
        '
        Me.textMention.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textMention.Location = New System.Drawing.Point(9, 32)
        Me.textMention.MaxLength = 500
        Me.textMention.Multiline = True
        Me.textMention.Name = "textMention"
        Me.textMention.Size = New System.Drawing.Size(320, 92)
        Me.textMention.TabIndex = 1
        '
        'labelMentions
        '
        Me.labelMentions.AutoSize = True
        Me.labelMentions.Location = New System.Drawing.Point(6, 16)
        Me.labelMentions.Name = "labelMentions"
        Me.labelMentions.Size = New System.Drawing.Size(92, 13)
        Me.labelMentions.TabIndex = 0
        Me.labelMentions.Text = "Mentions légales :"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(12, 278)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 2
        Me.boutonAnnul.Text = "Annuler"
        '
        'boutonValid
        '
        Me.boutonValid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(272, 278)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 3
        Me.boutonValid.Text = "Valider"
        '
        'Fenetre_Configuration_Impression
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 312)
        Me.Controls.Add(Me.boutonValid)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.groupInfoClient)
        Me.Controls.Add(Me.groupInfoFour)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Configuration_Impression"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuration des documents :"
        Me.groupInfoFour.ResumeLayout(False)
        Me.groupInfoFour.PerformLayout()
        CType(Me.pictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupInfoClient.ResumeLayout(False)
        Me.groupInfoClient.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents choix_logo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents groupInfoFour As System.Windows.Forms.GroupBox
    Friend WithEvents groupInfoClient As System.Windows.Forms.GroupBox
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents pictureLogo As System.Windows.Forms.PictureBox
    Friend WithEvents labelLogo As System.Windows.Forms.Label
    Friend WithEvents boutonRecher As Glass.GlassButton
    Friend WithEvents textRS As System.Windows.Forms.TextBox
    Friend WithEvents labelRS As System.Windows.Forms.Label
    Friend WithEvents textCP As System.Windows.Forms.TextBox
    Friend WithEvents textAdresse3 As System.Windows.Forms.TextBox
    Friend WithEvents textAdresse2 As System.Windows.Forms.TextBox
    Friend WithEvents textAdresse1 As System.Windows.Forms.TextBox
    Friend WithEvents labelAdresse As System.Windows.Forms.Label
    Friend WithEvents textMention As System.Windows.Forms.TextBox
    Friend WithEvents labelMentions As System.Windows.Forms.Label
End Class
