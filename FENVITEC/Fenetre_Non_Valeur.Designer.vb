<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fenetre_Non_Valeur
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
        Me.datagridvaleurs = New System.Windows.Forms.DataGridView()
        Me.posX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.posY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valeur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.labelListe = New System.Windows.Forms.Label()
        Me.boutonValid = New Glass.GlassButton()
        Me.boutonAnnul = New Glass.GlassButton()
        CType(Me.datagridvaleurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'datagridvaleurs
        '
        Me.datagridvaleurs.AllowUserToAddRows = False
        Me.datagridvaleurs.AllowUserToDeleteRows = False
        Me.datagridvaleurs.AllowUserToResizeColumns = False
        Me.datagridvaleurs.AllowUserToResizeRows = False
        Me.datagridvaleurs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datagridvaleurs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.posX, Me.posY, Me.valeur, Me.indice})
        Me.datagridvaleurs.Location = New System.Drawing.Point(15, 25)
        Me.datagridvaleurs.MultiSelect = False
        Me.datagridvaleurs.Name = "datagridvaleurs"
        Me.datagridvaleurs.RowHeadersVisible = False
        Me.datagridvaleurs.RowHeadersWidth = 20
        Me.datagridvaleurs.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.datagridvaleurs.Size = New System.Drawing.Size(323, 319)
        Me.datagridvaleurs.TabIndex = 0
        '
        'posX
        '
        Me.posX.HeaderText = "Point"
        Me.posX.MaxInputLength = 8
        Me.posX.Name = "posX"
        Me.posX.ReadOnly = True
        Me.posX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.posX.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.posX.Width = 80
        '
        'posY
        '
        Me.posY.HeaderText = "Colonne"
        Me.posY.MaxInputLength = 8
        Me.posY.Name = "posY"
        Me.posY.ReadOnly = True
        Me.posY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.posY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.posY.Width = 80
        '
        'valeur
        '
        Me.valeur.HeaderText = "Valeur proposée"
        Me.valeur.MaxInputLength = 8
        Me.valeur.Name = "valeur"
        Me.valeur.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.valeur.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.valeur.Width = 160
        '
        'indice
        '
        Me.indice.HeaderText = "Indice"
        Me.indice.MaxInputLength = 8
        Me.indice.Name = "indice"
        Me.indice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.indice.Visible = False
        '
        'labelListe
        '
        Me.labelListe.AutoSize = True
        Me.labelListe.Location = New System.Drawing.Point(12, 9)
        Me.labelListe.Name = "labelListe"
        Me.labelListe.Size = New System.Drawing.Size(173, 13)
        Me.labelListe.TabIndex = 1
        Me.labelListe.Text = "Liste des valeurs non renseignées :"
        '
        'boutonValid
        '
        Me.boutonValid.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.boutonValid.Location = New System.Drawing.Point(263, 350)
        Me.boutonValid.Name = "boutonValid"
        Me.boutonValid.Size = New System.Drawing.Size(75, 23)
        Me.boutonValid.TabIndex = 3
        Me.boutonValid.Text = "Valider"
        '
        'boutonAnnul
        '
        Me.boutonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.boutonAnnul.Location = New System.Drawing.Point(15, 350)
        Me.boutonAnnul.Name = "boutonAnnul"
        Me.boutonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.boutonAnnul.TabIndex = 4
        Me.boutonAnnul.Text = "Annuler"
        Me.boutonAnnul.Visible = False
        '
        'Fenetre_Non_Valeur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(350, 382)
        Me.Controls.Add(Me.boutonAnnul)
        Me.Controls.Add(Me.boutonValid)
        Me.Controls.Add(Me.labelListe)
        Me.Controls.Add(Me.datagridvaleurs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fenetre_Non_Valeur"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Corriger les valeurs :"
        CType(Me.datagridvaleurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents datagridvaleurs As System.Windows.Forms.DataGridView
    Friend WithEvents labelListe As System.Windows.Forms.Label
    Friend WithEvents boutonValid As Glass.GlassButton
    Friend WithEvents posX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents posY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valeur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents boutonAnnul As Glass.GlassButton
End Class
