<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_A_Propos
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
        Me.labelNom = New System.Windows.Forms.Label
        Me.boutonFermer = New Glass.GlassButton
        Me.SuspendLayout()
        '
        'labelNom
        '
        Me.labelNom.AutoSize = True
        Me.labelNom.Location = New System.Drawing.Point(12, 15)
        Me.labelNom.Name = "labelNom"
        Me.labelNom.Size = New System.Drawing.Size(0, 13)
        Me.labelNom.TabIndex = 0
        '
        'boutonFermer
        '
        Me.boutonFermer.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonFermer.Location = New System.Drawing.Point(196, 44)
        Me.boutonFermer.Name = "boutonFermer"
        Me.boutonFermer.Size = New System.Drawing.Size(75, 23)
        Me.boutonFermer.TabIndex = 1
        Me.boutonFermer.Text = "Fermer"
        '
        'Fenetre_A_Propos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(283, 79)
        Me.Controls.Add(Me.boutonFermer)
        Me.Controls.Add(Me.labelNom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_A_Propos"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "A propos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelNom As System.Windows.Forms.Label
    Friend WithEvents boutonFermer As Glass.GlassButton
End Class
