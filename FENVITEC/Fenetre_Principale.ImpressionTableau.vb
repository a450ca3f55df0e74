' Draws one page of a printout for the active child window's measurement data, chosen by the
' shared page counter numpage. Page 1 is a summary sheet with client, instrument, measurement
' parameters, statistics, comments, observations and legal mentions. Later pages are a table of
' values read from the child window's dataGridValeurs grid. Form-level counters (nbrFait,
' nbrImprimee, nbrImprimable, nbrAImprimer, pageimpri) carry progress from one PrintPage call to
' the next. ImprimerEnTete draws the page header before either layout, so every layout offset here
' starts below it.
Imports System.IO.File
Imports System.Management
Imports System.IO
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Threading.Thread
Imports DesignUI
Imports System.Runtime.Serialization.Formatters.Binary
Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Called once per printed page. It sets e.HasMorePages to True only when another page must
    ''' follow; otherwise the print job ends after this page.
    ''' </summary>
    Private Sub ImprimerTableauValeur(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal nom As String)

        ' The active MDI child must be a Fenetre_Fille. With no active child, enfen is Nothing and
        ' the first member access throws.
        Dim enfen As Fenetre_Fille = ActiveMdiChild

        Dim x, y As Integer

        Dim g As Graphics = e.Graphics

        ' All positions below are offsets from the top-left corner of the margin area, so the
        ' layout moves with the printer's margins.
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top

        Dim fontTitre As New Font(Me.Font.FontFamily, 15, FontStyle.Bold)
        Dim fontTableauTitre As New Font(Me.Font.FontFamily, 12, FontStyle.Bold)
        Dim fontTableauTexte As New Font(Me.Font.FontFamily, 10, FontStyle.Regular)
        Dim fontData As New Font(Me.Font.FontFamily, 8, FontStyle.Regular)
        Dim fontInfo As New Font(Me.Font.FontFamily, 6, FontStyle.Regular)

        Dim penCadre As New Pen(Color.Black, 2)
        Dim penCadreFin As New Pen(Color.Black, 1)
        Dim penCadreTiret As New Pen(Color.Black, 1)
        penCadreTiret.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' The header is drawn on every page, both summary and table, before any page-specific
        ' content.
        ImprimerEnTete(e)

        ' Declared outside the page-1 block but only filled for Temporel files whose selection
        ' differs from the full recording; otherwise it stays empty and adds nothing to the
        ' duration line.
        Dim passelect As String = ""



        ' The summary page is made of framed section titles 20 units high at y+118, 238, 338 and
        ' 444. Content lines under each title are spaced 20 units apart.
        If (numpage = 1) Then
            g.DrawRectangle(penCadre, New Rectangle(x, y + 118, e.MarginBounds.Width, 20))
            g.DrawString(INI.GetIni("impression", "societe", cheminlangue) + " :", fontData, Brushes.Black, x + 5, y + 122)
            g.DrawString(enfen.nomCli, fontData, Brushes.Black, x + 10, y + 152)
            g.DrawString(enfen.adresse1Cli, fontData, Brushes.Black, x + 10, y + 172)
            g.DrawString(enfen.adresse2Cli, fontData, Brushes.Black, x + 10, y + 192)
            g.DrawString(enfen.cpCli, fontData, Brushes.Black, x + 10, y + 212)
            g.DrawString(enfen.adresse3Cli, fontData, Brushes.Black, x + 50, y + 212)

            g.DrawRectangle(penCadre, New Rectangle(x, y + 238, e.MarginBounds.Width, 20))
            g.DrawString(INI.GetIni("impression", "appareil", cheminlangue) + " :", fontData, Brushes.Black, x + 5, y + 242)

            ' Version 0 prints the LIS30 instrument type; any other value prints LX200.
            If Module_Variables_Globales.Version = 0 Then
                g.DrawString(INI.GetIni("impression", "type", cheminlangue) + " : LIS30", fontData, Brushes.Black, x + 10, y + 272)
            Else
                g.DrawString(INI.GetIni("impression", "type", cheminlangue) + " : LX200", fontData, Brushes.Black, x + 10, y + 272)
            End If

            g.DrawString(INI.GetIni("impression", "numserie", cheminlangue) + " / " + INI.GetIni("impression", "instru", cheminlangue) + " :", fontData, Brushes.Black, x + 10, y + 292)
            g.DrawString(INI.GetIni("impression", "cell", cheminlangue) + " :", fontData, Brushes.Black, x + 360, y + 292)
            g.DrawString(INI.GetIni("impression", "datedernier", cheminlangue) + " :", fontData, Brushes.Black, x + 10, y + 312)
            g.DrawString(INI.GetIni("impression", "numcertif", cheminlangue) + " :", fontData, Brushes.Black, x + 360, y + 312)

            g.DrawRectangle(penCadre, New Rectangle(x, y + 338, e.MarginBounds.Width, 20))
            g.DrawString(INI.GetIni("impression", "para", cheminlangue) + " :", fontData, Brushes.Black, x + 5, y + 342)
            g.DrawString(INI.GetIni("impression", "ref", cheminlangue) + " : ", fontData, Brushes.Black, x + 10, y + 372)
            Dim typefich As String
            ' Any file type other than Cartographie or Temporel falls through to the uniformity
            ' label.
            If enfen.typeFich = typeFichier.Cartographie Then
                typefich = INI.GetIni("impression", "carto", cheminlangue)
            ElseIf enfen.typeFich = typeFichier.Temporel Then
                typefich = INI.GetIni("impression", "temp", cheminlangue)
            Else
                typefich = INI.GetIni("impression", "uni", cheminlangue)
            End If
            g.DrawString(INI.GetIni("impression", "type", cheminlangue) + " : " + typefich, fontData, Brushes.Black, x + 10, y + 392)

            ' Cartographie files get no duration line.
            If enfen.typeFich <> typeFichier.Cartographie Then
                Dim pas = ""
                passelect = ""
                If enfen.typeFich = typeFichier.Uniformite Then
                    ' For uniformity the duration is one step, pasTempo seconds. For example, 3725
                    ' s gives 0 days, 1 hour, 2 minutes, 5 seconds, printed as "0J : 1H : 2M :
                    ' 5S".
                    pas = TimeSpan.FromSeconds(enfen.pasTempo).Days & "J : " & TimeSpan.FromSeconds(enfen.pasTempo).Hours & "H : " & TimeSpan.FromSeconds(enfen.pasTempo).Minutes & "M : " & TimeSpan.FromSeconds(enfen.pasTempo).Seconds & "S"
                ElseIf enfen.typeFich = typeFichier.Temporel Then
                    ' For Temporel the duration is the step times the number of values. For
                    ' example, 60 s × 100 values = 6000 s, printed as "0J : 1H : 40M : 0S".
                    pas = TimeSpan.FromSeconds(enfen.pasTempo * enfen.nbrValeur).Days & "J : " & TimeSpan.FromSeconds(enfen.pasTempo * enfen.nbrValeur).Hours & "H : " & TimeSpan.FromSeconds(enfen.pasTempo * enfen.nbrValeur).Minutes & "M : " & TimeSpan.FromSeconds(enfen.pasTempo * enfen.nbrValeur).Seconds & "S"
                    ' A selection exists when nbrElem + 1 differs from nbrValeur. Its length is
                    ' pasTempoSelec × (nbrElem + 1). For example, 60 s × 50 = 3000 s, printed as
                    ' "0J : 0H : 50M : 0S".
                    If enfen.nbrValeur <> enfen.nbrElem + 1 Then
                        passelect = INI.GetIni("impression", "select", cheminlangue) + " : " & TimeSpan.FromSeconds((enfen.pasTempoSelec * (enfen.nbrElem + 1))).Days & "J : " & TimeSpan.FromSeconds((enfen.pasTempoSelec * (enfen.nbrElem + 1))).Hours & "H : " & TimeSpan.FromSeconds((enfen.pasTempoSelec * (enfen.nbrElem + 1))).Minutes & "M : " & TimeSpan.FromSeconds((enfen.pasTempoSelec * (enfen.nbrElem + 1))).Seconds & "S"
                    End If
                End If
                g.DrawString(INI.GetIni("impression", "duree", cheminlangue) & " : " & pas & vbTab & vbTab & passelect, fontData, Brushes.Black, x + 10, y + 412)
            End If


            ' Statistics are laid out in up to three columns: whole file at x+10, appliance values
            ' at x+250 (Temporel only), and the selection at x+450 (only when decalageDebut > 0).
            g.DrawRectangle(penCadre, New Rectangle(x, y + 444, e.MarginBounds.Width, 20))
            g.DrawString(INI.GetIni("fenetre", "statistiques", cheminlangue) + " :", fontData, Brushes.Black, x + 5, y + 446)

            If enfen.typeFich = typeFichier.Uniformite Then
                g.DrawString(INI.GetIni("impression", "fichier", cheminlangue) + " / " & INI.GetIni("impression", "appareil", cheminlangue) & " :", fontData, Brushes.Black, x + 10, y + 476)
            Else
                g.DrawString(INI.GetIni("impression", "fichier", cheminlangue) & " :", fontData, Brushes.Black, x + 10, y + 476)
            End If
            If enfen.typeFich = typeFichier.Temporel Then
                g.DrawString(INI.GetIni("impression", "appareil", cheminlangue) & " :", fontData, Brushes.Black, x + 250, y + 476)
            End If
            ' Selection statistics are recomputed on each print through the CalculXSelec methods,
            ' using nbrElem, instead of being read from stored fields.
            If enfen.decalageDebut > 0 Then
                g.DrawString(INI.GetIni("impression", "select", cheminlangue) & " :", fontData, Brushes.Black, x + 450, y + 476)
            End If
            g.DrawString(INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(enfen.min), fontData, Brushes.Black, x + 10, y + 496)
            If enfen.typeFich = typeFichier.Temporel Then
                g.DrawString(INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(enfen.minapp), fontData, Brushes.Black, x + 250, y + 496)
            End If
            If enfen.decalageDebut > 0 Then
                g.DrawString(INI.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(enfen.CalculMinSelec(enfen.nbrElem)), fontData, Brushes.Black, x + 450, y + 496)
            End If
            g.DrawString(INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(enfen.max), fontData, Brushes.Black, x + 10, y + 516)
            If enfen.typeFich = typeFichier.Temporel Then
                g.DrawString(INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(enfen.maxapp), fontData, Brushes.Black, x + 250, y + 516)
            End If
            If enfen.decalageDebut > 0 Then
                g.DrawString(INI.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(enfen.CalculMaxSelec(enfen.nbrElem)), fontData, Brushes.Black, x + 450, y + 516)
            End If
            g.DrawString(INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(enfen.moy), fontData, Brushes.Black, x + 10, y + 536)
            If enfen.typeFich = typeFichier.Temporel Then
                g.DrawString(INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(enfen.moyapp), fontData, Brushes.Black, x + 250, y + 536)
            End If
            If enfen.decalageDebut > 0 Then
                g.DrawString(INI.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(enfen.CalculMoySelec(enfen.nbrElem)), fontData, Brushes.Black, x + 450, y + 536)
            End If
            g.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatValeur(enfen.uniformite), fontData, Brushes.Black, x + 10, y + 556)
            If enfen.typeFich = typeFichier.Temporel Then
                g.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatValeur(enfen.uniapp), fontData, Brushes.Black, x + 250, y + 556)
            End If
            If enfen.decalageDebut > 0 Then
                g.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & " : " & FormatValeur(enfen.CalculUniSelec(enfen.nbrElem)), fontData, Brushes.Black, x + 450, y + 556)
            End If
            g.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) & "2 : " & FormatValeur(enfen.uniformite2), fontData, Brushes.Black, x + 10, y + 576)
            If enfen.typeFich = typeFichier.Temporel Then
                ' For Temporel files the appliance's second uniformity is computed here as minapp
                ' / maxapp. For example, 400 / 500 gives 0.8.
                g.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) + "2 : " & FormatValeur(enfen.minapp / enfen.maxapp), fontData, Brushes.Black, x + 250, y + 576)
            End If
            If enfen.decalageDebut > 0 Then
                g.DrawString(INI.GetIni("commun", "uniformite", cheminlangue) + "2 : " & FormatValeur(enfen.CalculUni2Selec(enfen.nbrElem)), fontData, Brushes.Black, x + 450, y + 576)
            End If

            g.DrawRectangle(penCadre, New Rectangle(x, y + 638, e.MarginBounds.Width, 120))
            g.DrawString(INI.GetIni("commun", "commentaire", cheminlangue) + " :", fontData, Brushes.Black, x + 10, y + 640)
            g.DrawString(enfen.commentaireGlobale, fontData, Brushes.Black, x + 10, y + 660)

            g.DrawRectangle(penCadre, New Rectangle(x, y + 778, e.MarginBounds.Width, 120))
            g.DrawString(INI.GetIni("societe", "observation", cheminlangue) + " :", fontData, Brushes.Black, x + 10, y + 780)
            g.DrawString(enfen.observaCli, fontData, Brushes.Black, x + 10, y + 800)

            ' The legal-mentions frame is always drawn, but it is filled only when data.ini exists
            ' in dir. Its text comes from that file rather than from the language file.
            g.DrawRectangle(penCadre, New Rectangle(x, y + 918, e.MarginBounds.Width, 60))
            If File.Exists(dir + "\data.ini") Then
                g.DrawString(INI.GetIni("configdocu", "mentions", cheminlangue) + " :", fontData, Brushes.Black, x + 10, y + 920)
                g.DrawString(INI.GetIni("data", "mentionslegales", dir + "\data.ini"), fontData, Brushes.Black, x + 10, y + 940)
            End If

            ' The summary page always asks for another page, so printing continues into the value
            ' table.
            pageimpri = pageimpri + 1
            e.HasMorePages = True
        End If


        ' Table pages run from page 2 up to 2 + NombrePage(nbrElem). Any later call draws only the
        ' header.
        If (numpage > 1) And (numpage <= (2 + NombrePage(enfen.nbrElem))) Then

            ' nbrAImprimer (grid row count minus one) decides whether another page is needed.
            ' nbrImprimable, from TailleDispoImpri, caps how many rows fit on this page.
            nbrAImprimer = enfen.dataGridValeurs.RowCount - 1
            nbrImprimable = TailleDispoImpri()

            g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 5, e.MarginBounds.Top + 110, 70, 25))
            g.DrawString(INI.GetIni("fenetre", "valeurs", cheminlangue), fontData, Brushes.Black, e.MarginBounds.Left + 5, e.MarginBounds.Top + 115)

            ' Temporel files show a single 160-wide first column. Other types show grid columns 0
            ' and 1 at 80 wide each. Either way the value column starts at +170.
            If enfen.typeFich = typeFichier.Temporel Then
                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 10, e.MarginBounds.Top + 140, 160, 20))
                g.DrawString(enfen.dataGridValeurs.Columns(0).HeaderText, fontData, Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 145)

            Else
                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 10, e.MarginBounds.Top + 140, 80, 20))
                g.DrawString(enfen.dataGridValeurs.Columns(0).HeaderText, fontData, Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 145)

                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 90, e.MarginBounds.Top + 140, 80, 20))
                g.DrawString(enfen.dataGridValeurs.Columns(1).HeaderText, fontData, Brushes.Black, e.MarginBounds.Left + 95, e.MarginBounds.Top + 145)

            End If

            g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 170, e.MarginBounds.Top + 140, 150, 20))
            g.DrawString(INI.GetIni("fenetre", "valeur", cheminlangue) + " (Lx)", fontData, Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 145)

            ' The optional columns share the span from +320 to +580. With both columns, the
            ' comment takes 180 and the non-value takes 80. With only one, it takes the full 260.
            ' The row cells below must use the same widths so the grid lines align.
            If comm = True And nonval = True Then
                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 320, e.MarginBounds.Top + 140, 180, 20))
                g.DrawString(INI.GetIni("commun", "commentaire", cheminlangue), fontData, Brushes.Black, e.MarginBounds.Left + 325, e.MarginBounds.Top + 145)
                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 500, e.MarginBounds.Top + 140, 80, 20))
                g.DrawString(INI.GetIni("fenetre", "nonvaleur", cheminlangue) + " (Lx)", fontData, Brushes.Black, e.MarginBounds.Left + 505, e.MarginBounds.Top + 145)

            End If
            If comm = True And nonval = False Then
                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 320, e.MarginBounds.Top + 140, 260, 20))
                g.DrawString(INI.GetIni("commun", "commentaire", cheminlangue), fontData, Brushes.Black, e.MarginBounds.Left + 325, e.MarginBounds.Top + 145)
            End If
            If comm = False And nonval = True Then
                g.DrawRectangle(penCadre, New Rectangle(e.MarginBounds.Left + 320, e.MarginBounds.Top + 140, 260, 20))
                g.DrawString(INI.GetIni("fenetre", "nonvaleur", cheminlangue) + " (Lx)", fontData, Brushes.Black, e.MarginBounds.Left + 325, e.MarginBounds.Top + 145)
            End If

            ' Rows stop either when the page is full (nbrImprimee reaches nbrImprimable) or when
            ' nbrFait reaches decalageDebut + nbrElem. nbrFait is the grid row index, so printing
            ' resumes where the previous page stopped.
            While (nbrImprimee < nbrImprimable) And (nbrFait) < CInt(enfen.decalageDebut + enfen.nbrElem)

                If enfen.typeFich = typeFichier.Temporel Then
                    ' Each row sits 20 units below the previous one, starting at Top+170 under the
                    ' column titles. For example, nbrImprimee = 3 puts the cell at Top+230 and its
                    ' text at Top+235.
                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 10, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 160, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(0, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + (nbrImprimee * 20))

                Else
                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 10, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 80, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(0, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 15, e.MarginBounds.Top + 175 + (nbrImprimee * 20))

                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 90, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 80, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(1, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 95, e.MarginBounds.Top + 175 + (nbrImprimee * 20))

                End If

                g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 170, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 150, 20))
                g.DrawString(enfen.dataGridValeurs.Item(2, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 175, e.MarginBounds.Top + 175 + (nbrImprimee * 20))

                ' Grid column 3 holds the comment and column 4 the non-value. They are printed in
                ' the same column positions as their titles above.
                If comm = True And nonval = True Then
                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 320, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 180, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(3, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 325, e.MarginBounds.Top + 175 + (nbrImprimee * 20))
                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 500, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 80, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(4, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 505, e.MarginBounds.Top + 175 + (nbrImprimee * 20))
                End If
                If comm = True And nonval = False Then
                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 320, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 260, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(3, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 325, e.MarginBounds.Top + 175 + (nbrImprimee * 20))
                End If
                If comm = False And nonval = True Then
                    g.DrawRectangle(penCadreFin, New Rectangle(e.MarginBounds.Left + 320, e.MarginBounds.Top + 170 + (nbrImprimee * 20), 260, 20))
                    g.DrawString(enfen.dataGridValeurs.Item(4, nbrFait).Value, fontData, Brushes.Black, e.MarginBounds.Left + 325, e.MarginBounds.Top + 175 + (nbrImprimee * 20))
                End If


                ' nbrImprimee and nbrFait are form-level counters. This method increments them but
                ' never resets them, so their starting values on each page come from whatever
                ' state they hold when the page begins.
                nbrImprimee += 1
                nbrFait += 1

            End While
            ' The page-continuation test compares against nbrAImprimer (grid rows minus one), not
            ' against the loop's decalageDebut + nbrElem bound.
            If nbrFait < nbrAImprimer Then
                pageimpri = pageimpri + 1
                e.HasMorePages = True
            End If
        End If

        ' A new set of fonts and pens is created on every page call, so all of them are released
        ' here before returning.
        fontTitre.Dispose()
        fontTableauTitre.Dispose()
        fontTableauTexte.Dispose()
        fontData.Dispose()
        fontInfo.Dispose()
        penCadre.Dispose()
        penCadreFin.Dispose()
        penCadreTiret.Dispose()

    End Sub


End Class
