<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Infos_Poste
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
        Me.textDescri = New System.Windows.Forms.TextBox
        Me.GlassButton1 = New Glass.GlassButton
        Me.SuspendLayout()
        '
        'textDescri
        '
        Me.textDescri.Location = New System.Drawing.Point(12, 12)
        Me.textDescri.Multiline = True
        Me.textDescri.Name = "textDescri"
        Me.textDescri.ReadOnly = True
        Me.textDescri.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.textDescri.Size = New System.Drawing.Size(259, 124)
        Me.textDescri.TabIndex = 0
        Me.textDescri.TabStop = False
        '
        'GlassButton1
        '
        Me.GlassButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.GlassButton1.Location = New System.Drawing.Point(196, 142)
        Me.GlassButton1.Name = "GlassButton1"
        Me.GlassButton1.Size = New System.Drawing.Size(75, 23)
        Me.GlassButton1.TabIndex = 1
        Me.GlassButton1.Text = "Fermer"
        '
        'Fenetre_Infos_Poste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(283, 174)
        Me.Controls.Add(Me.GlassButton1)
        Me.Controls.Add(Me.textDescri)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Infos_Poste"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informations sur le poste de travail."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents textDescri As System.Windows.Forms.TextBox
    Friend WithEvents GlassButton1 As Glass.GlassButton
End Class
