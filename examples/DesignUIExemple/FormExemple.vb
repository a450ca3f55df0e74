''' <summary>
''' Exemple de la bibliothèque DesignUI : les contrôles que FENVITEC n'utilise pas, chacun avec
''' quelques éléments sur une seule fenêtre.
''' </summary>
Public Class FormExemple
    Inherits Form

    ' Les listes restent vides tant que RemplitCombobox n'est pas appelé, ce que seule une
    ' classe dérivée peut faire.
    Private Class ListePoints : Inherits ComboxBoxPoints
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class ListeStyles : Inherits ComboxBoxLineStyle
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class ListeEpaisseurs : Inherits ComboxBoxLineWidth
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class ListeHachures : Inherits ComboxBoxHachures
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private barre As New CrystalProgressBar With {.Location = New Point(10, 10), .Size = New Size(300, 22), .Steps = 5}
    ''' <summary>
    ''' The Tick event identifies this as the Windows Forms timer, so it is enabled at creation but
    ''' ticks only once Application.Run pumps messages, and each tick runs on the UI thread every
    ''' 200 ms.
    ''' </summary>
    Private WithEvents minuterie As New Timer With {.Interval = 200, .Enabled = True}
    Private WithEvents panneauFormes As New Panel With {.Location = New Point(490, 250), .Size = New Size(200, 150), .BackColor = Color.White}

    Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New FormExemple)
    End Sub

    Sub New()
        Text = "Exemple DesignUI"
        ClientSize = New Size(710, 500)

        ' Menu : le premier pixel de l'icône (magenta) devient transparent.
        Dim icone As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(icone)
            g.Clear(Color.Magenta)
            ' The ellipse covers 2 to 14 on both axes, so pixel (0,0) stays magenta.
            g.FillEllipse(Brushes.SteelBlue, 2, 2, 12, 12)
        End Using
        Dim grille As New CustomMenuItem("&Grille") With {.Checked = True}
        AddHandler grille.Click, Sub() grille.Checked = Not grille.Checked
        Dim fichier As New MenuItem("&Fichier")
        fichier.MenuItems.AddRange(New MenuItem() {
            New CustomMenuItem("&Ouvrir", icone) With {.Shortcut = Shortcut.CtrlO},
            grille,
            New CustomMenuItem("&Points") With {.Checked = True, .RadioCheck = True},
            New CustomMenuItem("&Imprimer") With {.Enabled = False},
            New CustomMenuItem("-"),
            New CustomMenuItem("&Quitter", Sub() Close(), Nothing)})
        Menu = New MainMenu(New MenuItem() {fichier})

        Dim listes As ComboBox() = {New ListePoints, New ListeStyles, New ListeEpaisseurs, New ListeHachures}
        For i As Integer = 0 To listes.Length - 1
            ' Lists sit 125 px apart and are 115 px wide, leaving a 10 px gap; the fourth (i = 3)
            ' spans x = 385 to 500.
            listes(i).SetBounds(10 + i * 125, 45, 115, 22)
            listes(i).SelectedIndex = 1
        Next
        Controls.AddRange(listes)

        ' Grille : valeurs colorées par leurs limites (bleu à 20 et moins, rouge à 80 et plus),
        ' un triangle sur les valeurs marquées, et des lignes qui grandissent pour un long texte.
        Dim table As New DataTable("Mesures")
        table.Columns.Add("Point", GetType(String))
        ' The column is typed Object so that each cell can hold a TaggedDatagridItem rather than a
        ' bare number.
        table.Columns.Add("Valeur", GetType(Object))
        table.Columns.Add("Commentaire", GetType(String))
        Dim valeurs As Single() = {10, 25, 50, 80, 95, 15, 60, 30}
        For i As Integer = 0 To valeurs.Length - 1
            ' i Mod 3 = 0 holds for i = 0, 3 and 6, so P1, P4 and P7 carry the "note" tag.
            Dim mesure As New TaggedDatagridItem With {.itemObject = valeurs(i), .itemTag = If(i Mod 3 = 0, "note", "")}
            ' Only P7 and P8 (i = 6 and 7) get the long comment that makes their rows grow.
            table.Rows.Add("P" & (i + 1), mesure, If(i < 6, "Relevé", "Relevé repris après recalage du capteur, lampe du fond éteinte"))
        Next
        ' The DataGrid applies a table style only when its MappingName matches the bound table's
        ' name, so this must stay equal to the DataTable name "Mesures".
        Dim style As New DataGridTableStyle With {.MappingName = "Mesures"}
        style.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = "Point", .HeaderText = "Point", .Width = 60})
        ' With the values above, 10 and 15 (P1, P6) fall at or below 20, and 80 and 95 (P4, P5) at
        ' or above 80.
        style.GridColumnStyles.Add(New DataGridColoredTextBoxColumn(20, 80) With {.MappingName = "Valeur", .HeaderText = "Valeur (20 à 80)", .Width = 110})
        style.GridColumnStyles.Add(New DataGridMultilineTextBoxColumn With {.MappingName = "Commentaire", .HeaderText = "Commentaire", .Width = 200})
        Dim grilleMesures As New DataGrid With {.Location = New Point(10, 80), .Size = New Size(460, 400)}
        grilleMesures.TableStyles.Add(style)
        grilleMesures.DataSource = table

        ' Image arrondie : l'image est dessinée à la taille laissée libre par l'ombre.
        Dim photo As New RoundedPictureBox With {.Location = New Point(490, 80), .Size = New Size(200, 150), .Shadow = True}
        ' Shadow is already set by the initialiser, so the size returned here leaves room for the
        ' shadow.
        Dim taille As Size = photo.GetDrawableSize()
        Dim image As New Bitmap(taille.Width, taille.Height)
        Using g As Graphics = Graphics.FromImage(image)
            g.FillRectangle(New Drawing2D.LinearGradientBrush(New Rectangle(Point.Empty, taille), Color.LightSkyBlue, Color.Navy, 45.0F), 0, 0, taille.Width, taille.Height)
            g.FillEllipse(Brushes.Gold, 60, 35, 60, 60)
        End Using
        photo.Image = image

        Controls.AddRange(New Control() {barre, grilleMesures, photo, panneauFormes})
    End Sub

    Private Sub minuterie_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles minuterie.Tick
        ' The test runs before the step, so a full bar stays visible for one tick (200 ms) before
        ' it restarts from Minimum.
        If barre.CurrentValue >= barre.Maximum Then barre.CurrentValue = barre.Minimum
        barre.PerformStep()
    End Sub

    Private Sub panneauFormes_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles panneauFormes.Paint
        Dim couleurs As Color() = {Color.SteelBlue, Color.SeaGreen, Color.IndianRed}
        For i As Integer = 0 To couleurs.Length - 1
            ' Each rectangle is 40 px narrower and 20 px further right, so all three stay centred
            ' on x = 100 in the 200 px panel: (10, 10, 180, 35), (30, 55, 140, 35), (50, 100, 100,
            ' 35), the last ending at y = 135.
            Dim forme = DesignUI.DesignModule.GetRoundedRectangle(New Rectangle(10 + i * 20, 10 + i * 45, 180 - i * 40, 35))
            e.Graphics.FillPath(New SolidBrush(couleurs(i)), forme)
            e.Graphics.DrawPath(Pens.Black, forme)
        Next
    End Sub
End Class
