' Exports the active child window's value grid as a tab-separated text file, and starts a print
' preview of the report for that window. Both paths work on whichever Fenetre_Fille is the active
' MDI child, and both start at its decalageDebut row. The report path resets the shared page and
' element counters before opening the preview, so each report starts from zero. ImprimerEnTete
' draws the report's header block from a PrintPageEventArgs and uses MesureString to shrink each
' label until it fits its box. RedimenssionImage, TailleDispoImpri, NombrePageElements and
' NombrePage are standalone size and page-count helpers.
Imports FENVITEC.Module_Variables_Globales

Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The main part of this split button runs the PDF handler with the same arguments, not
    ''' ExportValeur.
    ''' </summary>
    Private Sub boutonExport_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonExport.ButtonClick
        exportPDFBouton_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The menu entry and exportValBouton both lead to the same export.
    ''' </summary>
    Private Sub ExportValeurMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportValeurMenu.Click
        ExportValeur()
    End Sub

    ''' <summary>
    ''' Writes one header line, then one line per data row, with the same column filter in both so
    ''' the fields line up.
    ''' </summary>
    Private Sub ExportValeur()

        Dim saveFileDialog1 As New SaveFileDialog
        saveFileDialog1.Filter = INI.GetIni("save", "filtre", Module_Variables_Globales.cheminlangue)
        saveFileDialog1.AddExtension = True

        ' Assumes the active MDI child is a Fenetre_Fille, because its grid and row range are read
        ' below.
        Dim fi As Fenetre_Fille = CType(Me.ActiveMdiChild, Fenetre_Fille)
        Fenetre_Creation_Client.f = fi
        ' Drops the last four characters of the window title, so "mesure.dat" proposes "mesure".
        ' The title must be at least four characters long.
        saveFileDialog1.FileName = Microsoft.VisualBasic.Left(fi.Text, fi.Text.Length - 4)
        ' Creates the export folder first so the dialog can open in it.
        If Not (System.IO.Directory.Exists(Module_Variables_Globales.dir & "\export")) Then
            System.IO.Directory.CreateDirectory(Module_Variables_Globales.dir & "\export")
        End If
        saveFileDialog1.InitialDirectory = Module_Variables_Globales.dir & "\export"

        ' On Cancel nothing is written.
        If (saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

            Dim fichier As String = saveFileDialog1.FileName
            'effacer fichier
            Try
                ' OpenOrCreate does not truncate, so an older, longer file would otherwise keep
                ' its tail after the new lines.
                If (System.IO.File.Exists(fichier) = True) Then
                    System.IO.File.Delete(fichier)
                End If
            Catch ex As Exception
            End Try

            Dim fe As New System.IO.FileStream(fichier, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            ' Uses the platform's default encoding, not a fixed one.
            Dim be As New System.IO.StreamWriter(fe, System.Text.Encoding.Default)
            Try
            ' Column 0 is always written, even when hidden. Only later columns are filtered by
            ' width and visibility.
            Dim ligne As String = fi.dataGridValeurs.Columns(0).HeaderText

            For k As Integer = 1 To fi.dataGridValeurs.Columns.Count - 1
                If fi.dataGridValeurs.Columns(k).Width > 0 AndAlso fi.dataGridValeurs.Columns(k).Visible Then
                    ligne = ligne & vbTab & fi.dataGridValeurs.Columns(k).HeaderText
                End If
            Next
            be.WriteLine(ligne)

            ' Covers nbrElem rows starting at decalageDebut. For example, 2 and 5 give rows 2 to
            ' 6, and an nbrElem of 0 writes only the header.
            For j As Integer = fi.decalageDebut To fi.nbrElem + fi.decalageDebut - 1
                ligne = ""
                ' A cell holding Nothing concatenates as an empty field.
                ligne = ligne & fi.dataGridValeurs.Item(0, j).Value
                For k As Integer = 1 To fi.dataGridValeurs.Columns.Count - 1
                    If fi.dataGridValeurs.Columns(k).Width > 0 AndAlso fi.dataGridValeurs.Columns(k).Visible Then
                        ' Columns 2 and 4 go through Single, so they are formatted in the current
                        ' culture. An empty cell there adds an empty field, so that row keeps
                        ' the same field count as the header.
                        If k = 2 Or k = 4 Then
                            ' CStr of Nothing gives "", so null cells take the empty branch. Text
                            ' that CSng cannot parse throws, and the Finally still closes the file
                            ' with the lines written so far.
                            If CStr(fi.dataGridValeurs.Item(k, j).Value) <> "" Then
                                ligne = ligne & vbTab & CStr(CSng(fi.dataGridValeurs.Item(k, j).Value))
                            Else
                                ligne = ligne & vbTab
                            End If
                        Else
                            ligne = ligne & vbTab & fi.dataGridValeurs.Item(k, j).Value
                        End If
                    End If
                Next
                be.WriteLine(ligne)
            Next

            ' Closing the writer also closes fe, so the second Close has no further effect.
            be.Flush()
            Finally
            be.Close()
            fe.Close()
            End Try

            ' The question and caption come from the language file. Only Yes opens the exported
            ' file.
            If MessageBox.Show(INI.GetIni("save", "verif", Module_Variables_Globales.cheminlangue) & " ?", INI.GetIni("commun", "apercu", Module_Variables_Globales.cheminlangue), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Opens the file with the desktop's program for its type, through xdg-open
                    ' (Mono's Process.Start of the file itself fails).
                    System.Diagnostics.Process.Start("xdg-open", """" & saveFileDialog1.FileName.Replace("\", "/") & """")
                Catch
                    ' Any failure to start the viewer shows this fixed message.
                    MessageBox.Show("Le fichier de valeurs créé est introuvable.")
                End Try
            End If

        End If
    End Sub

    Private Sub exportValBouton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exportValBouton.Click
        ExportValeur()
    End Sub

    ''' <summary>
    ''' Does nothing when no child window is open.
    ''' </summary>
    Private Sub RapportTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RapportTool.Click

        If Me.MdiChildren.Length > 0 Then
            Dim f As Fenetre_Fille = CType(Me.ActiveMdiChild, Fenetre_Fille)

            ' The choice dialog is built for the child's file type. The report only starts if it
            ' returns OK.
            Dim choix As New Fenetre_Choix_Imprimer(f.typeFich)
            choix.fen = Me
            If choix.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim PrintDialog1 As New PrintDialog
                Dim pageSetupDiag As New PageSetupDialog
                Dim pageSettings As New Printing.PageSettings
                Dim objPrintPrev As New PrintPreviewDialog

                PrintDialog1.UseEXDialog = True

                ' Every counter is reset so a second report does not continue where the previous
                ' one stopped.
                nbrAImprimer = 0
                nbrFait = 0
                nbrImprimable = 0
                nbrImprimee = 0
                numpage = 0
                pageimpri = 0
                nbrElemFaitE = 0
                nbrElemFaitP = 0
                nbrElemFaitO = 0

                ' Printing starts at the same first row that ExportValeur uses.
                nbrFait = f.decalageDebut

                If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                    ' Margins are in hundredths of an inch, so 70 gives 0.7 inch on each side of a
                    ' portrait page.
                    pageSettings.Landscape = False
                    pageSettings.Margins.Bottom = 70
                    pageSettings.Margins.Top = 70
                    pageSettings.Margins.Left = 70
                    pageSettings.Margins.Right = 70

                    ' The chosen printer is set both on the page settings and on the document
                    ' itself.
                    pageSettings.PrinterSettings = PrintDialog1.PrinterSettings

                    Me.documentImpression.DefaultPageSettings = pageSettings

                    Me.documentImpression.PrinterSettings = PrintDialog1.PrinterSettings

                    objPrintPrev.Document = Me.documentImpression
                    ' Printing happens from the preview window. Nothing is sent to the printer
                    ' here. Mono's preview leaves its print button (tag 0) unwired, and its document
                    ' keeps the preview's print controller, which leaves a next preview blank and the button
                    ' printing nowhere: both get a standard one here, and the button prints here.
                    objPrintPrev.Document.PrintController = New Printing.StandardPrintController
                    ' The handler is attached to this preview instance only and goes away with it.
                    For Each barre As ToolBar In objPrintPrev.Controls.OfType(Of ToolBar)()
                        AddHandler barre.ButtonClick, Sub(s, a)
                                                          If Equals(a.Button.Tag, 0) Then
                                                              objPrintPrev.Document.PrintController = New Printing.StandardPrintController
                                                              objPrintPrev.Document.Print()
                                                          End If
                                                      End Sub
                    Next
                    ' Modal, so the method returns only after the preview is closed.
                    objPrintPrev.ShowDialog()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The report button opens the same flow as the menu entry.
    ''' </summary>
    Private Sub boutonImprimRapport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonImprimRapport.Click
        RapportTool_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Returns a target size, not a resized image. A landscape image larger than the box is fitted
    ''' by the side that overflows most, e.g. 800x400 into 200x100 gives 200x100 and 800x600 gives
    ''' 133x100. Every other image is fitted by height, which also enlarges small ones: 50x40 into
    ''' 200x100 gives 125x100.
    ''' </summary>
    Public Function RedimenssionImage(ByVal origine As Image, ByVal largeurVoulue As Integer, ByVal hauteurVoulue As Integer) As Point

        ' A square image fails the first test and is fitted by height.
        If (((origine.Width > origine.Height)) And ((origine.Height > hauteurVoulue) Or (origine.Width > largeurVoulue))) Then

            ' In VB, "/" divides as Double, so fractions are kept until CInt rounds to the nearest
            ' value, with halves going to even. For example, 133.33 gives 133.
            Dim ratio As Double = Math.Max(origine.Width / largeurVoulue, origine.Height / hauteurVoulue)

            'redimensionner selon le côté qui dépasse le plus, et l'autre en consequence
            RedimenssionImage.X = CInt((origine.Width) / ratio)
            RedimenssionImage.Y = CInt((origine.Height) / ratio)
        Else

            ' A 150x80 image into 200x100 gives a ratio of 0.8, so X is 187.5, rounded to 188.
            Dim ratio As Double = origine.Height / hauteurVoulue

            'redimensionner hauteur à la taille voulue, et largeur en consequence
            RedimenssionImage.X = CInt((origine.Width) / ratio)
            RedimenssionImage.Y = CInt(hauteurVoulue)
        End If

    End Function

#Region "impression"

    ''' <summary>
    ''' Shrinks the font by 0.1 point per pass until the text is no wider than tailledispo and no
    ''' taller than hauteurdispo plus 5. Intermediate fonts are disposed, but the font passed in is
    ''' not. When the text already fits, that same instance is returned.
    ''' </summary>
    Private Function MesureString(ByVal g As Graphics, ByVal tailledispo As Integer, ByVal hauteurdispo As Integer, ByVal text As String, ByVal font As Font) As Font

        Dim w As Integer = CInt((g.MeasureString(text, font)).Width)
        Dim h As Integer = CInt((g.MeasureString(text, font)).Height)

        Dim fontOrigine As Font = font
        ' An 11 point label measuring 72 wide in a 60 wide box ends near 9 points, since the
        ' measured width scales roughly with size.
        While ((w > tailledispo) Or (h > (hauteurdispo + 5)))
            Dim fontPrecedente As Font = font
            font = New Font(font.FontFamily, CSng(font.Size - 0.1), font.Style)
            If fontPrecedente IsNot fontOrigine Then fontPrecedente.Dispose()
            w = CInt((g.MeasureString(text, font)).Width)
            h = CInt((g.MeasureString(text, font)).Height)
        End While

        Return font

    End Function

    ''' <summary>
    ''' Lays out a 100 high block at the top margin: three 70x30 boxes on the left, a 360x30 and a
    ''' 360x65 box in the middle, and a right box filling the rest.
    ''' </summary>
    Private Sub ImprimerEnTete(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fontTitre As New Font(Me.Font.FontFamily, 15, FontStyle.Bold)
        Dim fontTitre4 As New Font(Me.Font.FontFamily, 11, FontStyle.Bold)
        Dim fontTitre5 As New Font(Me.Font.FontFamily, 8, FontStyle.Bold)
        Dim fontTitre2 As New Font(Me.Font.FontFamily, 8, FontStyle.Regular)

        Dim pen1 As New Pen(Color.Black, 2)

        Dim fen As Fenetre_Fille = CType(Me.ActiveMdiChild, Fenetre_Fille)
        Dim rectUp As Rectangle = e.MarginBounds
        Dim topMargin As Integer = rectUp.Top
        Dim leftMargin As Integer = e.MarginBounds.Left
        Dim g As Graphics = e.Graphics

        e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        g.DrawRectangle(pen1, New Rectangle(leftMargin, topMargin, 70, 30))
        g.DrawRectangle(pen1, New Rectangle(leftMargin, topMargin + 35, 70, 30))
        g.DrawRectangle(pen1, New Rectangle(leftMargin, topMargin + 70, 70, 30))
        g.DrawRectangle(pen1, New Rectangle(leftMargin + 75, topMargin, 360, 30))
        g.DrawRectangle(pen1, New Rectangle(leftMargin + 75, topMargin + 35, 360, 65))
        ' The right box assumes the right margin equals the left. An 850 wide page with margins of
        ' 70 gives 850 - 70 - 440 - 70 = 270.
        g.DrawRectangle(pen1, New Rectangle(leftMargin + 440, topMargin, e.PageBounds.Width - leftMargin - 440 - leftMargin, 100))

        ' Version picks the labels for the left boxes. Any value other than 0 and 1 takes the last
        ' branch, which has no top label. The top label is drawn only when marque is set.
        If Version = 0 Then
            If marque Then
                g.DrawString("lorvifen", MesureString(g, 60, 20, "lorvifen", fontTitre4), Brushes.Black, leftMargin + 7, topMargin + 5)
            End If
            g.DrawString("FENVITEC", MesureString(g, 60, 20, "FENVITEC", fontTitre4), Brushes.Black, leftMargin + 7, topMargin + 40)
            ' Here the date keeps its 8 point font unfitted, while the other branches shrink it to
            ' 60x20.
            g.DrawString((Now.Date.ToShortDateString), fontTitre5, Brushes.Black, leftMargin + 4, topMargin + 75)
        ElseIf Version = 1 Then
            If marque Then
                g.DrawString("NORNEREN", MesureString(g, 60, 20, "NORNEREN", fontTitre4), Brushes.Black, leftMargin + 12, topMargin + 5)
            End If
            g.DrawString("LLX200", MesureString(g, 60, 20, "LLX200", fontTitre4), Brushes.Black, leftMargin + 2, topMargin + 40)
            g.DrawString((Now.Date.ToShortDateString), MesureString(g, 60, 20, (Now.Date.ToShortDateString), fontTitre5), Brushes.Black, leftMargin + 4, topMargin + 75)
        Else
            g.DrawString("LLX200", MesureString(g, 60, 20, "LLX200", fontTitre4), Brushes.Black, leftMargin + 2, topMargin + 42)
            g.DrawString((Now.Date.ToShortDateString), MesureString(g, 60, 20, (Now.Date.ToShortDateString), fontTitre5), Brushes.Black, leftMargin + 4, topMargin + 75)
        End If

        ' The window title goes in the top middle box, and the localized report title goes lower
        ' down in the large middle box.
        g.DrawString(fen.Text, MesureString(g, 360, 20, fen.Text, fontTitre2), Brushes.Black, leftMargin + 82, topMargin + 7)
        g.DrawString(INI.GetIni("commun", "rapporttitre", Module_Variables_Globales.cheminlangue), MesureString(g, 360, 20, INI.GetIni("commun", "rapporttitre", Module_Variables_Globales.cheminlangue), fontTitre4), Brushes.Black, leftMargin + 182, topMargin + 55)

        ' The company lines are drawn only when data.ini exists in dir. Rectangle-bounded strings
        ' wrap and are clipped to their rectangle.
        If (System.IO.File.Exists(dir & "\data.ini")) Then
            g.DrawString(INI.GetIni("data", "raisonsociale", dir & "\data.ini"), fontTitre5, Brushes.Black, New Rectangle(((e.PageBounds.Width - leftMargin - leftMargin) + 2 - 70 - 100), topMargin + 20, e.PageBounds.Width - leftMargin - 440 - leftMargin - 10, 28))
            g.DrawString(INI.GetIni("data", "adresse1", dir & "\data.ini"), fontTitre2, Brushes.Black, New Rectangle(((e.PageBounds.Width - leftMargin - leftMargin) + 2 - 70 - 100), topMargin + 52, e.PageBounds.Width - leftMargin - 440 - leftMargin - 10, 15))
            g.DrawString(INI.GetIni("data", "adresse2", dir & "\data.ini"), fontTitre2, Brushes.Black, New Rectangle(((e.PageBounds.Width - leftMargin - leftMargin) + 2 - 70 - 100), topMargin + 66, e.PageBounds.Width - leftMargin - 440 - leftMargin - 10, 15))
            g.DrawString(INI.GetIni("data", "cp", dir & "\data.ini") & " " & INI.GetIni("data", "adresse3", dir & "\data.ini"), fontTitre2, Brushes.Black, New Rectangle(((e.PageBounds.Width - leftMargin - leftMargin) + 2 - 70 - 100), topMargin + 78, e.PageBounds.Width - leftMargin - 440 - leftMargin - 10, 15))
        End If

    End Sub

    Private Function TailleDispoImpri() As Integer
        ' A fixed 35 elements per page, regardless of page size.
        TailleDispoImpri = 35
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns an Object holding the Double from Math.Floor.
    ''' Results above 1 lose one: 100 elements at 35 give a floor of 2, returned as 1. A tailledispo
    ''' of 0 or below gives 0.
    ''' </summary>
    Private Function NombrePageElements(ByVal tailledispo As Integer, ByVal nbrelem As Integer)
        If tailledispo > 0 Then
            NombrePageElements = Math.Floor(nbrelem / tailledispo)
        Else
            NombrePageElements = 0
        End If
        If NombrePageElements > 1 Then
            NombrePageElements = NombrePageElements - 1
        End If
    End Function

    Private Function NombrePage(ByVal nbr As Integer) As Integer
        ' The Double quotient is converted to Integer by rounding to nearest, not up: 17 gives 0,
        ' 18 gives 1, and 88 gives 3.
        NombrePage = nbr / TailleDispoImpri()
    End Function

#End Region

End Class
