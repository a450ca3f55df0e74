<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Choix_Imprimer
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
        Me.boutonValid = New Glass.GlassButton()
        Me.boutonAnnul = New Glass.GlassButton()
        Me.checkStat = New System.Windows.Forms.CheckBox()
        Me.checkVal = New System.Windows.Forms.CheckBox()
        Me.checkNonVal = New System.Windows.Forms.CheckBox()
        Me.checkComm = New System.Windows.Forms.CheckBox()
        Me.checkSpa = New System.Windows.Forms.CheckBox()
        Me.checkTemp = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New UI.Glass.Panel()
        Me.boxmarque = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'boutonValid
        '
        Me.boutonValid.BackColor = System.Drawing.Color.Chocolate
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.FadeOnFocus = True
        Me.boutonValid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonValid.ForeColor = System.Drawing.Color.MidnightBlue
        Me.boutonValid.GlowColor = System.Drawing.Color.OrangeRed
        Me.boutonValid.Location = New System.Drawing.Point(125, 127)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.ShineColor = System.Drawing.Color.Chocolate
        Me.boutonValid.Size = New System.Drawing.Size(74, 22)
        Me.boutonValid.TabIndex = 6
        Me.boutonValid.Text = "OK"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.BackColor = System.Drawing.Color.Chocolate
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.FadeOnFocus = True
        Me.boutonAnnul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonAnnul.ForeColor = System.Drawing.Color.MidnightBlue
        Me.boutonAnnul.GlowColor = System.Drawing.Color.OrangeRed
        Me.boutonAnnul.Location = New System.Drawing.Point(8, 127)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.ShineColor = System.Drawing.Color.Chocolate
        Me.boutonAnnul.Size = New System.Drawing.Size(74, 22)
        Me.boutonAnnul.TabIndex = 7
        Me.boutonAnnul.Text = "Annuler"
        '
        'checkStat
        '
        Me.checkStat.AutoSize = True
        Me.checkStat.Checked = True
        Me.checkStat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkStat.Location = New System.Drawing.Point(116, 16)
        Me.checkStat.Name = "checkStat"
        Me.checkStat.Size = New System.Drawing.Size(83, 17)
        Me.checkStat.TabIndex = 0
        Me.checkStat.Text = "Statistiques."
        Me.checkStat.UseVisualStyleBackColor = True
        Me.checkStat.Visible = False
        '
        'checkVal
        '
        Me.checkVal.AutoSize = True
        Me.checkVal.Location = New System.Drawing.Point(8, 12)
        Me.checkVal.Name = "checkVal"
        Me.checkVal.Size = New System.Drawing.Size(110, 17)
        Me.checkVal.TabIndex = 1
        Me.checkVal.Text = "Valeurs relevées :"
        Me.checkVal.UseVisualStyleBackColor = True
        '
        'checkNonVal
        '
        Me.checkNonVal.AutoSize = True
        Me.checkNonVal.Location = New System.Drawing.Point(20, 35)
        Me.checkNonVal.Name = "checkNonVal"
        Me.checkNonVal.Size = New System.Drawing.Size(112, 17)
        Me.checkNonVal.TabIndex = 2
        Me.checkNonVal.Text = "Avec non valeurs."
        Me.checkNonVal.UseVisualStyleBackColor = True
        '
        'checkComm
        '
        Me.checkComm.AutoSize = True
        Me.checkComm.Location = New System.Drawing.Point(20, 58)
        Me.checkComm.Name = "checkComm"
        Me.checkComm.Size = New System.Drawing.Size(179, 17)
        Me.checkComm.TabIndex = 3
        Me.checkComm.Text = "Avec commentaires des valeurs."
        Me.checkComm.UseVisualStyleBackColor = True
        '
        'checkSpa
        '
        Me.checkSpa.AutoSize = True
        Me.checkSpa.Location = New System.Drawing.Point(8, 81)
        Me.checkSpa.Name = "checkSpa"
        Me.checkSpa.Size = New System.Drawing.Size(140, 17)
        Me.checkSpa.TabIndex = 4
        Me.checkSpa.Text = "Représentation spatiale."
        Me.checkSpa.UseVisualStyleBackColor = True
        '
        'checkTemp
        '
        Me.checkTemp.AutoSize = True
        Me.checkTemp.Location = New System.Drawing.Point(8, 104)
        Me.checkTemp.Name = "checkTemp"
        Me.checkTemp.Size = New System.Drawing.Size(152, 17)
        Me.checkTemp.TabIndex = 5
        Me.checkTemp.Text = "Représentation temporelle."
        Me.checkTemp.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.boxmarque)
        Me.Panel1.Controls.Add(Me.checkVal)
        Me.Panel1.Controls.Add(Me.checkTemp)
        Me.Panel1.Controls.Add(Me.boutonValid)
        Me.Panel1.Controls.Add(Me.checkSpa)
        Me.Panel1.Controls.Add(Me.boutonAnnul)
        Me.Panel1.Controls.Add(Me.checkComm)
        Me.Panel1.Controls.Add(Me.checkStat)
        Me.Panel1.Controls.Add(Me.checkNonVal)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.GlassColor = System.Drawing.Color.Sienna
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.MouseReflection = True
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Opacity = 25
        Me.Panel1.Radius = 5.0!
        Me.Panel1.Size = New System.Drawing.Size(211, 164)
        Me.Panel1.TabIndex = 8
        '
        'boxmarque
        '
        Me.boxmarque.AutoSize = True
        Me.boxmarque.Checked = True
        Me.boxmarque.CheckState = System.Windows.Forms.CheckState.Checked
        Me.boxmarque.Location = New System.Drawing.Point(8, 12)
        Me.boxmarque.Name = "boxmarque"
        Me.boxmarque.Size = New System.Drawing.Size(81, 17)
        Me.boxmarque.TabIndex = 8
        Me.boxmarque.Text = "CheckBox1"
        Me.boxmarque.UseVisualStyleBackColor = True
        Me.boxmarque.Visible = False
        '
        'Fenetre_Choix_Imprimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(211, 164)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Choix_Imprimer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choisir une impression :"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents boutonAnnul As Glass.GlassButton
    Friend WithEvents checkStat As System.Windows.Forms.CheckBox
    Friend WithEvents checkVal As System.Windows.Forms.CheckBox
    Friend WithEvents checkNonVal As System.Windows.Forms.CheckBox
    Friend WithEvents checkComm As System.Windows.Forms.CheckBox
    Friend WithEvents checkSpa As System.Windows.Forms.CheckBox
    Friend WithEvents checkTemp As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As UI.Glass.Panel
    Friend WithEvents boxmarque As System.Windows.Forms.CheckBox
End Class
