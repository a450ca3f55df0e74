<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Commentaire_General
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
        Me.boutonValid = New Glass.GlassButton
        Me.labelComment = New System.Windows.Forms.Label
        Me.textComment = New System.Windows.Forms.TextBox
        Me.Panel1 = New UI.Glass.Panel
        Me.lblRefFichier = New System.Windows.Forms.Label
        Me.txtRefFichier = New System.Windows.Forms.TextBox
        Me.lblNumEtalon = New System.Windows.Forms.Label
        Me.txtNumEtalon = New System.Windows.Forms.TextBox
        Me.lblDateEtalon = New System.Windows.Forms.Label
        Me.txtDateEtalon = New System.Windows.Forms.TextBox
        Me.lblNumSerieCell = New System.Windows.Forms.Label
        Me.txtNumSerieCell = New System.Windows.Forms.TextBox
        Me.lblNumSerieApp = New System.Windows.Forms.Label
        Me.txtNumSerieApp = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'boutonValid
        '
        Me.boutonValid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(273, 247)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 0
        Me.boutonValid.Text = "Valider"
        '
        'labelComment
        '
        Me.labelComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelComment.AutoSize = True
        Me.labelComment.Location = New System.Drawing.Point(12, 205)
        Me.labelComment.Name = "labelComment"
        Me.labelComment.Size = New System.Drawing.Size(176, 13)
        Me.labelComment.TabIndex = 1
        Me.labelComment.Text = "Commentaire général sur ce relevé :"
        '
        'textComment
        '
        Me.textComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textComment.Location = New System.Drawing.Point(15, 221)
        Me.textComment.MaxLength = 255
        Me.textComment.Name = "textComment"
        Me.textComment.Size = New System.Drawing.Size(333, 20)
        Me.textComment.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblRefFichier)
        Me.Panel1.Controls.Add(Me.txtRefFichier)
        Me.Panel1.Controls.Add(Me.lblNumEtalon)
        Me.Panel1.Controls.Add(Me.txtNumEtalon)
        Me.Panel1.Controls.Add(Me.lblDateEtalon)
        Me.Panel1.Controls.Add(Me.txtDateEtalon)
        Me.Panel1.Controls.Add(Me.lblNumSerieCell)
        Me.Panel1.Controls.Add(Me.txtNumSerieCell)
        Me.Panel1.Controls.Add(Me.lblNumSerieApp)
        Me.Panel1.Controls.Add(Me.txtNumSerieApp)
        Me.Panel1.Controls.Add(Me.labelComment)
        Me.Panel1.Controls.Add(Me.textComment)
        Me.Panel1.Controls.Add(Me.boutonValid)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.GlassColor = System.Drawing.Color.Sienna
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.MouseReflection = True
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Opacity = 25
        Me.Panel1.Radius = 5.0!
        Me.Panel1.Size = New System.Drawing.Size(361, 282)
        Me.Panel1.TabIndex = 3
        '
        'lblRefFichier
        '
        Me.lblRefFichier.AutoSize = True
        Me.lblRefFichier.Location = New System.Drawing.Point(12, 165)
        Me.lblRefFichier.Name = "lblRefFichier"
        Me.lblRefFichier.Size = New System.Drawing.Size(176, 13)
        Me.lblRefFichier.TabIndex = 11
        Me.lblRefFichier.Text = "Commentaire général sur ce relevé :"
        '
        'txtRefFichier
        '
        Me.txtRefFichier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefFichier.Location = New System.Drawing.Point(15, 181)
        Me.txtRefFichier.MaxLength = 255
        Me.txtRefFichier.Name = "txtRefFichier"
        Me.txtRefFichier.Size = New System.Drawing.Size(333, 20)
        Me.txtRefFichier.TabIndex = 12
        '
        'lblNumEtalon
        '
        Me.lblNumEtalon.AutoSize = True
        Me.lblNumEtalon.Location = New System.Drawing.Point(12, 126)
        Me.lblNumEtalon.Name = "lblNumEtalon"
        Me.lblNumEtalon.Size = New System.Drawing.Size(176, 13)
        Me.lblNumEtalon.TabIndex = 9
        Me.lblNumEtalon.Text = "Commentaire général sur ce relevé :"
        '
        'txtNumEtalon
        '
        Me.txtNumEtalon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumEtalon.Location = New System.Drawing.Point(15, 142)
        Me.txtNumEtalon.MaxLength = 255
        Me.txtNumEtalon.Name = "txtNumEtalon"
        Me.txtNumEtalon.Size = New System.Drawing.Size(333, 20)
        Me.txtNumEtalon.TabIndex = 10
        '
        'lblDateEtalon
        '
        Me.lblDateEtalon.AutoSize = True
        Me.lblDateEtalon.Location = New System.Drawing.Point(12, 87)
        Me.lblDateEtalon.Name = "lblDateEtalon"
        Me.lblDateEtalon.Size = New System.Drawing.Size(176, 13)
        Me.lblDateEtalon.TabIndex = 7
        Me.lblDateEtalon.Text = "Commentaire général sur ce relevé :"
        '
        'txtDateEtalon
        '
        Me.txtDateEtalon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateEtalon.Location = New System.Drawing.Point(15, 103)
        Me.txtDateEtalon.MaxLength = 255
        Me.txtDateEtalon.Name = "txtDateEtalon"
        Me.txtDateEtalon.Size = New System.Drawing.Size(333, 20)
        Me.txtDateEtalon.TabIndex = 8
        '
        'lblNumSerieCell
        '
        Me.lblNumSerieCell.AutoSize = True
        Me.lblNumSerieCell.Location = New System.Drawing.Point(12, 48)
        Me.lblNumSerieCell.Name = "lblNumSerieCell"
        Me.lblNumSerieCell.Size = New System.Drawing.Size(176, 13)
        Me.lblNumSerieCell.TabIndex = 5
        Me.lblNumSerieCell.Text = "Commentaire général sur ce relevé :"
        '
        'txtNumSerieCell
        '
        Me.txtNumSerieCell.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumSerieCell.Location = New System.Drawing.Point(15, 64)
        Me.txtNumSerieCell.MaxLength = 255
        Me.txtNumSerieCell.Name = "txtNumSerieCell"
        Me.txtNumSerieCell.Size = New System.Drawing.Size(333, 20)
        Me.txtNumSerieCell.TabIndex = 6
        '
        'lblNumSerieApp
        '
        Me.lblNumSerieApp.AutoSize = True
        Me.lblNumSerieApp.Location = New System.Drawing.Point(12, 9)
        Me.lblNumSerieApp.Name = "lblNumSerieApp"
        Me.lblNumSerieApp.Size = New System.Drawing.Size(176, 13)
        Me.lblNumSerieApp.TabIndex = 3
        Me.lblNumSerieApp.Text = "Commentaire général sur ce relevé :"
        '
        'txtNumSerieApp
        '
        Me.txtNumSerieApp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumSerieApp.Location = New System.Drawing.Point(15, 25)
        Me.txtNumSerieApp.MaxLength = 255
        Me.txtNumSerieApp.Name = "txtNumSerieApp"
        Me.txtNumSerieApp.Size = New System.Drawing.Size(333, 20)
        Me.txtNumSerieApp.TabIndex = 4
        '
        'Fenetre_Commentaire_General
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 282)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Commentaire_General"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Commentaire général :"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents labelComment As System.Windows.Forms.Label
    Friend WithEvents textComment As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As UI.Glass.Panel
    Friend WithEvents lblRefFichier As System.Windows.Forms.Label
    Friend WithEvents txtRefFichier As System.Windows.Forms.TextBox
    Friend WithEvents lblNumEtalon As System.Windows.Forms.Label
    Friend WithEvents txtNumEtalon As System.Windows.Forms.TextBox
    Friend WithEvents lblDateEtalon As System.Windows.Forms.Label
    Friend WithEvents txtDateEtalon As System.Windows.Forms.TextBox
    Friend WithEvents lblNumSerieCell As System.Windows.Forms.Label
    Friend WithEvents txtNumSerieCell As System.Windows.Forms.TextBox
    Friend WithEvents lblNumSerieApp As System.Windows.Forms.Label
    Friend WithEvents txtNumSerieApp As System.Windows.Forms.TextBox
End Class
