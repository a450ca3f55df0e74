<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Liste_Campagne_Transfert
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
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("test.dlc")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("dhgfjhjhgj")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("test.ldc")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("test2.ldc")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("gdsfggdf")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("dhgfjhjhgj")
        Me.panel_uni = New Salamander.Windows.Forms.CollapsiblePanel
        Me.list_uni = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.CollapsiblePanelBar1 = New Salamander.Windows.Forms.CollapsiblePanelBar
        Me.boutonFermer = New Glass.GlassButton
        Me.panel_carto = New Salamander.Windows.Forms.CollapsiblePanel
        Me.list_carto = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.panel_tempo = New Salamander.Windows.Forms.CollapsiblePanel
        Me.list_tempo = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.panel_uni.SuspendLayout()
        CType(Me.CollapsiblePanelBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CollapsiblePanelBar1.SuspendLayout()
        Me.panel_carto.SuspendLayout()
        Me.panel_tempo.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel_uni
        '
        Me.panel_uni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel_uni.BackColor = System.Drawing.Color.LightSteelBlue
        Me.panel_uni.Controls.Add(Me.list_uni)
        Me.panel_uni.EndColour = System.Drawing.Color.RoyalBlue
        Me.panel_uni.Image = Nothing
        Me.panel_uni.Location = New System.Drawing.Point(8, 8)
        Me.panel_uni.Name = "panel_uni"
        Me.panel_uni.PanelState = Salamander.Windows.Forms.PanelState.Open
        Me.panel_uni.Size = New System.Drawing.Size(382, 120)
        Me.panel_uni.StartColour = System.Drawing.Color.LightSteelBlue
        Me.panel_uni.TabIndex = 0
        Me.panel_uni.TitleFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panel_uni.TitleFontColour = System.Drawing.Color.DarkBlue
        Me.panel_uni.TitleText = "Campagnes d'uniformité :"
        '
        'list_uni
        '
        Me.list_uni.BackColor = System.Drawing.Color.LightSteelBlue
        Me.list_uni.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.list_uni.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.list_uni.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.list_uni.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem5, ListViewItem6})
        Me.list_uni.Location = New System.Drawing.Point(4, 25)
        Me.list_uni.Name = "list_uni"
        Me.list_uni.ShowGroups = False
        Me.list_uni.Size = New System.Drawing.Size(374, 92)
        Me.list_uni.TabIndex = 1
        Me.list_uni.UseCompatibleStateImageBehavior = False
        Me.list_uni.View = System.Windows.Forms.View.List
        '
        'ColumnHeader1
        '
        '
        'ColumnHeader2
        '
        '
        'CollapsiblePanelBar1
        '
        Me.CollapsiblePanelBar1.BackColor = System.Drawing.Color.Gainsboro
        Me.CollapsiblePanelBar1.Border = 8
        Me.CollapsiblePanelBar1.Controls.Add(Me.boutonFermer)
        Me.CollapsiblePanelBar1.Controls.Add(Me.panel_carto)
        Me.CollapsiblePanelBar1.Controls.Add(Me.panel_tempo)
        Me.CollapsiblePanelBar1.Controls.Add(Me.panel_uni)
        Me.CollapsiblePanelBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CollapsiblePanelBar1.Location = New System.Drawing.Point(0, 0)
        Me.CollapsiblePanelBar1.Name = "CollapsiblePanelBar1"
        Me.CollapsiblePanelBar1.Size = New System.Drawing.Size(398, 434)
        Me.CollapsiblePanelBar1.Spacing = 8
        Me.CollapsiblePanelBar1.TabIndex = 1
        '
        'boutonFermer
        '
        Me.boutonFermer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.boutonFermer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonFermer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boutonFermer.Location = New System.Drawing.Point(8, 390)
        Me.boutonFermer.Name = "boutonFermer"
        Me.boutonFermer.Size = New System.Drawing.Size(382, 32)
        Me.boutonFermer.TabIndex = 3
        Me.boutonFermer.Text = "Fermer"
        '
        'panel_carto
        '
        Me.panel_carto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel_carto.BackColor = System.Drawing.Color.LightSteelBlue
        Me.panel_carto.Controls.Add(Me.list_carto)
        Me.panel_carto.EndColour = System.Drawing.Color.RoyalBlue
        Me.panel_carto.Image = Nothing
        Me.panel_carto.Location = New System.Drawing.Point(8, 264)
        Me.panel_carto.Name = "panel_carto"
        Me.panel_carto.PanelState = Salamander.Windows.Forms.PanelState.Open
        Me.panel_carto.Size = New System.Drawing.Size(382, 120)
        Me.panel_carto.StartColour = System.Drawing.Color.LightSteelBlue
        Me.panel_carto.TabIndex = 2
        Me.panel_carto.TitleFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panel_carto.TitleFontColour = System.Drawing.Color.DarkBlue
        Me.panel_carto.TitleText = "Campagnes cartographiques :"
        '
        'list_carto
        '
        Me.list_carto.BackColor = System.Drawing.Color.LightSteelBlue
        Me.list_carto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.list_carto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.list_carto.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.list_carto.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem7, ListViewItem8})
        Me.list_carto.Location = New System.Drawing.Point(4, 26)
        Me.list_carto.Name = "list_carto"
        Me.list_carto.ShowGroups = False
        Me.list_carto.Size = New System.Drawing.Size(374, 91)
        Me.list_carto.TabIndex = 2
        Me.list_carto.UseCompatibleStateImageBehavior = False
        Me.list_carto.View = System.Windows.Forms.View.List
        '
        'ColumnHeader5
        '
        '
        'ColumnHeader6
        '
        '
        'panel_tempo
        '
        Me.panel_tempo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel_tempo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.panel_tempo.Controls.Add(Me.list_tempo)
        Me.panel_tempo.EndColour = System.Drawing.Color.RoyalBlue
        Me.panel_tempo.Image = Nothing
        Me.panel_tempo.Location = New System.Drawing.Point(8, 136)
        Me.panel_tempo.Name = "panel_tempo"
        Me.panel_tempo.PanelState = Salamander.Windows.Forms.PanelState.Open
        Me.panel_tempo.Size = New System.Drawing.Size(382, 120)
        Me.panel_tempo.StartColour = System.Drawing.Color.LightSteelBlue
        Me.panel_tempo.TabIndex = 1
        Me.panel_tempo.TitleFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panel_tempo.TitleFontColour = System.Drawing.Color.DarkBlue
        Me.panel_tempo.TitleText = "Campagnes temporelles :"
        '
        'list_tempo
        '
        Me.list_tempo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.list_tempo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.list_tempo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.list_tempo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.list_tempo.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem3, ListViewItem4})
        Me.list_tempo.Location = New System.Drawing.Point(4, 26)
        Me.list_tempo.Name = "list_tempo"
        Me.list_tempo.ShowGroups = False
        Me.list_tempo.Size = New System.Drawing.Size(374, 91)
        Me.list_tempo.TabIndex = 2
        Me.list_tempo.UseCompatibleStateImageBehavior = False
        Me.list_tempo.View = System.Windows.Forms.View.List
        '
        'ColumnHeader3
        '
        '
        'ColumnHeader4
        '
        '
        'Fenetre_Liste_Campagne_Transfert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(398, 434)
        Me.Controls.Add(Me.CollapsiblePanelBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Liste_Campagne_Transfert"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listes des campagnes lues :"
        Me.panel_uni.ResumeLayout(False)
        CType(Me.CollapsiblePanelBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CollapsiblePanelBar1.ResumeLayout(False)
        Me.panel_carto.ResumeLayout(False)
        Me.panel_tempo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panel_uni As Salamander.Windows.Forms.CollapsiblePanel
    Friend WithEvents CollapsiblePanelBar1 As Salamander.Windows.Forms.CollapsiblePanelBar
    Friend WithEvents panel_carto As Salamander.Windows.Forms.CollapsiblePanel
    Friend WithEvents panel_tempo As Salamander.Windows.Forms.CollapsiblePanel
    Friend WithEvents list_uni As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents list_carto As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents list_tempo As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents boutonFermer As Glass.GlassButton
End Class
