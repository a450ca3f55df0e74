Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Partial Public Class Fenetre_Principale
    Inherits Form

    'Procedure permettant de gerer l'impression des differentes pages
    Private Sub ImprimerRapport(ByVal e As PrintPageEventArgs, ByVal nom As String, ByVal val As Boolean, ByVal comm As Boolean, ByVal nonval As Boolean, ByVal spa As Boolean, ByVal temp As Boolean)
        ' Declaration de la variable de la fenetre fille
        Dim Fenetre As Fenetre_Fille
        ' Five fonts and three pens are created on each call, and one call draws one page, so they
        ' are rebuilt for every page of the report.
        Dim fontTitre, fontGras, fontNormal, fontPetitGras, fontPetit As Font
        ' Declaration des couleurs, polices et de l'emplacement d'ecriture
        Dim penNoir, penNoir1, penNoirDesigne As Pen
        ' Any exception raised while a page is drawn is caught below and its message is shown in a
        ' box. The page then ends with whatever was drawn before the failure.
        Try
            ' Sizes are in points, and every font follows the form's font family.
            fontTitre = New Font(Me.Font.FontFamily, 15, FontStyle.Bold)
            fontGras = New Font(Me.Font.FontFamily, 12, FontStyle.Bold)
            fontNormal = New Font(Me.Font.FontFamily, 10, FontStyle.Regular)
            fontPetitGras = New Font(Me.Font.FontFamily, 8, FontStyle.Regular)
            fontPetit = New Font(Me.Font.FontFamily, 6, FontStyle.Regular)
            ' penNoir, 2 wide, draws the section frames, header cells and the inner outlines on
            ' the plan. penNoir1, 1 wide, draws the value-table cells.
            penNoir = New Pen(Color.Black, 2)
            penNoir1 = New Pen(Color.Black, 1)
            penNoirDesigne = New Pen(Color.Black, 1)
            ' This dashed pen frames each lamp block in the element list.
            penNoirDesigne.DashStyle = Drawing2D.DashStyle.Dash
            ' Antialiasing and ClearType grid fitting apply to everything drawn on the page
            ' Graphics, both the report boxes and the scaled plan elements.
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

            'Declaration de la fenetre active
            Fenetre = Me.ActiveMdiChild

            'Initialisation des variables locales
            Dim Gr As Graphics = e.Graphics
            ' Coordinates are in hundredths of an inch, the unit of MarginBounds. Every position
            ' is an offset from the top-left margin corner, and the band above +108 is kept clear
            ' of report boxes.
            Dim xLeft As Integer = e.MarginBounds.Left
            ' The later sections read e.MarginBounds directly instead of xLeft and yTop. Both come
            ' from the same e, so both give the same origin.
            Dim yTop As Integer = e.MarginBounds.Top

            '---------- 1ere page du rapport ----------

            If numpage = 1 Then
                'Impression de l'entete et du pied de page 
                ImprimerEnTete(e)
                ' Each section frame is 20 high across the full margin width, and its label is
                ' drawn inside it, 2 or 4 below the top edge.
                Gr.DrawRectangle(penNoir, xLeft, yTop + 108, e.MarginBounds.Width, 20)
                ' Labels read from the language file go through MesureString with the width they
                ' may take: the full width here, and a third in the three-column rows. The font it
                ' returns is the one used to draw them.
                Gr.DrawString(INI.GetIni("impression", "societe", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("impression", "societe", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 5, yTop + 110)

                'Dessin de la case Client
                Gr.DrawString(Fenetre.nomCli, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 142, e.MarginBounds.Width - 20, 16))
                ' Each client line is clipped to a 16-high rectangle, so text that wraps onto a
                ' further line is cut off rather than overlapping the next line.
                Gr.DrawString(Fenetre.adresse1Cli, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 162, e.MarginBounds.Width - 20, 16))
                Gr.DrawString(Fenetre.adresse2Cli, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 182, e.MarginBounds.Width - 20, 16))
                ' The postal code and the third address line share one row, the code at +10 and
                ' the rest from +50.
                Gr.DrawString(Fenetre.cpCli, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 202, e.MarginBounds.Width * 0.4 - 20, 16))
                ' The Double widths from the 0.4 and 0.6 factors are converted to Integer when the
                ' Rectangle is built. Together the two cells span the margin width less 40.
                Gr.DrawString(Fenetre.adresse3Cli, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 50, yTop + 202, e.MarginBounds.Width * 0.6 - 20, 16))

                'Dessin de la case Appareil
                Gr.DrawRectangle(penNoir, xLeft, yTop + 238, e.MarginBounds.Width, 20)
                ' This section title is drawn in fontPetitGras as it stands, without going through
                ' MesureString.
                Gr.DrawString(INI.GetIni("impression", "appareil", cheminlangue) & " :", fontPetitGras, Brushes.Black, xLeft + 5, yTop + 242)
                ' Version 0 prints the LIS30 type; any other value prints LX200.
                If Module_Variables_Globales.Version = 0 Then
                    Gr.DrawString(INI.GetIni("impression", "type", cheminlangue) & " : LIS30", fontPetitGras, Brushes.Black, xLeft + 10, yTop + 272)
                Else
                    Gr.DrawString(INI.GetIni("impression", "type", cheminlangue) & " : LX200", fontPetitGras, Brushes.Black, xLeft + 10, yTop + 272)
                End If
                ' The serial-number cell and the cell-number cell to its right are each half the
                ' margin width less 10. A longer label wraps inside its 16-high cell, and anything
                ' past the first line is cut off.
                Gr.DrawString(INI.GetIni("impression", "numserie", cheminlangue) & " / " & INI.GetIni("impression", "instru", cheminlangue) & " : " & Fenetre.numSerieAppareil, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 292, e.MarginBounds.Width / 2 - 10, 16))
                ' The right-hand column starts at the fixed offset 360, not at half the margin
                ' width.
                Gr.DrawString(INI.GetIni("impression", "cell", cheminlangue) & " : " & Fenetre.numSerieCellule, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 360, yTop + 292, e.MarginBounds.Width / 2 - 10, 16))
                ' dateEtalonnage and numeroCertificat form a second row in the same two columns,
                ' 20 below the first.
                Gr.DrawString(INI.GetIni("impression", "datedernier", cheminlangue) & " : " & Fenetre.dateEtalonnage, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 312, e.MarginBounds.Width / 2 - 10, 16))
                Gr.DrawString(INI.GetIni("impression", "numcertif", cheminlangue) & " : " & Fenetre.numeroCertificat, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 360, yTop + 312, e.MarginBounds.Width / 2 - 10, 16))

                'Dessins de la case Parametres
                Gr.DrawRectangle(penNoir, xLeft, yTop + 338, e.MarginBounds.Width, 20)
                Gr.DrawString(INI.GetIni("impression", "para", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("impression", "para", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 5, yTop + 342)
                ' referenceFichier gets nearly the full width, so it is the one line in this
                ' section with room for a long text.
                Gr.DrawString(INI.GetIni("impression", "ref", cheminlangue) & " : " & Fenetre.referenceFichier, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 372, e.MarginBounds.Width - 10, 16))
                ' type holds the localized label chosen by the If below, and that label is then
                ' printed on the row at +392.
                Dim type As String
                ' typeFich selects the file-type label: 2 gives carto, 1 gives temp, and anything
                ' else gives uni. The same codes decide which lines and columns appear further
                ' down.
                If Fenetre.typeFich = typeFichier.Cartographie Then
                    type = INI.GetIni("impression", "carto", cheminlangue)
                ElseIf Fenetre.typeFich = typeFichier.Temporel Then
                    type = INI.GetIni("impression", "temp", cheminlangue)
                Else
                    type = INI.GetIni("impression", "uni", cheminlangue)
                End If
                ' The type, start and end fields share the row at +392, at offsets 10, 250 and
                ' 450. Each one is measured against a third of the margin width.
                Gr.DrawString(INI.GetIni("impression", "type", cheminlangue) & " : " & type, MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("impression", "type", cheminlangue) & " : " & type, fontPetitGras), Brushes.Black, xLeft + 10, yTop + 392)
                If Fenetre.typeFich <> typeFichier.Cartographie Then
                    ' heureDepart is turned into text by string concatenation, so its date and
                    ' time format follows the current culture.
                    Gr.DrawString(INI.GetIni("fenetre", "datedepart", cheminlangue) & " : " & Fenetre.heureDepart, MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("fenetre", "datedepart", cheminlangue) & " : " & Fenetre.heureDepart, fontPetitGras), Brushes.Black, xLeft + 250, yTop + 392)
                    If Fenetre.typeFich = typeFichier.Temporel Then
                        ' The end time is the start plus one step per interval. Example: pasTempo
                        ' 60 and nbrValeur 121 give 60 × 120 = 7200 seconds, two hours after
                        ' heureDepart.
                        Gr.DrawString(INI.GetIni("fenetre", "datefin", cheminlangue) & " : " & Fenetre.heureDepart.AddSeconds(Fenetre.pasTempo * (Fenetre.nbrValeur - 1)), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("fenetre", "datefin", cheminlangue) & " : " & Fenetre.heureDepart.AddSeconds(Fenetre.pasTempo * (Fenetre.nbrValeur - 1)), fontPetitGras), Brushes.Black, xLeft + 450, yTop + 392)
                    End If
                End If
                ' typeFich 2 prints no duration line at all.
                If Fenetre.typeFich <> typeFichier.Cartographie Then 'Permet de ne pas afficher le pas pour les cartographies
                    ' Both strings start empty, so the duration line still prints its label when
                    ' no branch fills them. dureeSelec is never filled for Uniformite.
                    Dim dureeGlobale As String = ""
                    Dim dureeSelec As String = ""
                    If Fenetre.typeFich = typeFichier.Uniformite Then
                        ' For typeFich 0 the printed duration is a single pasTempo; for typeFich 1
                        ' it spans all intervals. The format is days, hours, minutes and seconds,
                        ' so 7200 seconds prints 0J : 2H : 0M : 0S and 90000 seconds prints 1J :
                        ' 1H : 0M : 0S.
                        dureeGlobale = TimeSpan.FromSeconds(Fenetre.pasTempo).Days & "J : " & TimeSpan.FromSeconds(Fenetre.pasTempo).Hours & "H : " & TimeSpan.FromSeconds(Fenetre.pasTempo).Minutes & "M : " & TimeSpan.FromSeconds(Fenetre.pasTempo).Seconds & "S"
                    ElseIf Fenetre.typeFich = typeFichier.Temporel Then
                        dureeGlobale = TimeSpan.FromSeconds(Fenetre.pasTempo * (Fenetre.nbrValeur - 1)).Days & "J : " & TimeSpan.FromSeconds(Fenetre.pasTempo * (Fenetre.nbrValeur - 1)).Hours & "H : " & TimeSpan.FromSeconds(Fenetre.pasTempo * (Fenetre.nbrValeur - 1)).Minutes & "M : " & TimeSpan.FromSeconds(Fenetre.pasTempo * (Fenetre.nbrValeur - 1)).Seconds & "S"
                        ' The selected duration is added only when nbrValeur differs from nbrElem
                        ' + 1. It uses pasTempoSelec over nbrElem - 1 intervals.
                        If Fenetre.nbrValeur <> Fenetre.nbrElem + 1 Then
                            ' Example: pasTempoSelec 30 and nbrElem 11 give 30 × 10 = 300 seconds,
                            ' printed as 0J : 0H : 5M : 0S after the select label.
                            dureeSelec = INI.GetIni("impression", "select", cheminlangue) & " : " & TimeSpan.FromSeconds(Fenetre.pasTempoSelec * (Fenetre.nbrElem - 1)).Days & "J : " & TimeSpan.FromSeconds(Fenetre.pasTempoSelec * (Fenetre.nbrElem - 1)).Hours & "H : " & TimeSpan.FromSeconds(Fenetre.pasTempoSelec * (Fenetre.nbrElem - 1)).Minutes & "M : " & TimeSpan.FromSeconds(Fenetre.pasTempoSelec * (Fenetre.nbrElem - 1)).Seconds & "S"
                        End If
                    End If
                    ' For Uniformite, dureeSelec is empty, so the line ends with the two tabs and
                    ' nothing after them.
                    Gr.DrawString(INI.GetIni("impression", "duree", cheminlangue) & " : " & dureeGlobale & vbTab & vbTab & dureeSelec, MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("impression", "duree", cheminlangue) & " : " & dureeGlobale & vbTab & dureeSelec, fontPetitGras), Brushes.Black, xLeft + 10, yTop + 412)
                End If

                ' The statistics frame starts at +444, just below the duration line at +412.
                Gr.DrawRectangle(penNoir, xLeft, yTop + 444, e.MarginBounds.Width, 20)
                Gr.DrawString(INI.GetIni("fenetre", "statistiques", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("fenetre", "statistiques", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 5, yTop + 446)
                ' The statistics sit in three columns: file at +10, device at +250 only for
                ' typeFich 1, and selection at +450 only when decalageDebut is above 0. Each
                ' statistic row is 20 below the previous one.
                If Fenetre.typeFich = typeFichier.Uniformite Then
                    ' For Uniformite the first column heading names both the file and the device.
                    ' The separate device column at +250 is printed only for Temporel.
                    Gr.DrawString(INI.GetIni("impression", "fichier", cheminlangue) & " / " & INI.GetIni("impression", "appareil", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("impression", "fichier", cheminlangue) & " / " & INI.GetIni("impression", "appareil", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 476)
                Else
                    ' All other types head the first column with the file label alone.
                    Gr.DrawString(INI.GetIni("impression", "fichier", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("impression", "fichier", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 476)
                End If
                If Fenetre.typeFich = typeFichier.Temporel Then
                    ' The device column appears only for Temporel files. minapp, maxapp, moyapp
                    ' and uniapp fill it on the rows below.
                    Gr.DrawString(INI.GetIni("impression", "appareil", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("impression", "appareil", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 250, yTop + 476)
                End If
                ' The selection column appears only when decalageDebut is above 0, whatever the
                ' file type.
                If Fenetre.decalageDebut > 0 Then
                    Gr.DrawString(INI.GetIni("impression", "select", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("impression", "select", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 450, yTop + 476)
                End If
                ' FormatValeur turns each figure into the printed text. min, max and moy are read
                ' from the child window as they stand.
                Gr.DrawString(INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(Fenetre.min), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(Fenetre.min), fontPetitGras), Brushes.Black, xLeft + 10, yTop + 496)
                If Fenetre.typeFich = typeFichier.Temporel Then
                    ' The device minimum comes from minapp, which is kept apart from the file
                    ' minimum min.
                    Gr.DrawString(INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(Fenetre.minapp), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(Fenetre.minapp), fontPetitGras), Brushes.Black, xLeft + 250, yTop + 496)
                End If
                If Fenetre.decalageDebut > 0 Then
                    ' The selection figures are computed over nbrElem values by the child window
                    ' at print time.
                    Gr.DrawString(INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(Fenetre.CalculMinSelec(Fenetre.nbrElem)), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(Fenetre.CalculMinSelec(Fenetre.nbrElem)), fontPetitGras), Brushes.Black, xLeft + 450, yTop + 496)
                End If
                Gr.DrawString(INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(Fenetre.max), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(Fenetre.max), fontPetitGras), Brushes.Black, xLeft + 10, yTop + 516)
                If Fenetre.typeFich = typeFichier.Temporel Then
                    Gr.DrawString(INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(Fenetre.maxapp), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(Fenetre.maxapp), fontPetitGras), Brushes.Black, xLeft + 250, yTop + 516)
                End If
                If Fenetre.decalageDebut > 0 Then
                    ' Each selection figure is computed twice per row: once for the drawn text and
                    ' once for the string passed to MesureString.
                    Gr.DrawString(INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(Fenetre.CalculMaxSelec(Fenetre.nbrElem)), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(Fenetre.CalculMaxSelec(Fenetre.nbrElem)), fontPetitGras), Brushes.Black, xLeft + 450, yTop + 516)
                End If
                Gr.DrawString(INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(Fenetre.moy), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(Fenetre.moy), fontPetitGras), Brushes.Black, xLeft + 10, yTop + 536)
                If Fenetre.typeFich = typeFichier.Temporel Then
                    Gr.DrawString(INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(Fenetre.moyapp), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(Fenetre.moyapp), fontPetitGras), Brushes.Black, xLeft + 250, yTop + 536)
                End If
                If Fenetre.decalageDebut > 0 Then
                    Gr.DrawString(INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(Fenetre.CalculMoySelec(Fenetre.nbrElem)), MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(Fenetre.CalculMoySelec(Fenetre.nbrElem)), fontPetitGras), Brushes.Black, xLeft + 450, yTop + 536)
                End If
                ' FormatNumber rounds to two decimals, so a ratio of 0.456 prints 0.46 with the
                ' current culture's decimal separator.
                Gr.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(Fenetre.uniformite, 2) & " (min/moy)", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(Fenetre.uniformite, 2) & " (min/moy)", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 556)
                If Fenetre.typeFich = typeFichier.Temporel Then
                    Gr.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(Fenetre.uniapp, 2) & " (min/moy)", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(Fenetre.uniapp, 2) & " (min/moy)", fontPetitGras), Brushes.Black, xLeft + 250, yTop + 556)
                End If
                If Fenetre.decalageDebut > 0 Then
                    ' The selection ratio is rounded to two decimals by FormatNumber, like the
                    ' file ratio.
                    Gr.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(Fenetre.CalculUniSelec(Fenetre.nbrElem), 2) & " (min/moy)", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(Fenetre.CalculUniSelec(Fenetre.nbrElem), 2) & " (min/moy)", fontPetitGras), Brushes.Black, xLeft + 450, yTop + 556)
                End If

                ' The second uniformity row adds 2 to the uniformite label and prints the min/max
                ' ratio. The row above holds the min/mean ratio.
                Gr.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatNumber(Fenetre.uniformite2, 2) & " (min/max)", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatNumber(Fenetre.uniformite2, 2) & " (min/max)", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 576)
                If Fenetre.typeFich = typeFichier.Temporel Then
                    ' The device min/max ratio is computed here from minapp and maxapp; for
                    ' example 200 and 400 print 0.50.
                    Gr.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatNumber(Fenetre.minapp / Fenetre.maxapp, 2) & " (min/max)", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatNumber(Fenetre.minapp / Fenetre.maxapp, 2) & " (min/max)", fontPetitGras), Brushes.Black, xLeft + 250, yTop + 576)
                End If
                If Fenetre.decalageDebut > 0 Then
                    Gr.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatNumber(Fenetre.CalculUni2Selec(Fenetre.nbrElem), 2) & " (min/max)", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatNumber(Fenetre.CalculUni2Selec(Fenetre.nbrElem), 2) & " (min/max)", fontPetitGras), Brushes.Black, xLeft + 450, yTop + 576)
                End If

                'Dessin de la case commentaire
                Gr.DrawRectangle(penNoir, xLeft, yTop + 638, e.MarginBounds.Width, 120)
                ' The comment box is 120 high at +638. Its label sits at +640 and the comment text
                ' 20 below that.
                Gr.DrawString(INI.GetIni("commun", "commentaire", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "commentaire", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 640)
                ' The comment wraps inside an 80-high rectangle, and text beyond it is not drawn.
                Gr.DrawString(Fenetre.commentaireGlobale, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 660, e.MarginBounds.Width - 10, 80))

                'Dessin de la case Schema technique
                Gr.DrawRectangle(penNoir, xLeft, yTop + 778, e.MarginBounds.Width, 120)
                ' The observation box has the same 120 height and starts 140 below the comment
                ' box, at +778.
                Gr.DrawString(INI.GetIni("societe", "observation", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("societe", "observation", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 780)
                ' observaCli starts at +795 and, like the comment, is clipped to an 80-high
                ' rectangle.
                Gr.DrawString(Fenetre.observaCli, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 795, e.MarginBounds.Width - 10, 80))

                'Dessin des cases informations complementaires
                Gr.DrawRectangle(penNoir, xLeft, yTop + 918, e.MarginBounds.Width, 60)
                ' The legal mentions come from data.ini in dir. Without that file the box is
                ' printed empty.
                If IO.File.Exists(dir & "\data.ini") = True Then
                    ' Only the label comes from the language file. The mention text itself is read
                    ' from the mentionslegales key of data.ini.
                    Gr.DrawString(INI.GetIni("configdocu", "mentions", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("configdocu", "mentions", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 920)
                    ' The legal text is clipped to a 30-high rectangle inside the 60-high box.
                    Gr.DrawString(INI.GetIni("data", "mentionslegales", dir & "\data.ini"), fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 935, e.MarginBounds.Width - 10, 30))
                End If

                ' Page 1 requests another page only when at least one further section was chosen.
                If spa Or temp Or val Then
                    ' Every request for another page in this routine sets HasMorePages to True
                    ' together with a pageimpri increment.
                    pageimpri += 1
                    e.HasMorePages = True
                End If
            End If

            '--------------------  fin premiere page  --------------------

            ' --------------------  2eme page --------------------

            If spa Then
                ' Page 2 holds the plan: the room dimensions, the rendered graph and the drawn
                ' lamps, furniture and openings.
                If numpage = 2 Then
                    ' Impression de la page d'info et du graphique -------------------------------------------------------------

                    ImprimerEnTete(e)

                    Gr.DrawRectangle(penNoir, e.MarginBounds.Left, e.MarginBounds.Top + 108, e.MarginBounds.Width, 20)
                    Gr.DrawString(INI.GetIni("commun", "dimensionespace ", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "dimensionespace ", cheminlangue) & " :", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 5, e.MarginBounds.Top + 110)

                    ' The larger of ecartColonne and ecartLigne is printed as longueur and the
                    ' other as largeur. When they are equal, ecartColonne is used for both.
                    If Fenetre.ecartColonne >= Fenetre.ecartLigne Then
                        Gr.DrawString(INI.GetIni("commun", "longueur", cheminlangue) & " : " & Fenetre.ecartColonne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "longueur", cheminlangue) & " : " & Fenetre.ecartColonne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 150)
                    Else
                        Gr.DrawString(INI.GetIni("commun", "longueur", cheminlangue) & " : " & Fenetre.ecartLigne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "longueur", cheminlangue) & " : " & Fenetre.ecartLigne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 150)
                    End If
                    If Fenetre.ecartLigne < Fenetre.ecartColonne Then
                        Gr.DrawString(INI.GetIni("commun", "largeur", cheminlangue) & " : " & Fenetre.ecartLigne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "largeur", cheminlangue) & " : " & Fenetre.ecartLigne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 175)
                    Else
                        Gr.DrawString(INI.GetIni("commun", "largeur", cheminlangue) & " : " & Fenetre.ecartColonne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "largeur", cheminlangue) & " : " & Fenetre.ecartColonne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 175)
                    End If
                    ' The surface is the product of both spacings, for example 5 × 8 = 40 m².
                    Gr.DrawString(INI.GetIni("commun", "surface", cheminlangue) & " : " & Fenetre.ecartColonne * Fenetre.ecartLigne & "m²", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "surface", cheminlangue) & " : " & Fenetre.ecartColonne * Fenetre.ecartLigne & "m²", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 210, e.MarginBounds.Top + 150)
                    ' hauteur shares the middle column at +210 with the surface, one 25-unit row
                    ' lower.
                    Gr.DrawString(INI.GetIni("fenetre", "hauteur", cheminlangue) & " : " & Fenetre.hauteur & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("fenetre", "hauteur", cheminlangue) & " : " & Fenetre.hauteur & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 210, e.MarginBounds.Top + 175)
                    ' Step lines are printed only for Cartographie files, in a third column at
                    ' +410.
                    If Fenetre.typeFich = typeFichier.Cartographie Then
                        ' For ordre 3 or 4 the line and column spacings swap roles in the step
                        ' lines. A step is the spacing less one divided by the count, for example
                        ' (10 - 1) / 3 = 3 m. With a single column or line, the whole spacing is
                        ' printed and no division takes place.
                        If Fenetre.ordre = 3 Or Fenetre.ordre = 4 Then
                            If Fenetre.nbcolonne > 1 Then
                                ' Example for ordre 3: ecartLigne 13 and nbligne 4 print (13 - 1)
                                ' / 4 = 3m as the column step. A result such as 9 / 4 prints 2.25,
                                ' with the culture's decimal separator.
                                Gr.DrawString(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & (Fenetre.ecartLigne - 1) / Fenetre.nbligne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & (Fenetre.ecartLigne - 1) / Fenetre.nbligne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 150)
                            Else
                                Gr.DrawString(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & Fenetre.ecartLigne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & Fenetre.ecartLigne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 150)
                            End If
                            If Fenetre.nbligne > 1 Then
                                ' In this branch the line step likewise takes ecartColonne over
                                ' nbcolonne.
                                Gr.DrawString(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & (Fenetre.ecartColonne - 1) / Fenetre.nbcolonne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "pasligne", cheminlangue) & " : " & (Fenetre.ecartColonne - 1) / Fenetre.nbcolonne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 175)
                            Else
                                Gr.DrawString(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & Fenetre.ecartColonne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 110, INI.GetIni("commun", "pasligne", cheminlangue) & " : " & Fenetre.ecartColonne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 175)
                            End If
                        Else
                            If Fenetre.nbcolonne > 1 Then
                                Gr.DrawString(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & (Fenetre.ecartColonne - 1) / Fenetre.nbcolonne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & (Fenetre.ecartColonne - 1) / Fenetre.nbcolonne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 150)
                            Else
                                Gr.DrawString(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & Fenetre.ecartColonne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & Fenetre.ecartColonne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 150)
                            End If
                            If Fenetre.nbligne > 1 Then
                                Gr.DrawString(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & (Fenetre.ecartLigne - 1) / Fenetre.nbligne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 10, INI.GetIni("commun", "pasligne", cheminlangue) & " : " & (Fenetre.ecartLigne - 1) / Fenetre.nbligne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 175)
                            Else
                                Gr.DrawString(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & Fenetre.ecartLigne & "m", MesureString(Gr, e.MarginBounds.Width / 3, 110, INI.GetIni("commun", "pasligne", cheminlangue) & " : " & Fenetre.ecartLigne & "m", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 410, e.MarginBounds.Top + 175)
                            End If
                        End If
                    End If

                    ' The schema frame at +208 is the last heading on this page; the plan image
                    ' starts 32 below it, at +240.
                    Gr.DrawRectangle(penNoir, e.MarginBounds.Left, e.MarginBounds.Top + 208, e.MarginBounds.Width, 20)
                    Gr.DrawString(INI.GetIni("commun", "schema", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "schema", cheminlangue) & " :", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 5, e.MarginBounds.Top + 210)
                    ' The screen size is saved because the picture box is resized to a fixed print
                    ' size to render the plan. It is set back before element positions are scaled,
                    ' and again before the page ends.
                    Dim tailleEcran As New Size(Fenetre.PictureBox_Graphique.Width, Fenetre.PictureBox_Graphique.Height)
                    ' The graph is rendered at 800 × 600, 600 × 800 or 800 × 800 following the
                    ' screen orientation, so the bitmap size does not depend on the window size.
                    If Fenetre.PictureBox_Graphique.Width > Fenetre.PictureBox_Graphique.Height Then
                        Fenetre.PictureBox_Graphique.Size = New Size(800, 600)
                    ElseIf Fenetre.PictureBox_Graphique.Width < Fenetre.PictureBox_Graphique.Height Then
                        Fenetre.PictureBox_Graphique.Size = New Size(600, 800)
                    Else
                        Fenetre.PictureBox_Graphique.Size = New Size(800, 800)
                    End If
                    ' The bitmap matches the temporary print size of the picture box, so the graph
                    ' is drawn at that resolution before scaling.
                    Dim bmp As New Bitmap(Fenetre.PictureBox_Graphique.Width, Fenetre.PictureBox_Graphique.Height, PixelFormat.Format32bppArgb)
                    ' Bgr draws into the bitmap only. Nothing reaches the page until the DrawImage
                    ' call below copies the bitmap.
                    Dim Bgr As Graphics = Graphics.FromImage(bmp)
                    ' The off-screen render uses HighSpeed smoothing, while the page Graphics
                    ' keeps the antialiasing set at the top.
                    Bgr.SmoothingMode = SmoothingMode.HighSpeed
                    Bgr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                    'Dessin du graphique
                    Fenetre.DessinBrodurePreparation(Fenetre.PictureBox_Graphique, Bgr)
                    ' The border preparation is drawn first, then the graph, then the grid and
                    ' value overlay, so each later layer paints over the earlier ones.
                    Fenetre.DessinerGraph(Fenetre.PictureBox_Graphique, Bgr, True)
                    ' The grid and value overlays follow checkGrille and checkValeurs as they are
                    ' set on screen.
                    Fenetre.DessinerGrilleValeur(Fenetre.PictureBox_Graphique, Bgr, Fenetre.checkGrille.Checked, Fenetre.checkValeurs.Checked)
                    ' The guide steps are computed with the picture box still at its print size,
                    ' the same size the bitmap is drawn at.
                    If Fenetre.boutonGuide.Selected Then
                        Fenetre.CalculerPasGuideGauche(Fenetre.PictureBox_Graphique)
                        Fenetre.CalculerPasGuideHaut(Fenetre.PictureBox_Graphique)
                        Fenetre.DessinerGrilleGuide(Fenetre.PictureBox_Graphique, Bgr)
                    End If
                    ' Both factors are fractions of the 650 width and 590 height, and each of the
                    ' three branches below leaves at least one of them at 1.
                    Dim facteurHaut, facteurLarge As Double
                    ' The plan is scaled so a metre has the same size on both axes inside the 650
                    ' × 590 frame. 590 / ecartLigne and 650 / ecartColonne are units per metre,
                    ' and the smaller one wins. Example: ecartLigne 10 and ecartColonne 5 give 59
                    ' against 130, so the height stays 590 and the width becomes 5 × 59 = 295,
                    ' making facteurLarge 295 / 650 ≈ 0.45.
                    If (590 / Fenetre.ecartLigne < 650 / Fenetre.ecartColonne) Then
                        facteurHaut = 1
                        facteurLarge = Fenetre.ecartColonne / (650 / (590 / Fenetre.ecartLigne))
                    ElseIf (590 / Fenetre.ecartLigne > 650 / Fenetre.ecartColonne) Then
                        facteurLarge = 1
                        ' The mirror case: ecartColonne 10 and ecartLigne 5 give 65 units per
                        ' metre. The height becomes 5 × 65 = 325, making facteurHaut 325 / 590 ≈
                        ' 0.55.
                        facteurHaut = Fenetre.ecartLigne / (590 / (650 / Fenetre.ecartColonne))
                    Else
                        ' Equal units per metre, for example ecartLigne 59 and ecartColonne 65,
                        ' which both give 10, keep both factors at 1.
                        facteurHaut = 1
                        facteurLarge = 1
                    End If

                    ' The bitmap is stretched into 650 × facteurLarge by 590 × facteurHaut,
                    ' whatever its own size. The frame drawn next is one unit larger so it
                    ' encloses the image.
                    Gr.DrawImage(bmp, e.MarginBounds.Left + 25, e.MarginBounds.Top + 240, CInt(650 * facteurLarge), CInt(590 * facteurHaut))
                    Gr.DrawRectangle(Pens.Black, e.MarginBounds.Left + 25, e.MarginBounds.Top + 240, CInt(650 * facteurLarge + 1), CInt(590 * facteurHaut + 1))

                    'dessin des lampes et meubles

                    Fenetre.PictureBox_Graphique.Size = tailleEcran
                    Dim ecran_X As Integer
                    Dim ecran_Y As Integer
                    ' ecran_X and ecran_Y are the top-left corner of the printed plan. Every
                    ' scaled element offset is added to them.
                    ecran_X = e.MarginBounds.Left + 25
                    ecran_Y = e.MarginBounds.Top + 240
                    ' MyElement is tested with TypeOf before each DirectCast, so controls of other
                    ' kinds in the picture box are passed over.
                    Dim MyElement As Object
                    Dim maBrosse As Brush
                    Dim controlPorte As Lumiere.LumiereControle.elementPorte
                    ' Positions and sizes of the child controls are read with the picture box back
                    ' at its screen size and mapped into the printed frame. Example: a 1300-wide
                    ' box with facteurLarge 1 gives 0.5, so a lamp at X = 200 prints 100 to the
                    ' right of ecran_X.
                    Dim LargeurRect As Single = 650 / Fenetre.PictureBox_Graphique.Width * facteurLarge
                    ' hauteurRect works the same way on the 590 height. Example: a 590-high box
                    ' with facteurHaut 1 gives 1, so Y positions print unchanged.
                    Dim hauteurRect As Single = 590 / Fenetre.PictureBox_Graphique.Height * facteurHaut
                    ' The elements are drawn in separate passes so that later kinds paint over
                    ' earlier ones: Identifier, Portefenetre and Porteouverte openings, then
                    ' canape and chaise furniture, and lamps last on top. Merging the loops would
                    ' change which shapes hide which.
                    For Each MyElement In Fenetre.PictureBox_Graphique.Controls
                        If TypeOf MyElement Is Lumiere.LumiereControle.elementPorte Then
                            controlPorte = DirectCast(MyElement, Lumiere.LumiereControle.elementPorte)

                            ' Color.FromArgb keeps the colour of couleurFond and replaces its
                            ' alpha with the element's alpha, so an alpha below 255 lets the plan
                            ' show through the fill.
                            Dim maCouleurDeFond As Color = Color.FromArgb(controlPorte.alpha, controlPorte.couleurFond)
                            maBrosse = New SolidBrush(maCouleurDeFond)
                            ' This first pass draws only the mur openings. The outline is drawn
                            ' before the fill, so an opaque fill can cover the part of the outline
                            ' that lies inside the rectangle.
                            If controlPorte.type = Lumiere.LumiereControle.optionsLampes.typePorte.mur Then
                                ' The Single results of the scaling are converted to Integer when
                                ' each Rectangle is built, so positions land on whole units.
                                Gr.DrawRectangle(Pens.Black, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect, ecran_Y + controlPorte.Location.Y * hauteurRect, controlPorte.Width * LargeurRect, controlPorte.Height * hauteurRect))
                                Gr.FillRectangle(maBrosse, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect, ecran_Y + controlPorte.Location.Y * hauteurRect, controlPorte.Width * LargeurRect, controlPorte.Height * hauteurRect))
                            End If

                        End If
                    Next
                    ' Each pass walks the whole control collection again and builds a new brush
                    ' for every element of the matching class.
                    For Each MyElement In Fenetre.PictureBox_Graphique.Controls
                        If TypeOf MyElement Is Lumiere.LumiereControle.elementPorte Then
                            controlPorte = DirectCast(MyElement, Lumiere.LumiereControle.elementPorte)
                            Dim maCouleurDeFond As Color = Color.FromArgb(controlPorte.alpha, controlPorte.couleurFond)
                            maBrosse = New SolidBrush(maCouleurDeFond)
                            ' This second pass draws the porte openings, each labelled with its
                            ' valeur 2 below the top.
                            If controlPorte.type = Lumiere.LumiereControle.optionsLampes.typePorte.porte Then
                                Gr.DrawRectangle(Pens.Black, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect, ecran_Y + controlPorte.Location.Y * hauteurRect, controlPorte.Width * LargeurRect, controlPorte.Height * hauteurRect))
                                Gr.FillRectangle(maBrosse, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect, ecran_Y + controlPorte.Location.Y * hauteurRect, controlPorte.Width * LargeurRect, controlPorte.Height * hauteurRect))
                                ' The label starts 7 left of the element's horizontal centre.
                                Gr.DrawString(controlPorte.valeur, fontPetit, Brushes.Black, ecran_X - 2 + controlPorte.Width / 2 * LargeurRect + controlPorte.Location.X * LargeurRect - 5, ecran_Y + controlPorte.Location.Y * hauteurRect + 2)
                            End If
                        End If
                    Next
                    For Each MyElement In Fenetre.PictureBox_Graphique.Controls
                        If TypeOf MyElement Is Lumiere.LumiereControle.elementPorte Then
                            controlPorte = DirectCast(MyElement, Lumiere.LumiereControle.elementPorte)
                            Dim maCouleurDeFond As Color = Color.FromArgb(controlPorte.alpha, controlPorte.couleurFond)
                            maBrosse = New SolidBrush(maCouleurDeFond)
                            ' This third pass draws the fenetre openings, each with the inset
                            ' frame and a label 5 below the top.
                            If controlPorte.type = Lumiere.LumiereControle.optionsLampes.typePorte.fenetre Then
                                Gr.DrawRectangle(Pens.Black, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect, ecran_Y + controlPorte.Location.Y * hauteurRect, controlPorte.Width * LargeurRect, controlPorte.Height * hauteurRect))
                                Gr.FillRectangle(maBrosse, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect, ecran_Y + controlPorte.Location.Y * hauteurRect, controlPorte.Width * LargeurRect, controlPorte.Height * hauteurRect))
                                ' Open doors get an inner frame inset by 20% on each side with the
                                ' 2-unit pen, covering the middle 60%. Example: a 40 × 20 element
                                ' at scale 0.5 prints 20 × 10, with an inner frame of 12 × 6
                                ' starting 4 across and 2 down.
                                Gr.DrawRectangle(penNoir, New Rectangle(ecran_X + controlPorte.Location.X * LargeurRect + controlPorte.Width * LargeurRect * 0.2, ecran_Y + controlPorte.Location.Y * hauteurRect + controlPorte.Height * hauteurRect * 0.2, controlPorte.Width * LargeurRect * 0.6, controlPorte.Height * hauteurRect * 0.6))
                                Gr.DrawString(controlPorte.valeur, fontPetit, Brushes.Black, ecran_X - 2 + controlPorte.Width / 2 * LargeurRect + controlPorte.Location.X * LargeurRect - 5, ecran_Y + controlPorte.Location.Y * hauteurRect + 5)
                            End If
                        End If
                    Next
                    Dim controlMeuble As Lumiere.LumiereControle.elementMeuble
                    ' A new path is built for each matching element. Its six lines trace the L
                    ' outline and return to the first point, and the outline is then both stroked
                    ' and filled.
                    Dim myArray As Drawing.Drawing2D.GraphicsPath
                    For Each MyElement In Fenetre.PictureBox_Graphique.Controls
                        If TypeOf MyElement Is Lumiere.LumiereControle.elementMeuble Then
                            controlMeuble = DirectCast(MyElement, Lumiere.LumiereControle.elementMeuble)
                            Dim maCouleurDeFond As Color = Color.FromArgb(controlMeuble.alpha, controlMeuble.couleurFond)
                            maBrosse = New SolidBrush(maCouleurDeFond)
                            ' This pass keeps only the bureau skin, which is drawn as the L-shaped
                            ' outline.
                            If controlMeuble.skin = Lumiere.LumiereControle.optionsMeuble.styleMeuble.bureau Then
                                myArray = New Drawing2D.GraphicsPath
                                ' The canape outline is an L made of two bars 20% thick, and
                                ' rotate picks the sides they sit on: left and bottom for 0 or
                                ' 360, top and left for 90, right and bottom for 270. For a rotate
                                ' value other than 0, 90, 180, 270 or 360 the path stays empty, so
                                ' nothing is drawn for that element and no label is written.
                                If controlMeuble.rotate = 0 Or controlMeuble.rotate = 360 Then
                                    ' For rotate 0 the path starts at the top-left corner, runs
                                    ' along the top of the vertical bar, goes down its inner edge
                                    ' to 80% of the height, then across to the right edge, down to
                                    ' the bottom and back to the start.
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                ElseIf controlMeuble.rotate = 90 Then
                                    ' For rotate 90 the bars run along the top and the left side.
                                    ' Example: a 100 × 50 element at scale 1 gets a top bar 10
                                    ' high and a left bar 20 wide.
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.2 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                ElseIf controlMeuble.rotate = 180 Then
                                    ' For rotate 180 the bars run along the top and the right
                                    ' side. The path starts at the top-left corner, and the next
                                    ' line is joined to that point.
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.2 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                ElseIf controlMeuble.rotate = 270 Then
                                    ' For rotate 270 the path starts at the inner top corner of
                                    ' the right bar, 80% of the width across.
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect))
                                    myArray.AddLine(CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * 0.8 * hauteurRect), CInt(ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width * 0.8 * LargeurRect), CInt(ecran_Y + controlMeuble.Location.Y * hauteurRect))
                                End If
                                ' As with the rectangles, the path is stroked before it is filled.
                                Gr.DrawPath(Pens.Black, myArray)
                                Gr.FillPath(maBrosse, myArray)
                                ' The label sits near the edge its bar runs along. It goes 10
                                ' above the bottom for 0, 360 and 270, and 2 below the top for 90
                                ' and 180.
                                If controlMeuble.rotate = 0 Or controlMeuble.rotate = 360 Then
                                    Gr.DrawString(controlMeuble.valeur, fontPetit, Brushes.Black, ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width / 2 * LargeurRect - 5, ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect - 10)
                                ElseIf controlMeuble.rotate = 90 Then
                                    Gr.DrawString(controlMeuble.valeur, fontPetit, Brushes.Black, ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width / 2 * LargeurRect - 5, ecran_Y + controlMeuble.Location.Y * hauteurRect + 2)
                                ElseIf controlMeuble.rotate = 180 Then
                                    Gr.DrawString(controlMeuble.valeur, fontPetit, Brushes.Black, ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width / 2 * LargeurRect - 5, ecran_Y + controlMeuble.Location.Y * hauteurRect + 2)
                                ElseIf controlMeuble.rotate = 270 Then
                                    Gr.DrawString(controlMeuble.valeur, fontPetit, Brushes.Black, ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width / 2 * LargeurRect - 5, ecran_Y + controlMeuble.Location.Y * hauteurRect + controlMeuble.Height * hauteurRect - 10)
                                End If
                            End If
                        End If
                    Next
                    For Each MyElement In Fenetre.PictureBox_Graphique.Controls
                        If TypeOf MyElement Is Lumiere.LumiereControle.elementMeuble Then
                            controlMeuble = DirectCast(MyElement, Lumiere.LumiereControle.elementMeuble)
                            Dim maCouleurDeFond As Color = Color.FromArgb(controlMeuble.alpha, controlMeuble.couleurFond)
                            maBrosse = New SolidBrush(maCouleurDeFond)
                            ' Chairs are a plain rectangle with the label 5 below the top.
                            If controlMeuble.skin = Lumiere.LumiereControle.optionsMeuble.styleMeuble.chaise Then
                                Gr.DrawRectangle(Pens.Black, New Rectangle(ecran_X + controlMeuble.Location.X * LargeurRect, ecran_Y + controlMeuble.Location.Y * hauteurRect, controlMeuble.Width * LargeurRect, controlMeuble.Height * hauteurRect))
                                Gr.FillRectangle(maBrosse, New Rectangle(ecran_X + controlMeuble.Location.X * LargeurRect, ecran_Y + controlMeuble.Location.Y * hauteurRect, controlMeuble.Width * LargeurRect, controlMeuble.Height * hauteurRect))
                                Gr.DrawString(controlMeuble.valeur, fontPetit, Brushes.Black, ecran_X + controlMeuble.Location.X * LargeurRect + controlMeuble.Width / 2 * LargeurRect - 5, ecran_Y + controlMeuble.Location.Y * hauteurRect + 5)
                            End If
                        End If
                    Next
                    ' Lamps are drawn in the last pass, so they sit on top of the openings and
                    ' furniture drawn before them.
                    Dim controlLampe As Lumiere.LumiereControle.elementLampe
                    For Each MyElement In Fenetre.PictureBox_Graphique.Controls
                        If TypeOf MyElement Is Lumiere.LumiereControle.elementLampe Then
                            controlLampe = DirectCast(MyElement, Lumiere.LumiereControle.elementLampe)
                            Dim maCouleurDeFond As Color = Color.FromArgb(controlLampe.alpha, controlLampe.couleurFond)
                            maBrosse = New SolidBrush(maCouleurDeFond)
                            ' The ampoule skin is drawn as an ellipse inside the element's box.
                            ' Every other skin is drawn as a rectangle with an inner frame.
                            If controlLampe.skin = Lumiere.LumiereControle.optionsLampes.stylesLampes.ampoule Then
                                Gr.DrawEllipse(Pens.Black, New Rectangle(ecran_X + controlLampe.Location.X * LargeurRect, ecran_Y + controlLampe.Location.Y * hauteurRect, controlLampe.Width * LargeurRect, controlLampe.Height * hauteurRect))
                                Gr.FillEllipse(maBrosse, New Rectangle(ecran_X + controlLampe.Location.X * LargeurRect, ecran_Y + controlLampe.Location.Y * hauteurRect, controlLampe.Width * LargeurRect, controlLampe.Height * hauteurRect))
                                ' The lamp label sits 7 left of the horizontal centre and 5 below
                                ' the top. The tube ratio below it sits 12 above the bottom.
                                Gr.DrawString(controlLampe.valeur, fontPetit, Brushes.Black, ecran_X - 2 + controlLampe.Width / 2 * LargeurRect + controlLampe.Location.X * LargeurRect - 5, ecran_Y + controlLampe.Location.Y * hauteurRect + 5)
                                ' The pair nombreAllum/nombreTube, for example 2/4, is printed
                                ' only when both values are non-zero.
                                If controlLampe.nombreAllum <> 0 And controlLampe.nombreTube <> 0 Then
                                    Gr.DrawString(controlLampe.nombreAllum & "/" & controlLampe.nombreTube, fontPetit, Brushes.Black, ecran_X - 2 + controlLampe.Width / 2 * LargeurRect + controlLampe.Location.X * LargeurRect - 5, ecran_Y + controlLampe.Location.Y * hauteurRect + controlLampe.Height * hauteurRect - 12)
                                End If
                            Else
                                Gr.DrawRectangle(Pens.Black, New Rectangle(ecran_X + controlLampe.Location.X * LargeurRect, ecran_Y + controlLampe.Location.Y * hauteurRect, controlLampe.Width * LargeurRect, controlLampe.Height * hauteurRect))
                                Gr.FillRectangle(maBrosse, New Rectangle(ecran_X + controlLampe.Location.X * LargeurRect, ecran_Y + controlLampe.Location.Y * hauteurRect, controlLampe.Width * LargeurRect, controlLampe.Height * hauteurRect))
                                ' Lamps that are not circles get an inner frame at 80% of the
                                ' outline, drawn with the 2-unit pen.
                                Gr.DrawRectangle(penNoir, New Rectangle(ecran_X + controlLampe.Location.X * LargeurRect + controlLampe.Height * LargeurRect * 0.1, ecran_Y + controlLampe.Location.Y * hauteurRect + controlLampe.Height * hauteurRect * 0.1, controlLampe.Width * LargeurRect * 0.8, controlLampe.Height * hauteurRect * 0.8))
                                ' Rectangular lamps place the label 8 below the top instead of 5,
                                ' and the ratio 13 above the bottom instead of 12.
                                Gr.DrawString(controlLampe.valeur, fontPetit, Brushes.Black, ecran_X - 2 + controlLampe.Width / 2 * LargeurRect + controlLampe.Location.X * LargeurRect - 5, ecran_Y + controlLampe.Location.Y * hauteurRect + 8)
                                If controlLampe.nombreAllum <> 0 And controlLampe.nombreTube <> 0 Then
                                    Gr.DrawString(controlLampe.nombreAllum & "/" & controlLampe.nombreTube, fontPetit, Brushes.Black, ecran_X - 2 + controlLampe.Width / 2 * LargeurRect + controlLampe.Location.X * LargeurRect - 5, ecran_Y + controlLampe.Location.Y * hauteurRect + controlLampe.Height * hauteurRect - 13)
                                End If
                            End If

                        End If
                    Next

                    ' The picture box goes back to its screen size before the page ends, since the
                    ' child window keeps showing it after printing.
                    Fenetre.PictureBox_Graphique.Size = tailleEcran
                    ' The child window is asked to lay the graph out again at the screen size plus
                    ' 45 across and 80 down.
                    Fenetre.resizeGraphique(New Size(tailleEcran.Width + 45, tailleEcran.Height + 80))

                    ' This is the same comment box at +858 that the curve page draws.
                    Gr.DrawRectangle(penNoir, xLeft, yTop + 858, e.MarginBounds.Width, 120)
                    Gr.DrawString(INI.GetIni("commun", "commentaire", cheminlangue) & " : ", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("societe", "observation", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 860)
                    Gr.DrawString(Fenetre.commentaireGlobale, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 875, e.MarginBounds.Width - 10, 80))

                    ' Page 2 always requests another page, because the element list follows it.
                    pageimpri += 1
                    e.HasMorePages = True
                End If
                ' tailleDispoImprElem is 700 only when spa is True; BeginPrint sets it to 0, so
                ' without the plan the temp and val page tests below count no element page.
                tailleDispoImprElem = 700
                ' Element-list pages run from 3 to 3 + N. N comes from NombrePageElements with 700
                ' units per page and a height estimate of 75 per lamp and 15 per furniture or
                ' opening, each count taken less one. Example: 3 lamps, 4 furniture and 2 openings
                ' give 2 × 75 + 3 × 15 + 1 × 15 = 210 units. The same expression is repeated in
                ' every later page test, so a change to these per-item heights has to be made in
                ' all of them and in the pos increments below.
                If numpage >= 3 And numpage <= 3 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                    ImprimerEnTete(e)
                    Dim pos As Integer = 0
                    ' The element heading frame sits at +110, two lower than on the plan page,
                    ' with its label at +115.
                    Gr.DrawRectangle(penNoir, e.MarginBounds.Left, e.MarginBounds.Top + 110, e.MarginBounds.Width, 20)
                    Gr.DrawString(INI.GetIni("commun", "element", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "element", cheminlangue) & " :", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 5, e.MarginBounds.Top + 115)

                    Dim num As Integer = 0
                    ' Listing stops at the count minus one, the same one-less count used in the
                    ' page estimate. The heading and list are printed only while more than one
                    ' lamp remains by that measure.
                    Dim fin As Integer = CompterLampe(Fenetre.PictureBox_Graphique) - 1
                    ' nbrElemFaitE, nbrElemFaitP and nbrElemFaitO count the lamps, furniture and
                    ' openings already listed. They persist from one page to the next, so each
                    ' list resumes where it stopped.
                    numelem = nbrElemFaitE + 1
                    ' Example: CompterLampe 4 with none listed yet gives 4 - 0 > 1 and fin 3, so
                    ' the loop ends once three lamps have been listed.
                    If CompterLampe(Fenetre.PictureBox_Graphique) - nbrElemFaitE > 1 Then
                        ' The lighting heading is drawn at Top + 145. num then becomes 1, so the
                        ' first dashed frame starts at Top + 155 + 15 = 170.
                        Gr.DrawString(INI.GetIni("commun", "eclairage", cheminlangue) & " : ", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "eclairage", cheminlangue) & " : ", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 145)
                        num += 1
                        Dim controle As Object
                        While nbrElemFaitE < fin
                            For Each controle In Fenetre.PictureBox_Graphique.Controls
                                If TypeOf controle Is Lumiere.LumiereControle.elementLampe Then
                                    Dim element As Lumiere.LumiereControle.elementLampe
                                    ' element is assigned from the Object without an explicit
                                    ' cast; the TypeOf test above ensures the conversion succeeds.
                                    element = controle
                                    ' Lamps are listed in label order. The text of valeur from its
                                    ' second character on is compared with numelem, so the whole
                                    ' control collection is scanned once per number, and numelem
                                    ' moves on after each scan whether or not a match was found.
                                    If Mid(element.valeur, 2) = numelem Then
                                        ' The dashed frame is 710 wide and 75 tall, one lamp
                                        ' block. It is drawn before num moves down the block's
                                        ' five lines.
                                        Gr.DrawRectangle(penNoirDesigne, e.MarginBounds.Left - 5, e.MarginBounds.Top + 155 + num * 15, 710, 75)
                                        ' The first line of each block holds the lamp's label and
                                        ' description, 5 below the top edge of its dashed frame.
                                        Gr.DrawString(element.valeur & " : " & element.description, fontPetit, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + 160 + num * 15)
                                        num += 1
                                        ' The second line holds the headings for the luminaire
                                        ' fields, at fixed offsets 0, 100, 175, 255, 395 and 560.
                                        Gr.DrawString(INI.GetIni("lampe", "lumitype", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "fabri", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 100, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "lumirend", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "nombtube", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 255, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "nomballu", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 395, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "fluxlumi", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 560, e.MarginBounds.Top + 160 + num * 15)
                                        num += 1
                                        ' Values are drawn 5 to the right of their headings. The
                                        ' two text fields are clipped to cells 95 and 70 wide, so
                                        ' they stay inside their columns.
                                        If element.typeLumi <> "" Then
                                            Gr.DrawString(element.typeLumi, fontPetit, Brushes.Black, New Rectangle(e.MarginBounds.Left + 5, e.MarginBounds.Top + 160 + num * 15, 95, 15))
                                        End If
                                        If element.fabricLumi <> "" Then
                                            Gr.DrawString(element.fabricLumi, fontPetit, Brushes.Black, New Rectangle(e.MarginBounds.Left + 105, e.MarginBounds.Top + 160 + num * 15, 70, 15))
                                        End If
                                        ' A zero number or an empty text leaves its cell blank, so
                                        ' a field that was never filled does not print as 0.
                                        If element.rendeLumi <> 0 Then
                                            Gr.DrawString(element.rendeLumi, fontPetit, Brushes.Black, e.MarginBounds.Left + 180, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.nombreTube <> 0 Then
                                            Gr.DrawString(element.nombreTube, fontPetit, Brushes.Black, e.MarginBounds.Left + 260, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.nombreAllum <> 0 Then
                                            Gr.DrawString(element.nombreAllum, fontPetit, Brushes.Black, e.MarginBounds.Left + 400, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.fluxLumi <> 0 Then
                                            Gr.DrawString(element.fluxLumi, fontPetit, Brushes.Black, e.MarginBounds.Left + 565, e.MarginBounds.Top + 160 + num * 15)
                                        End If

                                        num += 1
                                        ' The fourth line holds the headings for the bulb fields,
                                        ' at offsets 0, 100, 175, 245, 370, 460 and 585.
                                        Gr.DrawString(INI.GetIni("lampe", "ampoutype", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "fluxlumi", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 100, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "tubepui", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 160 + num * 15)

                                        Gr.DrawString(INI.GetIni("lampe", "tempcoul", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 245, e.MarginBounds.Top + 160 + num * 15)

                                        Gr.DrawString(INI.GetIni("lampe", "irc", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 370, e.MarginBounds.Top + 160 + num * 15)

                                        Gr.DrawString(INI.GetIni("lampe", "efficacite", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 460, e.MarginBounds.Top + 160 + num * 15)
                                        Gr.DrawString(INI.GetIni("lampe", "dureevie", cheminlangue), fontPetit, Brushes.Black, e.MarginBounds.Left + 585, e.MarginBounds.Top + 160 + num * 15)
                                        num += 1
                                        ' The fifth line holds the bulb values, again 5 to the
                                        ' right of each heading.
                                        If element.typeAmpou <> "" Then
                                            Gr.DrawString(element.typeAmpou, fontPetit, Brushes.Black, New Rectangle(e.MarginBounds.Left + 5, e.MarginBounds.Top + 160 + num * 15, 95, 15))
                                        End If
                                        If element.fluxLumiTube <> 0 Then
                                            Gr.DrawString(element.fluxLumiTube, fontPetit, Brushes.Black, e.MarginBounds.Left + 105, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.puissance <> 0 Then
                                            Gr.DrawString(element.puissance, fontPetit, Brushes.Black, e.MarginBounds.Left + 180, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.tempCouleur <> 0 Then
                                            Gr.DrawString(element.tempCouleur, fontPetit, Brushes.Black, e.MarginBounds.Left + 250, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.IRC <> 0 Then
                                            Gr.DrawString(element.IRC, fontPetit, Brushes.Black, e.MarginBounds.Left + 375, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.effiLumi <> 0 Then
                                            Gr.DrawString(element.effiLumi, fontPetit, Brushes.Black, e.MarginBounds.Left + 465, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        If element.dureeLumi <> 0 Then
                                            Gr.DrawString(element.dureeLumi, fontPetit, Brushes.Black, e.MarginBounds.Left + 590, e.MarginBounds.Top + 160 + num * 15)
                                        End If
                                        ' After the fifth increment num points below the block, so
                                        ' the next dashed frame starts five lines lower.
                                        num += 1

                                        nbrElemFaitE += 1
                                        ' Each lamp block is five lines of 15, hence 75 both here
                                        ' and in the dashed frame. pos starts at 0 on every
                                        ' element page, so 700 is the budget for one page. The
                                        ' check comes after drawing, so the block that crosses 700
                                        ' is still printed in full.
                                        pos += 75
                                        If pos > tailleDispoImprElem Then
                                            pageimpri += 1
                                            e.HasMorePages = True
                                            ' GoTo 5 leaves the routine at the Catch label, so
                                            ' furniture and openings wait for the next page.
                                            ' nbrElemFaitE is kept, and the next page starts
                                            ' numelem from nbrElemFaitE + 1, picking the list up
                                            ' where this one stopped.
                                            GoTo 5
                                        End If
                                    End If
                                End If
                            Next
                            numelem += 1
                        End While
                    End If

                    ' Furniture numbering starts again from nbrElemFaitP + 1, independent of the
                    ' lamp numbers.
                    numelem = nbrElemFaitP + 1
                    fin = CompterMeuble(Fenetre.PictureBox_Graphique) - 1
                    ' Furniture uses the same numbering scheme as the lamps, one 15-unit line per
                    ' element, and the heading takes two lines.
                    If CompterMeuble(Fenetre.PictureBox_Graphique) - nbrElemFaitP > 1 Then
                        ' The furniture heading is placed at Top + 175 + num × 15, which is 15
                        ' lower on the page than a lamp line at the same num.
                        Gr.DrawString(INI.GetIni("commun", "poste", cheminlangue) & " : ", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "poste", cheminlangue) & " : ", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 175 + num * 15)
                        num += 2
                        Dim controle As Object
                        While nbrElemFaitP < fin
                            For Each controle In Fenetre.PictureBox_Graphique.Controls
                                If TypeOf controle Is Lumiere.LumiereControle.elementMeuble Then
                                    Dim element As Lumiere.LumiereControle.elementMeuble
                                    element = controle
                                    ' The text after the first character of valeur is compared
                                    ' with the Integer numelem as a number. A tail that is not
                                    ' numeric throws, and the page ends in the Catch below.
                                    If Mid(element.valeur, 2) = numelem Then
                                        ' Each furniture line is indented to Left + 15, under its
                                        ' heading.
                                        Gr.DrawString(element.valeur & " : " & element.description, fontPetit, Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + num * 15)
                                        num += 1
                                        nbrElemFaitP += 1
                                        ' Each line uses 15 of the page budget, the same figure
                                        ' used per furniture item in the page estimate.
                                        pos += 15
                                        If pos > tailleDispoImprElem Then
                                            pageimpri += 1
                                            e.HasMorePages = True
                                            GoTo 5
                                        End If
                                    End If
                                End If
                            Next
                            numelem += 1
                        End While
                    End If

                    numelem = nbrElemFaitO + 1
                    ' Openings follow the same pattern as the furniture, using their own counter
                    ' nbrElemFaitO.
                    fin = CompterPorte(Fenetre.PictureBox_Graphique) - 1
                    If CompterPorte(Fenetre.PictureBox_Graphique) - nbrElemFaitO > 1 Then
                        Gr.DrawString(INI.GetIni("commun", "ouverture", cheminlangue) & " : ", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "ouverture", cheminlangue) & " : ", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 10, e.MarginBounds.Top + 175 + num * 15)
                        num += 2
                        Dim controle As Object
                        While nbrElemFaitO < fin
                            For Each controle In Fenetre.PictureBox_Graphique.Controls
                                If TypeOf controle Is Lumiere.LumiereControle.elementPorte Then
                                    Dim element As Lumiere.LumiereControle.elementPorte
                                    element = controle
                                    ' Identifier openings are drawn on the plan but are never
                                    ' listed here.
                                    If element.type <> Lumiere.LumiereControle.optionsLampes.typePorte.mur Then
                                        If Mid(element.valeur, 2) = numelem Then
                                            Gr.DrawString(element.valeur & " : " & element.description, fontPetit, Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + num * 15)
                                            num += 1
                                            nbrElemFaitO += 1
                                            pos += 15
                                            If pos > tailleDispoImprElem Then
                                                pageimpri += 1
                                                e.HasMorePages = True
                                                GoTo 5
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            numelem += 1
                        End While
                    End If
                    ' After the element list, a further page is requested only if the curve or the
                    ' value table follows.
                    If temp = True Or val = True Then
                        pageimpri += 1
                        e.HasMorePages = True
                    End If
                End If
            End If

            '--------------------  fin 2eme page  --------------------

            '-------------------- 3eme page --------------------

            If temp Then
                ' N is the element-page count defined above. When the plan is not printed, numpage
                ' is advanced instead of a page being requested, so the temporal test just below
                ' can match in this same call. With N = 0, page 2 becomes 4 and the curve is drawn
                ' at once. With the plan printed, reaching 2 + N only requests another page.
                If numpage = 2 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                    If spa Then
                        pageimpri += 1
                        e.HasMorePages = True
                    Else
                        numpage += 2 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15)
                    End If
                End If
                ' The temporal curve is on page 4 + N, after the plan and the element pages.
                If numpage = 4 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                    ' The curve page uses the same header, title frame and comment box layout as
                    ' the other sections.
                    ImprimerEnTete(e)
                    Gr.DrawRectangle(penNoir, e.MarginBounds.Left, e.MarginBounds.Top + 110, e.MarginBounds.Width, 20)
                    Gr.DrawString(INI.GetIni("commun", "temporel", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("commun", "temporel", cheminlangue) & " :", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 5, e.MarginBounds.Top + 115)
                    ' The curve is drawn into a 1024 × 768 bitmap and shrunk to 680 × 500, a
                    ' factor of about 0.66 across and 0.65 down.
                    Dim bmp As New Bitmap(1024, 768, PixelFormat.Format32bppArgb)
                    ' The bitmap size is fixed at 1024 × 768, so it does not depend on the size of
                    ' the window.
                    Dim Bgr As Graphics = Graphics.FromImage(bmp)
                    typeActTempo = 0
                    Gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                    Bgr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                    Bgr.SmoothingMode = SmoothingMode.HighQuality
                    ' The curve and point display follow the current boutonCourbe and boutonPoints
                    ' selections, so the print matches the screen options.
                    Fenetre.DessinerTemporelle(bmp, Bgr, Fenetre.boutonCourbe.Selected, Fenetre.boutonPoints.Selected)
                    Gr.DrawImage(bmp, e.MarginBounds.Left + 10, e.MarginBounds.Top + 250, 680, 500)
                    ' The frame is drawn one unit outside the image on every side: 9 and 249
                    ' against 10 and 250, and 682 × 502 against 680 × 500.
                    Gr.DrawRectangle(Pens.Black, e.MarginBounds.Left + 9, e.MarginBounds.Top + 249, 682, 502)

                    Gr.DrawRectangle(penNoir, xLeft, yTop + 858, e.MarginBounds.Width, 120)
                    Gr.DrawString(INI.GetIni("commun", "commentaire", cheminlangue) & " : ", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("societe", "observation", cheminlangue) & " :", fontPetitGras), Brushes.Black, xLeft + 10, yTop + 860)
                    Gr.DrawString(Fenetre.commentaireGlobale, fontPetitGras, Brushes.Black, New Rectangle(xLeft + 10, yTop + 875, e.MarginBounds.Width - 10, 80))

                    ' Without val, no further page is requested after the curve.
                    If val = True Then
                        pageimpri += 1
                        e.HasMorePages = True
                    End If
                End If
            End If

            '--------------------  fin 3eme page  --------------------

            '-------------------- 4eme page --------------------

            If val Then
                ' Below 5 + N the value section only moves numpage to 5 + N. Which page triggers
                ' that depends on the sections chosen: any page when there is neither plan nor
                ' curve, 3 + N with the plan only, and 4 + N once the curve is printed.
                If numpage < 5 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                    If Not spa And Not temp Then
                        pageimpri += 1
                        e.HasMorePages = True
                        ' Adding 5 - numpage + N sets numpage to exactly 5 + N. Example: numpage 3
                        ' and N 1 give 3 + 3 = 6. The value table is printed only above 5 + N, so
                        ' this call just requests the next page.
                        numpage += 5 - numpage + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15)
                    End If
                    If spa And Not temp Then
                        If numpage = 3 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                            pageimpri += 1
                            e.HasMorePages = True
                            numpage += 5 - numpage + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15)
                        End If
                    End If
                    If temp And Not spa Then
                        If numpage = 4 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                            pageimpri += 1
                            e.HasMorePages = True
                            numpage += 5 - numpage + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15)
                        End If
                    End If
                    If temp And spa Then
                        If numpage = 4 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                            pageimpri += 1
                            e.HasMorePages = True
                            numpage += 5 - numpage + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15)
                        End If
                    End If
                End If
                ' Value pages are those above 5 + N, up to 6 plus NombrePage(nbrElem) plus an
                ' element-page count taken with 100 units per page.
                If numpage > 5 + NombrePageElements(tailleDispoImprElem, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) And numpage <= 6 + NombrePage(Fenetre.nbrElem) + NombrePageElements(100, (CompterLampe(Fenetre.PictureBox_Graphique) - 1) * 75 + (CompterMeuble(Fenetre.PictureBox_Graphique) - 1) * 15 + (CompterPorte(Fenetre.PictureBox_Graphique) - 1) * 15) Then
                    ImprimerEnTete(e)
                    ' nbrAImprimer leaves the grid's last row out of the count. nbrImprimable caps
                    ' the rows drawn by the loop below.
                    nbrAImprimer = Fenetre.dataGridValeurs.RowCount - 1
                    nbrImprimable = TailleDispoImpri()
                    Gr.DrawRectangle(penNoir, e.MarginBounds.Left, e.MarginBounds.Top + 110, e.MarginBounds.Width, 20)
                    Gr.DrawString(INI.GetIni("fenetre", "valeurs", cheminlangue) & " :", MesureString(Gr, e.MarginBounds.Width, 10, INI.GetIni("fenetre", "valeurs", cheminlangue) & " :", fontPetitGras), Brushes.Black, e.MarginBounds.Left + 5, e.MarginBounds.Top + 115)

                    ' For typeFich 1 the first grid column gets the full 160 width and column 1 is
                    ' not printed. Other types print columns 0 and 1 at 80 each.
                    If Fenetre.typeFich = typeFichier.Temporel Then
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 10, e.MarginBounds.Top + 140, 160, 20)
                        ' Each header text is measured against a width 10 less than its cell (150
                        ' for 160, 70 for 80), leaving a 5-unit inset on each side.
                        Gr.DrawString(Fenetre.dataGridValeurs.Columns(0).HeaderText, MesureString(Gr, 150, 10, Fenetre.dataGridValeurs.Columns(0).HeaderText, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 145)
                    Else
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 10, e.MarginBounds.Top + 140, 80, 20)
                        Gr.DrawString(Fenetre.dataGridValeurs.Columns(0).HeaderText, MesureString(Gr, 70, 10, Fenetre.dataGridValeurs.Columns(0).HeaderText, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 145)
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 90, e.MarginBounds.Top + 140, 80, 20)
                        Gr.DrawString(Fenetre.dataGridValeurs.Columns(1).HeaderText, MesureString(Gr, 70, 10, Fenetre.dataGridValeurs.Columns(1).HeaderText, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 95, e.MarginBounds.Top + 145)
                    End If
                    ' The value cell is 110 wide at +170 and is printed for every file type.
                    Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 170, e.MarginBounds.Top + 140, 110, 20)
                    Gr.DrawString(INI.GetIni("fenetre", "valeur", cheminlangue) & " (lx)", MesureString(Gr, 100, 10, INI.GetIni("fenetre", "valeur", cheminlangue), fontPetitGras), Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 145)
                    ' The optional columns always end at Left + 640. From 280 they are a comment
                    ' 250 wide plus a non-value 110 wide, or a comment alone 360 wide; a non-value
                    ' alone is 110 wide at 280. The same three cases must be kept in step with the
                    ' row loop below.
                    If comm And nonval Then
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 280, e.MarginBounds.Top + 140, 250, 20)
                        Gr.DrawString(INI.GetIni("commun", "commentaire", cheminlangue), MesureString(Gr, 240, 10, INI.GetIni("commun", "commentaire", cheminlangue), fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 145)
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 530, e.MarginBounds.Top + 140, 110, 20)
                        Gr.DrawString(INI.GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)", MesureString(Gr, 100, 10, INI.GetIni("fenetre", "nonvaleur", cheminlangue), fontPetitGras), Brushes.Black, e.MarginBounds.Left + 535, e.MarginBounds.Top + 145)
                    End If
                    If comm And Not nonval Then
                        ' When the comment is printed alone, it takes the whole width that the
                        ' comment and the non-value share in the first case: 250 + 110 = 360.
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 280, e.MarginBounds.Top + 140, 360, 20)
                        Gr.DrawString(INI.GetIni("commun", "commentaire", cheminlangue), MesureString(Gr, 350, 10, INI.GetIni("commun", "commentaire", cheminlangue), fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 145)
                    End If
                    If Not comm And nonval Then
                        Gr.DrawRectangle(penNoir, e.MarginBounds.Left + 280, e.MarginBounds.Top + 140, 110, 20)
                        Gr.DrawString(INI.GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)", MesureString(Gr, 100, 10, INI.GetIni("fenetre", "nonvaleur", cheminlangue), fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 145)
                    End If

                    If Fenetre.typeFich <> typeFichier.Cartographie Then
                        ' nbrFait is the grid row index and carries over between pages.
                        ' nbrImprimee places each row 20 lower than the last, starting at Top +
                        ' 170, so nbrImprimee = 2 is framed at Top + 210. Rows stop before
                        ' decalageDebut + nbrElem; with decalageDebut 10 and nbrElem 50, index 59
                        ' is the last row.
                        While (nbrImprimee < nbrImprimable And nbrFait < CInt(Fenetre.decalageDebut + Fenetre.nbrElem))
                            If Fenetre.typeFich = typeFichier.Temporel Then
                                ' Row cells are drawn with the 1-unit pen and header cells with
                                ' the 2-unit pen, so the header row stands out.
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 10, e.MarginBounds.Top + 170 + nbrImprimee * 20, 160, 20)
                                ' Grid cell values are Objects. They are passed straight to
                                ' DrawString and MesureString and converted to String at run time.
                                Gr.DrawString(Fenetre.dataGridValeurs(0, nbrFait).Value, MesureString(Gr, 150, 10, Fenetre.dataGridValeurs(0, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + nbrImprimee * 20)

                            Else
                                ' Other types print the first two grid columns at 80 each,
                                ' starting at +10 and +90.
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 10, e.MarginBounds.Top + 170 + nbrImprimee * 20, 80, 20)
                                Gr.DrawString(Fenetre.dataGridValeurs(0, nbrFait).Value, MesureString(Gr, 70, 10, Fenetre.dataGridValeurs(0, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + nbrImprimee * 20)

                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 90, e.MarginBounds.Top + 170 + nbrImprimee * 20, 80, 20)
                                Gr.DrawString(Fenetre.dataGridValeurs(1, nbrFait).Value, MesureString(Gr, 70, 10, Fenetre.dataGridValeurs(1, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 95, e.MarginBounds.Top + 175 + nbrImprimee * 20)

                            End If
                            ' The value cell at +170 is drawn on every row, whatever comm and
                            ' nonval are set to.
                            Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 170, e.MarginBounds.Top + 170 + nbrImprimee * 20, 110, 20)
                            Gr.DrawString(Fenetre.dataGridValeurs(2, nbrFait).Value, MesureString(Gr, 100, 10, Fenetre.dataGridValeurs(2, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            ' Grid column 2 holds the lux value, 3 the comment and 4 the
                            ' non-value. Columns 0 and 1 are the leading columns, printed as one
                            ' 160-wide cell when typeFich is 1.
                            If comm And nonval Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 280, e.MarginBounds.Top + 170 + nbrImprimee * 20, 250, 20)
                                Gr.DrawString(Fenetre.dataGridValeurs(3, nbrFait).Value, MesureString(Gr, 240, 10, Fenetre.dataGridValeurs(3, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 530, e.MarginBounds.Top + 170 + nbrImprimee * 20, 110, 20)
                                Gr.DrawString(Fenetre.dataGridValeurs(4, nbrFait).Value, MesureString(Gr, 100, 10, Fenetre.dataGridValeurs(4, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 535, e.MarginBounds.Top + 175 + nbrImprimee * 20)

                            End If
                            If comm And Not nonval Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 280, e.MarginBounds.Top + 170 + nbrImprimee * 20, 360, 20)
                                Gr.DrawString(Fenetre.dataGridValeurs(3, nbrFait).Value, MesureString(Gr, 350, 10, Fenetre.dataGridValeurs(3, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 175 + nbrImprimee * 20)

                            End If
                            If Not comm And nonval Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 280, e.MarginBounds.Top + 170 + nbrImprimee * 20, 110, 20)
                                Gr.DrawString(Fenetre.dataGridValeurs(4, nbrFait).Value, MesureString(Gr, 100, 10, Fenetre.dataGridValeurs(4, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 175 + nbrImprimee * 20)

                            End If
                            nbrImprimee += 1
                            nbrFait += 1
                        End While

                    Else
                        ' For typeFich 2 the printed cell text is taken from DataGridView1, with
                        ' the same column layout as above.
                        While (nbrImprimee < nbrImprimable And nbrFait < CInt(Fenetre.decalageDebut + Fenetre.nbrElem))
                            If Fenetre.typeFich = typeFichier.Temporel Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 10, e.MarginBounds.Top + 170 + nbrImprimee * 20, 160, 20)
                                Gr.DrawString(Fenetre.DataGridView1(0, nbrFait).Value, MesureString(Gr, 150, 10, Fenetre.dataGridValeurs(0, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            Else
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 10, e.MarginBounds.Top + 170 + nbrImprimee * 20, 80, 20)
                                Gr.DrawString(Fenetre.DataGridView1(0, nbrFait).Value, MesureString(Gr, 70, 10, Fenetre.dataGridValeurs(0, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 90, e.MarginBounds.Top + 170 + nbrImprimee * 20, 80, 20)
                                Gr.DrawString(Fenetre.DataGridView1(1, nbrFait).Value, MesureString(Gr, 70, 10, Fenetre.dataGridValeurs(1, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 95, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            End If
                            Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 170, e.MarginBounds.Top + 170 + nbrImprimee * 20, 110, 20)
                            Gr.DrawString(Fenetre.DataGridView1(2, nbrFait).Value, MesureString(Gr, 100, 10, Fenetre.dataGridValeurs(2, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            If comm And nonval Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 280, e.MarginBounds.Top + 170 + nbrImprimee * 20, 250, 20)
                                Gr.DrawString(Fenetre.DataGridView1(3, nbrFait).Value, MesureString(Gr, 240, 10, Fenetre.dataGridValeurs(3, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 530, e.MarginBounds.Top + 170 + nbrImprimee * 20, 110, 20)
                                Gr.DrawString(Fenetre.DataGridView1(4, nbrFait).Value, MesureString(Gr, 100, 10, Fenetre.dataGridValeurs(4, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 535, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            End If
                            If comm And Not nonval Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 280, e.MarginBounds.Top + 170 + nbrImprimee * 20, 360, 20)
                                Gr.DrawString(Fenetre.DataGridView1(3, nbrFait).Value, MesureString(Gr, 350, 10, Fenetre.dataGridValeurs(3, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            End If
                            If Not comm And nonval Then
                                Gr.DrawRectangle(penNoir1, e.MarginBounds.Left + 280, e.MarginBounds.Top + 170 + nbrImprimee * 20, 110, 20)
                                Gr.DrawString(Fenetre.DataGridView1(4, nbrFait).Value, MesureString(Gr, 100, 10, Fenetre.dataGridValeurs(4, nbrFait).Value, fontPetitGras), Brushes.Black, e.MarginBounds.Left + 285, e.MarginBounds.Top + 175 + nbrImprimee * 20)
                            End If
                            nbrImprimee += 1
                            nbrFait += 1
                        End While
                    End If
                    ' Another page is requested while rows remain below nbrAImprimer.
                    If nbrFait < nbrAImprimer Then
                        ' Example: a grid of 61 rows gives nbrAImprimer 60. A page that ends with
                        ' nbrFait at 35 requests another page, while nbrFait 60 requests none.
                        pageimpri += 1
                        e.HasMorePages = True
                    End If
                End If
            End If
5:
        Catch ex As Exception
            ' Only the exception text is shown. The page ends with whatever HasMorePages value was
            ' set before the failure.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
