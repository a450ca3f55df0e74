' A dialog for editing a column spacing, a row spacing, a surface and a height. The caller sets
' the four public fields, and Load copies them into the text boxes. Load also fills the captions
' from the language INI file at cheminlangue. While the user types, the surface is kept equal to
' column × row. Validation writes the edited values back into the fields and returns OK.
Imports System.Globalization

Public Class Fenetre_Reglage_Echelle

	Public ecartC As Double
	Public ecartL As Double
	Public surface As Double
	Public hauteur As Double

	''' <summary>
	''' Both spacing handlers recompute the surface only when both boxes parse as numbers, so the
	''' surface keeps its last value while either box is empty or partly typed.
	''' </summary>
	Private Sub textEcartColonne_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textEcartColonne.TextChanged
		If IsNumeric(textEcartColonne.Text) And IsNumeric(textEcartligne.Text) Then
			textSurface.Text = CDbl(textEcartColonne.Text) * CDbl(textEcartligne.Text)
		End If
	End Sub

	Private Sub textEcartligne_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textEcartligne.TextChanged
		If IsNumeric(textEcartColonne.Text) And IsNumeric(textEcartligne.Text) Then
			textSurface.Text = CDbl(textEcartColonne.Text) * CDbl(textEcartligne.Text)
		End If
	End Sub

	''' <summary>
	''' The fields must be set before the form is shown, because this is the only place they are
	''' copied into the boxes.
	''' </summary>
	Private Sub Fenetre_Reglage_Echelle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ChangerCouleurBouton(boutonAnnuler)
		ChangerCouleurBouton(boutonValid)

		Me.Opacity = 100
		textEcartColonne.Text = ecartC
		textEcartligne.Text = ecartL
		TextBox1.Text = hauteur
		textSurface.Text = surface

		Me.Text = INI.GetIni("commun", "dimensionespace", cheminlangue) & " : "

		boutonAnnuler.Text = INI.GetIni("commun", "annuler", cheminlangue)
		boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)

		labelEcartLigne.Text = INI.GetIni("commun", "longueur", cheminlangue) & " : "
		labelEcartColonne.Text = INI.GetIni("commun", "largeur", cheminlangue) & " : "
		labelSurface.Text = INI.GetIni("commun", "surface", cheminlangue) & " : "
		labelHauteur.Text = INI.GetIni("dimension", "hauteur", cheminlangue) & " : "
	End Sub


	Private Sub textSurface_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textSurface.TextChanged

	End Sub

	Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

	End Sub

	Private Sub Fenetre_Reglage_Echelle_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

	End Sub

	Private Sub Fenetre_Reglage_Echelle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

	End Sub

	''' <summary>
	''' Returns True when the first argument is at most the second; equal values pass.
	''' </summary>
	Private Function VerifLargLong(ByVal larg As Double, ByVal lon As Double) As Boolean
		If larg <= lon Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' If either spacing is not numeric, nothing happens. Otherwise the row value must not exceed
	''' the column value, or a message is shown and DialogResult.None keeps the dialog open.
	''' </summary>
	Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
		If IsNumeric(textEcartColonne.Text) And IsNumeric(textEcartligne.Text) Then
			If VerifLargLong(textEcartligne.Text, textEcartColonne.Text) Then
				If IsNumeric(textEcartColonne.Text) Then
					' Setting the text fires the TextChanged handlers, which recompute the surface
					' before it is read below. For example, column 500 and row 300 become 400 and
					' 300, so the stored surface is 120000.
					If CDbl(textEcartColonne.Text) > 400 Then
						textEcartColonne.Text = 400
					End If
					ecartC = textEcartColonne.Text
				End If

				If IsNumeric(textEcartligne.Text) Then
					If CDbl(textEcartligne.Text) > 400 Then
						textEcartligne.Text = 400
					End If
					ecartL = textEcartligne.Text
				End If

				If IsNumeric(textSurface.Text) Then
					surface = textSurface.Text
				End If
				If IsNumeric(TextBox1.Text) Then
					hauteur = TextBox1.Text
				End If

				Me.DialogResult = Windows.Forms.DialogResult.OK
			Else
				MessageBox.Show("La longueur doit être supérieure à la largeur")
				textEcartColonne.Focus()
				Me.DialogResult = Windows.Forms.DialogResult.None
			End If
		End If
	End Sub

	''' <summary>
	''' Each KeyPress handler swaps a typed "." for the first character of the current culture's
	''' decimal separator. Under a comma culture this lets IsNumeric and CDbl parse the entry.
	''' </summary>
	Private Sub textEcartligne_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textEcartligne.KeyPress
		If e.KeyChar = "." Then
			e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
		End If
	End Sub

	Private Sub textEcartColonne_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textEcartColonne.KeyPress
		If e.KeyChar = "." Then
			e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
		End If
	End Sub

	Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
		If e.KeyChar = "." Then
			e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
		End If
	End Sub
End Class
