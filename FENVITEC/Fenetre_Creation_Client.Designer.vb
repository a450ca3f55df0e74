<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Creation_Client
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
        Me.labelNomCli = New System.Windows.Forms.Label
        Me.labelAdresse1 = New System.Windows.Forms.Label
        Me.textNomCli = New System.Windows.Forms.TextBox
        Me.textAdresse1 = New System.Windows.Forms.TextBox
        Me.textAdresse2 = New System.Windows.Forms.TextBox
        Me.textCP = New System.Windows.Forms.TextBox
        Me.textville = New System.Windows.Forms.TextBox
        Me.labelobser = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.boutonValid = New Glass.GlassButton
        Me.boutonAnnul = New Glass.GlassButton
        Me.Panel1 = New UI.Glass.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelNomCli
        '
        Me.labelNomCli.AutoSize = True
        Me.labelNomCli.Location = New System.Drawing.Point(14, 15)
        Me.labelNomCli.Name = "labelNomCli"
        Me.labelNomCli.Size = New System.Drawing.Size(115, 13)
        Me.labelNomCli.TabIndex = 0
        Me.labelNomCli.Text = "Nom / Raison sociale :"
        '
        'labelAdresse1
        '
        Me.labelAdresse1.AutoSize = True
        Me.labelAdresse1.Location = New System.Drawing.Point(14, 41)
        Me.labelAdresse1.Name = "labelAdresse1"
        Me.labelAdresse1.Size = New System.Drawing.Size(51, 13)
        Me.labelAdresse1.TabIndex = 1
        Me.labelAdresse1.Text = "Adresse :"
        '
        'textNomCli
        '
        Me.textNomCli.Location = New System.Drawing.Point(135, 12)
        Me.textNomCli.MaxLength = 70
        Me.textNomCli.Name = "textNomCli"
        Me.textNomCli.Size = New System.Drawing.Size(220, 20)
        Me.textNomCli.TabIndex = 2
        '
        'textAdresse1
        '
        Me.textAdresse1.Location = New System.Drawing.Point(135, 38)
        Me.textAdresse1.MaxLength = 100
        Me.textAdresse1.Name = "textAdresse1"
        Me.textAdresse1.Size = New System.Drawing.Size(220, 20)
        Me.textAdresse1.TabIndex = 3
        '
        'textAdresse2
        '
        Me.textAdresse2.Location = New System.Drawing.Point(135, 64)
        Me.textAdresse2.MaxLength = 100
        Me.textAdresse2.Name = "textAdresse2"
        Me.textAdresse2.Size = New System.Drawing.Size(220, 20)
        Me.textAdresse2.TabIndex = 4
        '
        'textCP
        '
        Me.textCP.Location = New System.Drawing.Point(135, 90)
        Me.textCP.MaxLength = 6
        Me.textCP.Name = "textCP"
        Me.textCP.Size = New System.Drawing.Size(61, 20)
        Me.textCP.TabIndex = 5
        '
        'textville
        '
        Me.textville.Location = New System.Drawing.Point(202, 90)
        Me.textville.MaxLength = 100
        Me.textville.Name = "textville"
        Me.textville.Size = New System.Drawing.Size(153, 20)
        Me.textville.TabIndex = 6
        '
        'labelobser
        '
        Me.labelobser.AutoSize = True
        Me.labelobser.Location = New System.Drawing.Point(14, 119)
        Me.labelobser.Name = "labelobser"
        Me.labelobser.Size = New System.Drawing.Size(70, 13)
        Me.labelobser.TabIndex = 7
        Me.labelobser.Text = "Observation :"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(135, 116)
        Me.TextBox1.MaxLength = 255
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(220, 52)
        Me.TextBox1.TabIndex = 8
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(280, 174)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 9
        Me.boutonValid.Text = "Valider"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(14, 174)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 10
        Me.boutonAnnul.Text = "Annuler"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.labelNomCli)
        Me.Panel1.Controls.Add(Me.boutonAnnul)
        Me.Panel1.Controls.Add(Me.labelAdresse1)
        Me.Panel1.Controls.Add(Me.boutonValid)
        Me.Panel1.Controls.Add(Me.textNomCli)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.textAdresse1)
        Me.Panel1.Controls.Add(Me.labelobser)
        Me.Panel1.Controls.Add(Me.textAdresse2)
        Me.Panel1.Controls.Add(Me.textville)
        Me.Panel1.Controls.Add(Me.textCP)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.GlassColor = System.Drawing.Color.Sienna
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.MouseReflection = True
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Opacity = 25
        Me.Panel1.Radius = 5.0!
        Me.Panel1.Size = New System.Drawing.Size(367, 209)
        Me.Panel1.TabIndex = 11
        '
        'Fenetre_Creation_Client
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 209)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Creation_Client"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Société :"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelNomCli As System.Windows.Forms.Label
    Friend WithEvents labelAdresse1 As System.Windows.Forms.Label
    Friend WithEvents textNomCli As System.Windows.Forms.TextBox
    Friend WithEvents textAdresse1 As System.Windows.Forms.TextBox
    Friend WithEvents textAdresse2 As System.Windows.Forms.TextBox
    Friend WithEvents textCP As System.Windows.Forms.TextBox
    Friend WithEvents textville As System.Windows.Forms.TextBox
    Friend WithEvents labelobser As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents Panel1 As UI.Glass.Panel
End Class
