' Serializes the current measurement window to a binary file, writing each string as an Int32
' length followed by one Int32 per character code. SauvegardeVersFichier first reserves 16 zero
' bytes and writes the client details. Then, for each of nbrCamp passes, it writes the window's
' title, its settings, the value grid, the statistics, the lamp, furniture and door controls on
' PictureBox_Graphique, the colour-step settings and the global comment. It ends with the
' instrument and reference strings. Finally it rewinds, hashes every byte after the reserved
' header with MD5 and stores the 16-byte digest in that header. nbligne and nbcolonne are raised
' to 1 when they are not positive.
Imports System.Math
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Net.Mail
Imports System.ComponentModel

Partial Public Class Fenetre_Fille

    Inherits System.Windows.Forms.Form

#Region "Sauvegarde : Procedure"
    '---------------------------------------------------------------------------------------------------------------
    'Sauvegarde vers un fichier
    '---------------------------------------------------------------------------------------------------------------
    Public Sub SauvegardeVersFichier(ByVal nomFichier As String)
        Try
            Dim h, i, j, k, l, m, n, o As Integer
            Dim i16 As Short
            Dim i16Ctrl As Short
            Dim iTexte, i6I As Integer
            Dim i8 As Integer
            Dim i322Lum, i323Lum, i16Lamp, iLamp, i321Lum2, i6l As Integer
            Dim iMeuble, iMeuble2 As Integer
            Dim iPorte, iPorte2 As Integer
            Dim iPalier As Integer
            Dim iCom, iApp, iCel, iDate, iCert, iRef As Integer
            Dim codage As String
            Dim colLigne As Integer, ligneLigne As Integer
            Dim fichier As String = nomFichier
            ' FileMode.Create replaces any existing file, and the stream is opened ReadWrite
            ' because the MD5 step at the end reads the written bytes back through this same
            ' stream.
            Dim ecrire As System.IO.FileStream = New System.IO.FileStream(fichier, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite)
            Dim ecrire2 As System.IO.BinaryWriter = New System.IO.BinaryWriter(ecrire)

            'identification du fichier
            i8 = 0
            codage = ""
            ' These 16 bytes hold the place of the MD5 digest, which is exactly 16 bytes long and
            ' is written over them once the rest of the file exists.
            For h = 0 To 15
                ecrire2.Write(CByte(0))
            Next

            ecrire2.Write(numVersion)
            ' Each string is stored as its Length followed by one AscW code per character; AscW
            ' returns an Integer, so each character takes 4 bytes. A name of 3 characters
            ' therefore takes 4 + 12 = 16 bytes, and an empty string writes only its zero length.
            ecrire2.Write(nomFichier.Length)
            For i = 0 To nomFichier.Length - 1
                ecrire2.Write(AscW(nomFichier.Chars(i)))
            Next

            ecrire2.Write(nomCli.Length)
            For j = 0 To nomCli.Length - 1
                ecrire2.Write(AscW(nomCli.Chars(j)))
            Next

            ecrire2.Write(adresse1Cli.Length)
            For k = 0 To adresse1Cli.Length - 1
                ecrire2.Write(AscW(adresse1Cli.Chars(k)))
            Next
            ecrire2.Write(adresse2Cli.Length)
            For l = 0 To adresse2Cli.Length - 1
                ecrire2.Write(AscW(adresse2Cli.Chars(l)))
            Next
            ecrire2.Write(cpCli.Length)
            For m = 0 To cpCli.Length - 1
                ecrire2.Write(AscW(cpCli.Chars(m)))
            Next
            ecrire2.Write(adresse3Cli.Length)
            For n = 0 To adresse3Cli.Length - 1
                ecrire2.Write(AscW(adresse3Cli.Chars(n)))
            Next
            ecrire2.Write(observaCli.Length)
            For o = 0 To observaCli.Length - 1
                ecrire2.Write(AscW(observaCli.Chars(o)))
            Next

            ecrire2.Write(nbrCamp)
            ' Each pass begins with its index as an Int32; the fields written inside the pass are
            ' members of this form and are not selected by i16.
            For i16 = 0 To nbrCamp - 1
                ecrire2.Write(CInt(i16))

                ' Text here is the form's own caption.
                ecrire2.Write(Text.Length)

                For iTexte = 0 To Text.Length - 1
                    ecrire2.Write(AscW(Text.Chars(iTexte)))
                Next

                ecrire2.Write(typeFich)
                ' An ordre of 0 is saved as 1, so the file never holds a zero ordre; any other
                ' value is kept as is.
                ecrire2.Write(CInt(IIf(ordre = 0, 1, ordre)))
                ecrire2.Write(uniteRel)
                ' The start time is saved as its Int64 Ticks count, so it can be rebuilt exactly
                ' as a DateTime.
                ecrire2.Write(heureDepart.Ticks)
                ecrire2.Write(CInt(pasTempo))

                ' Both fields are modified on the form itself, not just for the file, so the
                ' divisions and counts below never use zero or a negative value.
                If nbligne <= 0 Then nbligne = 1
                If nbcolonne <= 0 Then nbcolonne = 1
                If typeFich = typeFichier.Cartographie Then
                    ' For cartography the saved row spacing is (ecartLigne - 1) / nbligne; with
                    ' ecartLigne 11 and nbligne 5 the file holds 2. Other file types store
                    ' ecartLigne unchanged.
                    ecrire2.Write(CSng((ecartLigne - 1) / nbligne))
                Else
                    ecrire2.Write(CSng(ecartLigne))
                End If
                If typeFich = typeFichier.Cartographie Then
                    ecrire2.Write(CSng((ecartColonne - 1) / nbcolonne))
                Else
                    ecrire2.Write(CSng(ecartColonne))
                End If
                ecrire2.Write(CSng(hauteur))
                ecrire2.Write(CInt(surface))
                ecrire2.Write(nbrValeur)
                colLigne = 1
                ligneLigne = 1
                ' Each value is written as row, column, value, comment and the grid's fifth
                ' column. Row and column are counted from 1 and are written as 0 for files that
                ' are not cartography.
                For i16161 As Short = 0 To nbrValeur - 1
                    ' nbligne is the last row index here, so each column holds nbligne + 1 rows.
                    If ligneLigne > nbligne + 1 Then
                        ligneLigne = 1
                        ' With nbligne 2, the values get rows 1, 2, 3 in column 1, then rows 1, 2,
                        ' 3 in column 2, and so on.
                        colLigne += 1
                    End If
                    If typeFich = typeFichier.Cartographie Then
                        ecrire2.Write(ligneLigne)
                    Else
                        ecrire2.Write(0)
                    End If
                    If typeFich = typeFichier.Cartographie Then
                        ecrire2.Write(colLigne)
                    Else
                        ecrire2.Write(0)
                    End If
                    ligneLigne += 1

                    ecrire2.Write(CSng(tableau(i16161)))
                    ecrire2.Write(tableauCom(i16161).Length)
                    For i6I = 0 To tableauCom(i16161).Length - 1
                        ecrire2.Write(AscW(tableauCom(i16161).Chars(i6I)))
                    Next
                    ' Column 4 of the grid row with the same index as the value is written as a
                    ' Single; when it equals 0 an explicit 0 is written, so every value record has
                    ' the same size.
                    If dataGridValeurs.Item(4, i16161).Value <> 0 Then
                        ecrire2.Write(CSng(dataGridValeurs.Item(4, i16161).Value))
                    Else
                        ecrire2.Write(CSng(0))
                    End If
                Next
                ' The column and row counts are written after the values, so a reader must keep
                ' the value records until it reaches them.
                ecrire2.Write(nbcolonne + 1)
                ecrire2.Write(nbligne + 1)

                ecrire2.Write(CSng(min))
                ecrire2.Write(CSng(max))
                ecrire2.Write(CSng(moy))
                ecrire2.Write(CSng(uniformite))

                'Sauvegarde du graphique
                '--------------------------------------------------------------------
                ecrire2.Write(PictureBox_Graphique.Width)
                ecrire2.Write(PictureBox_Graphique.Height)
                ' The element count header is the sum of the four Compter results less 4, while
                ' the loop below writes records only for lamps, furniture and doors.
                ecrire2.Write(CompterLampe(PictureBox_Graphique) + CompterMeuble(PictureBox_Graphique) + CompterPorte(PictureBox_Graphique) + CompterMur(PictureBox_Graphique) - 4)

                For i16Ctrl = 0 To CShort(PictureBox_Graphique.Controls.Count - 1)
                    If TypeOf (PictureBox_Graphique.Controls.Item(i16Ctrl)) Is Lumiere.LumiereControle.elementLampe Then
                        Dim lampe As Lumiere.LumiereControle.elementLampe = PictureBox_Graphique.Controls.Item(i16Ctrl)

                        ' Each element record starts with the Int32 1, then a type letter as an
                        ' Int32 character code: E for a lamp, P for furniture, O for a door. The
                        ' reader can choose how to decode the rest from that letter.
                        ecrire2.Write(CInt(1))
                        ecrire2.Write(AscW("E"))
                        ecrire2.Write(CInt(lampe.type))
                        ecrire2.Write(CInt(lampe.skin))

                        ecrire2.Write(lampe.valeur.Length)
                        For i16Lamp = 0 To lampe.valeur.Length - 1
                            ecrire2.Write(AscW(lampe.valeur.Chars(i16Lamp)))
                        Next

                        ecrire2.Write(lampe.stylo)

                        ecrire2.Write(lampe.description.Length)
                        For iLamp = 0 To lampe.description.Length - 1
                            ecrire2.Write(AscW(lampe.description.Chars(iLamp)))
                        Next

                        ecrire2.Write(lampe.typeLumi.Length)
                        For i321Lum2 = 0 To lampe.typeLumi.Length - 1
                            ecrire2.Write(AscW(lampe.typeLumi.Chars(i321Lum2)))
                        Next

                        ecrire2.Write(lampe.fabricLumi.Length)
                        For i322Lum = 0 To lampe.fabricLumi.Length - 1
                            ecrire2.Write(AscW(lampe.fabricLumi.Chars(i322Lum)))
                        Next

                        ecrire2.Write(lampe.rendeLumi)

                        ecrire2.Write(lampe.nombreTube)
                        ecrire2.Write(lampe.nombreAllum)

                        ecrire2.Write(lampe.fluxLumi)
                        ecrire2.Write(lampe.typeAmpou.Length)
                        For i323Lum = 0 To lampe.typeAmpou.Length - 1
                            ecrire2.Write(AscW(lampe.typeAmpou.Chars(i323Lum)))
                        Next
                        ecrire2.Write(lampe.fabricAmpou.Length)
                        For i6l = 0 To lampe.fabricAmpou.Length - 1
                            ecrire2.Write(AscW(lampe.fabricAmpou.Chars(i6l)))
                        Next
                        ecrire2.Write(CInt(lampe.puissance))

                        ecrire2.Write(lampe.tempCouleur)
                        ecrire2.Write(lampe.IRC)
                        ecrire2.Write(lampe.fluxLumiTube)
                        ecrire2.Write(lampe.effiLumi)
                        ecrire2.Write(lampe.dureeLumi)

                        ecrire2.Write(CInt(lampe.angle))
                        ecrire2.Write(lampe.affichageValeur)

                        ecrire2.Write(lampe.transparentBackGround)
                        ecrire2.Write(lampe.alpha)
                        ecrire2.Write(lampe.couleurFond.ToArgb)
                        ecrire2.Write(lampe.Location.X)
                        ecrire2.Write(lampe.Location.Y)
                        ecrire2.Write(lampe.Size.Width)
                        ecrire2.Write(lampe.Size.Height)

                        ' The form's current screen height and width are stored with every
                        ' element, after its location and size.
                        ecrire2.Write(CInt(tailleEcranH))
                        ecrire2.Write(CInt(tailleEcranW))

                    End If

                    If TypeOf (PictureBox_Graphique.Controls.Item(i16Ctrl)) Is Lumiere.LumiereControle.elementMeuble Then
                        Dim meuble As Lumiere.LumiereControle.elementMeuble = PictureBox_Graphique.Controls.Item(i16Ctrl)

                        ecrire2.Write(CInt(1))
                        ' Furniture records follow the same order as lamp records up to
                        ' description, then one angle field and the display and background
                        ' settings, without the lamp's photometric fields.
                        ecrire2.Write(AscW("P"))

                        ecrire2.Write(CInt(meuble.type))
                        ecrire2.Write(CInt(meuble.skin))

                        ecrire2.Write(meuble.valeur.Length)
                        For iMeuble = 0 To meuble.valeur.Length - 1
                            ecrire2.Write(AscW(meuble.valeur.Chars(iMeuble)))
                        Next
                        ecrire2.Write(meuble.stylo)
                        ecrire2.Write(meuble.description.Length)
                        For iMeuble2 = 0 To meuble.description.Length - 1
                            ecrire2.Write(AscW(meuble.description.Chars(iMeuble2)))
                        Next

                        ' The same slot holds angle for a chair skin and rotate for every other
                        ' skin, so the reader must check the skin before interpreting it.
                        If meuble.skin = Lumiere.LumiereControle.optionsMeuble.styleMeuble.chaise Then
                            ecrire2.Write(meuble.angle)
                        Else
                            ecrire2.Write(meuble.rotate)
                        End If

                        ecrire2.Write(meuble.affichageValeur)

                        ecrire2.Write(meuble.transparentBackGround)
                        ecrire2.Write(meuble.alpha)
                        ecrire2.Write(meuble.couleurFond.ToArgb)
                        ecrire2.Write(meuble.Location.X)
                        ecrire2.Write(meuble.Location.Y)
                        ecrire2.Write(meuble.Size.Width)
                        ecrire2.Write(meuble.Size.Height)

                        ecrire2.Write(CInt(tailleEcranH))
                        ecrire2.Write(CInt(tailleEcranW))

                    End If

                    If TypeOf (PictureBox_Graphique.Controls.Item(i16Ctrl)) Is Lumiere.LumiereControle.elementPorte Then
                        Dim porte As Lumiere.LumiereControle.elementPorte = PictureBox_Graphique.Controls.Item(i16Ctrl)

                        ecrire2.Write(CInt(1))
                        ' Door records use the same layout as furniture records, except that the
                        ' slot after description always holds angle as an Int32.
                        ecrire2.Write(AscW("O"))

                        ecrire2.Write(CInt(porte.type))
                        ecrire2.Write(CInt(porte.skin))

                        ecrire2.Write(porte.valeur.Length)
                        For iPorte = 0 To porte.valeur.Length - 1
                            ecrire2.Write(AscW(porte.valeur.Chars(iPorte)))
                        Next
                        ecrire2.Write(porte.stylo)
                        ecrire2.Write(porte.description.Length)
                        For iPorte2 = 0 To porte.description.Length - 1
                            ecrire2.Write(AscW(porte.description.Chars(iPorte2)))
                        Next

                        ecrire2.Write(CInt(porte.angle))
                        ecrire2.Write(porte.affichageValeur)

                        ecrire2.Write(porte.transparentBackGround)
                        ecrire2.Write(porte.alpha)
                        ecrire2.Write(porte.couleurFond.ToArgb)
                        ecrire2.Write(porte.Location.X)
                        ecrire2.Write(porte.Location.Y)
                        ecrire2.Write(porte.Size.Width)
                        ecrire2.Write(porte.Size.Height)

                        ecrire2.Write(CInt(tailleEcranH))
                        ecrire2.Write(CInt(tailleEcranW))

                    End If

                Next

                ecrire2.Write(couleurDeb.BackColor.ToArgb)
                ecrire2.Write(couleurFin.BackColor.ToArgb)
                ' couleursPerso is written as a one-byte Boolean, and it decides whether the
                ' colour-step block follows.
                ecrire2.Write(couleursPerso)

                'ecrire paramètres du cartographique pour palier
                '---------------------------------------------------------------------
                If couleursPerso = False Then
                    ' The step count N is saved first; the loop then visits controls 0 to 2 + 2N
                    ' of groupPalier, so with N = 3 it writes 9 records. It relies on that group
                    ' holding at least that many controls in that order.
                    ecrire2.Write(CInt(fenCartoCouleur.NumericUpDown1.Value))
                    'maintenant j'enregistre les réglages des palier
                    'le for qui suit permet de savoir combien il y a de palier
                    For iPalier = 0 To 2 + CInt(CDec(fenCartoCouleur.NumericUpDown1.Value * 2D))
                        'ensuite je crée un control pour avoir ses composantes
                        Dim contr1 As Control = CType(fenCartoCouleur.groupPalier.Controls.Item(iPalier), Control) 'il s'agit d'un control, ses composantes sont "contr1"
                        'maintenant, selon le type d'objet du "contr1" qui est dans la boucle, on prend certaines composantes
                        'typeof(contr1) is PictureBox veut dire :Si l'objet a pour type picturebox (et il peut avoir 3 types: label, picture, ou textbox.
                        'C'est la suite qui fait la difference
                        If TypeOf (contr1) Is PictureBox Then
                            ' Picture boxes and text boxes are tagged with iPalier - 2, while
                            ' labels below are tagged with iPalier itself. A colour record carries
                            ' an ARGB Int32 and a text record carries a Double.
                            ecrire2.Write(iPalier - 2)
                            ecrire2.Write(CInt(0)) '0 veut dire que c'est un picture
                            ecrire2.Write(contr1.BackColor.ToArgb)
                        ElseIf TypeOf contr1 Is TextBox Then
                            ecrire2.Write(iPalier - 2)
                            ecrire2.Write(CInt(1)) '1 veut dire que c'est un text
                            ' CDbl raises an exception when the text is not a number; that lands
                            ' in the Catch below with this pass only partly written.
                            ecrire2.Write(CDbl(contr1.Text))
                        Else
                            ' A label record holds only its index and the tag 2, with no value
                            ' after it.
                            ecrire2.Write(iPalier)
                            ecrire2.Write(CInt(2)) '2 veut dire qu'il s'agit d'un label (intitulé du palier
                        End If
                    Next
                End If

                'ecrire le pas du cartographique
                ecrire2.Write(pas)

                ecrire2.Write(checkGrille.Checked)
                ecrire2.Write(checkValeurs.Checked)

                ' The global comment closes each pass, so the next pass index or the instrument
                ' strings follow directly after its characters.
                ecrire2.Write(commentaireGlobale.Length)
                For iCom = 0 To commentaireGlobale.Length - 1
                    ecrire2.Write(AscW(commentaireGlobale.Chars(iCom)))
                Next

            Next
            ' The instrument serial numbers, calibration date, certificate number and file
            ' reference are written once, after all passes, in this order.
            ecrire2.Write(numSerieAppareil.Length)
            For iApp = 0 To numSerieAppareil.Length - 1
                ecrire2.Write(AscW(numSerieAppareil.Chars(iApp)))
            Next

            ecrire2.Write(numSerieCellule.Length)
            For iCel = 0 To numSerieCellule.Length - 1
                ecrire2.Write(AscW(numSerieCellule.Chars(iCel)))
            Next

            ecrire2.Write(dateEtalonnage.Length)
            For iDate = 0 To dateEtalonnage.Length - 1
                ecrire2.Write(AscW(dateEtalonnage.Chars(iDate)))
            Next

            ecrire2.Write(numeroCertificat.Length)
            For iCert = 0 To numeroCertificat.Length - 1
                ecrire2.Write(AscW(numeroCertificat.Chars(iCert)))
            Next

            ecrire2.Write(referenceFichier.Length)
            For iRef = 0 To referenceFichier.Length - 1
                ecrire2.Write(AscW(referenceFichier.Chars(iRef)))
            Next

            ' Flushing first ensures that every written byte has reached the FileStream before it
            ' is read back for hashing.
            ecrire2.Flush()
            ' ComputeHash reads from the current position to the end, so starting at 16 makes the
            ' digest cover everything except the reserved header. A reader must hash from the same
            ' offset to compare it.
            ecrire.Seek(16, SeekOrigin.Begin)
            Dim MD5 As New MD5CryptoServiceProvider
            Dim hash() As Byte = MD5.ComputeHash(ecrire)
            ' Rewinding to 0 makes the 16 digest bytes overwrite the zero placeholder without
            ' changing the file length.
            ecrire.Seek(0, SeekOrigin.Begin)
            For Each b2 As Byte In hash
                ecrire2.Write(b2)
            Next
            ecrire2.Flush()
            ecrire2.Close()
            ecrire.Close()

        Catch ex As Exception
            ' Any failure only shows the exception text. The writer and stream are not closed on
            ' this path, and the file made by FileMode.Create keeps whatever was written, with its
            ' header still zero unless the error came after hashing.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region
End Class
