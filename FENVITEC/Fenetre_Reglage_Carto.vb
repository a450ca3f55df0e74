''' <summary>
''' Settings dialog for the map colour scale. It takes a value range through min and max and lets
''' the user choose either a two-colour gradient (start and end swatches) or a number of custom
''' steps. For custom steps, a count spinner rebuilds rows of coloured PictureBox swatches and
''' TextBox thresholds inside groupPalier. CalculPalier then splits the range evenly across those
''' thresholds and stores the step size in pas. The reset flag decides whether changing the count
''' rebuilds the rows: boutonFermer_Click clears it after checking the inputs, and the Load handler
''' sets it again at its end. min and max must be set before the form loads, because Load and every
''' rebuild divide that range.
''' </summary>
Public Class Fenetre_Reglage_Carto
    Dim p_min As Double
    Dim p_max As Double
    Dim p_pas As Double
    ''' <summary>
    ''' Starts True so the first load builds the step rows. While False, NumericUpDown1_ValueChanged
    ''' leaves the existing rows and their values untouched.
    ''' </summary>
    Dim p_reset As Boolean = True

    Public Property min() As Double
        Get
            Return p_min
        End Get
        Set(ByVal value As Double)
            p_min = value
        End Set
    End Property
    Public Property max() As Double
        Get
            Return p_max
        End Get
        Set(ByVal value As Double)
            p_max = value
        End Set
    End Property
    ''' <summary>
    ''' CalculPalier overwrites this each time it runs, so a value set from outside lasts only until
    ''' the next rebuild or load.
    ''' </summary>
    Public Property pas() As Double
        Get
            Return p_pas
        End Get
        Set(ByVal value As Double)
            p_pas = value
        End Set
    End Property
    Public Property reset() As Boolean
        Get
            Return p_reset
        End Get
        Set(ByVal value As Boolean)
            p_reset = value
        End Set
    End Property

    Private Sub couleurDeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurDeb.Click
        ' The dialog opens on the swatch's current colour, so cancelling leaves the swatch as it
        ' was.
        choixCouleur.Color = couleurDeb.BackColor
        choixCouleur.FullOpen = True
        If choixCouleur.ShowDialog = DialogResult.OK Then
            couleurDeb.BackColor = choixCouleur.Color
            Me.Refresh()
        End If
    End Sub
    Private Sub couleurFin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurFin.Click
        choixCouleur.Color = couleurFin.BackColor
        choixCouleur.FullOpen = True
        If choixCouleur.ShowDialog = DialogResult.OK Then
            couleurFin.BackColor = choixCouleur.Color
            Me.Refresh()
        End If
    End Sub

    Private Sub taillePas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles taillePas.TextChanged
    End Sub

    ''' <summary>
    ''' Checking the gradient option enables only the gradient group, and any other state enables
    ''' only the custom-step group, so the two groups are never enabled together.
    ''' </summary>
    Private Sub radioPerso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioPerso.CheckedChanged
        If radioPerso.Checked Then
            groupAuto.Enabled = True
            groupPalier.Enabled = False
        Else
            groupAuto.Enabled = False
            groupPalier.Enabled = True
        End If
    End Sub
    Private Sub radioManuel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioManuel.CheckedChanged
        ' This tests radioPerso, not radioManuel, so a change to either radio button leaves the
        ' two groups in the same state.
        If radioPerso.Checked Then
            groupAuto.Enabled = True
            groupPalier.Enabled = False
        Else
            groupAuto.Enabled = False
            groupPalier.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Removes every TextBox and PictureBox from groupPalier and keeps any other control in the
    ''' group. Disposing a control takes it out of the collection and shifts the later indexes, so
    ''' after each removal the method calls itself and restarts from index 0 rather than continuing
    ''' the loop. It stops when a full pass finds no match, and the call depth equals the number of
    ''' controls removed.
    ''' </summary>
    Public Sub EffacerControle()
        For i As Integer = 0 To groupPalier.Controls.Count - 1
            If TypeOf (groupPalier.Controls.Item(i)) Is TextBox Then
                Dim texte As TextBox = CType(groupPalier.Controls.Item(i), TextBox)
                texte.Dispose()
                EffacerControle()
                Exit Sub
            ElseIf TypeOf (groupPalier.Controls.Item(i)) Is PictureBox Then
                Dim picture As PictureBox = CType(groupPalier.Controls.Item(i), PictureBox)
                picture.Dispose()
                EffacerControle()
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Handler wired by hand to every step swatch. Unlike the start and end swatches, the dialog is
    ''' not first set to the swatch's colour, so it opens on whatever colour it last returned.
    ''' </summary>
    Public Sub ClickPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim picture As PictureBox = CType(sender, PictureBox)
        If choixCouleur.ShowDialog() = DialogResult.OK Then
            picture.BackColor = choixCouleur.Color
        End If
    End Sub
    Public Sub EnterPicture(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim picture As PictureBox = CType(sender, PictureBox)
        ' Hover feedback: alpha is set to 178 while the pointer is over the swatch, and
        ' LeavePicture sets it back to 255. The RGB values are kept.
        picture.BackColor = Color.FromArgb(178, picture.BackColor)
        Me.Cursor = Cursors.Hand
    End Sub
    Public Sub LeavePicture(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim picture As PictureBox = CType(sender, PictureBox)
        picture.BackColor = Color.FromArgb(255, picture.BackColor)
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub Fenetre_Reglage_Carto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load builds the rows a second time through the explicit ValueChanged call further down.
        ' That call removes the swatches coloured here and creates new ones.
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonAnnul)
        Module_Fonctions_Presentation.ChangerCouleurBouton(Me.boutonFermer)
        Me.Opacity = 100

        'MISE EN PLACE DES CONTROLES SI reset est True
        If reset Then
            ' At this point groupPalier holds only the controls it was designed with, so
            ' CalculPalier fills whichever text boxes are already present.
            CalculPalier()
            For Each ctrl As Control In Me.groupPalier.Controls
                If TypeOf (ctrl) Is PictureBox Then
                    If ctrl.Tag = "pict0" Then
                        ctrl.BackColor = couleurDeb.BackColor
                    ElseIf ctrl.Tag = "pict1" Then
                        ctrl.BackColor = couleurFin.BackColor
                    End If
                End If
            Next
        End If

        ' All captions come from the language file at cheminlangue; a ": " suffix is added to
        ' every caption except the two buttons.
        Me.Text = INI.GetIni("reglage", "reglage", cheminlangue) + " : "
        'Choix des réglages
        radioManuel.Text = INI.GetIni("reglage", "palier", cheminlangue) + " : " 'Cocher pour le rendu manuel : 
        radioPerso.Text = INI.GetIni("reglage", "degrade", cheminlangue) + " : "
        groupAuto.Text = INI.GetIni("reglage", "degrade", cheminlangue) + " : " 'Réglage du dégradé de couleurs :
        labelCouleurChaude.Text = INI.GetIni("reglage", "coul2", cheminlangue) + " : " 'Couleur des zones claires : 
        labelCouleurFroide.Text = INI.GetIni("reglage", "coul1", cheminlangue) + " : " 'Couleur des zones sombres :
        labelPas.Text = INI.GetIni("reglage", "pas", cheminlangue) + " (lux) : " 'Pas (lux) : 
        groupPalier.Text = INI.GetIni("reglage", "palier", cheminlangue) + " : " 'Réglage des paliers personnalisés : 
        Label1.Text = INI.GetIni("reglage", "nombre", cheminlangue) + " : " 'Nombre de paliers
        boutonAnnul.Text = INI.GetIni("commun", "annuler", cheminlangue) 'Annuler
        boutonFermer.Text = INI.GetIni("commun", "valider", cheminlangue)
        ' Calling the handler directly makes the rows match the spinner's starting value even
        ' though the value never changed.
        NumericUpDown1_ValueChanged(sender, e) 'Initialisation des controles

        reset = True 'Changement de p_reset : si à false ne remet pas à 0 après traitement valueChanged
    End Sub

    ''' <summary>
    ''' Rebuilds the step rows for count N. It runs only while reset is True, so the thresholds
    ''' typed before closing are kept.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If reset Then

            'Suppression des controles
            EffacerControle()
            ' Seeding with the count means a given count always produces the same middle colours,
            ' so rebuilding with the same N gives the same swatches.
            Dim c As New Random(NumericUpDown1.Value) 'permet de generer chaque controle avec la même couleur
            'MISE EN PLACE 
            If NumericUpDown1.Value = 1 Then

                'Creation zone de text
                Dim labelTaille As New TextBox
                labelTaille.Name = "text0"
                labelTaille.Tag = "text0"
                labelTaille.Width = 48
                labelTaille.Location = New Point(10, 61)
                groupPalier.Controls.Add(labelTaille)

                'Création picture pour le premier palier:
                Dim p_pict As New PictureBox
                AddHandler p_pict.MouseClick, AddressOf ClickPicture
                AddHandler p_pict.MouseEnter, AddressOf EnterPicture
                AddHandler p_pict.MouseLeave, AddressOf LeavePicture
                p_pict.Name = "pict0"
                p_pict.Tag = "pict0"
                p_pict.BackColor = Color.Black
                p_pict.BorderStyle = BorderStyle.FixedSingle
                p_pict.Location = New Point(80, 45)
                p_pict.Size = New Size(24, 24)
                groupPalier.Controls.Add(p_pict)

                'Creation picture pour le dernier palier
                Dim p_pict2 As New PictureBox
                AddHandler p_pict2.MouseClick, AddressOf ClickPicture
                AddHandler p_pict2.MouseEnter, AddressOf EnterPicture
                AddHandler p_pict2.MouseLeave, AddressOf LeavePicture
                p_pict2.Name = "pict1"
                p_pict2.Tag = "pict1"
                p_pict2.BackColor = Color.Black
                p_pict2.BorderStyle = BorderStyle.FixedSingle
                p_pict2.Location = New Point(80, 73)
                p_pict2.Size = New Size(24, 24)
                groupPalier.Controls.Add(p_pict2)


            Else
                ' The loop runs from 0 to N inclusive, which gives N+1 swatches (pict0 to pictN)
                ' and N text boxes (text0 to text(N-1)). For N = 3, the swatches sit at y 45, 73,
                ' 101 and 129, and the boxes at y 61, 89 and 117, each box placed between two
                ' swatches.
                For i As Decimal = 0 To NumericUpDown1.Value Step 1
                    If i = 0 Then
                        'Création d'un p_pict basique : palier
                        Dim p_pict As New PictureBox
                        AddHandler p_pict.MouseClick, AddressOf ClickPicture
                        AddHandler p_pict.MouseEnter, AddressOf EnterPicture
                        AddHandler p_pict.MouseLeave, AddressOf LeavePicture
                        ' The tags must stay "pict" followed by the index, because the colour copy
                        ' below matches the first and last swatches on these strings.
                        p_pict.Name = "pict" & i
                        p_pict.Tag = "pict" & i
                        p_pict.BackColor = Color.Black
                        p_pict.BorderStyle = BorderStyle.FixedSingle
                        p_pict.Location = New Point(80, 45 + (28 * i))
                        p_pict.Size = New Size(24, 24)
                        groupPalier.Controls.Add(p_pict)

                    Else
                        'Creation controle :

                        'Creation zone de text
                        Dim labelTaille As New TextBox
                        labelTaille.Name = "text" & i - 1
                        labelTaille.Tag = "text" & i - 1
                        labelTaille.Width = 48
                        labelTaille.Location = New Point(10, 33 + (28 * i))
                        groupPalier.Controls.Add(labelTaille)

                        'Création d'un p_pict basique : palier
                        Dim p_pict As New PictureBox
                        AddHandler p_pict.MouseClick, AddressOf ClickPicture
                        AddHandler p_pict.MouseEnter, AddressOf EnterPicture
                        AddHandler p_pict.MouseLeave, AddressOf LeavePicture
                        p_pict.Name = "pict" & i
                        p_pict.Tag = "pict" & i
                        ' Each middle swatch takes three draws from the seeded generator in red,
                        ' green, blue order. Reordering these draws would change the colours a
                        ' given count produces.
                        p_pict.BackColor = Color.FromArgb(255, c.Next(0, 256), c.Next(0, 256), c.Next(0, 256))
                        p_pict.BorderStyle = BorderStyle.FixedSingle
                        p_pict.Location = New Point(80, 45 + (28 * i))
                        p_pict.Size = New Size(24, 24)
                        groupPalier.Controls.Add(p_pict)
                    End If
                Next
            End If

            'Parcours des touts les controles pour la mise à jour des couleurs
            For Each ctrl As Control In Me.groupPalier.Controls
                If TypeOf (ctrl) Is PictureBox Then
                    If ctrl.Tag = "pict0" Then
                        ctrl.BackColor = couleurDeb.BackColor
                    ElseIf ctrl.Tag = "pict" & Convert.ToInt32(NumericUpDown1.Value) Then
                        ctrl.BackColor = couleurFin.BackColor
                    End If
                End If
            Next

            ' Runs last so the new text boxes receive their threshold values.
            CalculPalier()
        End If

    End Sub

    ''' <summary>
    ''' Splits the range from min to max into N+1 equal steps. It writes min + pas×1, min + pas×2,
    ''' and so on into the text boxes in the order they appear in the collection. For example, min
    ''' 0, max 400 and N = 3 give pas 100 and thresholds 100, 200 and 300. Values are formatted with
    ''' decim decimal places.
    ''' </summary>
    Private Sub CalculPalier()
        'Calcul du pas et affectation des valeurs de chaque zone de texte:
        pas = (max - min) / (Convert.ToInt32(NumericUpDown1.Value) + 1)
        Dim i As Integer = 1
        For j As Integer = 0 To groupPalier.Controls.Count - 1 Step 1
            If TypeOf (groupPalier.Controls.Item(j)) Is TextBox Then
                Dim texte As TextBox = CType(groupPalier.Controls.Item(j), TextBox)
                texte.Text = FormatNumber(min + pas * i, decim) 'Affectation des valeurs dans les zones de textes
                i += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' The alpha is lowered while hovering, so when the click handler opens the dialog, BackColor
    ''' still carries alpha 178.
    ''' </summary>
    Private Sub couleurDeb_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurDeb.MouseEnter
        'Variation de l'opacité au survol
        Me.Cursor = Cursors.Hand
        couleurDeb.BackColor = Color.FromArgb(178, couleurDeb.BackColor)
    End Sub
    Private Sub couleurDeb_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurDeb.MouseLeave
        Me.Cursor = Cursors.Arrow
        couleurDeb.BackColor = Color.FromArgb(255, couleurDeb.BackColor) 'on modifie l'opacité juste pour la durée d'affichage du paramètre
    End Sub
    Private Sub couleurFin_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurFin.MouseEnter
        'Variation de l'opacité au survol
        Me.Cursor = Cursors.Hand
        couleurFin.BackColor = Color.FromArgb(178, couleurFin.BackColor)
    End Sub
    Private Sub couleurFin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurFin.MouseLeave
        Me.Cursor = Cursors.Arrow
        couleurFin.BackColor = Color.FromArgb(255, couleurFin.BackColor) 'on modifie l'opacité juste pour la durée d'affichage du paramètre
    End Sub

    Private Sub Fenetre_Reglage_Carto_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub Fenetre_Reglage_Carto_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
    Private Sub boutonFermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonFermer.Click

        'VERIFICATIONS AVANT DE QUITTER
        'Verification du pas : sup à 0 et inf à max
        If Not IsNumeric(taillePas.Text) Then
            ' Each rejected step value falls back to half the range: with min 0 and max 400 it
            ' becomes 200. A value counts as rejected when it is not numeric, is zero or less, or
            ' is above max.
            taillePas.Text = (max - min) / 2
        ElseIf CDbl(taillePas.Text) <= 0 Then
            taillePas.Text = (max - min) / 2
        ElseIf taillePas.Text > max Then
            taillePas.Text = (max - min) / 2
        End If
        'Verification de H : sup à 0 et inf à max : le H ne dois pas etre superieur au flux d'un luminaire
        If Not IsNumeric(textBH.Text) Then
            textBH.Text = (max - min) / 2
        ElseIf CDbl(textBH.Text) <= 0 Then
            textBH.Text = (max - min) / 2
        ElseIf textBH.Text > max Then
            textBH.Text = (max - min) / 2
        End If

        'Verification des paliers
        'Si c'est un nombre alors il est différent de 0 : ( car TextChanged et keyPress )
        For Each ctrl As Control In groupPalier.Controls
            If TypeOf (ctrl) Is TextBox Then 'On verifie si c'est une valeur numeric
                If Not IsNumeric(ctrl.Text) Then
                    ctrl.Text = min
                End If
            End If
        Next

        'REGLAGE POUR LE PRISE EN COMPTE DES MODIFICATIONS SUR LA CARTO
        If radioPerso.Checked Then

        End If
        ' Clearing the flag stops NumericUpDown1_ValueChanged from rebuilding and recalculating
        ' the rows until Load sets it back to True.
        reset = False 'permet qu'on soit appelé par lancement_cartographie()

    End Sub

    ''' <summary>
    ''' A typed "." is replaced with the first character of the current culture's decimal separator.
    ''' On a comma culture the key becomes ",", which keeps IsNumeric and CDbl in boutonFermer_Click
    ''' working on the text.
    ''' </summary>
    Private Sub taillePas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles taillePas.KeyPress
        'gestion du . des notations
        '[NumberDecimalSeparator]
        If e.KeyChar = "." Then
            e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        End If
    End Sub

    ''' <summary>
    ''' Same separator substitution as taillePas, so textBH passes the same numeric checks when the
    ''' form closes.
    ''' </summary>
    Private Sub textBH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textBH.KeyPress
        'gestion du . des notations
        '[NumberDecimalSeparator]
        If e.KeyChar = "." Then
            e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        End If
    End Sub

    Private Sub textBH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textBH.TextChanged

    End Sub

    Private Sub boutonAnnul_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonAnnul.Click
    End Sub
End Class
