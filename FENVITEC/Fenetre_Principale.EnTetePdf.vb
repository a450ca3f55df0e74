' Draws a fixed report header onto a PDF page with iTextSharp: bordered cells, a product label,
' the child window's title, a localized report title, today's date and company details read from
' data.ini. The rectangles are only queued as a path and are drawn by the single Stroke at the
' end, after the text. Company lines go through CreerColonnePDF, which briefly leaves the caller's
' open text block for each column. NombrePageElem is an independent helper that counts extra pages
' from an available and a needed size.
Imports DesignUI
Imports HybridTools.Forms
Imports VB = Microsoft.VisualBasic
Imports TD = Lumiere.TableauDeBord
Imports System.Drawing.Printing
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Lumiere

Partial Public Class Fenetre_Principale
  Inherits System.Windows.Forms.Form

  Private Sub ImprimeEnTetePdf(ByVal docpdf As Document, ByVal cb As iTextSharp.text.pdf.PdfContentByte, ByVal fen As Fenetre_Fille)
    Dim bf As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
    Dim bfsimple As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
    ' Both fonts are 6 points on the bold Helvetica base and are used only for the company column
    ' text.
    Dim Font8Gras As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 6, iTextSharp.text.Font.BOLD)
    Dim Font7 As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 6, iTextSharp.text.Font.NORMAL)
    'GESTION DES TABLEAUX
    cb.Rectangle(docpdf.Left, docpdf.Top - 20, 60, 20)
    ' Layout in points below Top: a left column of three 60×20 cells at 20, 45 and 70; a 250-wide
    ' middle column split into a 20-high cell and a 45-high cell; and a 215×70 company block on
    ' the right.
    cb.Rectangle(docpdf.LeftMargin + 65, docpdf.Top - 20, 250, 20)
    cb.Rectangle(docpdf.LeftMargin + 320, docpdf.Top - 70, 215, 70)

    cb.Rectangle(docpdf.LeftMargin, docpdf.Top - 45, 60, 20)
    cb.Rectangle(docpdf.LeftMargin + 65, docpdf.Top - 70, 250, 45)
    cb.Rectangle(docpdf.LeftMargin, docpdf.Top - 70, 60, 20)


    'Fin gestion des bordures 
    cb.BeginText()
    cb.SetFontAndSize(bf, 13)
    cb.SetColorFill(iTextSharp.text.Color.BLACK)
    cb.SetTextMatrix(docpdf.LeftMargin + 5, docpdf.PageSize.Height - docpdf.TopMargin - 15)
    ' Versions 0 and 1 each get a label; any other version prints nothing here, unlike the later
    ' label, which falls back to LLX200.
    If Module_Variables_Globales.Version = 0 Then
      cb.ShowText("lorvifen")
    ElseIf Module_Variables_Globales.Version = 1 Then
      cb.ShowText("NORNEREN")
    End If
    cb.SetFontAndSize(bf, 6)
    cb.SetTextMatrix(docpdf.LeftMargin + 70, docpdf.PageSize.Height - docpdf.TopMargin - 15)
    cb.ShowText(fen.Text)
    cb.SetFontAndSize(bf, 12)
    cb.SetTextMatrix(docpdf.LeftMargin + 130, docpdf.Top - 50)
    ' The title comes from the language file, so it follows the chosen language.
    cb.ShowText(INI.GetIni("commun", "rapporttitre", cheminlangue))


    cb.SetFontAndSize(bf, 12)
    cb.SetTextMatrix(docpdf.LeftMargin + 5, docpdf.PageSize.Height - docpdf.TopMargin - 40)
    If Module_Variables_Globales.Version = 0 Then
      cb.ShowText("FENVITEC")
    ElseIf Module_Variables_Globales.Version = 1 Then
      cb.ShowText("LLX200")
    Else
      cb.ShowText("LLX200")
    End If
    cb.SetFontAndSize(bf, 10)
    cb.SetTextMatrix(docpdf.LeftMargin + 5, docpdf.PageSize.Height - docpdf.TopMargin - 65)
    cb.ShowText(Now.ToShortDateString())


    ' Without data.ini in dir, the right-hand company block stays empty.
    If System.IO.File.Exists(dir & "\data.ini") Then
      cb.SetFontAndSize(bf, 9)
      cb.SetTextMatrix(docpdf.LeftMargin + 325, docpdf.PageSize.Height - docpdf.TopMargin - 20)
      ' Each column band is 15 points below the previous one: raisonsociale spans Top-5 to Top-20,
      ' and each address line spans a 10-point band.
      CreerColonnePDF(docpdf, cb, INI.GetIni("data", "raisonsociale", dir & "\data.ini"), docpdf.LeftMargin + 535, docpdf.PageSize.Height - docpdf.TopMargin - 5, 355, docpdf.PageSize.Height - docpdf.TopMargin - 20, Font8Gras)
      cb.SetFontAndSize(bf, 7)
      cb.SetTextMatrix(docpdf.LeftMargin + 325, docpdf.PageSize.Height - docpdf.TopMargin - 35)
      CreerColonnePDF(docpdf, cb, INI.GetIni("data", "adresse1", dir & "\data.ini"), docpdf.LeftMargin + 535, docpdf.PageSize.Height - docpdf.TopMargin - 20, 355, docpdf.PageSize.Height - docpdf.TopMargin - 30, Font7)
      cb.SetTextMatrix(docpdf.LeftMargin + 325, docpdf.PageSize.Height - docpdf.TopMargin - 50)
      CreerColonnePDF(docpdf, cb, INI.GetIni("data", "adresse2", dir & "\data.ini"), docpdf.LeftMargin + 535, docpdf.PageSize.Height - docpdf.TopMargin - 35, 355, docpdf.PageSize.Height - docpdf.TopMargin - 45, Font7)
      cb.SetFontAndSize(bf, 7)
      cb.SetTextMatrix(docpdf.LeftMargin + 325, docpdf.PageSize.Height - docpdf.TopMargin - 65)
      cb.SetTextMatrix(docpdf.LeftMargin + 355, docpdf.PageSize.Height - docpdf.TopMargin - 65)
      CreerColonnePDF(docpdf, cb, INI.GetIni("data", "cp", dir & "\data.ini") & " " & INI.GetIni("data", "adresse3", dir & "\data.ini"), docpdf.LeftMargin + 535, docpdf.PageSize.Height - docpdf.TopMargin - 50, 355, docpdf.PageSize.Height - docpdf.TopMargin - 60, Font7)
    End If

    ' Closes whichever text block is still open, either the one opened above or the one reopened
    ' by the last CreerColonnePDF.
    cb.EndText()
    cb.Stroke()

  End Sub
  Private Function NombrePageElem(ByVal tailleDispo As Integer, ByVal tailleNecessaire As Integer) As Integer
    Dim nbElem As Integer
    If tailleNecessaire > 0 Then
      ' Example: available 500 and needed 1200 give Floor(2.4) = 2, then 1 extra page; needed 400
      ' gives 0. tailleDispo must be nonzero, because a zero divisor makes the quotient infinite
      ' and CInt then throws.
      nbElem = CInt(Math.Floor(tailleNecessaire / tailleDispo))
    Else
      nbElem = 0
    End If

    If nbElem > 0 Then
      nbElem -= 1
    End If

    Return nbElem
  End Function

  ''' <summary>
  ''' The caller must have an open text block. The band uses 8-point leading and left alignment, and
  ''' Go's status is not checked.
  ''' </summary>
  Public Sub CreerColonnePDF(ByVal docpdf As iTextSharp.text.Document, ByVal cb As iTextSharp.text.pdf.PdfContentByte, ByVal texte As String, ByVal posx As Single, ByVal posy As Single, ByVal largeur As Single, ByVal hauteur As Single, ByVal font As iTextSharp.text.Font)
    Dim col1 As New ColumnText(cb)
    col1.SetSimpleColumn(posx, posy, largeur, hauteur, 8, Element.ALIGN_LEFT)
    col1.AddText(New Phrase(texte, font))
    ' Called inside the caller's text block: the column is written between the block's end and a
    ' new block, so text blocks do not nest.
    cb.EndText()
    col1.Go()
    cb.BeginText()
  End Sub

End Class
