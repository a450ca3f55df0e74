Partial Public Class Fenetre_Fille
    '---------------------------------------------------------------------------------------------------------------
    'Lecture depuis un fichier : l'inverse de SauvegardeVersFichier, champ par champ et dans le même ordre.
    'Rend False, après un message, pour un fichier absent, trop court, dont l'empreinte MD5 ne correspond pas ou
    'dont la lecture échoue.
    '---------------------------------------------------------------------------------------------------------------
    Public Function LectureDepuisFichier(ByVal chemin As String) As Boolean
        Try
            Dim contenu() As Byte = IO.File.ReadAllBytes(chemin)
            ' Les 16 premiers octets sont l'empreinte MD5 de tout ce qui les suit.
            If contenu.Length < 20 OrElse Not New Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(contenu, 16, contenu.Length - 16).SequenceEqual(contenu.Take(16)) Then
                ' Thrown here so that the Catch below handles it: the message shown joins the
                ' unreadable-file text, the path and this altered-file text.
                Throw New IO.InvalidDataException(GetIni("commun", "fichieraltere", cheminlangue))
            End If
            ' The stream starts at offset 16, so every read below starts just after the digest;
            ' BinaryReader reads each number as little-endian.
            Dim lecteur As New IO.BinaryReader(New IO.MemoryStream(contenu, 16, contenu.Length - 16))

            ' Kept in versionFichier, but no read below depends on its value.
            versionFichier = lecteur.ReadInt32()
            nomFichier = LireChaine(lecteur)
            nomCli = LireChaine(lecteur)
            adresse1Cli = LireChaine(lecteur)
            adresse2Cli = LireChaine(lecteur)
            cpCli = LireChaine(lecteur)
            adresse3Cli = LireChaine(lecteur)
            observaCli = LireChaine(lecteur)

            ' Each campaign record assigns the same fields, so after the loop they hold the last
            ' record read; a count of 0 skips straight to the instrument strings.
            nbrCamp = lecteur.ReadInt32()
            For iCamp As Integer = 0 To nbrCamp - 1
                ' Read and discarded only to step past this field so that the fields after it stay
                ' aligned.
                lecteur.ReadInt32()
                ' The record's title goes to the class's own Text property.
                Text = LireChaine(lecteur)
                typeFich = lecteur.ReadInt32()
                ordre = lecteur.ReadInt32()
                uniteRel = lecteur.ReadInt32()
                ' Stored as a tick count (Int64) and rebuilt with DateTimeKind.Unspecified.
                heureDepart = New DateTime(lecteur.ReadInt64())
                pasTempo = lecteur.ReadInt32()
                ' Pour une cartographie, le fichier tient le pas entre deux points et, plus bas, les
                ' nombres de colonnes et de lignes : Fenetre_Fille_Load en tire les étendues et les
                ' derniers indices que SauvegardeVersFichier retranscrit.
                ecartLigne = lecteur.ReadSingle()
                ecartColonne = lecteur.ReadSingle()
                hauteur = lecteur.ReadSingle()
                surface = lecteur.ReadInt32()

                nbrValeur = lecteur.ReadInt32()
                ' The arrays are rebuilt with upper bound nbrValeur - 1, so a count of 0 gives
                ' empty arrays and the loop below reads nothing.
                ReDim tableau(nbrValeur - 1)
                ReDim tableauCom(nbrValeur - 1)
                ReDim tableauNonValeur(nbrValeur - 1)
                ReDim tableauPositionX(nbrValeur - 1)
                ReDim tableauPositionY(nbrValeur - 1)
                For i As Integer = 0 To nbrValeur - 1
                    ' Each point is stored Y first, then X, then the value, the comment string and
                    ' the non-value Single, in this exact order.
                    tableauPositionY(i) = lecteur.ReadInt32()
                    tableauPositionX(i) = lecteur.ReadInt32()
                    tableau(i) = lecteur.ReadSingle()
                    tableauCom(i) = LireChaine(lecteur)
                    tableauNonValeur(i) = lecteur.ReadSingle()
                Next
                ' The column and row counts follow the points, not the header.
                nbcolonne = lecteur.ReadInt32()
                nbligne = lecteur.ReadInt32()

                min = lecteur.ReadSingle()
                max = lecteur.ReadSingle()
                moy = lecteur.ReadSingle()
                uniformite = lecteur.ReadSingle()
                ' The file's figures are the instrument's; Fenetre_Fille_Load recomputes min to uniformite.
                minapp = min : maxapp = max : moyapp = moy : uniapp = uniformite

                'Lecture du graphique
                '--------------------------------------------------------------------
                PictureBox_Graphique.Width = lecteur.ReadInt32()
                ' Width and height come as two Int32 values, width first.
                PictureBox_Graphique.Height = lecteur.ReadInt32()
                ' Une relecture du même fichier remplace les éléments déjà posés sur le plan.
                For Each ancien In PictureBox_Graphique.Controls.OfType(Of Lumiere.LumiereControle.Lumiere)().ToList()
                    ' The ToList snapshot above lets Dispose take each control out of the Controls
                    ' collection without breaking the enumeration.
                    ancien.Dispose()
                Next
                ' The element count is read once as the loop bound; for example, 3 reads three
                ' element records.
                For iElem As Integer = 1 To lecteur.ReadInt32()
                    ' A leading Int32 that is read and discarded.
                    lecteur.ReadInt32()
                    ' The kind is stored as a character code in an Int32: "E" builds an
                    ' elementLampe, "P" an elementMeuble, "O" an elementPorte. A code matching no
                    ' Case reads nothing more for that element.
                    Select Case ChrW(lecteur.ReadInt32())
                        Case "E"c
                            Dim typeLampe As Integer = lecteur.ReadInt32()
                            ' The file holds the type before the other constructor argument, so
                            ' the type is read into a local first and passed second.
                            Dim lampe As New Lumiere.LumiereControle.elementLampe(lecteur.ReadInt32(), typeLampe)
                            ' Handlers are attached before the fields are set, which is the same
                            ' order used for the furniture and door cases.
                            AddHandler lampe.MouseClick, AddressOf menuContextuelLampe
                            AddHandler lampe.MouseMove, AddressOf elementMouseMouve
                            ' This string is passed to PoserElement, which also stores it in Tag.
                            lampe.valeur = LireChaine(lecteur)
                            lampe.stylo = lecteur.ReadInt32()
                            lampe.description = LireChaine(lecteur)
                            lampe.typeLumi = LireChaine(lecteur)
                            lampe.fabricLumi = LireChaine(lecteur)
                            lampe.rendeLumi = lecteur.ReadInt32()
                            lampe.nombreTube = lecteur.ReadInt32()
                            lampe.nombreAllum = lecteur.ReadInt32()
                            lampe.fluxLumi = lecteur.ReadInt32()
                            lampe.typeAmpou = LireChaine(lecteur)
                            lampe.fabricAmpou = LireChaine(lecteur)
                            lampe.puissance = lecteur.ReadInt32()
                            lampe.tempCouleur = lecteur.ReadInt32()
                            lampe.IRC = lecteur.ReadInt32()
                            lampe.fluxLumiTube = lecteur.ReadInt32()
                            lampe.effiLumi = lecteur.ReadInt32()
                            lampe.dureeLumi = lecteur.ReadInt32()
                            lampe.angle = lecteur.ReadInt32()
                            lampe.affichageValeur = lecteur.ReadBoolean()
                            lampe.transparentBackGround = lecteur.ReadBoolean()
                            lampe.alpha = lecteur.ReadInt32()
                            ' The background is stored as one ARGB Int32.
                            lampe.couleurFond = Color.FromArgb(lecteur.ReadInt32())
                            PoserElement(lampe, lampe.valeur, lecteur)
                        Case "P"c
                            Dim typeMeuble As Integer = lecteur.ReadInt32()
                            Dim meuble As New Lumiere.LumiereControle.elementMeuble(lecteur.ReadInt32(), typeMeuble)
                            AddHandler meuble.MouseClick, AddressOf menuContextuelMeuble
                            AddHandler meuble.MouseMove, AddressOf elementMouseMouve
                            meuble.valeur = LireChaine(lecteur)
                            meuble.stylo = lecteur.ReadInt32()
                            meuble.description = LireChaine(lecteur)
                            ' The skin comes from the constructor arguments, so it decides the
                            ' layout: a chair record holds an angle, any other furniture holds a
                            ' rotation, and both take one Int32.
                            If meuble.skin = Lumiere.LumiereControle.optionsMeuble.styleMeuble.chaise Then
                                meuble.angle = lecteur.ReadInt32()
                            Else
                                meuble.rotate = lecteur.ReadInt32()
                            End If
                            meuble.affichageValeur = lecteur.ReadBoolean()
                            meuble.transparentBackGround = lecteur.ReadBoolean()
                            meuble.alpha = lecteur.ReadInt32()
                            meuble.couleurFond = Color.FromArgb(lecteur.ReadInt32())
                            PoserElement(meuble, meuble.valeur, lecteur)
                        Case "O"c
                            Dim typePorte As Integer = lecteur.ReadInt32()
                            Dim porte As New Lumiere.LumiereControle.elementPorte(lecteur.ReadInt32(), typePorte)
                            AddHandler porte.MouseClick, AddressOf menuContextuelPorte
                            AddHandler porte.MouseMove, AddressOf elementMouseMouve
                            porte.valeur = LireChaine(lecteur)
                            porte.stylo = lecteur.ReadInt32()
                            porte.description = LireChaine(lecteur)
                            porte.angle = lecteur.ReadInt32()
                            porte.affichageValeur = lecteur.ReadBoolean()
                            porte.transparentBackGround = lecteur.ReadBoolean()
                            porte.alpha = lecteur.ReadInt32()
                            porte.couleurFond = Color.FromArgb(lecteur.ReadInt32())
                            PoserElement(porte, porte.valeur, lecteur)
                    End Select
                Next
                ' The tree is rebuilt only once every element of this record is on the plan.
                RemplirTreeView(PictureBox_Graphique, treeeListLampe)

                ' The gradient end colours are stored as ARGB Int32 values.
                couleurDeb.BackColor = Color.FromArgb(lecteur.ReadInt32())
                couleurFin.BackColor = Color.FromArgb(lecteur.ReadInt32())
                couleursPerso = lecteur.ReadBoolean()

                'paramètres du cartographique pour palier, rendus à la fenêtre de réglage
                '---------------------------------------------------------------------
                If couleursPerso = False Then
                    ' reset à True pour que le changement du nombre de paliers recrée leurs controles.
                    fenCartoCouleur.reset = True
                    ' The palier count read here sets how many records the loop below reads.
                    fenCartoCouleur.NumericUpDown1.Value = lecteur.ReadInt32()
                    ' The loop reads 3 + 2n records for n paliers; for example, 4 paliers give
                    ' indices 0 to 10, which is eleven records.
                    For iPalier As Integer = 0 To 2 + CInt(fenCartoCouleur.NumericUpDown1.Value * 2D)
                        ' Les pictures (0) et les textes (1) portent leur indice moins 2, les labels
                        ' (2) leur indice tel quel et rien d'autre.
                        Dim indice As Integer = lecteur.ReadInt32()
                        ' The kind code 2 (a label) matches no Case, so that record is only its
                        ' index and its kind.
                        Select Case lecteur.ReadInt32()
                            Case 0
                                ' The stored index plus 2 is the position in groupPalier.Controls;
                                ' a stored 0 addresses item 2.
                                fenCartoCouleur.groupPalier.Controls.Item(indice + 2).BackColor = Color.FromArgb(lecteur.ReadInt32())
                            Case 1
                                ' The Double is turned into text with the current culture's number
                                ' format.
                                fenCartoCouleur.groupPalier.Controls.Item(indice + 2).Text = lecteur.ReadDouble()
                        End Select
                    Next
                    ' reset à False, comme à la validation du réglage, pour que son ouverture garde ces paliers.
                    fenCartoCouleur.reset = False
                End If

                ' The step size is kept in pas and also shown in taillePas.
                pas = lecteur.ReadInt32()
                taillePas.Text = pas

                ' Assigning Checked raises CheckedChanged only when the state actually changes.
                checkGrille.Checked = lecteur.ReadBoolean()
                checkValeurs.Checked = lecteur.ReadBoolean()

                ' The global comment is the last field of a campaign record.
                commentaireGlobale = LireChaine(lecteur)
            Next

            ' These five instrument and certificate strings follow all campaign records and are
            ' read once.
            numSerieAppareil = LireChaine(lecteur)
            numSerieCellule = LireChaine(lecteur)
            dateEtalonnage = LireChaine(lecteur)
            numeroCertificat = LireChaine(lecteur)
            referenceFichier = LireChaine(lecteur)

            ' The path is set only after a complete read, so a failed load leaves the previous
            ' cheminFichier in place.
            cheminFichier = chemin
            Return True

        Catch ex As Exception
            ' Any exception, including reading past the end of the data, ends up here, and the
            ' caller gets False.
            MessageBox.Show(GetIni("commun", "fichierillisible", cheminlangue) & vbCrLf & chemin & vbCrLf & ex.Message)
            Return False
        End Try
    End Function

    ' Une chaîne est écrite comme sa longueur en Int32 puis un Int32 (AscW) par caractère.
    Private Function LireChaine(ByVal lecteur As IO.BinaryReader) As String
        Dim texte As New System.Text.StringBuilder
        ' The length is read once as the loop bound; each character takes 4 bytes, so "AB" takes
        ' 12 bytes and a length of 0 returns an empty string.
        For i As Integer = 1 To lecteur.ReadInt32()
            texte.Append(ChrW(lecteur.ReadInt32()))
        Next
        Return texte.ToString()
    End Function

    ' Fin commune des trois enregistrements d'élément : position, taille et taille du plan à la
    ' sauvegarde (hauteur d'abord), puis l'élément est posé sur le plan comme à son ajout, mais
    ' derrière les précédents, pour garder l'ordre d'empilement de la sauvegarde.
    Private Sub PoserElement(ByVal element As Lumiere.LumiereControle.Lumiere, ByVal valeur As String, ByVal lecteur As IO.BinaryReader)
        ' The element's value string is kept in Tag.
        element.Tag = valeur
        element.isVisible = True
        ' X is read before Y; both Int32 values are evaluated left to right.
        element.Location = New Point(lecteur.ReadInt32(), lecteur.ReadInt32())
        element.Size = New Size(lecteur.ReadInt32(), lecteur.ReadInt32())
        ' The position and size fields copy the values just applied to the control.
        element.posX = element.Location.X
        element.posY = element.Location.Y
        element.tailleX = element.Size.Width
        element.tailleY = element.Size.Height
        ' These class fields are overwritten by every element, so after the load they hold the
        ' last element's values.
        tailleEcranH = lecteur.ReadInt32()
        tailleEcranW = lecteur.ReadInt32()
        element.EcranH = tailleEcranH
        element.EcranW = tailleEcranW
        PictureBox_Graphique.Controls.Add(element)
        element.Parent = PictureBox_Graphique
        ' Called last, once the element has its parent, position and size.
        element.InitInteractiveControl()
    End Sub
End Class
