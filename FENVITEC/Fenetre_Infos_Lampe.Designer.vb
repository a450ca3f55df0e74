<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Infos_Lampe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.groupLumi = New System.Windows.Forms.GroupBox
        Me.labelFluxResult = New System.Windows.Forms.Label
        Me.labelFlux = New System.Windows.Forms.Label
        Me.labelAllumResult = New System.Windows.Forms.Label
        Me.labelAllum = New System.Windows.Forms.Label
        Me.labelNbrResult = New System.Windows.Forms.Label
        Me.labelNbr = New System.Windows.Forms.Label
        Me.labelRendeResult = New System.Windows.Forms.Label
        Me.labelRend = New System.Windows.Forms.Label
        Me.labelConstrResult = New System.Windows.Forms.Label
        Me.labelConstr = New System.Windows.Forms.Label
        Me.labelTypeResult = New System.Windows.Forms.Label
        Me.labelType = New System.Windows.Forms.Label
        Me.groupLampe = New System.Windows.Forms.GroupBox
        Me.labelDureeResult = New System.Windows.Forms.Label
        Me.labelEffiResult = New System.Windows.Forms.Label
        Me.labelFluLumiResult = New System.Windows.Forms.Label
        Me.labelIRCResult = New System.Windows.Forms.Label
        Me.labelTempResult = New System.Windows.Forms.Label
        Me.labelPuiResult = New System.Windows.Forms.Label
        Me.labelConstrLumiResult = New System.Windows.Forms.Label
        Me.labelTypeLumiResult = New System.Windows.Forms.Label
        Me.labelDuree = New System.Windows.Forms.Label
        Me.labelEffi = New System.Windows.Forms.Label
        Me.labelFluxTube = New System.Windows.Forms.Label
        Me.labelIRC = New System.Windows.Forms.Label
        Me.labelCouleur = New System.Windows.Forms.Label
        Me.labelpui = New System.Windows.Forms.Label
        Me.labelConstrlampe = New System.Windows.Forms.Label
        Me.labelTypeLampe = New System.Windows.Forms.Label
        Me.groupDescr = New System.Windows.Forms.GroupBox
        Me.textDescri = New System.Windows.Forms.TextBox
        Me.boutonFermer = New Glass.GlassButton
        Me.groupLumi.SuspendLayout()
        Me.groupLampe.SuspendLayout()
        Me.groupDescr.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupLumi
        '
        Me.groupLumi.Controls.Add(Me.labelFluxResult)
        Me.groupLumi.Controls.Add(Me.labelFlux)
        Me.groupLumi.Controls.Add(Me.labelAllumResult)
        Me.groupLumi.Controls.Add(Me.labelAllum)
        Me.groupLumi.Controls.Add(Me.labelNbrResult)
        Me.groupLumi.Controls.Add(Me.labelNbr)
        Me.groupLumi.Controls.Add(Me.labelRendeResult)
        Me.groupLumi.Controls.Add(Me.labelRend)
        Me.groupLumi.Controls.Add(Me.labelConstrResult)
        Me.groupLumi.Controls.Add(Me.labelConstr)
        Me.groupLumi.Controls.Add(Me.labelTypeResult)
        Me.groupLumi.Controls.Add(Me.labelType)
        Me.groupLumi.Location = New System.Drawing.Point(12, 12)
        Me.groupLumi.Name = "groupLumi"
        Me.groupLumi.Size = New System.Drawing.Size(345, 171)
        Me.groupLumi.TabIndex = 1
        Me.groupLumi.TabStop = False
        Me.groupLumi.Text = "Luminaire"
        '
        'labelFluxResult
        '
        Me.labelFluxResult.AutoSize = True
        Me.labelFluxResult.Location = New System.Drawing.Point(215, 149)
        Me.labelFluxResult.Name = "labelFluxResult"
        Me.labelFluxResult.Size = New System.Drawing.Size(0, 13)
        Me.labelFluxResult.TabIndex = 11
        '
        'labelFlux
        '
        Me.labelFlux.AutoSize = True
        Me.labelFlux.Location = New System.Drawing.Point(6, 149)
        Me.labelFlux.Name = "labelFlux"
        Me.labelFlux.Size = New System.Drawing.Size(76, 13)
        Me.labelFlux.TabIndex = 10
        Me.labelFlux.Text = "Flux lumineux :"
        '
        'labelAllumResult
        '
        Me.labelAllumResult.AutoSize = True
        Me.labelAllumResult.Location = New System.Drawing.Point(215, 123)
        Me.labelAllumResult.Name = "labelAllumResult"
        Me.labelAllumResult.Size = New System.Drawing.Size(0, 13)
        Me.labelAllumResult.TabIndex = 9
        '
        'labelAllum
        '
        Me.labelAllum.AutoSize = True
        Me.labelAllum.Location = New System.Drawing.Point(6, 123)
        Me.labelAllum.Name = "labelAllum"
        Me.labelAllum.Size = New System.Drawing.Size(132, 13)
        Me.labelAllum.TabIndex = 8
        Me.labelAllum.Text = "Nombre de tubes allumés :"
        '
        'labelNbrResult
        '
        Me.labelNbrResult.AutoSize = True
        Me.labelNbrResult.Location = New System.Drawing.Point(215, 97)
        Me.labelNbrResult.Name = "labelNbrResult"
        Me.labelNbrResult.Size = New System.Drawing.Size(0, 13)
        Me.labelNbrResult.TabIndex = 7
        '
        'labelNbr
        '
        Me.labelNbr.AutoSize = True
        Me.labelNbr.Location = New System.Drawing.Point(6, 97)
        Me.labelNbr.Name = "labelNbr"
        Me.labelNbr.Size = New System.Drawing.Size(94, 13)
        Me.labelNbr.TabIndex = 6
        Me.labelNbr.Text = "Nombre de tubes :"
        '
        'labelRendeResult
        '
        Me.labelRendeResult.AutoSize = True
        Me.labelRendeResult.Location = New System.Drawing.Point(215, 71)
        Me.labelRendeResult.Name = "labelRendeResult"
        Me.labelRendeResult.Size = New System.Drawing.Size(0, 13)
        Me.labelRendeResult.TabIndex = 5
        '
        'labelRend
        '
        Me.labelRend.AutoSize = True
        Me.labelRend.Location = New System.Drawing.Point(6, 71)
        Me.labelRend.Name = "labelRend"
        Me.labelRend.Size = New System.Drawing.Size(68, 13)
        Me.labelRend.TabIndex = 4
        Me.labelRend.Text = "Rendement :"
        '
        'labelConstrResult
        '
        Me.labelConstrResult.AutoSize = True
        Me.labelConstrResult.Location = New System.Drawing.Point(215, 45)
        Me.labelConstrResult.Name = "labelConstrResult"
        Me.labelConstrResult.Size = New System.Drawing.Size(0, 13)
        Me.labelConstrResult.TabIndex = 3
        '
        'labelConstr
        '
        Me.labelConstr.AutoSize = True
        Me.labelConstr.Location = New System.Drawing.Point(6, 45)
        Me.labelConstr.Name = "labelConstr"
        Me.labelConstr.Size = New System.Drawing.Size(73, 13)
        Me.labelConstr.TabIndex = 2
        Me.labelConstr.Text = "Constructeur :"
        '
        'labelTypeResult
        '
        Me.labelTypeResult.AutoSize = True
        Me.labelTypeResult.Location = New System.Drawing.Point(215, 19)
        Me.labelTypeResult.Name = "labelTypeResult"
        Me.labelTypeResult.Size = New System.Drawing.Size(0, 13)
        Me.labelTypeResult.TabIndex = 1
        '
        'labelType
        '
        Me.labelType.AutoSize = True
        Me.labelType.Location = New System.Drawing.Point(6, 19)
        Me.labelType.Name = "labelType"
        Me.labelType.Size = New System.Drawing.Size(37, 13)
        Me.labelType.TabIndex = 0
        Me.labelType.Text = "Type :"
        '
        'groupLampe
        '
        Me.groupLampe.Controls.Add(Me.labelDureeResult)
        Me.groupLampe.Controls.Add(Me.labelEffiResult)
        Me.groupLampe.Controls.Add(Me.labelFluLumiResult)
        Me.groupLampe.Controls.Add(Me.labelIRCResult)
        Me.groupLampe.Controls.Add(Me.labelTempResult)
        Me.groupLampe.Controls.Add(Me.labelPuiResult)
        Me.groupLampe.Controls.Add(Me.labelConstrLumiResult)
        Me.groupLampe.Controls.Add(Me.labelTypeLumiResult)
        Me.groupLampe.Controls.Add(Me.labelDuree)
        Me.groupLampe.Controls.Add(Me.labelEffi)
        Me.groupLampe.Controls.Add(Me.labelFluxTube)
        Me.groupLampe.Controls.Add(Me.labelIRC)
        Me.groupLampe.Controls.Add(Me.labelCouleur)
        Me.groupLampe.Controls.Add(Me.labelpui)
        Me.groupLampe.Controls.Add(Me.labelConstrlampe)
        Me.groupLampe.Controls.Add(Me.labelTypeLampe)
        Me.groupLampe.Location = New System.Drawing.Point(11, 189)
        Me.groupLampe.Name = "groupLampe"
        Me.groupLampe.Size = New System.Drawing.Size(345, 235)
        Me.groupLampe.TabIndex = 2
        Me.groupLampe.TabStop = False
        Me.groupLampe.Text = "Tubes"
        '
        'labelDureeResult
        '
        Me.labelDureeResult.AutoSize = True
        Me.labelDureeResult.Location = New System.Drawing.Point(216, 213)
        Me.labelDureeResult.Name = "labelDureeResult"
        Me.labelDureeResult.Size = New System.Drawing.Size(0, 13)
        Me.labelDureeResult.TabIndex = 15
        '
        'labelEffiResult
        '
        Me.labelEffiResult.AutoSize = True
        Me.labelEffiResult.Location = New System.Drawing.Point(216, 185)
        Me.labelEffiResult.Name = "labelEffiResult"
        Me.labelEffiResult.Size = New System.Drawing.Size(0, 13)
        Me.labelEffiResult.TabIndex = 14
        '
        'labelFluLumiResult
        '
        Me.labelFluLumiResult.AutoSize = True
        Me.labelFluLumiResult.Location = New System.Drawing.Point(216, 157)
        Me.labelFluLumiResult.Name = "labelFluLumiResult"
        Me.labelFluLumiResult.Size = New System.Drawing.Size(0, 13)
        Me.labelFluLumiResult.TabIndex = 13
        '
        'labelIRCResult
        '
        Me.labelIRCResult.AutoSize = True
        Me.labelIRCResult.Location = New System.Drawing.Point(216, 129)
        Me.labelIRCResult.Name = "labelIRCResult"
        Me.labelIRCResult.Size = New System.Drawing.Size(0, 13)
        Me.labelIRCResult.TabIndex = 12
        '
        'labelTempResult
        '
        Me.labelTempResult.AutoSize = True
        Me.labelTempResult.Location = New System.Drawing.Point(216, 100)
        Me.labelTempResult.Name = "labelTempResult"
        Me.labelTempResult.Size = New System.Drawing.Size(0, 13)
        Me.labelTempResult.TabIndex = 11
        '
        'labelPuiResult
        '
        Me.labelPuiResult.AutoSize = True
        Me.labelPuiResult.Location = New System.Drawing.Point(216, 71)
        Me.labelPuiResult.Name = "labelPuiResult"
        Me.labelPuiResult.Size = New System.Drawing.Size(0, 13)
        Me.labelPuiResult.TabIndex = 10
        '
        'labelConstrLumiResult
        '
        Me.labelConstrLumiResult.AutoSize = True
        Me.labelConstrLumiResult.Location = New System.Drawing.Point(216, 44)
        Me.labelConstrLumiResult.Name = "labelConstrLumiResult"
        Me.labelConstrLumiResult.Size = New System.Drawing.Size(0, 13)
        Me.labelConstrLumiResult.TabIndex = 9
        '
        'labelTypeLumiResult
        '
        Me.labelTypeLumiResult.AutoSize = True
        Me.labelTypeLumiResult.Location = New System.Drawing.Point(216, 19)
        Me.labelTypeLumiResult.Name = "labelTypeLumiResult"
        Me.labelTypeLumiResult.Size = New System.Drawing.Size(0, 13)
        Me.labelTypeLumiResult.TabIndex = 8
        '
        'labelDuree
        '
        Me.labelDuree.AutoSize = True
        Me.labelDuree.Location = New System.Drawing.Point(6, 213)
        Me.labelDuree.Name = "labelDuree"
        Me.labelDuree.Size = New System.Drawing.Size(120, 13)
        Me.labelDuree.TabIndex = 7
        Me.labelDuree.Text = "Durée de vie moyenne :"
        '
        'labelEffi
        '
        Me.labelEffi.AutoSize = True
        Me.labelEffi.Location = New System.Drawing.Point(6, 185)
        Me.labelEffi.Name = "labelEffi"
        Me.labelEffi.Size = New System.Drawing.Size(107, 13)
        Me.labelEffi.TabIndex = 6
        Me.labelEffi.Text = "Efficacité lumineuse :"
        '
        'labelFluxTube
        '
        Me.labelFluxTube.AutoSize = True
        Me.labelFluxTube.Location = New System.Drawing.Point(6, 157)
        Me.labelFluxTube.Name = "labelFluxTube"
        Me.labelFluxTube.Size = New System.Drawing.Size(76, 13)
        Me.labelFluxTube.TabIndex = 5
        Me.labelFluxTube.Text = "Flux lumineux :"
        '
        'labelIRC
        '
        Me.labelIRC.AutoSize = True
        Me.labelIRC.Location = New System.Drawing.Point(6, 129)
        Me.labelIRC.Name = "labelIRC"
        Me.labelIRC.Size = New System.Drawing.Size(31, 13)
        Me.labelIRC.TabIndex = 4
        Me.labelIRC.Text = "IRC :"
        '
        'labelCouleur
        '
        Me.labelCouleur.AutoSize = True
        Me.labelCouleur.Location = New System.Drawing.Point(6, 100)
        Me.labelCouleur.Name = "labelCouleur"
        Me.labelCouleur.Size = New System.Drawing.Size(126, 13)
        Me.labelCouleur.TabIndex = 3
        Me.labelCouleur.Text = "Température de couleur :"
        '
        'labelpui
        '
        Me.labelpui.AutoSize = True
        Me.labelpui.Location = New System.Drawing.Point(6, 71)
        Me.labelpui.Name = "labelpui"
        Me.labelpui.Size = New System.Drawing.Size(62, 13)
        Me.labelpui.TabIndex = 2
        Me.labelpui.Text = "Puissance :"
        '
        'labelConstrlampe
        '
        Me.labelConstrlampe.AutoSize = True
        Me.labelConstrlampe.Location = New System.Drawing.Point(6, 44)
        Me.labelConstrlampe.Name = "labelConstrlampe"
        Me.labelConstrlampe.Size = New System.Drawing.Size(73, 13)
        Me.labelConstrlampe.TabIndex = 1
        Me.labelConstrlampe.Text = "Constructeur :"
        '
        'labelTypeLampe
        '
        Me.labelTypeLampe.AutoSize = True
        Me.labelTypeLampe.Location = New System.Drawing.Point(6, 19)
        Me.labelTypeLampe.Name = "labelTypeLampe"
        Me.labelTypeLampe.Size = New System.Drawing.Size(37, 13)
        Me.labelTypeLampe.TabIndex = 0
        Me.labelTypeLampe.Text = "Type :"
        '
        'groupDescr
        '
        Me.groupDescr.Controls.Add(Me.textDescri)
        Me.groupDescr.Location = New System.Drawing.Point(12, 430)
        Me.groupDescr.Name = "groupDescr"
        Me.groupDescr.Size = New System.Drawing.Size(345, 87)
        Me.groupDescr.TabIndex = 3
        Me.groupDescr.TabStop = False
        Me.groupDescr.Text = "Description"
        '
        'textDescri
        '
        Me.textDescri.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textDescri.Location = New System.Drawing.Point(6, 19)
        Me.textDescri.Multiline = True
        Me.textDescri.Name = "textDescri"
        Me.textDescri.ReadOnly = True
        Me.textDescri.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.textDescri.Size = New System.Drawing.Size(333, 62)
        Me.textDescri.TabIndex = 0
        '
        'boutonFermer
        '
        Me.boutonFermer.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonFermer.Location = New System.Drawing.Point(282, 526)
        Me.boutonFermer.Name = "boutonFermer"
        Me.boutonFermer.Size = New System.Drawing.Size(75, 23)
        Me.boutonFermer.TabIndex = 4
        Me.boutonFermer.Text = "Fermer"
        '
        'Fenetre_Infos_Lampe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 555)
        Me.Controls.Add(Me.boutonFermer)
        Me.Controls.Add(Me.groupDescr)
        Me.Controls.Add(Me.groupLampe)
        Me.Controls.Add(Me.groupLumi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Infos_Lampe"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informations du luminaire."
        Me.groupLumi.ResumeLayout(False)
        Me.groupLumi.PerformLayout()
        Me.groupLampe.ResumeLayout(False)
        Me.groupLampe.PerformLayout()
        Me.groupDescr.ResumeLayout(False)
        Me.groupDescr.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents groupLumi As System.Windows.Forms.GroupBox
    Friend WithEvents labelConstrResult As System.Windows.Forms.Label
    Friend WithEvents labelConstr As System.Windows.Forms.Label
    Friend WithEvents labelTypeResult As System.Windows.Forms.Label
    Friend WithEvents labelType As System.Windows.Forms.Label
    Friend WithEvents groupLampe As System.Windows.Forms.GroupBox
    Friend WithEvents labelRend As System.Windows.Forms.Label
    Friend WithEvents labelFluxResult As System.Windows.Forms.Label
    Friend WithEvents labelFlux As System.Windows.Forms.Label
    Friend WithEvents labelAllumResult As System.Windows.Forms.Label
    Friend WithEvents labelAllum As System.Windows.Forms.Label
    Friend WithEvents labelNbrResult As System.Windows.Forms.Label
    Friend WithEvents labelNbr As System.Windows.Forms.Label
    Friend WithEvents labelRendeResult As System.Windows.Forms.Label
    Friend WithEvents labelDuree As System.Windows.Forms.Label
    Friend WithEvents labelEffi As System.Windows.Forms.Label
    Friend WithEvents labelFluxTube As System.Windows.Forms.Label
    Friend WithEvents labelIRC As System.Windows.Forms.Label
    Friend WithEvents labelCouleur As System.Windows.Forms.Label
    Friend WithEvents labelpui As System.Windows.Forms.Label
    Friend WithEvents labelConstrlampe As System.Windows.Forms.Label
    Friend WithEvents labelTypeLampe As System.Windows.Forms.Label
    Friend WithEvents labelDureeResult As System.Windows.Forms.Label
    Friend WithEvents labelEffiResult As System.Windows.Forms.Label
    Friend WithEvents labelFluLumiResult As System.Windows.Forms.Label
    Friend WithEvents labelIRCResult As System.Windows.Forms.Label
    Friend WithEvents labelTempResult As System.Windows.Forms.Label
    Friend WithEvents labelPuiResult As System.Windows.Forms.Label
    Friend WithEvents labelConstrLumiResult As System.Windows.Forms.Label
    Friend WithEvents labelTypeLumiResult As System.Windows.Forms.Label
    Friend WithEvents groupDescr As System.Windows.Forms.GroupBox
    Friend WithEvents textDescri As System.Windows.Forms.TextBox
    Friend WithEvents boutonFermer As Glass.GlassButton
End Class
