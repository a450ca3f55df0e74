<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Fond_Picture
    Inherits System.Windows.Forms.Form

    'Form écrase la méthode Dispose pour nettoyer la liste des composants.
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
        Me.picture_apercu = New System.Windows.Forms.PictureBox
        Me.labelType = New System.Windows.Forms.Label
        Me.boutonValid = New Glass.GlassButton
        Me.boutonAnnul = New Glass.GlassButton
        Me.comboStyle = New System.Windows.Forms.ComboBox
        Me.labelCoul1 = New System.Windows.Forms.Label
        Me.labelCoul3 = New System.Windows.Forms.Label
        Me.labelCoul2 = New System.Windows.Forms.Label
        Me.labelCoul4 = New System.Windows.Forms.Label
        Me.pict1 = New System.Windows.Forms.PictureBox
        Me.pict2 = New System.Windows.Forms.PictureBox
        Me.pict4 = New System.Windows.Forms.PictureBox
        Me.pict3 = New System.Windows.Forms.PictureBox
        Me.choixCouleur = New System.Windows.Forms.ColorDialog
        CType(Me.picture_apercu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picture_apercu
        '
        Me.picture_apercu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picture_apercu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picture_apercu.Location = New System.Drawing.Point(160, 12)
        Me.picture_apercu.Name = "picture_apercu"
        Me.picture_apercu.Size = New System.Drawing.Size(236, 186)
        Me.picture_apercu.TabIndex = 0
        Me.picture_apercu.TabStop = False
        '
        'labelType
        '
        Me.labelType.AutoSize = True
        Me.labelType.Location = New System.Drawing.Point(12, 12)
        Me.labelType.Name = "labelType"
        Me.labelType.Size = New System.Drawing.Size(94, 13)
        Me.labelType.TabIndex = 1
        Me.labelType.Text = "Type de dégradé :"
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(321, 204)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 2
        Me.boutonValid.Text = "Valider"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(15, 204)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 3
        Me.boutonAnnul.Text = "Annuler"
        '
        'comboStyle
        '
        Me.comboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStyle.FormattingEnabled = True
        Me.comboStyle.Items.AddRange(New Object() {"Vertical", "Horizontal", "Diagonal droite", "Diagonal gauche"})
        Me.comboStyle.Location = New System.Drawing.Point(15, 28)
        Me.comboStyle.MaxDropDownItems = 4
        Me.comboStyle.Name = "comboStyle"
        Me.comboStyle.Size = New System.Drawing.Size(139, 21)
        Me.comboStyle.TabIndex = 4
        '
        'labelCoul1
        '
        Me.labelCoul1.AutoSize = True
        Me.labelCoul1.Location = New System.Drawing.Point(12, 67)
        Me.labelCoul1.Name = "labelCoul1"
        Me.labelCoul1.Size = New System.Drawing.Size(58, 13)
        Me.labelCoul1.TabIndex = 5
        Me.labelCoul1.Text = "Couleur 1 :"
        '
        'labelCoul3
        '
        Me.labelCoul3.AutoSize = True
        Me.labelCoul3.Location = New System.Drawing.Point(12, 133)
        Me.labelCoul3.Name = "labelCoul3"
        Me.labelCoul3.Size = New System.Drawing.Size(58, 13)
        Me.labelCoul3.TabIndex = 6
        Me.labelCoul3.Text = "Couleur 3 :"
        '
        'labelCoul2
        '
        Me.labelCoul2.AutoSize = True
        Me.labelCoul2.Location = New System.Drawing.Point(12, 100)
        Me.labelCoul2.Name = "labelCoul2"
        Me.labelCoul2.Size = New System.Drawing.Size(58, 13)
        Me.labelCoul2.TabIndex = 7
        Me.labelCoul2.Text = "Couleur 2 :"
        '
        'labelCoul4
        '
        Me.labelCoul4.AutoSize = True
        Me.labelCoul4.Location = New System.Drawing.Point(12, 166)
        Me.labelCoul4.Name = "labelCoul4"
        Me.labelCoul4.Size = New System.Drawing.Size(58, 13)
        Me.labelCoul4.TabIndex = 8
        Me.labelCoul4.Text = "Couleur 4 :"
        '
        'pict1
        '
        Me.pict1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict1.Location = New System.Drawing.Point(111, 67)
        Me.pict1.Name = "pict1"
        Me.pict1.Size = New System.Drawing.Size(43, 27)
        Me.pict1.TabIndex = 9
        Me.pict1.TabStop = False
        '
        'pict2
        '
        Me.pict2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict2.Location = New System.Drawing.Point(111, 100)
        Me.pict2.Name = "pict2"
        Me.pict2.Size = New System.Drawing.Size(43, 27)
        Me.pict2.TabIndex = 10
        Me.pict2.TabStop = False
        '
        'pict4
        '
        Me.pict4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict4.Location = New System.Drawing.Point(111, 166)
        Me.pict4.Name = "pict4"
        Me.pict4.Size = New System.Drawing.Size(43, 27)
        Me.pict4.TabIndex = 11
        Me.pict4.TabStop = False
        '
        'pict3
        '
        Me.pict3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict3.Location = New System.Drawing.Point(111, 133)
        Me.pict3.Name = "pict3"
        Me.pict3.Size = New System.Drawing.Size(43, 27)
        Me.pict3.TabIndex = 12
        Me.pict3.TabStop = False
        '
        'choixCouleur
        '
        Me.choixCouleur.AnyColor = True
        Me.choixCouleur.FullOpen = True
        '
        'Fenetre_Fond_Picture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 240)
        Me.Controls.Add(Me.pict3)
        Me.Controls.Add(Me.pict4)
        Me.Controls.Add(Me.pict2)
        Me.Controls.Add(Me.pict1)
        Me.Controls.Add(Me.labelCoul4)
        Me.Controls.Add(Me.labelCoul2)
        Me.Controls.Add(Me.labelCoul3)
        Me.Controls.Add(Me.labelCoul1)
        Me.Controls.Add(Me.comboStyle)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.boutonValid)
        Me.Controls.Add(Me.labelType)
        Me.Controls.Add(Me.picture_apercu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Fond_Picture"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fond des graphiques."
        CType(Me.picture_apercu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picture_apercu As System.Windows.Forms.PictureBox
    Friend WithEvents labelType As System.Windows.Forms.Label
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents comboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents labelCoul1 As System.Windows.Forms.Label
    Friend WithEvents labelCoul3 As System.Windows.Forms.Label
    Friend WithEvents labelCoul2 As System.Windows.Forms.Label
    Friend WithEvents labelCoul4 As System.Windows.Forms.Label
    Friend WithEvents pict1 As System.Windows.Forms.PictureBox
    Friend WithEvents pict2 As System.Windows.Forms.PictureBox
    Friend WithEvents pict4 As System.Windows.Forms.PictureBox
    Friend WithEvents pict3 As System.Windows.Forms.PictureBox
    Friend WithEvents choixCouleur As System.Windows.Forms.ColorDialog
End Class
