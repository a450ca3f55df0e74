<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_ChangerNom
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
        Me.Panel1 = New UI.Glass.Panel
        Me.boutonAnnuler = New Glass.GlassButton
        Me.textBoxNom = New System.Windows.Forms.TextBox
        Me.boutonValid = New Glass.GlassButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.boutonAnnuler)
        Me.Panel1.Controls.Add(Me.textBoxNom)
        Me.Panel1.Controls.Add(Me.boutonValid)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.GlassColor = System.Drawing.Color.Sienna
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.MouseReflection = True
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Opacity = 25
        Me.Panel1.Radius = 5!
        Me.Panel1.Size = New System.Drawing.Size(323, 79)
        Me.Panel1.TabIndex = 0
        '
        'boutonAnnuler
        '
        Me.boutonAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnuler.Location = New System.Drawing.Point(15, 38)
        Me.boutonAnnuler.Name = "boutonAnnuler"
        Me.boutonAnnuler.Size = New System.Drawing.Size(76, 29)
        Me.boutonAnnuler.TabIndex = 2
        Me.boutonAnnuler.Text = "Annuler"
        '
        'textBoxNom
        '
        Me.textBoxNom.Location = New System.Drawing.Point(15, 12)
        Me.textBoxNom.Name = "textBoxNom"
        Me.textBoxNom.Size = New System.Drawing.Size(296, 20)
        Me.textBoxNom.TabIndex = 0
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(235, 38)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(76, 29)
        Me.boutonValid.TabIndex = 1
        Me.boutonValid.Text = "Valider"
        '
        'Fenetre_ChangerNom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(323, 79)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_ChangerNom"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nom :"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As UI.Glass.Panel
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents textBoxNom As System.Windows.Forms.TextBox
    Friend WithEvents boutonAnnuler As Glass.GlassButton
End Class
