' Shows a dialog for picking a four-colour gradient background and its style, with a live preview.
' On load, the shared values typedegrade and couleur1 to couleur4 are copied into the style combo
' and four colour swatches, and the labels are translated from the language INI file. Any swatch
' or style change repaints the preview, which reads the colours straight back from the swatches
' and passes them to FondDegrade. Validation copies the swatches and style back into the shared
' variables and, if data.ini exists, into that file.
Imports System.Drawing.Drawing2D

Public Class Fenetre_Fond_Picture

    Private Sub Fenetre_Fond_Picture_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub Fenetre_Fond_Picture_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub Fenetre_Fond_Picture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Opacity is a fraction, and values above 1 are clamped to 1.0, so the form shows fully
        ' opaque.
        Me.Opacity = 100
        ChangerCouleurBouton(Me.boutonAnnul)
        ChangerCouleurBouton(Me.boutonValid)
        ' typedegrade must be a valid index into the combo, or this throws. Setting it also raises
        ' SelectedIndexChanged, which repaints the preview.
        Me.comboStyle.SelectedIndex = typedegrade
        ' The stored integers are packed ARGB values written by ToArgb, so alpha is restored along
        ' with RGB.
        pict1.BackColor = Color.FromArgb(couleur1)
        pict2.BackColor = Color.FromArgb(couleur2)
        pict3.BackColor = Color.FromArgb(couleur3)
        pict4.BackColor = Color.FromArgb(couleur4)

        ' traduction
        Me.Text = (INI.GetIni("fond", "fond", cheminlangue) & " :")
        Me.labelType.Text = (INI.GetIni("fond", "type", cheminlangue) & " :")
        ' Items are replaced by position, so this order must match the style index given to
        ' FondDegrade and saved as typedegrade.
        Me.comboStyle.Items(0) = (INI.GetIni("fond", "vertical", cheminlangue))
        Me.comboStyle.Items(1) = (INI.GetIni("fond", "horizontal", cheminlangue))
        Me.comboStyle.Items(2) = (INI.GetIni("fond", "diagoG", cheminlangue))
        Me.comboStyle.Items(3) = (INI.GetIni("fond", "diagoD", cheminlangue))
        Me.labelCoul1.Text = (INI.GetIni("fond", "couleur", cheminlangue) & " 1")
        Me.labelCoul2.Text = (INI.GetIni("fond", "couleur", cheminlangue) & " 2")
        Me.labelCoul3.Text = (INI.GetIni("fond", "couleur", cheminlangue) & " 3")
        Me.labelCoul4.Text = (INI.GetIni("fond", "couleur", cheminlangue) & " 4")
        Me.boutonAnnul.Text = (INI.GetIni("commun", "annuler", cheminlangue))
        Me.boutonValid.Text = (INI.GetIni("commun", "valider", cheminlangue))

        ' This repaints once more after every swatch and style is set, so the first preview uses
        ' the loaded values.
        Me.picture_apercu.Refresh()
    End Sub

#Region " Methodes "

    Private Sub picture_apercu_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picture_apercu.Paint
        ' The path covers the whole preview box and is disposed once FondDegrade has drawn into
        ' it.
        Dim r As New RectangleF(0, 0, picture_apercu.Width, picture_apercu.Height)
        Dim path As New GraphicsPath
        path.AddRectangle(r)
        ' Colours come from the swatches' current BackColor, so the preview shows unsaved choices
        ' too.
        FondDegrade(e.Graphics, path, pict1.BackColor.ToArgb, pict2.BackColor.ToArgb, pict3.BackColor.ToArgb, pict4.BackColor.ToArgb, Me.comboStyle.SelectedIndex)
        path.Dispose()
    End Sub

    Private Sub pict1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict1.MouseClick
        ' The dialog starts on the current swatch colour. Only OK changes the swatch; cancelling
        ' leaves it as it was.
        choixCouleur.Color = pict1.BackColor
        If choixCouleur.ShowDialog = Windows.Forms.DialogResult.OK Then
            pict1.BackColor = choixCouleur.Color
            picture_apercu.Refresh()
        End If
    End Sub

    Private Sub pict1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict1.MouseEnter
        Cursor = Cursors.Hand
        ' Hovering keeps the RGB and sets alpha to 178, so opaque red (255,255,0,0) becomes
        ' (178,255,0,0). MouseLeave sets alpha back to 255, so a stored colour keeps full alpha
        ' only if enter and leave stay paired.
        pict1.BackColor = Color.FromArgb(178, pict1.BackColor)
    End Sub

    Private Sub pict1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict1.MouseLeave
        Cursor = Cursors.Arrow
        pict1.BackColor = Color.FromArgb(255, pict1.BackColor)
    End Sub

    Private Sub pict2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict2.MouseClick
        choixCouleur.Color = pict2.BackColor
        If choixCouleur.ShowDialog = Windows.Forms.DialogResult.OK Then
            pict2.BackColor = choixCouleur.Color
            picture_apercu.Refresh()
        End If
    End Sub

    Private Sub pict2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict2.MouseEnter
        Cursor = Cursors.Hand
        pict2.BackColor = Color.FromArgb(178, pict2.BackColor)
    End Sub

    Private Sub pict2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict2.MouseLeave
        Cursor = Cursors.Arrow
        pict2.BackColor = Color.FromArgb(255, pict2.BackColor)
    End Sub

    Private Sub pict3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict3.MouseClick
        choixCouleur.Color = pict3.BackColor
        If choixCouleur.ShowDialog = Windows.Forms.DialogResult.OK Then
            pict3.BackColor = choixCouleur.Color
            picture_apercu.Refresh()
        End If
    End Sub

    Private Sub pict3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict3.MouseEnter
        Cursor = Cursors.Hand
        pict3.BackColor = Color.FromArgb(178, pict3.BackColor)
    End Sub

    Private Sub pict3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict3.MouseLeave
        Cursor = Cursors.Arrow
        pict3.BackColor = Color.FromArgb(255, pict3.BackColor)
    End Sub

    Private Sub pict4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict4.MouseClick
        choixCouleur.Color = pict4.BackColor
        If choixCouleur.ShowDialog = Windows.Forms.DialogResult.OK Then
            pict4.BackColor = choixCouleur.Color
            picture_apercu.Refresh()
        End If
    End Sub

    Private Sub pict4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict4.MouseEnter
        Cursor = Cursors.Hand
        pict4.BackColor = Color.FromArgb(178, pict4.BackColor)
    End Sub

    Private Sub pict4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pict4.MouseLeave
        Cursor = Cursors.Arrow
        pict4.BackColor = Color.FromArgb(255, pict4.BackColor)
    End Sub

    ''' <summary>
    ''' Enregistre les couleurs selectionnées dans data.ini
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        ' The shared variables are updated first, so the new values are used for this session even
        ' when data.ini is missing.
        typedegrade = Me.comboStyle.SelectedIndex
        ' ToArgb packs alpha into the sign bit, so opaque colours save as negative numbers; opaque
        ' white is -1.
        couleur1 = pict1.BackColor.ToArgb
        couleur2 = pict2.BackColor.ToArgb
        couleur3 = pict3.BackColor.ToArgb
        couleur4 = pict4.BackColor.ToArgb

        ' If data.ini is absent, nothing is written and the file is not created. The choices then
        ' last only as long as the shared variables.
        If IO.File.Exists(dir & "\data.ini") Then
            INI.SetIni("data", "typedegrade", CStr(typedegrade), dir & "\data.ini")
            INI.SetIni("data", "couleur1", CStr(couleur1), dir & "\data.ini")
            INI.SetIni("data", "couleur2", CStr(couleur2), dir & "\data.ini")
            INI.SetIni("data", "couleur3", CStr(couleur3), dir & "\data.ini")
            INI.SetIni("data", "couleur4", CStr(couleur4), dir & "\data.ini")
        End If

    End Sub

#End Region

    Private Sub comboStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboStyle.SelectedIndexChanged
        ' The preview is repainted so it follows the new style immediately, including when Load
        ' sets the index.
        picture_apercu.Refresh()
    End Sub
End Class
