Imports Lumiere.LumiereControle

Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

#Region "Fonctions LDL / Exportation Rapport PDF"
    ''' <summary>
    ''' Builds the whole report by drawing at fixed positions through one PdfContentByte. A summary
    ''' page is always written. The plan and element pages follow when spa is set, a curve page when
    ''' temp is set, and value table pages when val is set, in that order. comm and nonval add the
    ''' comment and non-value columns to the table. Values are read both from fen and from the
    ''' active MDI child f, so a report mixes the two windows whenever they differ. Any exception
    ''' stops the export at the point reached and goes to the Catch.
    ''' </summary>
    Private Sub ExporterRapport(ByVal nom As String, ByVal fen As Fenetre_Fille, ByVal stat As Boolean, ByVal val As Boolean, ByVal comm As Boolean, ByVal nonval As Boolean, ByVal spa As Boolean, ByVal temp As Boolean)
        Try
            stat = True
            ' nomFichier is the bare file name of nom, extension included. It is used only as the
            ' PDF title, e.g. "C:\a\essai.xyz" becomes "essai.xyz".
            Dim nomFichier As String = New IO.FileInfo(nom).Name
            ' ActiveMdiChild is typed as Form and is converted here to Fenetre_Fille. If the
            ' active child is another kind of form, this conversion throws. If no child window is
            ' active, f is Nothing and the first use of f.PictureBox_Graphique below throws, by
            ' which time the PDF file has already been created. Either way the Catch shows the
            ' error before any page content is drawn.
            Dim f As Fenetre_Fille = Me.ActiveMdiChild
            Dim doc As New iTextSharp.text.Document
            doc.AddTitle(nomFichier)

            ' The PDF path comes from the save dialog, not from nom. Its last four characters are
            ' cut off before ".pdf" is added, so a dialog name "rapport.xyz" gives "rapport.pdf".
            ' FileMode.Create replaces any file already at that path. doc.Close at the end of the
            ' method does not close the stream (the package's writer only wraps it): it is closed after.
            Dim flux As New IO.FileStream(Strings.Left(sauvegarderDialog.FileName, sauvegarderDialog.FileName.Length - 4) & ".pdf", IO.FileMode.Create)
            ' GetInstance binds the writer to doc and to flux. It must come before doc.Open,
            ' because iTextSharp only turns pages into PDF bytes for a writer that is attached
            ' when the document opens. The writer also supplies DirectContent, the layer that
            ' every drawing call below goes through.
            Dim writer As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, flux)
            ' Version selects the PDF author and subject metadata here, and the instrument type
            ' label printed further down.
            If (Module_Variables_Globales.Version = 0) Then
                doc.AddAuthor("lorvifen")
                doc.AddSubject("FENVITEC")
            Else
                doc.AddAuthor("NORNEREN")
                doc.AddSubject("LLX200")
            End If
            doc.Open()
            ' Page size and margins are set before any content is drawn. Every position below
            ' assumes A4, 595 × 842 points, with 30-point margins, so doc.Top is 812 and the
            ' usable width is 535.
            doc.SetPageSize(iTextSharp.text.PageSize.A4)
            doc.SetMargins(30, 30, 30, 30)
            doc.NewPage()
            ' DirectContent is absolutely positioned and does not follow the document flow. Every
            ' coordinate here is in points from the bottom-left corner of the page.
            Dim cb As iTextSharp.text.pdf.PdfContentByte = writer.DirectContent
            ' Both fonts are standard Helvetica, not embedded, with the CP1252 encoding. Text such
            ' as comments and addresses can therefore show only Windows-1252 characters.
            Dim bf As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(iTextSharp.text.pdf.BaseFont.HELVETICA_BOLD, iTextSharp.text.pdf.BaseFont.CP1252, iTextSharp.text.pdf.BaseFont.NOT_EMBEDDED)
            ' bf2 is the regular weight. It is used only through SetFontAndSize: for the small
            ' column labels in the lamp blocks and before each free-text comment, observation and
            ' legal-mention block.
            Dim bf2 As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(iTextSharp.text.pdf.BaseFont.HELVETICA, iTextSharp.text.pdf.BaseFont.CP1252, iTextSharp.text.pdf.BaseFont.NOT_EMBEDDED)
            ' Style 1 is bold and 0 is normal. The column text on the report uses the normal
            ' variant.
            Dim colFooter As New iTextSharp.text.Font(bf, 8, 1)
            Dim colFooter2 As New iTextSharp.text.Font(bf, 8, 0)
            ' The / operator divides in floating point and the result is rounded on assignment to
            ' Integer. With 3 lamps, 1 furniture item and 1 opening this is 500 / 5 = 100. If all
            ' three counts are zero, the quotient is Infinity, the conversion to Integer throws,
            ' and the Catch ends the export before anything is written.
            Dim idligneValeur As Integer = (500 / (CompterLampe(f.PictureBox_Graphique) + CompterMeuble(f.PictureBox_Graphique) + CompterPorte(f.PictureBox_Graphique)))
            Dim idligneYValeur As Integer = 0
            '-----societe------------------------------------------------------------------------------
            ImprimeEnTetePdf(doc, cb, fen)

            ' Section title bars are 20-point boxes. This one runs from Top − 100 to Top − 80, and
            ' the title baseline at Top − 95 falls inside it.
            cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
            ' Rectangle only builds a path. Nothing appears until Stroke paints its outline in the
            ' current stroke colour, and the Stroke also clears the path so the next shape starts
            ' fresh.
            cb.Stroke()

            ' The text object opened here covers the whole summary page, up to the EndText after
            ' the legal mentions. Each SetTextMatrix resets the baseline start before the next
            ' string. Without it, ShowText would continue from where the previous string ended.
            cb.BeginText()
            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 95)
            ' Every label comes from the language file cheminlangue through INI.GetIni(section,
            ' key, file). Changing the interface language therefore changes the report text
            ' without any change to this code.
            cb.ShowText(INI.GetIni("impression", "societe", cheminlangue) & " :")

            cb.SetFontAndSize(bf, 9)
            ' In the client name row the baseline is set at Top − 115, and the box handed to
            ' CreerColonnePDF starts 15 points higher, at Top − 100. The address rows that follow
            ' repeat this pattern 20 points lower each time: Top − 135 and Top − 120, then Top −
            ' 155 and Top − 140, then Top − 175 and Top − 160.
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 115)
            CreerColonnePDF(doc, cb, fen.nomCli, doc.LeftMargin + 5, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 15, colFooter2)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 135)
            CreerColonnePDF(doc, cb, fen.adresse1Cli, doc.LeftMargin + 5, doc.Top - 120, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 15, colFooter2)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 155)
            CreerColonnePDF(doc, cb, fen.adresse2Cli, doc.LeftMargin + 5, doc.Top - 140, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 15, colFooter2)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 175)
            ' cpCli is printed with a plain ShowText at +5 and shares its row with adresse3Cli,
            ' which starts 80 points further right at +85.
            cb.ShowText(fen.cpCli)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 85, doc.Top - 175)
            ' The width passed is the usable width minus 80, that is 535 − 80 = 455. This offsets
            ' the 80-point shift of the start from +5 to +85.
            CreerColonnePDF(doc, cb, fen.adresse3Cli, doc.LeftMargin + 85, doc.Top - 160, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin - 80, 15, colFooter2)

            '-------------------------------------------------------------------------------------------
            '---------------APAREIL-----------------------------------------------------------------------
            cb.Rectangle(doc.LeftMargin, doc.Top - 210, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
            ' The device section bar spans Top − 210 to Top − 190, 110 points below the first bar,
            ' and its title baseline at Top − 205 sits inside it.
            cb.Stroke()

            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 205)
            cb.ShowText(INI.GetIni("impression", "appareil", cheminlangue) & " :")

            'en colonne G-D
            cb.SetFontAndSize(bf, 8)
            ' Rows in the device section are 20 points apart. The type line is at Top − 225,
            ' followed by two rows of two columns each, at Top − 245 and Top − 265. The columns
            ' start at +5 and +285.
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 225)
            If (Module_Variables_Globales.Version = 0) Then
                cb.ShowText(INI.GetIni("impression", "type", cheminlangue) & " : LIS30")
            Else
                cb.ShowText(INI.GetIni("impression", "type", cheminlangue) & " : LX200")
            End If
            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 245)
            ' For the left column the third coordinate is PageSize.Width / 2 − LeftMargin, which
            ' on A4 is 297.5 − 30 = 267.5. This leaves a gap before the right column, which starts
            ' at LeftMargin + 285 = 315.
            CreerColonnePDF(doc, cb, INI.GetIni("impression", "numserie", cheminlangue) & " / " & INI.GetIni("impression", "instru", cheminlangue) & " : " & f.numSerieAppareil, doc.LeftMargin + 5, doc.Top - 230, doc.PageSize.Width / 2 - doc.LeftMargin, doc.Top - 245, colFooter2)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 285, doc.Top - 245)
            ' Right-hand column entries pass PageSize.Width − LeftMargin, 565 on A4, as their far
            ' coordinate. The box can therefore reach the right margin line.
            CreerColonnePDF(doc, cb, INI.GetIni("impression", "cell", cheminlangue) & " : " & f.numSerieCellule, doc.LeftMargin + 285, doc.Top - 230, doc.PageSize.Width - doc.LeftMargin, doc.Top - 245, colFooter2)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 265)
            CreerColonnePDF(doc, cb, INI.GetIni("impression", "datedernier", cheminlangue) & " : " & f.dateEtalonnage, doc.LeftMargin + 5, doc.Top - 250, doc.PageSize.Width / 2 - doc.LeftMargin, doc.Top - 265, colFooter2)

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 285, doc.Top - 265)
            CreerColonnePDF(doc, cb, INI.GetIni("impression", "numcertif", cheminlangue) & " : " & f.numeroCertificat, doc.LeftMargin + 285, doc.Top - 250, doc.PageSize.Width - doc.LeftMargin, doc.Top - 265, colFooter2)
            '-------------------------------------------------------------------------------------------
            '---------------PARAMETRES-----------------------------------------------------------------------
            cb.Rectangle(doc.LeftMargin, doc.Top - 300, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
            ' The parameters bar spans Top − 300 to Top − 280, 90 points below the device bar. Its
            ' title baseline at Top − 295 sits inside it.
            cb.Stroke()

            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 295)
            cb.ShowText(INI.GetIni("impression", "para", cheminlangue) & " :")
            'en colonne G-D
            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 315)
            ' The reference line gets a box from Top − 300 down to its own baseline at Top − 315.
            ' The box runs across to x = 565, so a long reference can use the full width.
            CreerColonnePDF(doc, cb, INI.GetIni("impression", "ref", cheminlangue) & " : " & f.referenceFichier, doc.LeftMargin + 5, doc.Top - 300, doc.PageSize.Width - doc.LeftMargin, doc.Top - 315, colFooter2)

            Dim typeMesure As String
            ' typeFich 2 prints the "carto" label, 1 the "temp" label, and any other value the
            ' "uni" label.
            If (f.typeFich = typeFichier.Cartographie) Then
                typeMesure = INI.GetIni("impression", "carto", cheminlangue)
            Else
                If (f.typeFich = typeFichier.Temporel) Then
                    typeMesure = INI.GetIni("impression", "temp", cheminlangue)
                Else
                    typeMesure = INI.GetIni("impression", "uni", cheminlangue)
                End If
            End If
            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 335)
            ' The key type is the same one used for the device line above. Both lines therefore
            ' carry the same label and differ only in the value after it.
            cb.ShowText(INI.GetIni("impression", "type", cheminlangue) & " : " & typeMesure)
            ' Map files (typeFich 2) show no start time and no duration line. Only type 1 adds an
            ' end time.
            If (f.typeFich <> typeFichier.Cartographie) Then
                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.Top - 335)
                ' heureDepart is joined with &, which turns the date into text using the current
                ' culture's date and time format. The printed form therefore follows the regional
                ' settings of the machine that exports.
                cb.ShowText(INI.GetIni("fenetre", "datedepart", cheminlangue) & " : " & f.heureDepart)
                If (f.typeFich = typeFichier.Temporel) Then
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.Top - 335)
                    ' End time = start + step × (count − 1), because n samples span n − 1
                    ' intervals. A 60-second step with 11 values ends 600 seconds, ten minutes,
                    ' after the start.
                    cb.ShowText(INI.GetIni("fenetre", "datefin", cheminlangue) & " : " & f.heureDepart.AddSeconds(f.pasTempo * (f.nbrValeur - 1)))
                End If
            End If

            If (f.typeFich <> typeFichier.Cartographie) Then
                ' Both strings start empty. For a file type other than the two handled below, the
                ' duration label is printed with nothing after it. dureeSelec stays empty unless
                ' the selection test passes.
                Dim duree As String = ""
                Dim dureeSelec As String = ""
                If (f.typeFich = typeFichier.Uniformite) Then
                    ' For typeFich 0 the duration shown is a single step. 90061 seconds prints as
                    ' "1J : 1H : 1M : 1S".
                    duree = TimeSpan.FromSeconds(f.pasTempo).Days & "J : " & TimeSpan.FromSeconds(f.pasTempo).Hours & "H : " & TimeSpan.FromSeconds(f.pasTempo).Minutes & "M : " & TimeSpan.FromSeconds(f.pasTempo).Seconds & "S"
                Else
                    If (f.typeFich = typeFichier.Temporel) Then
                        ' For type 1 the duration covers every interval. A 30-second step with 121
                        ' values gives 30 × 120 = 3600 seconds, printed as "0J : 1H : 0M : 0S".
                        ' Hours, minutes and seconds are TimeSpan components, so only the day part
                        ' can exceed its unit.
                        duree = TimeSpan.FromSeconds(f.pasTempo * (f.nbrValeur - 1)).Days & "J : " & TimeSpan.FromSeconds(f.pasTempo * (f.nbrValeur - 1)).Hours & "H : " & TimeSpan.FromSeconds(f.pasTempo * (f.nbrValeur - 1)).Minutes & "M : " & TimeSpan.FromSeconds(f.pasTempo * (f.nbrValeur - 1)).Seconds & "S"
                        ' A selection line is added only when nbrValeur differs from nbrElem + 1.
                        ' Its length uses the selection step over nbrElem − 1 intervals.
                        If (f.nbrValeur <> f.nbrElem + 1) Then
                            ' Example: pasTempoSelec = 60 and nbrElem = 31 give 60 × 30 = 1800
                            ' seconds. After the select label this prints "0J : 0H : 30M : 0S".
                            dureeSelec = INI.GetIni("impression", "select", cheminlangue) & " : " & TimeSpan.FromSeconds(f.pasTempoSelec * (f.nbrElem - 1)).Days & "J : " & TimeSpan.FromSeconds(f.pasTempoSelec * (f.nbrElem - 1)).Hours & "H : " & TimeSpan.FromSeconds(f.pasTempoSelec * (f.nbrElem - 1)).Minutes & "M : " & TimeSpan.FromSeconds(f.pasTempoSelec * (f.nbrElem - 1)).Seconds & "S"
                        End If
                    End If
                End If
                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 355)
                ' Ten spaces separate the full duration from the selection duration on the same
                ' row, at Top − 355.
                cb.ShowText(INI.GetIni("impression", "duree", cheminlangue) & " : " & duree & "          " & dureeSelec)
            End If

            '---------------Statistiques-----------------------------------------------------------------------
            '---------------Fenetre------------------------------------------------------------------------------
            cb.Rectangle(doc.LeftMargin, doc.Top - 390, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
            ' The statistics bar spans Top − 390 to Top − 370. Below it, up to three columns start
            ' at +5, +180 and +360. Each has a heading at Top − 405 and five rows 20 points apart,
            ' from Top − 425 to Top − 505.
            cb.Stroke()

            '---------------Fichier------------------------------------------------------------------------------
            cb.SetFontAndSize(bf, 9)
            ' PageSize.Height − TopMargin is the same value as doc.Top. These lines share the
            ' coordinates used for the sections above.
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 385)
            cb.ShowText(INI.GetIni("fenetre", "statistiques", cheminlangue) & " : ")
            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 405)
            cb.ShowText(INI.GetIni("commun", "statfichier", cheminlangue) & " : ")

            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 425)
            cb.ShowText(INI.GetIni("commun", "minimum", cheminlangue) & " : " & FormatValeur(f.min))
            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 445)
            cb.ShowText(INI.GetIni("commun", "maximum", cheminlangue) & " : " & FormatValeur(f.max))
            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 465)
            ' The mean is formatted by FormatNumber with its default number of decimals, taken
            ' from the regional settings, and " lx" is added here. Minimum and maximum get their
            ' text from FormatValeur instead.
            cb.ShowText(INI.GetIni("commun", "moyenne", cheminlangue) & " : " & FormatNumber(f.moy) & " lx")
            cb.SetFontAndSize(bf, 8)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 485)
            ' FormatNumber with 2 decimals rounds the stored ratio, so 0.6666 prints as 0.67. The
            ' ratio's name follows in parentheses.
            cb.ShowText(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(f.uniformite, 2) & " (min/moy)")
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 505)
            ' The second ratio has no label of its own. It reuses the uniformite label with the
            ' digit 2 appended, on the row 20 points lower.
            cb.ShowText(INI.GetIni("commun", "uniformite", cheminlangue) & "2" & " : " & FormatNumber(f.uniformite2, 2) & " (min/max)")

            ' The device statistics column appears only for type 1. The selection column is added
            ' as well when decalageDebut is not zero.
            If (f.typeFich = typeFichier.Temporel) Then
                '---------------Appareil----------------------------------------------------------------------------
                cb.SetFontAndSize(bf, 9)
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.PageSize.Height - doc.TopMargin - 405)
                ' The device column uses the same rows as the file column, shifted to +180. Its
                ' rows therefore line up one for one with the file statistics.
                cb.ShowText(INI.GetIni("commun", "statappareil", cheminlangue) & " : ")
                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.PageSize.Height - doc.TopMargin - 425)
                cb.ShowText(INI.GetIni("commun", "minimum", cheminlangue) & " : " & FormatValeur(f.minapp))
                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.PageSize.Height - doc.TopMargin - 445)
                cb.ShowText(INI.GetIni("commun", "maximum", cheminlangue) & " : " & FormatValeur(f.maxapp))
                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.PageSize.Height - doc.TopMargin - 465)
                cb.ShowText(INI.GetIni("commun", "moyenne", cheminlangue) & " : " & FormatNumber(f.moyapp))
                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.PageSize.Height - doc.TopMargin - 485)
                cb.ShowText(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(f.uniapp, 2) & " (min/moy)")
                cb.SetTextMatrix(doc.LeftMargin + 180, doc.PageSize.Height - doc.TopMargin - 505)
                ' This ratio is computed here from minapp and maxapp, not read from a stored field
                ' as the min/moy figure above is.
                cb.ShowText(INI.GetIni("commun", "uniformite", cheminlangue) & "2" & " : " & FormatNumber(f.minapp / f.maxapp, 2) & " (min/max)")
                If (f.decalageDebut <> 0) Then
                    '---------------dans la courbe----------------------------------------------------------------------------
                    cb.SetFontAndSize(bf, 9)
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.PageSize.Height - doc.TopMargin - 405)
                    ' The selection column starts at +360, the third column, with its heading on
                    ' the same row, Top − 405, as the other two headings.
                    cb.ShowText(INI.GetIni("commun", "statcours", cheminlangue) & " : ")
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.PageSize.Height - doc.TopMargin - 425)
                    ' The selection figures are not stored. Each one is computed on demand by the
                    ' window from nbrElem when this line runs.
                    cb.ShowText(INI.GetIni("commun", "minimum", cheminlangue) & " : " & FormatValeur(f.CalculMinSelec(f.nbrElem)))
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.PageSize.Height - doc.TopMargin - 445)
                    cb.ShowText(INI.GetIni("commun", "maximum", cheminlangue) & " : " & FormatNumber(f.CalculMaxSelec(f.nbrElem)))
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.PageSize.Height - doc.TopMargin - 465)
                    cb.ShowText(INI.GetIni("commun", "moyenne", cheminlangue) & " : " & FormatValeur(f.CalculMoySelec(f.nbrElem)))
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.PageSize.Height - doc.TopMargin - 485)
                    ' The selection min/moy ratio is printed with two decimals, like the ratios in
                    ' the other two columns.
                    cb.ShowText(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatNumber(f.CalculUniSelec(f.nbrElem), 2) & " (min/moy)")
                    cb.SetTextMatrix(doc.LeftMargin + 360, doc.PageSize.Height - doc.TopMargin - 505)
                    ' Min and max of the selection are computed again here for the min/max ratio.
                    cb.ShowText(INI.GetIni("commun", "uniformite", cheminlangue) & "2" & " : " & FormatNumber(f.CalculMinSelec(f.nbrElem) / f.CalculMaxSelec(f.nbrElem), 2) & " (min/max)")
                End If
            End If

            '---------------Commentaire------------------------------------------------------------------------------
            cb.Rectangle(doc.LeftMargin, doc.Top - 615, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 100)
            ' Three stacked boxes fill the lower part of the page. The comment box runs from Top −
            ' 615 to Top − 515 (the rectangle just above), the observation box from Top − 720 to
            ' Top − 620, and the legal mentions box from Top − 785 to Top − 725. Each label sits
            ' 10 points below its box's top edge.
            cb.Rectangle(doc.LeftMargin, doc.Top - 720, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 100)
            cb.Rectangle(doc.LeftMargin, doc.Top - 785, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 60)
            ' All three rectangles are still in the current path, so this single Stroke paints the
            ' three outlines together.
            cb.Stroke()
            '---------------Fichier------------------------------------------------------------------------------
            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 525)
            cb.ShowText(INI.GetIni("commun", "commentaire", cheminlangue) & " : ")
            cb.SetFontAndSize(bf2, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 535)
            ' The comment text comes from fen. The plan page and the curve page print
            ' fen.commentaireGlobale again, so the same text appears on each of those pages.
            CreerColonnePDF(doc, cb, fen.commentaireGlobale, doc.LeftMargin + 5, doc.Top - 600, doc.PageSize.Width - doc.LeftMargin, doc.Top - 525, colFooter2)
            '---------------societe------------------------------------------------------------------------------
            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 630)
            cb.ShowText(INI.GetIni("societe", "observation", cheminlangue) & " : ")
            cb.SetFontAndSize(bf2, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 640)
            ' The observation text comes from fen.observaCli. Its label is read from the societe
            ' section of the language file rather than from impression.
            CreerColonnePDF(doc, cb, fen.observaCli, doc.LeftMargin + 5, doc.Top - 700, doc.PageSize.Width - doc.LeftMargin, doc.Top - 630, colFooter2)
            '---------------Document------------------------------------------------------------------------------
            cb.SetFontAndSize(bf, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 735)
            cb.ShowText(INI.GetIni("configdocu", "mentions", cheminlangue) & " : ")
            cb.SetFontAndSize(bf2, 9)
            cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 745)
            ' The legal mentions come from data.ini in dir, not from the language file. They
            ' therefore stay the same whatever the interface language.
            CreerColonnePDF(doc, cb, INI.GetIni("data", "mentionslegales", dir & "\data.ini"), doc.LeftMargin + 5, doc.Top - 760, doc.PageSize.Width - doc.LeftMargin, doc.Top - 735, colFooter2)
            ' EndText closes the text object opened at the top of the summary page. All summary
            ' text, including the CreerColonnePDF blocks, lies between the two calls.
            cb.EndText()

            '###########################################################################################################################################
            '                                           page pour les schéma
            '###########################################################################################################################################
            If (spa) Then
                ' Each optional page starts with NewPage and then the common header. Positions on
                ' it are again measured from the top of the fresh page.
                doc.NewPage()
                ' The plan page starts here. cb is the writer's DirectContent, which iTextSharp
                ' reuses for each new page, so the same object keeps serving every page of the
                ' report after each NewPage.
                ImprimeEnTetePdf(doc, cb, fen)
                '---------------Espaces--------------------------------------------------------------------------------
                cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                ' The dimensions bar takes the same place as the first bar of the summary page,
                ' Top − 100 to Top − 80, with its title at Top − 95.
                cb.Stroke()
                cb.BeginText()
                cb.SetFontAndSize(bf, 9)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 95)
                cb.ShowText(INI.GetIni("commun", "dimensionespace ", cheminlangue) & " :")

                cb.SetFontAndSize(bf, 8)
                ' The dimensions block has three columns on rows Top − 115 and Top − 135. Length
                ' and width are at +5, area and height at +175, and the two step lines for map
                ' files at +355.
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 115)
                ' Length is the larger of the two dimensions and width the smaller. When they are
                ' equal, both lines show ecartColonne.
                If (f.ecartColonne >= f.ecartLigne) Then
                    cb.ShowText(INI.GetIni("commun", "longueur", cheminlangue) & " : " & f.ecartColonne & "m")
                Else
                    cb.ShowText(INI.GetIni("commun", "longueur", cheminlangue) & " : " & f.ecartLigne & "m")
                End If


                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 135)
                ' Example: with ecartColonne = 8 and ecartLigne = 12, the length test failed, so
                ' length printed 12 m. Here 12 < 8 is false, so width prints ecartColonne, 8 m.
                If (f.ecartLigne < f.ecartColonne) Then
                    cb.ShowText(INI.GetIni("commun", "largeur", cheminlangue) & " : " & f.ecartLigne & "m")
                Else
                    cb.ShowText(INI.GetIni("commun", "largeur", cheminlangue) & " : " & f.ecartColonne & "m")
                End If


                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 175, doc.Top - 115)
                ' Area is the plain product, so 10 m by 6 m prints 60 m².
                cb.ShowText(INI.GetIni("commun", "surface", cheminlangue) & " : " & f.ecartColonne * f.ecartLigne & "m²")

                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 175, doc.Top - 135)
                ' The height is printed as stored, followed by "m". Its label comes from the
                ' fenetre section rather than commun.
                cb.ShowText(INI.GetIni("fenetre", "hauteur", cheminlangue) & " : " & f.hauteur & "m")

                ' Step lines are written only for map files. For other file types the right-hand
                ' column of this block stays empty.
                If (f.typeFich = typeFichier.Cartographie) Then
                    ' For ordre 3 or 4 the printed column step is taken from the row dimension,
                    ' and the row step from the column dimension.
                    If (f.ordre = 3) Or (f.ordre = 4) Then
                        ' Example for ordre 3 or 4 with nbcolonne > 1: ecartLigne = 9 and nbligne
                        ' = 4 print a column step of (9 − 1) / 4 = 2 m.
                        If (f.nbcolonne > 1) Then
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 115)
                            cb.ShowText(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & (f.ecartLigne - 1) / f.nbligne & "m")
                        Else
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 115)
                            ' With a single column in the ordre 3 or 4 layout, the column step
                            ' shows the whole ecartLigne instead of a division.
                            cb.ShowText(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & f.ecartLigne & "m")
                        End If

                        If (f.nbligne > 1) Then
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 135)
                            ' Example: ecartColonne = 13 and nbcolonne = 3 print a row step of (13
                            ' − 1) / 3 = 4 m in this layout.
                            cb.ShowText(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & (f.ecartColonne - 1) / f.nbcolonne & "m")
                        Else
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 135)
                            cb.ShowText(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & f.ecartColonne & "m")
                        End If
                    Else
                        If (f.nbcolonne > 1) Then
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 115)
                            ' Step = (dimension − 1) / count, so ecartColonne = 11 with nbcolonne
                            ' = 5 prints 2 m. With a single column the full dimension is printed
                            ' instead.
                            cb.ShowText(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & (f.ecartColonne - 1) / f.nbcolonne & "m")
                        Else
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 115)
                            cb.ShowText(INI.GetIni("commun", "pascolonne", cheminlangue) & " : " & f.ecartColonne & "m")
                        End If

                        If (f.nbligne > 1) Then
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 135)
                            ' Example for the default layout: ecartLigne = 7 and nbligne = 3 print
                            ' a row step of (7 − 1) / 3 = 2 m.
                            cb.ShowText(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & (f.ecartLigne - 1) / f.nbligne & "m")
                        Else
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.Top - 135)
                            cb.ShowText(INI.GetIni("commun", "pasligne", cheminlangue) & " : " & f.ecartLigne & "m")
                        End If

                    End If
                End If
                '---------------Commentaire------------------------------------------------------------------------------
                cb.Rectangle(doc.LeftMargin, doc.PageSize.Height - doc.TopMargin - 175, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                ' This bar spans Top − 175 to Top − 155. It holds the schema title that is written
                ' at Top − 170 further down, in the same text object as the comment label.
                cb.Stroke()
                ' The comment box spans Top − 780 to Top − 680. The plan reaches down at most to
                ' Top − 661 when ratioY is 1, leaving 19 points between them.
                cb.Rectangle(doc.LeftMargin, doc.Top - 780, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 100)
                ' The comment label sits 10 points below the top of its box, at Top − 690. The
                ' curve page uses the same layout for its own comment box.
                cb.SetFontAndSize(bf, 9)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 690)
                cb.ShowText(INI.GetIni("commun", "commentaire", cheminlangue) & " : ")
                cb.SetFontAndSize(bf2, 9)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 700)
                CreerColonnePDF(doc, cb, fen.commentaireGlobale, doc.LeftMargin + 5, doc.Top - 710, doc.PageSize.Width - doc.LeftMargin, doc.Top - 690, colFooter2)
                '---------------Schéma------------------------------------------------------------------------------
                cb.SetFontAndSize(bf, 10)
                ' The schema title uses a 10-point font, larger than the 9-point labels around it,
                ' and its baseline at Top − 170 falls inside the bar drawn above.
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.PageSize.Height - doc.TopMargin - 170)
                cb.ShowText(INI.GetIni("commun", "schema", cheminlangue) & " : ")
                ' This EndText closes the text object opened after the dimensions bar. The image
                ' and the overlay shapes that follow are drawn outside any text object.
                cb.EndText()
                ' The picture box is resized only while the bitmap is drawn and is restored
                ' afterwards. Anything added before the restore must not throw, because the Catch
                ' at the end does not put sizeGaurde back.
                Dim sizeGaurde As New Size(f.PictureBox_Graphique.Width, f.PictureBox_Graphique.Height)

                If (f.PictureBox_Graphique.Width > f.PictureBox_Graphique.Height) Then
                    ' The bitmap size depends only on orientation: 800 × 600 landscape, 600 × 800
                    ' portrait, 800 × 800 square. Its resolution is therefore the same whatever
                    ' the size of the window.
                    f.PictureBox_Graphique.Size = New Size(800, 600)
                Else
                    If (f.PictureBox_Graphique.Width < f.PictureBox_Graphique.Height) Then
                        f.PictureBox_Graphique.Size = New Size(600, 800)
                    Else
                        f.PictureBox_Graphique.Size = New Size(800, 800)
                    End If
                End If

                ' The bitmap takes its size from fen's picture box, read after the resize above.
                ' The scaling below works only if this is the box that was just resized.
                Dim Image1 As New Bitmap(fen.PictureBox_Graphique.Width, fen.PictureBox_Graphique.Height, Imaging.PixelFormat.Format32bppArgb)
                ' Every drawing call below paints into Image1 through this Graphics object, not
                ' onto the screen. The window's own display is not changed by these calls.
                Dim pdfGraphics As Graphics = Graphics.FromImage(Image1)
                pdfGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                ' HighSpeed turns off antialiasing for shapes, so plan edges in the bitmap stay
                ' hard. The curve page uses HighQuality instead.
                pdfGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
                fen.DessinBrodurePreparation(fen.PictureBox_Graphique, pdfGraphics)
                fen.DessinerGraph(fen.PictureBox_Graphique, pdfGraphics, True)
                ' The drawing order sets the layering. The border goes first, then the graph, then
                ' the grid and values, and each later call paints over the earlier ones. The grid
                ' and value overlays follow the current state of f's two check boxes.
                fen.DessinerGrilleValeur(fen.PictureBox_Graphique, pdfGraphics, f.checkGrille.Checked, f.checkValeurs.Checked)
                ' The guide grid is drawn only when its button is selected. Its steps are
                ' recalculated first for the picture box at export size.
                If (f.boutonGuide.Selected) Then
                    ' The guide steps are recalculated from fen's box at its export size before
                    ' the guide grid is drawn. The grid therefore matches the bitmap rather than
                    ' the on-screen size.
                    f.CalculerPasGuideGauche(fen.PictureBox_Graphique)
                    f.CalculerPasGuideHaut(fen.PictureBox_Graphique)
                    f.DessinerGrilleGuide(f.PictureBox_Graphique, pdfGraphics)
                End If

                Dim ratioY As Double
                Dim ratioX As Double
                ' The plan box is 500 points wide and 460 high. Each side scales in points per
                ' metre: 460 / ecartLigne vertically and 500 / ecartColonne horizontally. The
                ' smaller scale wins, so the room keeps its proportions, and the other side is
                ' shrunk through its ratio.
                If ((460 / f.ecartLigne) < (500 / f.ecartColonne)) Then
                    'rajoute des pixel en hauteur
                    ratioY = 1
                    ' Example: ecartColonne = 10 and ecartLigne = 10 give 46 < 50, so ratioX = 10
                    ' / (500 / 46) = 0.92. The image is then 460 × 460 points, a square for a
                    ' square room.
                    ratioX = f.ecartColonne / (500 / (460 / f.ecartLigne))
                ElseIf ((460 / f.ecartLigne) > (500 / f.ecartColonne)) Then
                    'rajoute des pixel en longueur
                    ratioX = 1
                    ' Example: ecartColonne = 20 and ecartLigne = 5 give 92 > 25, so ratioY = 5 /
                    ' (460 / 25) ≈ 0.272. The image is then 500 × 125 points, the same 4 : 1 ratio
                    ' as the room.
                    ratioY = f.ecartLigne / ((460 / (500 / f.ecartColonne)))
                Else
                    ' Example of equal scales: ecartColonne = 25 and ecartLigne = 23 give 500 / 25
                    ' = 20 and 460 / 23 = 20. Both ratios stay 1 and the plan fills the whole 500
                    ' × 460 box.
                    ratioY = 1
                    ratioX = 1
                End If
                Dim myImage As iTextSharp.text.Image
                ' The bitmap is encoded as PNG, so the plan goes into the PDF without lossy
                ' compression.
                myImage = iTextSharp.text.ImageDessin.GetInstance(Image1, Imaging.ImageFormat.Png)
                ' ScaleAbsolute sets the printed size in points whatever the bitmap's pixel size.
                ' An 800 × 600 bitmap for a 10 m × 10 m room is shown at 460 × 460 points, so each
                ' pixel is 0.575 points wide and about 0.767 high.
                myImage.ScaleAbsolute(500 * ratioX, 460 * ratioY)
                myImage.BackgroundColor = iTextSharp.text.Color.BLACK
                ' The image is placed by its lower-left corner. Subtracting the scaled height from
                ' Top − 200 hangs the plan below that line whatever ratioY is.
                myImage.SetAbsolutePosition(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - (200 + (461 * ratioY))) 'inverse par rapport au point de vue de l'axe 
                myImage.BorderWidth = 1
                myImage.BorderColor = iTextSharp.text.Color.BLACK
                ' AddImage on a content byte needs the absolute position set above and raises an
                ' error without one. The image is drawn at that position with the scaled size.
                cb.AddImage(myImage)
                ' The size is restored before the overlays are drawn. The overlays take their
                ' positions from the controls and their scale from sizeGaurde, not from the
                ' bitmap.
                f.PictureBox_Graphique.Size = sizeGaurde
                ' The stroke colour is set to black once here. Nothing further on this page
                ' changes it, so the frame and every overlay outline below are black.
                cb.SetColorStroke(iTextSharp.text.Color.BLACK)
                ' The frame is one point larger than the image in each direction (501 × 461
                ' against 500 × 460), so it stays visible around the bitmap edge.
                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - (200 + (461 * ratioY)), 501 * ratioX, 461 * ratioY)
                ' This Stroke paints the frame just built around the image. The image itself was
                ' placed by AddImage and is not affected by stroke settings.
                cb.Stroke()

                ' The origin is the top-left corner of the plan in PDF space, where y grows
                ' upward. Every element therefore uses y = originey − Location.Y × taillecelly and
                ' a negative height, so shapes extend downward as they do on screen.
                Dim originex As Integer = CInt(doc.LeftMargin + 10)
                Dim originey As Integer
                ' originey is Top − 200 on either branch, the top edge of the frame drawn above.
                ' Every overlay shape and label is measured downward from it.
                If (f.ecartLigne <> f.ecartColonne) Then
                    originey = CInt(doc.PageSize.Height - doc.TopMargin - 200)
                Else
                    originey = CInt(doc.PageSize.Height - doc.TopMargin - 200)
                End If
                ' Controls on the picture box are positioned in on-screen pixels of the saved
                ' size, so this maps one pixel to points. A 1000-pixel-wide box with ratioX = 1
                ' gives 0.5 point per pixel. The export-time size must not be used here, because
                ' the control positions were not taken at that size.
                Dim taillecellx As Single = 500 * ratioX / sizeGaurde.Width
                ' Example: a saved box of 1000 × 600 pixels with ratioX = 0.92 and ratioY = 1
                ' gives 500 × 0.92 / 1000 = 0.46 points per pixel across and 460 / 600 ≈ 0.767
                ' down.
                Dim taillecelly As Single = 460 * ratioY / sizeGaurde.Height

                cb.SetFontAndSize(bf, 7)
                '--------------------espaces liés au  contour-------------------------------------------------------------
                For Each c In f.PictureBox_Graphique.Controls
                    ' The controls are walked once per kind of element. The order is mur openings,
                    ' then porte, fenetre, chaise furniture, bureau furniture and lamps, and each
                    ' later pass paints over the earlier ones. Furniture with any other skin is
                    ' not drawn on the plan.
                    If TypeOf c Is elementPorte Then
                        With CType(c, elementPorte)
                            ' This pass handles only elements of type mur. They are filled with no
                            ' outline and no label, and because they are drawn first they lie
                            ' under everything else.
                            If (.type = optionsLampes.typePorte.mur) Then
                                ' PDF fill colours carry no alpha, so the fourth component has no
                                ' effect. Only a PdfGState FillOpacity makes a fill translucent,
                                ' which means openings of type fermeture are filled fully opaque.
                                cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, .alpha))
                                ' Example: a mur at Location (100, 60) with Size 40 × 20, on a
                                ' 1000 × 600 box with both ratios at 1, gives x = 40 + 50 = 90, y
                                ' = 612 − 46 = 566, width 20 and height about −15.3. The box hangs
                                ' down from (90, 566).
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Fill()
                            End If
                        End With
                    End If
                Next

                For Each c In f.PictureBox_Graphique.Controls
                    If TypeOf c Is elementPorte Then
                        With CType(c, elementPorte)
                            ' porte openings get a translucent fill, an opaque outline and their
                            ' valeur as a 5-point label near the top edge.
                            If (.type = optionsLampes.typePorte.porte) Then
                                cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, .alpha))
                                ' SaveState and RestoreState limit the reduced opacity to the
                                ' fill. The outline and the label after RestoreState are drawn at
                                ' full opacity. An alpha of 128 gives a FillOpacity of about 0.50.
                                cb.SaveState()
                                Dim gState As New iTextSharp.text.pdf.PdfGState()
                                ' alpha is divided as a floating-point number, so alpha = 64 gives
                                ' 0.25 rather than 0.
                                gState.FillOpacity = .alpha / 255
                                ' SetGState applies this opacity to the fills that follow, until
                                ' RestoreState. A new PdfGState is made for each element because
                                ' each element's alpha can differ.
                                cb.SetGState(gState)
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Fill()
                                ' RestoreState returns to the state saved just before the opacity
                                ' was set. The reduced opacity therefore ends here, while the fill
                                ' colour set before SaveState stays current.
                                cb.RestoreState()
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Stroke()
                                ' Each label has its own BeginText and EndText pair, because the
                                ' rectangles and fills around it are path operations that belong
                                ' outside text objects.
                                cb.BeginText()
                                ' PDF paints text with the fill colour, so the fill is set to
                                ' black here. Without this, the label would take the element's
                                ' background colour.
                                cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                cb.SetFontAndSize(bf, 5)
                                ' The label x position is the centre of the element minus 3
                                ' points, a rough centring for short text at 5 points.
                                cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 5)
                                ' valeur is printed as it is, at 5 points, with its baseline 5
                                ' points below the element's top edge.
                                cb.ShowText(.valeur)
                                cb.EndText()
                            End If
                        End With
                    End If
                Next
                For Each c In f.PictureBox_Graphique.Controls
                    If TypeOf c Is elementPorte Then
                        With CType(c, elementPorte)
                            ' fenetre openings are drawn like porte ones, with a translucent fill,
                            ' an opaque outline and a centred label, and they also get an inner
                            ' frame.
                            If (.type = optionsLampes.typePorte.fenetre) Then
                                cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, .alpha))
                                cb.SaveState()
                                Dim gState As New iTextSharp.text.pdf.PdfGState()
                                gState.FillOpacity = .alpha / 255
                                cb.SetGState(gState)
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Fill()
                                cb.RestoreState()
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Stroke()
                                ' The reduite inner frame is inset 20 % on each side, so it covers
                                ' 60 % of the width and of the height.
                                cb.Rectangle(originex + (.Location.X * taillecellx) + (.Width * taillecellx) * 0.2, originey - (.Location.Y * taillecelly) - (.Height * taillecelly) * 0.2, .Size.Width * taillecellx * 0.6, -(.Size.Height * taillecelly * 0.6))
                                ' This second Stroke paints only the inner frame. The outer
                                ' outline was already painted, and removed from the path, by the
                                ' Stroke before it.
                                cb.Stroke()
                                cb.BeginText()
                                cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                cb.SetFontAndSize(bf, 5)
                                cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 5)
                                cb.ShowText(.valeur)
                                cb.EndText()
                            End If
                        End With
                    End If
                Next
                '-------------------Espaces liés aux Meubles--------------------------------------------------------------------------------

                For Each c In f.PictureBox_Graphique.Controls
                    If TypeOf c Is elementMeuble Then
                        With CType(c, elementMeuble)
                            ' Furniture with skin chaise is drawn exactly like a porte opening: a
                            ' translucent rectangle, an opaque outline and the label 5 points
                            ' below the top edge.
                            If (.skin = optionsMeuble.styleMeuble.chaise) Then
                                cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, .alpha))
                                cb.SaveState()
                                Dim gState As New iTextSharp.text.pdf.PdfGState()
                                gState.FillOpacity = .alpha / 255
                                cb.SetGState(gState)
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Fill()
                                cb.RestoreState()
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Stroke()
                                cb.BeginText()
                                cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                cb.SetFontAndSize(bf, 5)
                                cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 5)
                                cb.ShowText(.valeur)
                                cb.EndText()
                            End If
                        End With
                    End If
                Next
                For Each c In f.PictureBox_Graphique.Controls
                    If TypeOf c Is elementMeuble Then
                        With CType(c, elementMeuble)
                            ' bureau furniture is drawn as an L shape whose arms depend on rotate.
                            ' It is filled translucent and then outlined, and the label position
                            ' also depends on rotate.
                            If (.skin = optionsMeuble.styleMeuble.bureau) Then
                                ' Only rotations 0/360, 90, 180 and 270 draw an interrupted
                                ' furniture item. Any other value draws neither the shape nor its
                                ' label.
                                If (.rotate = 0) Or (.rotate = 360) Then

                                    ' For rotation 0 both the opacity and the fill colour are set
                                    ' inside the saved state, so RestoreState takes both back. The
                                    ' label step below sets its own black fill either way.
                                    cb.SaveState()
                                    Dim gState As New iTextSharp.text.pdf.PdfGState()
                                    gState.FillOpacity = .alpha / 255
                                    cb.SetGState(gState)
                                    cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, 1))
                                    ' At rotation 0 the L is a left arm 20 % of the width wide
                                    ' plus a bottom arm 20 % of the height tall. The six vertices
                                    ' run clockwise from the top-left corner.
                                    cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                    ' In element pixels before scaling, a control 100 wide and 50
                                    ' tall at rotation 0 traces (0, 0), (20, 0), (20, −40), (100,
                                    ' −40), (100, −50) and (0, −50), measured down from its
                                    ' top-left corner.
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                    ' ClosePathFillStroke adds the sixth edge back to the top-left
                                    ' corner, then fills and strokes the L in one operation, with
                                    ' the opacity of the saved state.
                                    cb.ClosePathFillStroke()
                                    cb.RestoreState()
                                    ' After RestoreState the same six edges are traced again as
                                    ' separate segments. This gives the outline full opacity
                                    ' outside the translucent state.
                                    cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly))
                                    cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                    cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                    cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                    cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                    cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                    cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                    ' This one Stroke paints the six separate segments traced just
                                    ' above, in the black stroke colour.
                                    cb.Stroke()
                                Else
                                    If (.rotate = 90) Then
                                        cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, 1))
                                        cb.SaveState()
                                        Dim gState As New iTextSharp.text.pdf.PdfGState()
                                        gState.FillOpacity = .alpha / 255
                                        cb.SetGState(gState)
                                        ' At rotation 90 the arms lie along the top (20 % of the
                                        ' height) and the left (20 % of the width).
                                        cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                        ' In element pixels, a control 100 × 50 at rotation 90
                                        ' traces (0, 0), (100, 0), (100, −10), (20, −10), (20,
                                        ' −50) and (0, −50). The top arm is 10 tall and the left
                                        ' arm 20 wide.
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                        cb.ClosePathFillStroke()
                                        cb.RestoreState()
                                        cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                        cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                        cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                        cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                        cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.2 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                        cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                        cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                        cb.Stroke()
                                    Else
                                        If (.rotate = 180) Then
                                            cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, 1))
                                            cb.SaveState()
                                            Dim gState As New iTextSharp.text.pdf.PdfGState()
                                            gState.FillOpacity = .alpha / 255
                                            cb.SetGState(gState)
                                            ' At rotation 180 the arms lie along the top and the
                                            ' right. The right arm starts at 80 % of the width.
                                            cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                            ' In element pixels, a control 100 × 50 at rotation
                                            ' 180 traces (0, 0), (100, 0), (100, −50), (80, −50),
                                            ' (80, −10) and (0, −10). This gives a top arm and a
                                            ' right arm 20 wide.
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                            cb.ClosePathFillStroke()
                                            cb.RestoreState()
                                            cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                            cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                            cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                            cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                            cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                            cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.2 * taillecelly))
                                            cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly))
                                            cb.Stroke()
                                        Else
                                            If (.rotate = 270) Then
                                                cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, 1))
                                                cb.SaveState()
                                                Dim gState As New iTextSharp.text.pdf.PdfGState()
                                                gState.FillOpacity = .alpha / 255
                                                ' In element pixels, a control 100 × 50 at rotation
                                                ' 270 traces from (80, 0) to (100, 0), (100, −50),
                                                ' (0, −50), (0, −40) and (80, −40). This gives a
                                                ' right arm 20 wide and a bottom arm 10 tall.
                                                cb.SetGState(gState)
                                                ' At rotation 270 the arms lie along the right and
                                                ' the bottom, meeting at the bottom-right corner.
                                                cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                                cb.ClosePathFillStroke()
                                                cb.RestoreState()
                                                cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                                cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                                cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                                cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                                cb.MoveTo(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                                cb.MoveTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly) - (.Height * 0.8 * taillecelly))
                                                cb.LineTo(originex + (.Location.X * taillecellx) + (.Width * 0.8 * taillecellx), originey - (.Location.Y * taillecelly))
                                                cb.Stroke()
                                            End If
                                        End If
                                    End If
                                End If
                                ' At 0 and 270, where a bottom arm exists, the label sits 2 points
                                ' above the bottom edge. At 90 and 180 it sits 5 points below the
                                ' top edge.
                                If (.rotate = 0) Or (.rotate = 360) Then
                                    cb.BeginText()
                                    cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                    cb.SetFontAndSize(bf, 5)
                                    ' Example: Location.Y = 60 and Height = 20 with 0.767 points
                                    ' per pixel give 612 − 46 − 15.3 + 2 ≈ 552.7. The label
                                    ' baseline is 2 points above the bottom edge, on the bottom
                                    ' arm.
                                    cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - (.Height * taillecelly) + 2)
                                    cb.ShowText(.valeur)
                                    cb.EndText()
                                Else
                                    If (.rotate = 90) Then
                                        cb.BeginText()
                                        cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                        cb.SetFontAndSize(bf, 5)
                                        ' At rotation 90 the label is placed on the top arm, the
                                        ' arm that both the 90 and the 180 shapes have.
                                        cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 5)
                                        cb.ShowText(.valeur)
                                        cb.EndText()
                                    Else
                                        If (.rotate = 180) Then
                                            cb.BeginText()
                                            cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                            cb.SetFontAndSize(bf, 5)
                                            cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 5)
                                            cb.ShowText(.valeur)
                                            cb.EndText()
                                        Else
                                            If (.rotate = 270) Then
                                                cb.BeginText()
                                                cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                                cb.SetFontAndSize(bf, 5)
                                                cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - (.Height * taillecelly) + 2)
                                                cb.ShowText(.valeur)
                                                cb.EndText()
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End With
                    End If
                Next
                '---------------------Elements------------------------------------------------------------------------

                For Each c In f.PictureBox_Graphique.Controls
                    If TypeOf c Is elementLampe Then
                        With CType(c, elementLampe)
                            ' ampoule lamps are drawn as ellipses filling their control's bounds.
                            ' Every other lamp skin goes to the rectangle branch below.
                            If (.skin = optionsLampes.stylesLampes.ampoule) Then
                                ' The CSng casts select the floating-point Color overload, whose
                                ' components run from 0 to 1. The other branches pass 0–255
                                ' integers to the integer overload. The two must not be mixed.
                                cb.SetColorFill(New iTextSharp.text.Color(CSng((.couleurFond.R) / 255), CSng((.couleurFond.G) / 255), CSng((.couleurFond.B) / 255), CSng(.alpha / 255)))
                                cb.SaveState()
                                Dim gState As New iTextSharp.text.pdf.PdfGState()
                                gState.FillOpacity = .alpha / 255
                                cb.SetGState(gState)
                                ' Ellipse takes two opposite corners of its bounding box, not a
                                ' width and a height. The second point is therefore the origin
                                ' plus the size.
                                cb.Ellipse(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), originex + (.Location.X * taillecellx) + (.Size.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Size.Height * taillecelly))
                                ' Fill paints the ellipse in the fill colour, at the opacity of
                                ' the state set just above.
                                cb.Fill()
                                cb.RestoreState()

                                cb.Ellipse(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), originex + (.Location.X * taillecellx) + (.Size.Width * taillecellx), originey - (.Location.Y * taillecelly) - (.Size.Height * taillecelly))
                                ' Fill consumed the first path, so the ellipse has to be built
                                ' again before Stroke can outline it. This outline is drawn after
                                ' RestoreState, at full opacity.
                                cb.Stroke()
                                cb.BeginText()
                                cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                cb.SetFontAndSize(bf, 5)
                                cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 5)
                                cb.ShowText(.valeur)
                                ' The "lit/tubes" figure is printed near the bottom edge, and only
                                ' when both counts are non-zero.
                                If ((.nombreTube <> 0) And (.nombreAllum <> 0)) Then
                                    ' Example: nombreAllum = 2 and nombreTube = 3 print "2/3",
                                    ' with its baseline 2 points above the ellipse's bottom edge.
                                    ' If either count is 0, nothing is printed.
                                    cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - (.Size.Height * taillecelly) + 2)
                                    cb.ShowText(.nombreAllum & "/" & .nombreTube)
                                End If
                                ' One EndText closes the label object for both strings, the number
                                ' and the lit/tubes figure.
                                cb.EndText()
                            Else
                                ' Every lamp skin other than ampoule lands here and is drawn as a
                                ' rectangle with an inner frame, both outlined.
                                cb.SetColorFill(New iTextSharp.text.Color(.couleurFond.R, .couleurFond.G, .couleurFond.B, .alpha))
                                cb.SaveState()
                                Dim gState As New iTextSharp.text.pdf.PdfGState()
                                gState.FillOpacity = .alpha / 255
                                cb.SetGState(gState)
                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                cb.Fill()
                                cb.RestoreState()

                                cb.Rectangle(originex + (.Location.X * taillecellx), originey - (.Location.Y * taillecelly), .Size.Width * taillecellx, -(.Size.Height * taillecelly))
                                ' The second rectangle is inset 10 % on each side, giving the
                                ' square lamp a frame of 80 % of its size. Both rectangles are
                                ' stroked by the single Stroke below.
                                cb.Rectangle(originex + (.Location.X * taillecellx) + (.Width * taillecellx) * 0.1, originey - (.Location.Y * taillecelly) - (.Height * taillecelly) * 0.1, .Size.Width * taillecellx * 0.8, -(.Size.Height * taillecelly * 0.8))
                                cb.Stroke()
                                cb.BeginText()
                                cb.SetColorFill(iTextSharp.text.Color.BLACK)
                                cb.SetFontAndSize(bf, 5)
                                ' On this framed lamp the number label sits 12 points below the
                                ' top edge, not 5. For a control 40 pixels tall at 0.767 points
                                ' per pixel, the inner frame starts about 3.1 points down, so the
                                ' label falls inside it.
                                cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - 12)
                                cb.ShowText(.valeur)
                                If ((.nombreTube <> 0) And (.nombreAllum <> 0)) Then
                                    ' The lit/tubes figure sits 3 points above the bottom edge
                                    ' here, one point higher than on ampoule lamps.
                                    cb.SetTextMatrix(originex + (.Width / 2) * taillecellx + (.Location.X * taillecellx) - 3, originey - (.Location.Y * taillecelly) - (.Size.Height * taillecelly) + 3)
                                    cb.ShowText(.nombreAllum & "/" & .nombreTube)
                                End If
                                cb.EndText()
                            End If

                        End With
                    End If
                Next

                f.PictureBox_Graphique.Size = sizeGaurde
                ' The window is resized from the restored picture size plus 45 × 80.
                f.resizeGraphique(New Size(sizeGaurde.Width + 45, sizeGaurde.Height + 80))
                '###########################################################################################################################################
                '                                       page pour les modules
                '###########################################################################################################################################
                doc.NewPage()
                ' The element list pages depend on spa as well. They follow the plan page and are
                ' never produced without it.
                ImprimeEnTetePdf(doc, cb, fen)
                cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                cb.Stroke()
                cb.BeginText()
                cb.SetFontAndSize(bf, 10)
                ' The element title uses a 10-point font at +10, inside the bar from Top − 100 to
                ' Top − 80 drawn just above.
                cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                cb.ShowText(INI.GetIni("commun", "element", cheminlangue) & " : ")
                cb.EndText()
                ' Each lamp block uses 5 rows of 15 points, 75 in all, out of a 540-point budget.
                ' After the 7th block idligneY is 525; the 8th takes it to 600, so the page breaks
                ' after 8 lamps.
                Dim idligneYmodeule As Integer = 540
                Dim idligneY As Integer = 0
                ' nbrelemline is the row index shared by all three element lists. Each row's
                ' baseline is Top − 115 − nbrelemline × 15, so row 3 sits at Top − 160.
                Dim nbrelemline As Integer = 0
                'LAMPE
                Dim nbrElemTotal As Integer = CompterLampe(f.PictureBox_Graphique) - 1
                ' The lamp section, its label and its loop appear only when CompterLampe returns
                ' more than 1. nbrElemTotal, one less than that count, is the number of matches
                ' the While waits for.
                If (CompterLampe(f.PictureBox_Graphique) > 1) Then
                    cb.BeginText()
                    cb.SetFontAndSize(bf, 8)
                    ' The lighting label takes row 0 at Top − 115. nbrelemline then moves to 1, so
                    ' the first lamp block starts on the next row.
                    cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                    cb.ShowText(INI.GetIni("commun", "eclairage", cheminlangue) & " : ")
                    nbrelemline = nbrelemline + 1
                    cb.EndText()
                    ' numelem is the lamp number being searched for, and nbrElemFait counts the
                    ' lamps listed so far. Each While pass scans every control once for numelem,
                    ' then moves on to the next number.
                    numelem = 0
                    nbrElemFait = 0

                    ' The While ends only after nbrElemTotal lamps have matched a number.
                    ' Precondition: counting up from 0, at least that many lamps must carry a
                    ' number found along the way, or the loop never stops. Lamps sharing a number
                    ' are all listed, and each one counts toward nbrElemFait.
                    While (nbrElemFait < nbrElemTotal)
                        For Each c In fen.PictureBox_Graphique.Controls
                            If TypeOf c Is elementLampe Then
                                With CType(c, elementLampe)
                                    ' The lamp number is whatever follows the first character of
                                    ' valeur, so "X12" is listed at position 12. If that text is
                                    ' not numeric, CDbl throws and the Catch at the end ends the
                                    ' whole export.
                                    If (CDbl(Mid(.valeur, 2)) = numelem) Then

                                        ' The box covers the five rows of one lamp: 72 points
                                        ' tall, lowered 68 points from the title row's line.
                                        cb.Rectangle(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 110 - (nbrelemline * 15) - 68, 500, 72)

                                        ' Example: with nbrelemline = 1 the box runs from Top −
                                        ' 193 to Top − 121. This encloses the five rows of the
                                        ' block, at Top − 130, −145, −160, −175 and −190.
                                        cb.Stroke()
                                        cb.BeginText()
                                        cb.SetFontAndSize(bf, 8)
                                        cb.SetTextMatrix(doc.LeftMargin + 20, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                        ' The block title row shows valeur and description. The
                                        ' four rows below alternate label rows and value rows.
                                        cb.ShowText(.valeur & " : " & .description)

                                        nbrelemline = nbrelemline + 1

                                        ' Column labels use bf2 at 6 points so they read lighter
                                        ' than the bold 8-point title and values.
                                        cb.SetFontAndSize(bf2, 6)
                                        cb.SetTextMatrix(doc.LeftMargin + 20, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Type
                                        cb.ShowText(INI.GetIni("lampe", "lumitype", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 90, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Fab
                                        cb.ShowText(INI.GetIni("lampe", "fabri", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 150, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Rend
                                        cb.ShowText(INI.GetIni("lampe", "lumirend", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 210, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'ombtube
                                        cb.ShowText(INI.GetIni("lampe", "nombtube", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 290, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Nballu
                                        cb.ShowText(INI.GetIni("lampe", "nomballu", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 430, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Flux
                                        cb.ShowText(INI.GetIni("lampe", "fluxlumi", cheminlangue))

                                        nbrelemline = nbrelemline + 1

                                        ' Empty text fields and zero numeric fields are left
                                        ' blank, so a genuine value of 0 cannot be told apart from
                                        ' a missing one.
                                        If (.typeLumi <> "") Then
                                            ' Each value is placed 5 points right of its label.
                                            ' Text values go through CreerColonnePDF in a box from
                                            ' +25 to +85, 10 points tall, ending before the next
                                            ' label at +90.
                                            cb.SetTextMatrix(doc.LeftMargin + 25, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            CreerColonnePDF(doc, cb, .typeLumi, doc.LeftMargin + 25, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15), doc.LeftMargin + 85, doc.PageSize.Height - doc.TopMargin - 105 - (nbrelemline * 15), colFooter2)
                                        End If
                                        If (.fabricLumi <> "") Then
                                            cb.SetTextMatrix(doc.LeftMargin + 95, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            CreerColonnePDF(doc, cb, .fabricLumi, doc.LeftMargin + 95, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15), doc.LeftMargin + 150, doc.PageSize.Height - doc.TopMargin - 105 - (nbrelemline * 15), colFooter2)
                                        End If

                                        If (.rendeLumi <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 155, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            ' ShowText takes a string, so rendeLumi and the other
                                            ' numeric fields below are converted to text
                                            ' implicitly as they are printed.
                                            cb.ShowText(.rendeLumi)
                                        End If
                                        If (.nombreTube <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 215, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            cb.ShowText(.nombreTube)
                                        End If
                                        If (.nombreAllum <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 295, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            cb.ShowText(.nombreAllum)
                                        End If
                                        If (.fluxLumi <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 435, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            cb.ShowText(.fluxLumi)
                                        End If
                                        nbrelemline = nbrelemline + 1

                                        cb.SetTextMatrix(doc.LeftMargin + 20, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Type Ampoule
                                        cb.ShowText(INI.GetIni("lampe", "ampoutype", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 90, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Flux Lumi
                                        cb.ShowText(INI.GetIni("lampe", "fluxlumi", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 150, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'tube Puis
                                        cb.ShowText(INI.GetIni("lampe", "tubepui", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 210, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'temp Couleurs
                                        cb.ShowText(INI.GetIni("lampe", "tempcoul", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 290, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'IRC
                                        cb.ShowText(INI.GetIni("lampe", "irc", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 350, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Effec Lumi
                                        cb.ShowText(INI.GetIni("lampe", "efficacite", cheminlangue))
                                        cb.SetTextMatrix(doc.LeftMargin + 430, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Duree de vie
                                        cb.ShowText(INI.GetIni("lampe", "dureevie", cheminlangue))

                                        nbrelemline = nbrelemline + 1

                                        If (.typeAmpou <> "") Then
                                            cb.SetTextMatrix(doc.LeftMargin + 25, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Type Ampoule
                                            CreerColonnePDF(doc, cb, .typeAmpou, doc.LeftMargin + 25, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15), doc.LeftMargin + 85, doc.PageSize.Height - doc.TopMargin - 105 - (nbrelemline * 15), colFooter2)
                                        End If
                                        If (.fluxLumiTube <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 95, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Flux Lumi
                                            cb.ShowText(.fluxLumiTube)
                                        End If
                                        If (.puissance <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 155, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Puissance
                                            cb.ShowText(.puissance)
                                        End If
                                        If (.tempCouleur <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 215, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Temp Couleur
                                            cb.ShowText(.tempCouleur)
                                        End If
                                        If (.IRC <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 295, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'IRC
                                            cb.ShowText(.IRC)
                                        End If
                                        If (.effiLumi <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 355, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Effi Lumi
                                            cb.ShowText(.effiLumi)
                                        End If
                                        If (.dureeLumi <> 0) Then
                                            cb.SetTextMatrix(doc.LeftMargin + 435, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15)) 'Duree de vie
                                            cb.ShowText(.dureeLumi)
                                        End If
                                        cb.EndText()
                                        ' Each lamp advances nbrelemline five times: title,
                                        ' labels, values, labels and values. The next block
                                        ' therefore starts 75 points lower.
                                        nbrelemline = nbrelemline + 1
                                        idligneYValeur = idligneYValeur + 15
                                        nbrElemFait = nbrElemFait + 1

                                        ' idligneY counts the same 75 points, five rows of 15,
                                        ' against the 540-point page budget.
                                        idligneY = idligneY + 75
                                        If (idligneY > idligneYmodeule) Then
                                            ' The break comes after the block that pushed idligneY
                                            ' past 540 has been written. That block stays on the
                                            ' old page and the next lamp starts on the new one.
                                            doc.NewPage()
                                            ImprimeEnTetePdf(doc, cb, fen)
                                            idligneY = 0
                                            ' After a page break the rows restart at 1. Row 0
                                            ' holds the repeated section title written just below.
                                            nbrelemline = 1
                                            ' After the break the bar, the element title and the
                                            ' lighting label are drawn again at the same places as
                                            ' on the first element page, and the next lamp starts
                                            ' on row 1 beneath them.
                                            cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                                            cb.Stroke()
                                            cb.BeginText()
                                            cb.SetFontAndSize(bf, 10)
                                            cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                                            cb.ShowText(INI.GetIni("commun", "element", cheminlangue) & " : ")
                                            cb.EndText()
                                            cb.BeginText()
                                            cb.SetFontAndSize(bf, 8)
                                            cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                            cb.ShowText(INI.GetIni("commun", "eclairage", cheminlangue) & " : ")
                                            cb.EndText()
                                        End If
                                    End If
                                End With
                            End If
                        Next
                        ' If no control carries the number numelem, the pass lists nothing and the
                        ' search moves on to the next number, so gaps in the numbering only cost
                        ' one extra scan each.
                        numelem = numelem + 1

                    End While
                End If


                numelem = 0
                ' numelem and nbrElemFait are not declared in this method. They are reset here so
                ' furniture numbering starts again at 0 and does not continue from the lamp
                ' section.
                nbrElemFait = 0   'MEUBLE
                nbrElemTotal = CompterMeuble(f.PictureBox_Graphique) - 1
                If (CompterMeuble(f.PictureBox_Graphique) > 1) Then
                    cb.BeginText()
                    cb.SetFontAndSize(bf, 8)
                    ' The furniture label goes on the row after the last lamp block, so furniture
                    ' continues on the same page. If the lamp section was skipped, nbrelemline is
                    ' still 0 and the label lands at Top − 115.
                    cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                    cb.ShowText(INI.GetIni("commun", "poste", cheminlangue) & " : ")
                    cb.EndText()
                    nbrelemline = nbrelemline + 1

                    ' idligneY is not reset between sections, so lamps, furniture and openings
                    ' share one page budget. A furniture list that starts late on a page breaks
                    ' sooner.
                    While (nbrElemFait < nbrElemTotal)

                        For Each c In fen.PictureBox_Graphique.Controls
                            If TypeOf c Is elementMeuble Then
                                With CType(c, elementMeuble)
                                    ' Furniture is listed in order of the number after the first
                                    ' character of valeur. Each item takes one row with no detail
                                    ' block, 15 points where a lamp takes 75.
                                    If (CDbl(Mid(.valeur, 2)) = numelem) Then
                                        cb.BeginText()
                                        cb.SetFontAndSize(bf, 8)
                                        cb.SetTextMatrix(doc.LeftMargin + 20, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                        cb.ShowText(.valeur & " : " & .description)
                                        cb.EndText()
                                        nbrelemline = nbrelemline + 1
                                        idligneYValeur = idligneYValeur + 15
                                        nbrElemFait = nbrElemFait + 1
                                        idligneY = idligneY + 15
                                        ' Example: after three lamp blocks idligneY is 225.
                                        ' Twenty-one furniture rows bring it to exactly 540, which
                                        ' still fits, and the 22nd makes 555 and triggers the
                                        ' break.
                                        If (idligneY > idligneYmodeule) Then
                                            doc.NewPage()
                                            ImprimeEnTetePdf(doc, cb, fen)
                                            idligneY = 0
                                            nbrelemline = 1
                                            cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                                            cb.Stroke()
                                            cb.BeginText()
                                            cb.SetFontAndSize(bf, 10)
                                            cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                                            cb.ShowText(INI.GetIni("commun", "element", cheminlangue) & " : ")
                                            cb.EndText()
                                            cb.BeginText()
                                            cb.SetFontAndSize(bf, 8)
                                            cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                            cb.ShowText(INI.GetIni("commun", "poste", cheminlangue) & " : ")
                                            cb.EndText()
                                        End If
                                    End If
                                End With
                            End If
                        Next
                        ' As in the lamp section, numelem rises by one after each full scan of the
                        ' controls, whether or not anything matched.
                        numelem = numelem + 1
                    End While
                End If


                numelem = 0
                nbrElemFait = 0   'PORTE-FENETRE
                ' Openings follow the furniture rows in the same way. Their label goes on the
                ' current row, and the section runs only when CompterPorte returns more than 1.
                nbrElemTotal = CompterPorte(f.PictureBox_Graphique) - 1
                If (CompterPorte(f.PictureBox_Graphique) > 1) Then
                    cb.BeginText()
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                    cb.ShowText(INI.GetIni("commun", "ouverture", cheminlangue) & " : ")
                    cb.EndText()
                    nbrelemline = nbrelemline + 1

                    While (nbrElemFait < nbrElemTotal)
                        For Each c In fen.PictureBox_Graphique.Controls
                            If TypeOf c Is elementPorte Then
                                With CType(c, elementPorte)
                                    ' Openings are matched by the same rule, the number after the
                                    ' first character of valeur, across every type of
                                    ' elementPorte. A non-numeric valeur throws here as well.
                                    If (CDbl(Mid(.valeur, 2)) = numelem) Then
                                        ' Openings of type fermeture still take up a number but
                                        ' are never listed and never add to nbrElemFait. The While
                                        ' ends only once enough other openings have been listed.
                                        If (.type <> optionsLampes.typePorte.mur) Then
                                            cb.BeginText()
                                            cb.SetFontAndSize(bf, 8)
                                            cb.SetTextMatrix(doc.LeftMargin + 20, doc.PageSize.Height - doc.TopMargin - 115 - (nbrelemline * 15))
                                            cb.ShowText(.valeur & " : " & .description)
                                            cb.EndText()
                                            nbrelemline = nbrelemline + 1
                                            nbrElemFait = nbrElemFait + 1
                                            ' Each listed opening takes one 15-point row in the
                                            ' idligneY budget, which it shares with the lamp and
                                            ' furniture rows.
                                            idligneY = idligneY + 15
                                            If (idligneY > idligneYmodeule) Then
                                                doc.NewPage()
                                                ImprimeEnTetePdf(doc, cb, fen)
                                                idligneY = 0
                                                nbrelemline = 1
                                                cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                                                cb.Stroke()
                                                cb.BeginText()
                                                cb.SetFontAndSize(bf, 10)
                                                cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                                                cb.ShowText(INI.GetIni("commun", "element", cheminlangue) & " : ")
                                                cb.EndText()
                                                cb.BeginText()
                                                cb.SetFontAndSize(bf, 8)
                                                cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                                cb.ShowText(INI.GetIni("commun", "ouverture", cheminlangue) & " : ")
                                                cb.EndText()
                                            End If
                                        End If
                                    End If
                                End With
                            End If
                        Next
                        ' numelem advances after each full scan, including scans where the only
                        ' matches were openings of type mur.
                        numelem = numelem + 1
                    End While
                End If
                'Fin des elements
            End If
            '###########################################################################################################################################
            '                                           page pour temporelle
            '###########################################################################################################################################
            If (temp) Then
                doc.NewPage()
                ImprimeEnTetePdf(doc, cb, fen)
                ' The curve page has the same bar from Top − 100 to Top − 80 as the other optional
                ' pages. It holds the temporel title written below.
                cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                cb.Stroke()
                cb.BeginText()
                '---------------Commentaire------------------------------------------------------------------------------
                cb.Rectangle(doc.LeftMargin, doc.Top - 780, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 100)
                cb.SetFontAndSize(bf, 9)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 690)
                cb.ShowText(INI.GetIni("commun", "commentaire", cheminlangue) & " : ")
                cb.SetFontAndSize(bf2, 9)
                cb.SetTextMatrix(doc.LeftMargin + 5, doc.Top - 700)
                ' The comment block matches the one on the plan page, with a box from Top − 780 to
                ' Top − 680 and the text from fen.commentaireGlobale.
                CreerColonnePDF(doc, cb, fen.commentaireGlobale, doc.LeftMargin + 5, doc.Top - 710, doc.PageSize.Width - doc.LeftMargin, doc.Top - 690, colFooter2)

                cb.SetFontAndSize(bf, 10)
                cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                ' The curve title is written at +10 in a 10-point font, inside the bar at the top
                ' of the page.
                cb.ShowText(INI.GetIni("commun", "temporel", cheminlangue) & " : ")
                cb.EndText()
                ' The curve is drawn into a fixed 1024 × 768 bitmap and scaled to 520 × 400
                ' points. That is a 1.30 ratio against the bitmap's 1.33, so the curve is slightly
                ' narrowed.
                Dim Image1 As New Bitmap(1024, 768, Imaging.PixelFormat.Format32bppArgb)
                Dim pdfGraphics As Graphics = Graphics.FromImage(Image1)
                ' Here shapes are antialiased (HighQuality), unlike the plan bitmap, which is
                ' drawn with HighSpeed.
                pdfGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality ' HighQuality
                pdfGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                ' The curve is drawn by the window into Image1. The Selected states of
                ' boutonCourbe and boutonPoints are passed through, so the export follows those
                ' two buttons as they stand at export time.
                fen.DessinerTemporelle(Image1, pdfGraphics, f.boutonCourbe.Selected, f.boutonPoints.Selected)
                Dim myImage As iTextSharp.text.Image
                myImage = iTextSharp.text.ImageDessin.GetInstance(Image1, Imaging.ImageFormat.Png)
                myImage.ScaleAbsolute(520, 400)
                ' The curve's lower-left corner is at Top − 560, so it spans up to Top − 160,
                ' below the title bar.
                myImage.SetAbsolutePosition(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 560)
                ' The curve is placed with the absolute position set above. Its lower-left corner
                ' is at Top − 560 and it is scaled to 520 × 400 points.
                cb.AddImage(myImage)
                cb.SetColorStroke(iTextSharp.text.Color.BLACK)
                ' Starting one point left and below the image and adding two points to each side,
                ' the frame hugs the 520 × 400 image.
                cb.Rectangle(doc.LeftMargin + 9, doc.PageSize.Height - doc.TopMargin - 560, 522, 402)
                cb.Stroke()
            End If
            '###########################################################################################################################################
            '                                           page pour les valeurs et commentaire
            '###########################################################################################################################################
            If (val) Then
                doc.NewPage()
                ImprimeEnTetePdf(doc, cb, fen)
                cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                cb.Stroke()
                cb.BeginText()
                cb.SetFontAndSize(bf, 10)
                cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                ' The values page opens with the same bar and title layout as the other pages. Its
                ' header row is built once here and again after every page break below, using the
                ' same steps.
                cb.ShowText(INI.GetIni("fenetre", "valeurs", cheminlangue) & " : ")

                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)

                ' Type 1 files have no second column, so the first column box widens from 50 to
                ' 100 points and takes its place. The value column stays at +110 either way.
                If (fen.typeFich = typeFichier.Temporel) Then
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                    ' Column headers are copied from the grid's own HeaderText, not from the
                    ' language file, so they read as the grid shows them.
                    cb.ShowText(f.dataGridValeurs.Columns(0).HeaderText)
                    cb.SetLineWidth(0.5)
                    ' Header and cell boxes start 2 points below the baseline and are 10 points
                    ' tall, so they frame 8-point text. With a baseline at Top − 115 = 697 on A4,
                    ' the box runs from 695 to 705.
                    cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - 2, 100, 10)
                    cb.Stroke()
                Else
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                    cb.ShowText(f.dataGridValeurs.Columns(0).HeaderText)
                    cb.SetLineWidth(0.5)
                    cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                    cb.Stroke()
                End If
                If (fen.typeFich <> typeFichier.Temporel) Then
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 65, doc.PageSize.Height - doc.TopMargin - 115)
                    ' The second header, for non-temporal files only, starts at +60, directly
                    ' after the 50-point first column box.
                    cb.ShowText(f.dataGridValeurs.Columns(1).HeaderText)
                    cb.SetLineWidth(0.5)
                    cb.Rectangle(doc.LeftMargin + 60, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                    cb.Stroke()
                End If

                cb.SetFontAndSize(bf, 8)
                cb.SetTextMatrix(doc.LeftMargin + 115, doc.PageSize.Height - doc.TopMargin - 115)
                cb.ShowText(INI.GetIni("fenetre", "valeur", cheminlangue) & " (lx)")

                cb.SetLineWidth(0.5)
                ' The value header box, from +110 to +160, is the third column in both layouts. It
                ' follows either the 100-point first column of type 1 or the two 50-point columns
                ' of the other types.
                cb.Rectangle(doc.LeftMargin + 110, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                cb.Stroke()
                Dim idmot As Integer = 0
                ' idmot records whether the comment column is present, so the non-value column
                ' header can be placed after it.
                If (comm = True) Then
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115)
                    cb.ShowText(INI.GetIni("commun", "commentaire", cheminlangue))
                    cb.SetLineWidth(0.5)
                    cb.Rectangle(doc.LeftMargin + 160, doc.PageSize.Height - doc.TopMargin - 115 - 2, 300, 10)
                    cb.Stroke()
                    idmot = 1
                End If
                ' With comments shown, the non-value column moves 300 points right, past the
                ' 300-point comment column. Without comments it starts at the same x the comment
                ' column would have used.
                If (nonval = True) Then
                    cb.SetFontAndSize(bf, 8)
                    cb.SetTextMatrix(doc.LeftMargin + 165 + (idmot * 300), doc.PageSize.Height - doc.TopMargin - 115)
                    cb.ShowText(INI.GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)")
                    cb.SetLineWidth(0.5)
                    ' With comments shown, the non-value header box spans +460 to +520. Without
                    ' comments it spans +160 to +220, the place the comment column would have
                    ' taken.
                    cb.Rectangle(doc.LeftMargin + 160 + (idmot * 300), doc.PageSize.Height - doc.TopMargin - 115 - 2, 60, 10)
                    cb.Stroke()
                End If
                cb.EndText()
                ' idligne starts at 1, so the first data row sits 12 points under the header, at
                ' Top − 127, which is 685 on A4.
                Dim idligne As Integer = 1
                ' idmotcomm becomes 1 in a row's comment step, before that row's non-value step
                ' reads it. With comm set, every row therefore places the non-value cell at +465,
                ' matching the header.
                Dim idmotcomm As Integer = 0
                ' Each row adds 12 points to idligneY2, and a row is written only while idligneY2
                ' + 12 < 600. That allows 49 rows per page, at idligneY2 = 0, 12, …, 576. With Top
                ' = 812 the last row's baseline is 812 − 115 − 49 × 12 = 109.
                Dim ligneY As Integer = 600
                ' When nbrElem is 0 the For range is empty, and the page shows only the header
                ' row. If the range runs past the last grid row, Item throws and the Catch ends
                ' the export.
                Dim idligneY2 As Double = 0

                ' Only the selected range is printed: nbrElem rows starting at decalageDebut. With
                ' decalageDebut = 10 and nbrElem = 5, that is grid rows 10 to 14.
                For j As Integer = f.decalageDebut To (f.decalageDebut + f.nbrElem - 1)
                    If (f.typeFich <> typeFichier.Cartographie) Then
                        ' A row is written only if it still fits under the 600-point limit. When
                        ' it does not fit, this branch starts a new page instead of writing the
                        ' row.
                        If (idligneY2 + 12 < ligneY) Then
                            cb.BeginText()
                            cb.SetFontAndSize(bf, 8)
                            ' Each row's baseline is Top − 115 − idligne × 12. With 10-point
                            ' boxes, this leaves a 2-point gap between neighbouring rows.
                            cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                            ' The first cell is converted with CStr and printed as text, with no
                            ' number formatting.
                            cb.ShowText(CStr(f.dataGridValeurs.Item(0, j).Value))

                            If (fen.typeFich <> typeFichier.Temporel) Then
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 50, 10)
                                cb.Stroke()
                            Else
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 100, 10)
                                cb.Stroke()
                            End If

                            If (fen.typeFich <> typeFichier.Temporel) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 65, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                                ' The second cell is written only for non-temporal files, matching
                                ' the header, which has a second column only in that case.
                                cb.ShowText(CStr(f.dataGridValeurs.Item(1, j).Value))
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 60, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 50, 10)
                                cb.Stroke()
                            End If

                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 115, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                            ' Values are formatted with decim decimal places. Non-numeric cell
                            ' content makes FormatNumber throw, which ends the export through the
                            ' Catch.
                            cb.ShowText(FormatNumber(f.dataGridValeurs.Item(2, j).Value, decim))
                            ' The value cell box runs from +110 to +160, directly under the value
                            ' header box of the same width.
                            cb.SetLineWidth(0.5)
                            cb.Rectangle(doc.LeftMargin + 110, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 50, 10)
                            cb.Stroke()
                            ' Each row's comment is laid out in a column 300 points wide and 10
                            ' points tall.
                            If (comm = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                                CreerColonnePDF(doc, cb, CStr(f.dataGridValeurs.Item(3, j).Value), doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12), doc.LeftMargin + 465, doc.PageSize.Height - doc.TopMargin - 105 - (idligne * 12), colFooter2)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 300, 10)
                                cb.Stroke()
                                ' Setting idmotcomm here, in every row with comm, pushes the
                                ' non-value cell that follows 300 points right, past the comment
                                ' column.
                                idmotcomm = 1
                            End If
                            If (nonval = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165 + (idmotcomm * 300), doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                                ' Non-values use the same decim decimals as values. A non-numeric
                                ' cell in column 4 makes FormatNumber throw, which ends the
                                ' export.
                                cb.ShowText(FormatNumber(f.dataGridValeurs.Item(4, j).Value, decim))
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160 + (idmotcomm * 300), doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 60, 10)
                                cb.Stroke()
                            End If
                            idligne = idligne + 1
                            ' idligne moves the next row 12 points down the page, and idligneY2
                            ' counts the same 12 points against the 600-point limit. The two are
                            ' reset together when a page breaks.
                            idligneY2 = idligneY2 + 12
                            cb.EndText()
                        Else
                            ' A full page leads here. The next page opens with the common heading,
                            ' and the table header is drawn again with the same column rules as on
                            ' the first values page.
                            doc.NewPage()
                            ImprimeEnTetePdf(doc, cb, fen)
                            cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                            cb.Stroke()
                            cb.BeginText()
                            cb.SetFontAndSize(bf, 10)
                            cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                            cb.ShowText(INI.GetIni("fenetre", "valeurs", cheminlangue) & " : ")

                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                            If (fen.typeFich = typeFichier.Temporel) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(f.dataGridValeurs.Columns(0).HeaderText)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - 2, 100, 10)
                                cb.Stroke()
                            Else
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(f.dataGridValeurs.Columns(0).HeaderText)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                                cb.Stroke()
                            End If

                            If (fen.typeFich <> typeFichier.Temporel) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 65, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(f.dataGridValeurs.Columns(1).HeaderText)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 60, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                                cb.Stroke()
                            End If

                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 115, doc.PageSize.Height - doc.TopMargin - 115)
                            cb.ShowText(INI.GetIni("fenetre", "valeur", cheminlangue) & " (lx)")

                            cb.SetLineWidth(0.5)
                            cb.Rectangle(doc.LeftMargin + 110, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                            cb.Stroke()
                            ' The header flags are reset on each new page so the header is rebuilt
                            ' from the same options as on the first page.
                            idmot = 0
                            If (comm = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(INI.GetIni("commun", "commentaire", cheminlangue))
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160, doc.PageSize.Height - doc.TopMargin - 115 - 2, 300, 10)
                                cb.Stroke()
                                idmot = 1
                            End If
                            If (nonval = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165 + (idmot * 300), doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(INI.GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)")
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160 + (idmot * 300), doc.PageSize.Height - doc.TopMargin - 115 - 2, 60, 10)
                                cb.Stroke()
                            End If
                            cb.EndText()
                            ' The row counter restarts at 1, so the first row on the new page
                            ' lands at Top − 127, just under the repeated header.
                            idligne = 1
                            ' Decrementing the loop variable makes the For run this same row index
                            ' again once the new page is set up. This branch only starts a page
                            ' and writes no row, so without the decrement row j would be dropped
                            ' from the table.
                            j = j - 1
                            idligneY2 = 0
                        End If
                    Else
                        ' Map files (typeFich 2) take their rows from DataGridView1. Column
                        ' headers and the comment column come from dataGridValeurs in both
                        ' branches.
                        If (idligneY2 + 12 < ligneY) Then
                            cb.BeginText()
                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                            ' In this branch every cell except the comment comes from
                            ' DataGridView1 at the same row index j. Both grids must therefore
                            ' hold rows at each selected index, or Item throws.
                            cb.ShowText(CStr(f.DataGridView1.Item(0, j).Value))

                            If (fen.typeFich <> typeFichier.Temporel) Then
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 50, 10)
                                cb.Stroke()
                            Else
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 100, 10)
                                cb.Stroke()
                            End If

                            If (fen.typeFich <> typeFichier.Temporel) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 65, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                                cb.ShowText(CStr(f.DataGridView1.Item(1, j).Value))
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 60, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 50, 10)
                                cb.Stroke()
                            End If

                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 115, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                            ' Map-file values are formatted with decim decimals, as in the other
                            ' branch. A non-numeric cell again makes FormatNumber throw.
                            cb.ShowText(FormatNumber(f.DataGridView1.Item(2, j).Value, decim))
                            cb.SetLineWidth(0.5)
                            cb.Rectangle(doc.LeftMargin + 110, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 50, 10)
                            cb.Stroke()
                            If (comm = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                                CreerColonnePDF(doc, cb, CStr(f.dataGridValeurs.Item(3, j).Value), doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12), doc.LeftMargin + 465, doc.PageSize.Height - doc.TopMargin - 105 - (idligne * 12), colFooter2)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160, doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 300, 10)
                                cb.Stroke()
                                idmotcomm = 1
                            End If
                            If (nonval = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165 + (idmotcomm * 300), doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12))
                                ' The non-value cell is placed at +165 or +465 according to
                                ' idmotcomm, the same rule as in the other branch.
                                cb.ShowText(FormatNumber(f.DataGridView1.Item(4, j).Value, decim))
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160 + (idmotcomm * 300), doc.PageSize.Height - doc.TopMargin - 115 - (idligne * 12) - 2, 60, 10)
                                cb.Stroke()
                            End If
                            idligne = idligne + 1
                            idligneY2 = idligneY2 + 12
                            cb.EndText()
                        Else
                            doc.NewPage()
                            ImprimeEnTetePdf(doc, cb, fen)
                            cb.Rectangle(doc.LeftMargin, doc.Top - 100, doc.PageSize.Width - doc.LeftMargin - doc.RightMargin, 20)
                            cb.Stroke()
                            cb.BeginText()
                            cb.SetFontAndSize(bf, 10)
                            cb.SetTextMatrix(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 95)
                            cb.ShowText(INI.GetIni("fenetre", "valeurs", cheminlangue) & " : ")

                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                            If (fen.typeFich = typeFichier.Temporel) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(f.dataGridValeurs.Columns(0).HeaderText)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - 2, 100, 10)
                                cb.Stroke()
                            Else
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 15, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(f.dataGridValeurs.Columns(0).HeaderText)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 10, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                                cb.Stroke()
                            End If

                            If (fen.typeFich <> typeFichier.Temporel) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 65, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(f.dataGridValeurs.Columns(1).HeaderText)
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 60, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                                cb.Stroke()
                            End If

                            cb.SetFontAndSize(bf, 8)
                            cb.SetTextMatrix(doc.LeftMargin + 115, doc.PageSize.Height - doc.TopMargin - 115)
                            cb.ShowText(INI.GetIni("fenetre", "valeur", cheminlangue) & " (lx)")

                            cb.SetLineWidth(0.5)
                            cb.Rectangle(doc.LeftMargin + 110, doc.PageSize.Height - doc.TopMargin - 115 - 2, 50, 10)
                            cb.Stroke()
                            idmot = 0
                            If (comm = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165, doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(INI.GetIni("commun", "commentaire", cheminlangue))
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160, doc.PageSize.Height - doc.TopMargin - 115 - 2, 300, 10)
                                cb.Stroke()
                                idmot = 1
                            End If
                            If (nonval = True) Then
                                cb.SetFontAndSize(bf, 8)
                                cb.SetTextMatrix(doc.LeftMargin + 165 + (idmot * 300), doc.PageSize.Height - doc.TopMargin - 115)
                                cb.ShowText(INI.GetIni("fenetre", "nonvaleur", cheminlangue) & " (lx)")
                                cb.SetLineWidth(0.5)
                                cb.Rectangle(doc.LeftMargin + 160 + (idmot * 300), doc.PageSize.Height - doc.TopMargin - 115 - 2, 60, 10)
                                cb.Stroke()
                            End If
                            cb.EndText()
                            idligne = 1
                            ' Same rule as in the other grid branch: j is stepped back so the row
                            ' that did not fit is written first on the new page.
                            j = j - 1
                            idligneY2 = 0
                        End If
                    End If
                Next
            End If
            ' Closing the document writes the PDF out, then the file stream is closed. If an
            ' exception occurs earlier, these calls are skipped.
            doc.Close()
            flux.Close()
        Catch ex As Exception
            ' The full exception text, stack trace included, is shown to the user, and the export
            ' stops where it failed.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region
End Class
