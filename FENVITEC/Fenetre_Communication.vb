' Drives a serial-port exchange with a measuring device from a Windows form: it finds and opens
' the port, reads and sets the device clock, clears its memory and downloads its stored campaigns.
' Each request is a small byte frame that ends in the XOR checksum from CalculCheckSum, and each
' reply is read back after a fixed sleep, usually behind a two-byte length. A download sends one
' command, then Timer2 appends incoming bytes to tabReponse until a tick finds nothing waiting.
' Enregistre then splits the buffer at campaign marker bytes and hands each record to
' CreationFichier, which writes a binary file sealed with an MD5 digest. The connected flag and
' the campaign count shown in label_nb_camp_res decide, through MiseAJourAffichage, which buttons
' can be used.
Imports System.IO.Ports
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class Fenetre_Communication

    ''' <summary>
    ''' Set from the COM key of data.ini at load; the port actually opened is always taken from the
    ''' combo box.
    ''' </summary>
    Public ComPort As String
    ''' <summary>
    ''' Read from data.ini at load and set to 350 when the key is empty or the file is missing; when
    ''' only the key is empty, the default is also written back to the file.
    ''' </summary>
    Private Transfert_Timeout As Short
    ''' <summary>
    ''' True only between a successful InitUSBcom answer and a disconnect or close; it gates every
    ''' device action and the button states chosen by MiseAJourAffichage.
    ''' </summary>
    Private connected As Boolean

    ''' <summary>
    ''' Position counter shared by Load, timer_seconde_Tick and Activated while they search the
    ''' combo box for the saved port; each either resets it or relies on the reset in Load before
    ''' its loop.
    ''' </summary>
    Private index As Integer

    'Déclaration des variables :

    Dim nbT As Integer = 0
    ''' <summary>
    ''' Per-type counters (nbT for test, nbC for continuous, nbU for use-only campaigns) that number
    ''' the file names; they live as long as the form, so a second download in the same window
    ''' continues the numbering instead of starting again at 1.
    ''' </summary>
    Dim nbC As Integer = 0
    Dim nbU As Integer = 0
    Dim erreur As Boolean = False
    Dim numCampErreur() As Integer
    Dim indexErreur As Integer = 0
    ''' <summary>
    ''' Scratch fields that every CalculCheckSum call overwrites with the high and low bytes of its
    ''' length argument.
    ''' </summary>
    Dim octet1 As Byte
    Dim octet2 As Byte
    ''' <summary>
    ''' Name typed in Fenetre_Nom_Dechargement before a download; it ends every file name
    ''' CreationFichier builds.
    ''' </summary>
    Dim nom As String
    ''' <summary>
    ''' Read cursor into tabReponse used by Enregistre; it is set back to 0 at the start of each
    ''' parse.
    ''' </summary>
    Dim nbr_octets_lus As Integer

    ''' <summary>
    ''' Names of the files written for the current download, indexed by campaign number; it is
    ''' resized to the campaign count on each successful connection.
    ''' </summary>
    Public tab_fichier_ouvert(0) As String

    ''' <summary>
    ''' Raw download buffer of 20,097,152 bytes filled by Timer2_Tick; bytes that arrive after it is
    ''' full are dropped by the copy limit in that handler.
    ''' </summary>
    Dim tabReponse(20097151) As Byte
    ''' <summary>
    ''' Number of bytes of tabReponse filled so far; both download buttons set it back to 0 before
    ''' sending the request.
    ''' </summary>
    Dim lect As Integer = 0
    ''' <summary>
    ''' Set by the download buttons: True from GlassButton1 and False from
    ''' boutonEnregistrerCampagne. When it is True, Enregistre ends by setting this form's
    ''' DialogResult to OK.
    ''' </summary>
    Dim rep As Boolean


    'Déclaration de la fonction de calcul du checksum :
    Private Function CalculCheckSum(ByVal trame() As Byte, ByVal longueur As Integer, ByVal start As Integer) As Integer

        Dim i As Integer
        Dim checksum As Integer

        checksum = 0
        ' Seeds the checksum with the two bytes of the length (high byte by floating division
        ' rounded by CByte, low byte by Mod), then XORs every byte from start up to the one before
        ' the last. The last slot is left out because it receives the checksum. Example for the
        ' init frame {0, 4, &HA1, _} with longueur 4 and start 2: high byte CByte(4/256) = 0, low
        ' byte 4, seed 4 Xor 0 = 4, then 4 Xor &HA1 = &HA5.
        octet1 = CByte(longueur / 256)
        octet2 = longueur Mod 256
        checksum = octet2 Xor octet1
        ' The loop end depends on the array length, not on longueur, so a caller must size the
        ' array exactly to its frame, with the checksum slot last.
        For i = start To (trame.Length - 2)
            checksum = checksum Xor trame(i)
            ' XOR of byte values never goes above 255, so the value stays within a byte and the
            ' narrowing to Byte at each caller succeeds.
            checksum = checksum Mod 256
        Next

        Return (checksum)

    End Function

    'Déclaration de la procédure de mise à jour de l'affichage :
    Private Sub MiseAJourAffichage()

        ' Rebuilds the enabled states from connected and the campaign count. The count label is
        ' parsed only in the connected branch, because a disconnect empties it and CInt of an
        ' empty string would throw.
        If connected Then
            boutonConnexAuto.Enabled = False
            boutonConnexPort.Enabled = False
            combo_port.Enabled = False
            boutonDeconnecter.Enabled = True
            group_info.Enabled = True
            ' Downloading, displaying and clearing memory all need at least one stored campaign.
            If (CInt(label_nb_camp_res.Text) > 0) Then
                GlassButton1.Enabled = True
                boutonEnregistrerCampagne.Enabled = True
                boutonViderMemoire.Enabled = True
            Else
                GlassButton1.Enabled = False
                boutonEnregistrerCampagne.Enabled = False
                boutonViderMemoire.Enabled = False
            End If
        Else
            boutonConnexAuto.Enabled = True
            boutonConnexPort.Enabled = True
            combo_port.Enabled = True
            GlassButton1.Enabled = False
            boutonEnregistrerCampagne.Enabled = False
            group_info.Enabled = False
            boutonDeconnecter.Enabled = False
            boutonViderMemoire.Enabled = False
        End If
        Me.Refresh()

    End Sub

    'Déclaration de la procédure de création du fichier :
    Private Sub CreationFichier(ByVal tab() As Byte, ByVal offset As Integer, ByVal longueur As Integer, ByVal num_fichier As Integer, ByVal afficher As Boolean)


        Dim dir As FileStream

        Dim bin As BinaryWriter

        Dim chaine As String
        Dim annee As Integer
        Dim jour As Integer
        Dim mois As Integer
        Dim heure As Integer
        Dim minute As Integer
        Dim seconde As Integer
        Dim iterator As Integer
        Dim entiertps As Long

        Dim datefichier As DateTime

        Dim encodage As MD5CryptoServiceProvider
        Dim empreinte As Byte()
        Dim octet As Byte

        Dim entierdistance As Integer

        Dim tempsdep As Single
        Dim distancedep As Single

        Dim nomfichier As String
        Dim unit_three_ord() As Byte


        Dim ind As Integer

        Dim index1, index2, index3 As Integer

        Dim temp As Object
        Dim entierdebity As Single

        Dim nbr_series_x, i As Integer

        Dim utilisé As Integer


        Try

            ' Writes one campaign record, as Enregistre assembled it in tab, to a binary file.
            ' tab(2) holds the marker (&HAA use-only, &HBB mixed or test, &HCC continuous) and
            ' tab(3) an identifier, and each marker has its own fixed field offsets below.
            ' num_fichier and afficher decide where the resulting file name is recorded. Any
            ' exception, including an index past the end of tab, ends in the Catch with a single
            ' message box.
            nomfichier = "0"
            entiertps = 0
            entierdebity = 0
            entierdistance = 0
            chaine = ""
            iterator = 0
            ' Four-byte scratch buffer reused for every BitConverter.ToSingle conversion. Those
            ' floats follow the machine byte order, which is little-endian on the usual Windows
            ' targets.
            unit_three_ord = New Byte(3) {}

            If tab(2) = &HAA Then

                ' Each marker raises its own counter before the name is built, so the first
                ' use-only file of the form's lifetime is named u_1_ followed by nom.
                nbU += 1

                'Campagne utilisation seule :
                'Traitement de la date :

                entiertps = tab(7) * 16777216
                ' Assembles a 32-bit value from tab(4) to tab(7), low byte first; the time field
                ' from tab(8) to tab(11) below is packed the same way.
                entiertps = entiertps + tab(6) * 65536
                entiertps = entiertps + tab(5) * 256
                entiertps = entiertps + tab(4)

                entierdistance = tab(11) * 16777216
                entierdistance = entierdistance + tab(10) * 65536
                entierdistance = entierdistance + tab(9) * 256
                entierdistance = entierdistance + tab(8)

                ' The date field is packed as day*1000000 + month*10000 + year, and the time field
                ' as hour*10000 + minute*100 + second. Integer division therefore takes off the
                ' largest unit first. Example on a time of 143005: 143005 \ 10000 = 14 hours,
                ' remainder 3005, then 30 minutes, remainder 5 seconds.
                jour = CInt(entiertps \ 1000000)
                entiertps = entiertps - (jour * 1000000)

                mois = CInt(entiertps \ 10000)
                entiertps = entiertps - (mois * 10000)

                annee = entiertps

                heure = entierdistance \ 10000
                entierdistance = entierdistance - (heure * 10000)

                minute = entierdistance \ 100
                entierdistance = entierdistance - (minute * 100)

                seconde = entierdistance

                ' New Date throws on an impossible combination, such as month 0 from a zero field.
                ' The exception reaches the outer Catch before the file is created, so nothing is
                ' written for this record.
                datefichier = New Date(annee, mois, jour, heure, minute, seconde)

                ' Name pattern: type letter, per-type counter, then the user's name; the extension
                ' is added further down.
                nomfichier = "u" & "_" & CStr(nbU) & "_" & nom


            ElseIf tab(2) = &HBB Then

                nbT += 1
                'Campagne mixte ou test :
                'Traitement de la date :

                entiertps = tab(9) * 16777216
                ' Test records carry the date in tab(6) to tab(9) and the time in tab(10) to
                ' tab(13), two bytes later than the use-only layout, because tab(4) and tab(5)
                ' hold a 16-bit value that is written further down.
                entiertps = entiertps + tab(8) * 65536
                entiertps = entiertps + tab(7) * 256
                entiertps = entiertps + tab(6)

                entierdistance = tab(13) * 16777216
                entierdistance = entierdistance + tab(12) * 65536
                entierdistance = entierdistance + tab(11) * 256
                entierdistance = entierdistance + tab(10)

                ' A zero field is not decoded, so a record without a clock stamp does not throw
                ' here the way the use-only branch would.
                If entiertps > 0 Then

                    jour = CInt(entiertps \ 1000000)
                    entiertps = entiertps - (jour * 1000000)

                    mois = CInt(entiertps \ 10000)
                    entiertps = entiertps - (mois * 10000)

                    annee = entiertps

                End If

                If entierdistance > 0 Then

                    heure = entierdistance \ 10000
                    entierdistance = entierdistance - (heure * 10000)

                    minute = entierdistance \ 100
                    entierdistance = entierdistance - (minute * 100)

                    seconde = entierdistance

                End If

                ' If either field is zero, the current time is used instead.
                If entiertps > 0 Then
                    If entierdistance > 0 Then
                        datefichier = New Date(annee, mois, jour, heure, minute, seconde)
                        datefichier = New Date(annee, mois, jour, heure, minute, seconde)
                    Else
                        datefichier = New DateTime(Now.Ticks)
                    End If
                Else
                    datefichier = New DateTime(Now.Ticks)
                End If

                nomfichier = "t" & "_" & CStr(nbT) & "_" & nom

            ElseIf tab(2) = &HCC Then

                'Campagne en continu :
                nbC += 1

                ' Continuous records provide only a float from tab(4) to tab(7) at this point;
                ' their file date is the time of the download.
                For i = 0 To 3
                    unit_three_ord(i) = tab(4 + i)
                Next

                entierdebity = System.BitConverter.ToSingle(unit_three_ord, 0)

                nomfichier = "c" & "_" & CStr(nbC) & "_" & nom

            End If

            ' The extension follows the marker: .ldu, .ldt or .ldc. With any other marker the name
            ' would stay 0 with no extension, but Enregistre only passes records that begin with
            ' one of the three known markers.
            If tab(2) = &HAA Then
                nomfichier = nomfichier & ".ldu"

            ElseIf tab(2) = &HBB Then
                nomfichier = nomfichier & ".ldt"

            ElseIf tab(2) = &HCC Then
                nomfichier = nomfichier & ".ldc"

            End If

            ' FileMode.Create replaces an existing file of the same name, so the same user name
            ' and counters overwrite earlier files. ReadWrite access is needed because the stream
            ' is read back at the end to compute the MD5 digest.
            dir = New FileStream(dirReleve & "\" & nomfichier, FileMode.Create, FileAccess.ReadWrite)

            bin = New BinaryWriter(dir)


            index2 = 0
            index1 = 0

            ' The first 16 bytes are a zero placeholder that is later overwritten with the MD5
            ' digest of everything after them.
            i = 0
            'Enregistrer le nom du fichier :
            While i <= 15
                bin.Write(CByte(0))
                i = i + 1
            End While

            ' Each Write below takes its size from the type of its argument: Integer literals and
            ' CInt give 4 bytes, Single values 4, Long ticks 8 and Boolean 1. A reader of these
            ' files must follow the same types in the same order.
            bin.Write(numVersion)

            'Longueur du nom du fichier
            bin.Write(CInt(nomfichier.Length))
            'Nom du fichier caractere par caractere :
            For index3 = 0 To nomfichier.Length - 1
                ' AscW returns an Integer, so each character of the name takes 4 bytes rather than
                ' 2.
                bin.Write(AscW(nomfichier.Chars(index3)))
            Next

            'Calcul de l'empreinte MD5 :
            bin.Write(CInt(0))
            bin.Write(CInt(0))
            bin.Write(CInt(0))
            bin.Write(CInt(0))
            bin.Write(CInt(0))
            bin.Write(CInt(0))

            'Enregistrer la visibilité des courbes : (courbe 1 affichée, Courbe 2 affichée)
            bin.Write(1)
            bin.Write(1)

            ' The name is stored a second time, again preceded by its length as a 4-byte integer.
            bin.Write(nomfichier.Length)
            For index3 = 0 To nomfichier.Length - 1
                bin.Write(AscW(nomfichier.Chars(index3)))
            Next

            'Enregistrer les itérateurs des courbes :

            If tab(2) = &HAA Then

                ' Use-only branch. The first slot written here is 0, while the test and continuous
                ' branches write 1 and 2, so this slot tells the three layouts apart inside the
                ' file.
                bin.Write(CInt(0))
                bin.Write(CInt(0))
                'Identifiant :
                bin.Write(CInt(tab(3)))


                'Enregistrer la date du fichier
                'Date en ticks :

                'Traitement de la date :

                entiertps = tab(7) * 16777216
                ' The date and time are decoded again from the same bytes; this time the Date's
                ' ticks are stored as an 8-byte Long.
                entiertps = entiertps + tab(6) * 65536
                entiertps = entiertps + tab(5) * 256
                entiertps = entiertps + tab(4)

                entierdistance = tab(11) * 16777216
                entierdistance = entierdistance + tab(10) * 65536
                entierdistance = entierdistance + tab(9) * 256
                entierdistance = entierdistance + tab(8)


                jour = CInt(entiertps \ 1000000)
                entiertps = entiertps - (jour * 1000000)

                mois = CInt(entiertps \ 10000)
                entiertps = entiertps - (mois * 10000)

                annee = entiertps

                heure = entierdistance \ 10000
                entierdistance = entierdistance - (heure * 10000)

                minute = entierdistance \ 100
                entierdistance = entierdistance - (minute * 100)

                seconde = entierdistance

                datefichier = New Date(annee, mois, jour, heure, minute, seconde)

                bin.Write(datefichier.Ticks)

                ' tab(12) to tab(15) form another 32-bit value, low byte first, stored as an
                ' integer.
                entiertps = tab(15) * 16777216
                entiertps = entiertps + tab(14) * 65536
                entiertps = entiertps + tab(13) * 256
                entiertps = entiertps + tab(12)
                bin.Write(CType(entiertps, Integer))

                'Enregistrer le rapport des abscisses X :
                bin.Write(CSng(10.0))
                'Enregistrer le rapport des ordonnées Y :
                bin.Write(CSng(10.0))

                bin.Write(CSng(2.5))

                bin.Write(CInt(100))

                'Enregistrer le nombre de trames correctes :
                bin.Write(CInt(0))
                bin.Write(CInt(0))
                bin.Write(CInt(0))

                'Enregistrer l'abscisse X :
                tempsdep = 0

                ' Four floats follow, from tab(16) to tab(31), each copied through unit_three_ord.
                ' With ind running from 12, index 4 + ind maps tab(16) to tab(19) onto slots 0 to
                ' 3.
                For ind = 12 To 15
                    unit_three_ord(ind - 12) = tab(4 + ind)
                Next

                tempsdep = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(tempsdep))


                'Enregistrer l'abscisse Y :

                distancedep = 0

                For ind = 16 To 19

                    unit_three_ord(ind - 16) = tab(4 + ind)

                Next

                distancedep = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(distancedep))

                'Enregistrer l'ordonnée Y :
                entierdebity = 0

                For ind = 20 To 23
                    unit_three_ord(ind - 20) = tab(4 + ind)
                Next

                entierdebity = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(entierdebity))

                'Enregistrer l'ordonnée Y :
                entierdebity = 0

                For ind = 24 To 27
                    unit_three_ord(ind - 24) = tab(4 + ind)
                Next

                entierdebity = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(entierdebity))

                ' The closing display block (800, 600, 0, red, yellow, True, 100, True, True, 0)
                ' is written the same way in all three branches.
                bin.Write(800)
                bin.Write(600)

                bin.Write(0)

                bin.Write(Color.Red.ToArgb())
                bin.Write(Color.Yellow.ToArgb())

                bin.Write(True)
                bin.Write(100)

                'Enregistrer si on affiche la grille :
                bin.Write(True)
                bin.Write(True)

                'Enregistrer la couleur de fond :
                bin.Write(0)

            ElseIf tab(2) = &HBB Then

                bin.Write(CInt(1))
                bin.Write(CInt(0))

                'Identifiant :
                bin.Write(CInt(tab(3)))


                'Enregistrer la date du fichier
                'Date en ticks :
                'Traitement de la date :

                entiertps = tab(9) * 16777216
                entiertps = entiertps + tab(8) * 65536
                entiertps = entiertps + tab(7) * 256
                entiertps = entiertps + tab(6)

                entierdistance = tab(13) * 16777216
                entierdistance = entierdistance + tab(12) * 65536
                entierdistance = entierdistance + tab(11) * 256
                entierdistance = entierdistance + tab(10)


                If entiertps > 0 Then

                    jour = CInt(entiertps \ 1000000)
                    entiertps = entiertps - (jour * 1000000)

                    mois = CInt(entiertps \ 10000)
                    entiertps = entiertps - (mois * 10000)

                    annee = entiertps

                End If

                If entierdistance > 0 Then

                    heure = entierdistance \ 10000
                    entierdistance = entierdistance - (heure * 10000)

                    minute = entierdistance \ 100
                    entierdistance = entierdistance - (minute * 100)

                    seconde = entierdistance

                End If

                ' entiertps and entierdistance now hold only the year and the second, so the
                ' decoded parts are recombined to test for a zero field. A zero field leaves its
                ' parts at zero and the current time is written instead; a time of exactly
                ' 00:00:00 therefore also falls back to the current time.
                If jour * 1000000 + mois * 10000 + annee > 0 Then
                    If heure * 10000 + minute * 100 + seconde > 0 Then
                        datefichier = New Date(annee, mois, jour, heure, minute, seconde)
                        bin.Write(datefichier.Ticks)
                    Else
                        bin.Write(Now.Ticks)
                    End If
                Else
                    bin.Write(Now.Ticks)
                End If


                entiertps = 0
                ' tab(4) and tab(5) form a 16-bit value, low byte first, stored as a 4-byte
                ' integer.
                entiertps = tab(5) * 256
                entiertps = entiertps + tab(4)
                bin.Write(CType(entiertps, Integer))

                'Enregistrer le rapport des abscisses X :
                bin.Write(CSng(10.0))
                'Enregistrer le rapport des ordonnées Y :
                bin.Write(CSng(10.0))

                bin.Write(CSng(2.5))

                bin.Write(CInt(100))


                'Enregistrer le nombre de trames correctes :

                nbr_series_x = 0
                ' The series count sits in tab(30) and tab(31), low byte first. It is capped at
                ' 16300, the same cap Enregistre applied when sizing tab, so the loop below stays
                ' inside the array.
                nbr_series_x = tab(30) + tab(31) * 256

                If nbr_series_x > 16300 Then
                    nbr_series_x = 16300
                End If

                bin.Write(nbr_series_x)

                'Enregistrer une série X :
                For i = 0 To nbr_series_x - 1
                    ' Each series entry is written as two zero integers, the float, a zero integer
                    ' and the same float again; a float of exactly -1 is stored as 0.
                    bin.Write(CInt(0))
                    bin.Write(CInt(0))

                    'Temps (en ticks) :
                    tempsdep = 0

                    ' Entry i reads tab(32 + 4*i) to tab(35 + 4*i), just after the count bytes.
                    For ind = 28 To 31
                        unit_three_ord(ind - 28) = tab(4 + ind + 4 * i)
                    Next

                    tempsdep = System.BitConverter.ToSingle(unit_three_ord, 0)

                    If (tempsdep <> -1) Then
                        bin.Write(CSng(tempsdep))      'Température (en ticks)
                    Else
                        bin.Write(0.0!)
                    End If

                    bin.Write(CInt(0))                  'Pression

                    If (tempsdep <> -1) Then
                        bin.Write(CSng(tempsdep))      'Dosage (en ppb)
                    Else
                        bin.Write(0.0!)
                    End If


                Next

                'Enregistrer l'itérateur boucle 2 :
                bin.Write(CInt(0))
                bin.Write(CInt(0))

                'Enregistrer l'ordonnée Y :


                tempsdep = 0

                ' The four floats after the series come from tab(14) to tab(29), between the time
                ' field and the series count. Each passes through the Object temp and is narrowed
                ' back to Single.
                For ind = 10 To 13
                    unit_three_ord(ind - 10) = tab(ind + 4)
                Next

                temp = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(temp))

                'Enregistrer l'ordonnée Y :


                tempsdep = 0

                For ind = 14 To 17
                    unit_three_ord(ind - 14) = tab(ind + 4)
                Next

                temp = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(temp))


                'Temps failed :
                tempsdep = 0

                For ind = 18 To 21
                    unit_three_ord(ind - 18) = tab(ind + 4)
                Next

                temp = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(temp))


                'Enregistrer l'ordonnée Y :

                tempsdep = 0

                For ind = 22 To 25
                    unit_three_ord(ind - 22) = tab(ind + 4)
                Next

                temp = System.BitConverter.ToSingle(unit_three_ord, 0)

                'Temps soft :
                bin.Write(CSng(temp))


                bin.Write(800)
                bin.Write(600)

                bin.Write(0)

                bin.Write(Color.Red.ToArgb())
                bin.Write(Color.Yellow.ToArgb())

                bin.Write(True)
                bin.Write(100)

                'Enregistrer si on affiche la grille :
                bin.Write(True)
                bin.Write(True)

                'Enregistrer la couleur de fond :
                bin.Write(0)


            Else

                ' Continuous layout: slot value 2, then the identifier, then the download time as
                ' the file date, because the record carries no clock stamp.
                bin.Write(2)
                bin.Write(0)
                'Identifiant :
                bin.Write(CInt(tab(3)))

                'Enregistrer la date du fichier
                bin.Write(Now.Ticks)

                'Enregistrer le nombre de point de la campagne :
                bin.Write(0)

                ' Two floats from tab(4) to tab(11) are written in reverse order, the second one
                ' first.
                For ind = 0 To 3
                    unit_three_ord(ind) = tab(4 + ind)
                Next

                tempsdep = System.BitConverter.ToSingle(unit_three_ord, 0)

                For ind = 4 To 7
                    unit_three_ord(ind - 4) = tab(4 + ind)
                Next

                distancedep = System.BitConverter.ToSingle(unit_three_ord, 0)

                bin.Write(CSng(distancedep))
                bin.Write(CSng(tempsdep))
                'Enregistrer le rapport des abscisses X :
                bin.Write(CSng(2.5))
                'Enregistrer le rapport des ordonnées Y :
                bin.Write(CInt(100))

                'Enregistrer le nombre de trames correctes :

                nbr_series_x = tab(13) * 256 + tab(12)

                ' The count in tab(12) and tab(13), low byte first, has no cap here. Enregistre
                ' sized tab to 16 + 8*count bytes, so every 8-byte entry starting at tab(14) fits.
                bin.Write(nbr_series_x)

                'Enregistrer une série X :

                For i = 0 To nbr_series_x - 1 Step 1

                    ' Each entry is 8 bytes starting at tab(14 + 8*i): two 16-bit values, low byte
                    ' first, then a float at tab(18 + 8*i).
                    utilisé = tab(15 + i * 8) * 256 + tab(14 + i * 8)

                    ' The counter goes up by one whenever the current value is at least the
                    ' counter, and one is taken off after the loop. Example with values 0, 1, 2:
                    ' the counter goes 1, 2, 3 and ends at 2, the largest value. With 0, 0, 0 it
                    ' goes 1, 1, 1 and ends at 0.
                    If utilisé >= index1 Then
                        index1 = index1 + 1
                    End If

                    bin.Write(CInt(utilisé))


                    utilisé = tab(17 + i * 8) * 256 + tab(16 + i * 8)

                    If utilisé >= index2 Then
                        index2 = index2 + 1
                    End If

                    bin.Write(CInt(utilisé))


                    'Temps (en ticks) :
                    For ind = 18 To 21
                        unit_three_ord(ind - 18) = tab(ind + 8 * i)
                    Next

                    tempsdep = System.BitConverter.ToSingle(unit_three_ord, 0)

                    ' The float is clamped before storage: exactly -1 becomes 0.0, and anything
                    ' outside 0 to 200000 becomes 0.01. The same choice is repeated for the second
                    ' copy after the zero integer.
                    If (tempsdep <> -1) Then
                        If (tempsdep >= 0 And tempsdep <= 200000) Then
                            bin.Write(CSng(tempsdep))      'Température (en ticks)
                        Else
                            bin.Write(0.01!)
                        End If
                    Else
                        bin.Write(0.0!)

                    End If
                    'Enregistrer la pression dans le tableau :

                    bin.Write(CInt(0))                  'Pression


                    If (tempsdep <> -1) Then
                        If (tempsdep >= 0 And tempsdep <= 200000) Then
                            bin.Write(CSng(tempsdep))      'Dosage (en ppb)
                        Else
                            bin.Write(0.01!)
                        End If
                    Else
                        bin.Write(0.0!)
                    End If


                Next

                'Avancer index 1 et 2 :

                If index1 > 0 Then
                    index1 = index1 - 1
                End If

                ' After the decrements, index2 is written before index1, so the counter built from
                ' the second 16-bit field of each entry goes into the first counter slot.
                If index2 > 0 Then
                    index2 = index2 - 1
                End If

                'Enregistrer le compteur "boucle 1" :
                bin.Write(CInt(index2))

                'Enregistrer le compteur "boucle 2" :
                bin.Write(CInt(index1))

                'Enregistrer l'ordonnée Y :
                bin.Write(0.0!)
                ' Continuous files get four zero floats where the other layouts store four floats
                ' from the record.
                bin.Write(0.0!)
                bin.Write(0.0!)
                bin.Write(0.0!)

                bin.Write(800)
                bin.Write(600)

                bin.Write(0)

                bin.Write(Color.Red.ToArgb())
                bin.Write(Color.Yellow.ToArgb())

                bin.Write(True)
                bin.Write(100)

                'Enregistrer si on affiche la grille :
                bin.Write(True)
                bin.Write(True)

                'Enregistrer la couleur de fond :
                bin.Write(0)

            End If

            'Enregistrer si le fichier a été modifié :
            bin.Write(0)

            'Enregistrer l'empreinte MD5 :
            bin.Write(CInt(0))
            ' After the modified flag, four zero integers (16 bytes) close the file.
            bin.Write(CInt(0))
            bin.Write(CInt(0))
            bin.Write(CInt(0))


            ' Flush moves the writer's buffered bytes into the FileStream before the stream is
            ' repositioned; otherwise the digest would miss the tail.
            bin.Flush()

            ' ComputeHash reads from the current position to the end, so the digest covers
            ' everything after the 16-byte placeholder, including the closing zeros.
            dir.Seek(CInt(16), SeekOrigin.Begin)

            encodage = New MD5CryptoServiceProvider
            empreinte = encodage.ComputeHash(dir)

            ' Rewinding to 0 lets the 16 digest bytes overwrite the placeholder exactly. Any later
            ' change to bytes after offset 16 requires computing this digest again.
            dir.Seek(CInt(0), SeekOrigin.Begin)

            For Each octet In empreinte
                bin.Write(octet)
            Next
            bin.Flush()

            ' tab_fichier_ouvert must already have at least num_fichier + 1 slots. Connecting
            ' sizes it to the campaign count, which also bounds num_fichier in Enregistre.
            If afficher = True Then
                tab_fichier_ouvert(num_fichier) = nomfichier
            End If

            bin.Close()
            dir.Close()

        Catch ex As System.Exception

            ' The message appears once per failing record, so a download with several bad records
            ' shows it several times.
            MessageBox.Show("Erreur lors de l'enregistrement des campagnes")

        End Try


    End Sub

    'Déclaration de la procedure de la gestion du port com:

    Private Function InitUSBcom(ByVal portName As String) As Boolean

        ' If the port is closed, opens portName at 19200 baud with 8 data bits, no parity and one
        ' stop bit. It then sends the four-byte connection request and waits for a reply that
        ' echoes the request code. On a positive answer it puts the device's campaign count in
        ' label_nb_camp_res and returns True. Any exception, such as a read timeout on a port with
        ' no device, ends in the empty Catch, and the function returns the Boolean default False.
        Try

            Dim index3 As Integer
            Dim poubelle(3) As Byte
            Dim tab(6) As Byte


            Dim iterateur As Integer
            Dim tableau() As Byte


            ' A port left open is reused with its current settings, which is why the connect
            ' handlers close it after a failed attempt.
            If Not port_com.IsOpen() Then
                With port_com
                    'Configuration du port à 19200 bauds :
                    .PortName = portName
                    .Parity = Parity.None
                    .BaudRate = 19200
                    .DataBits = 8
                    .StopBits = StopBits.One
                    .Encoding = Encoding.UTF32
                    ' Reads and writes give up after 2 seconds with a timeout exception, which the
                    ' Catch turns into a False result.
                    .ReadTimeout = 2000
                    .WriteTimeout = 2000
                    .ReadBufferSize = 4096

                    .Open()
                End With
            End If

            'Vidage du buffer d'entrée
            For index3 = 0 To tab.Length - 1
                tab(index3) = CByte(0)
            Next

            ' Leftover bytes from an earlier attempt are discarded before the request, so the
            ' first bytes read belong to this reply.
            port_com.DiscardInBuffer()
            port_com.DiscardOutBuffer()
            Sleep(40)

            'Envoi de la requete d'initialisation de la com :
            poubelle(0) = CByte(0)
            poubelle(1) = CByte(4)

            poubelle(2) = &HA1

            ' The checksum covers bytes from index 2 and is seeded with length 4; see
            ' CalculCheckSum for the worked value.
            poubelle(3) = CByte(CalculCheckSum(poubelle, 4, 2))

            port_com.Write(poubelle, 0, 4)

            Sleep(20)

            ' The first two reply bytes give the remaining length, low byte first. The reply is
            ' then read into an array of that size, filling every slot but the last.
            port_com.Read(tab, 0, 2)

            iterateur = CInt(tab(1)) * 256 + (tab(0))

            progress_statut.Maximum = 10
            progress_statut.Minimum = 1
            progress_statut.Value = 1
            progress_statut.Visible = True
            label_statut.Text = INI.GetIni("LIS30", "connexionencours", cheminlangue) + "."

            tableau = New Byte(iterateur - 1) {}

            'Récupération de la trame de réponde :
            port_com.Read(tableau, 0, iterateur - 1)

            ' Up to nine retries, 500 ms apart, read the reply again until its first byte echoes
            ' &HA1. The progress bar runs from 1 to 10 and its value serves as the retry counter.
            While ((tableau(0) <> &HA1) And (progress_statut.Value < progress_statut.Maximum))

                Sleep(500)
                progress_statut.Value = progress_statut.Value + 1
                Me.Refresh()

                port_com.Read(tableau, 0, iterateur - 1)


            End While

            progress_statut.Visible = False

            ' tableau(1) = 1 marks success, and tableau(2) and tableau(3) hold the campaign count,
            ' low byte first. Example: bytes 3 and 1 give 1*256 + 3 = 259 campaigns.
            If tableau(1) = &H1 Then
                label_nb_camp_res.Text = CStr(CInt(tableau(3)) * 256 + CInt(tableau(2)))
                Return True
            Else
                Return False
            End If

        Catch ex As System.Exception

        End Try

    End Function


    Private Function ViderMemoire() As Boolean

        ' Sends the five-byte clear-memory frame (0, 5, &HD2, 0, checksum) and returns True when
        ' the first reply byte after the length echoes &HD2. Byte 3 stays 0 from array
        ' initialisation and is included in the checksum. A timeout or other exception returns
        ' False with no message, while a wrong echo shows one.
        Try

            Dim taille_reponse As Integer
            Dim indicateur As Integer
            Dim trame_commande(4) As Byte
            Dim trame_reponse(3) As Byte

            trame_commande(0) = CByte(0)
            trame_commande(1) = CByte(5)
            trame_commande(2) = CByte(&HD2)
            trame_commande(4) = CByte(CalculCheckSum(trame_commande, 5, 2))

            port_com.DiscardInBuffer()
            port_com.DiscardOutBuffer()

            port_com.Write(trame_commande, 0, 5)

            ' The 100 ms pause is the only wait before reading; a slower device shows up as a
            ' timeout after the 2-second ReadTimeout.
            Sleep(100)

            port_com.Read(trame_reponse, 0, 2)
            taille_reponse = CInt(trame_reponse(1)) * 256 + CInt(trame_reponse(0))

            trame_reponse = New Byte(taille_reponse - 1) {}

            port_com.Read(trame_reponse, 0, taille_reponse - 1)

            If trame_reponse(0) = &HD2 Then
                indicateur = CalculCheckSum(trame_reponse, 4, 0)
                Return True
            Else
                MessageBox.Show("Erreur dans la commande pour l'effacement.")
                Return False
            End If

        Catch excceptionInitLIS As System.Exception

            Return False

        End Try

    End Function

    Private Function LireHeureLIS() As Boolean

        ' Sends the four-byte clock-read request, reads the length-prefixed reply and shows the
        ' device time in label_heure_LIS_res as day/month/year hour:minute:second. The first reply
        ' byte must echo &HB0. Bytes 1 to 4 hold the packed date and bytes 5 to 8 the packed time,
        ' both low byte first, decoded as in CreationFichier. A wrong echo shows a message and
        ' returns False; an exception falls into the empty Catch and returns the default False.
        Try

            Dim cks As Integer
            Dim taillereponse As Integer
            Dim trame_commande(3) As Byte
            Dim trame_reponse(11) As Byte

            Dim entiertps As Integer
            Dim entierdistance As Integer

            Dim heure As Integer
            Dim jour As Integer
            Dim mois As Integer
            Dim annee As Integer
            Dim minute As Integer
            Dim seconde As Integer

            Dim heure_str As String
            Dim mois_str As String
            Dim annee_str As String
            Dim minute_str As String
            Dim seconde_str As String
            Dim jour_str As String

            trame_commande(0) = CByte(0)
            trame_commande(1) = CByte(4)
            trame_commande(2) = &HB0
            trame_commande(3) = CByte(CalculCheckSum(trame_commande, 4, 2))

            port_com.DiscardInBuffer()
            port_com.DiscardOutBuffer()
            Sleep(100)

            'Envoi de la trame de jeu d'instruction :
            port_com.Write(trame_commande, 0, 4)

            Sleep(100)

            port_com.Read(trame_reponse, 0, 2)
            taillereponse = trame_reponse(1) * 256 + trame_reponse(0)

            ' The array is sized to the announced length minus the two length bytes already read,
            ' and filled except for its last slot.
            trame_reponse = New Byte(taillereponse - 3) {}

            port_com.Read(trame_reponse, 0, taillereponse - 3)

            If trame_reponse(0) = &HB0 Then
                cks = CalculCheckSum(trame_reponse, 12, 0)


                entiertps = trame_reponse(4) * 16777216
                entiertps = entiertps + trame_reponse(3) * 65536
                entiertps = entiertps + trame_reponse(2) * 256
                entiertps = entiertps + trame_reponse(1)

                jour = CInt(entiertps \ 1000000)

                entiertps = entiertps - (jour * 1000000)

                mois = CInt(entiertps \ 10000)

                entiertps = entiertps - (mois * 10000)

                annee = entiertps


                entierdistance = trame_reponse(8) * 16777216
                entierdistance = entierdistance + trame_reponse(7) * 65536
                entierdistance = entierdistance + trame_reponse(6) * 256
                entierdistance = entierdistance + trame_reponse(5)

                heure = entierdistance \ 10000

                entierdistance = entierdistance - (heure * 10000)

                minute = entierdistance \ 100

                entierdistance = entierdistance - (minute * 100)

                seconde = entierdistance


                ' Each part below 10 gets a leading zero, so every field shows two digits; larger
                ' values, such as a four-digit year, are printed as they are.
                If (heure < 10) Then

                    heure_str = "0" & CStr(heure)

                Else
                    heure_str = CStr(heure)

                End If


                If (minute < 10) Then

                    minute_str = "0" & CStr(minute)

                Else
                    minute_str = CStr(minute)

                End If


                If (seconde < 10) Then

                    seconde_str = "0" & CStr(seconde)

                Else
                    seconde_str = CStr(seconde)

                End If


                If (jour < 10) Then

                    jour_str = "0" & CStr(jour)

                Else
                    jour_str = CStr(jour)

                End If

                If (mois < 10) Then

                    mois_str = "0" & CStr(mois)

                Else
                    mois_str = CStr(mois)

                End If


                If (annee < 10) Then

                    annee_str = "0" & CStr(annee)

                Else
                    annee_str = CStr(annee)

                End If


                label_heure_LIS_res.Text = jour_str & "/" & mois_str & "/" & annee_str & " " & heure_str & ":" & minute_str & ":" & seconde_str
                Return True

            Else
                MessageBox.Show(INI.GetIni("LIS30", "erreurcomdate", cheminlangue) + ".")
                Return False
            End If

        Catch ex As System.Exception

        End Try


    End Function

    Private Function EcrireHeureLIS() As Boolean

        Dim trameEnvoie(11) As Byte
        Dim trameRetour(3) As Byte

        Dim horlogeheure As Integer
        Dim horlogedate As Integer

        Dim cks As Integer

        ' Builds a 12-byte clock-set frame from the PC's current time: 0, 12, &HB1, the packed
        ' date in bytes 3 to 6, the packed time in bytes 7 to 10 (both low byte first), and the
        ' checksum in byte 11. Success requires the 4-byte reply to echo &HB1 in byte 2.
        Try

            'Construction du champ de date :
            trameEnvoie(0) = CByte(0)
            trameEnvoie(1) = CByte(12)
            trameEnvoie(2) = &HB1

            horlogedate = CInt(Now.Day * 1000000)
            horlogedate = CInt(horlogedate + Now.Month * 10000)
            horlogedate = CInt(horlogedate + Now.Year)

            ' Bytes are taken off highest first and stored in descending slots, which gives the
            ' same low-byte-first order that LireHeureLIS decodes from the device.
            trameEnvoie(6) = CByte(horlogedate \ 16777216)
            horlogedate = horlogedate Mod 16777216

            trameEnvoie(5) = CByte(horlogedate \ 65536)
            horlogedate = horlogedate Mod 65536

            trameEnvoie(4) = CByte(horlogedate \ 256)
            horlogedate = horlogedate Mod 256

            trameEnvoie(3) = CByte(horlogedate)


            'Construction du champ d'heure :

            horlogeheure = CInt(Now.Hour * 10000)
            horlogeheure = CInt(horlogeheure + Now.Minute * 100)
            horlogeheure = CInt(horlogeheure + Now.Second)

            ' Example with the time 143005: 143005 \ 16777216 = 0, then \ 65536 = 2 with remainder
            ' 11933, then \ 256 = 46 with remainder 157, so bytes 7 to 10 are 157, 46, 2 and 0.
            trameEnvoie(10) = CByte(horlogeheure \ 16777216)
            horlogeheure = horlogeheure Mod 16777216

            trameEnvoie(9) = CByte(horlogeheure \ 65536)
            horlogeheure = horlogeheure Mod 65536

            trameEnvoie(8) = CByte(horlogeheure \ 256)
            horlogeheure = horlogeheure Mod 256

            trameEnvoie(7) = CByte(horlogeheure)

            trameEnvoie(11) = CByte(CalculCheckSum(trameEnvoie, 12, 2))

            port_com.DiscardInBuffer()
            port_com.DiscardOutBuffer()
            ' The buffers are cleared, then cleared again after a one-second pause, so nothing
            ' that arrives during the pause is taken for the reply.
            Sleep(1000)
            port_com.DiscardInBuffer()
            port_com.DiscardOutBuffer()

            'Envoi de la requete de reglage d'horloge au LIS30 :
            port_com.Write(trameEnvoie, 0, 12)

            Sleep(60)

            'Réponse du LIS30 :
            port_com.Read(trameRetour, 0, 4)

            ' This reply is read as four bytes at once, with no separate length read; byte 2 must
            ' echo the command.
            If trameRetour(2) = &HB1 Then
                cks = CalculCheckSum(trameRetour, 4, 2)
                Sleep(20)
                Return True
            Else
                MessageBox.Show(INI.GetIni("LIS30", "erreurecrirdate", cheminlangue) + ".")
                Return False
            End If

        Catch ex As System.Exception

            Return False

        End Try

    End Function

    Private Sub boutonEnregistrerCampagne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonEnregistrerCampagne.Click

        Dim trame_commande(3) As Byte
        Dim tableau2(20097151) As Byte
        Dim fenetre_dechargement As Fenetre_Nom_Dechargement


        ' Asks for a base name, sends the download command (0, 4, &HD3, checksum) and leaves
        ' reception to Timer2, so nothing is read here. rep = False keeps the window open after
        ' Enregistre finishes, unlike GlassButton1.
        Try
            If connected AndAlso CInt(label_nb_camp_res.Text) > 0 Then

                fenetre_dechargement = New Fenetre_Nom_Dechargement()

                If fenetre_dechargement.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    nom = fenetre_dechargement.GetNom
                    Cursor = Cursors.WaitCursor
                    Application.DoEvents()
                    port_com.DiscardInBuffer()
                    port_com.DiscardOutBuffer()

                    trame_commande(0) = 0
                    trame_commande(1) = 4
                    trame_commande(2) = &HD3
                    ' CalculCheckSum returns an Integer below 256, so the implicit narrowing into
                    ' the Byte slot succeeds.
                    trame_commande(3) = CalculCheckSum(trame_commande, 4, 2)

                    ' lect is reset so the new reply fills tabReponse from its start.
                    lect = 0
                    port_com.Write(trame_commande, 0, 4)

                    ' Timer2 polls every 500 ms. The first tick that finds no waiting bytes ends
                    ' the transfer and starts Enregistre, so the device has to begin answering
                    ' within that first interval.
                    Timer2.Interval = 500

                    Timer2.Enabled = True

                    Timer2.Start()
                    rep = False

                End If

            End If

            'Rentrer dans la boucle d'acquisiton

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub GlassButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlassButton1.Click
        Dim trame_commande(3) As Byte
        Dim fenetre_dechargement As Fenetre_Nom_Dechargement


        ' Same download as boutonEnregistrerCampagne_Click except that rep = True, so Enregistre
        ' ends by setting DialogResult to OK for the caller of this window.
        Try

            If connected AndAlso CInt(label_nb_camp_res.Text) > 0 Then

                fenetre_dechargement = New Fenetre_Nom_Dechargement()

                If fenetre_dechargement.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    nom = fenetre_dechargement.GetNom
                    Cursor = Cursors.WaitCursor
                    Application.DoEvents()
                    port_com.DiscardInBuffer()
                    port_com.DiscardOutBuffer()

                    trame_commande(0) = 0
                    trame_commande(1) = 4
                    trame_commande(2) = &HD3
                    trame_commande(3) = CalculCheckSum(trame_commande, 4, 2)

                    lect = 0
                    port_com.Write(trame_commande, 0, 4)

                    Timer2.Interval = 500

                    Timer2.Enabled = True

                    Timer2.Start()
                    rep = True

                End If

            End If

            'Rentrer dans la boucle d'acquisiton

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub boutonDeconnecter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonDeconnecter.Click

        ' Closes the port and empties the time and count labels; MiseAJourAffichage then takes its
        ' disconnected branch, which never parses the now empty count.
        Try

            If connected Then
                If port_com.IsOpen Then
                    port_com.Close()
                End If
            End If

            label_heure_LIS_res.Text = ""
            label_nb_camp_res.Text = ""
            connected = False

            label_statut.Text = INI.GetIni("LIS30", "appareildeco", cheminlangue) + "."

            MiseAJourAffichage()

        Catch ex As System.Exception


        End Try

    End Sub

    Private Sub boutonFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonFermer.Click

        ' Releases the port before the form closes; FormClosing and FormClosed then find connected
        ' already False and do nothing more.
        If connected Then
            If port_com.IsOpen Then
                port_com.Close()
            End If
        End If

        connected = False

        MiseAJourAffichage()

        Me.Close()

    End Sub

    Private Sub boutonConnexAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonConnexAuto.Click

        Dim cpt As Integer

        Dim portname As String

        ' Tries each listed port in turn until one answers InitUSBcom, selecting it in the combo
        ' box as it goes. Application.DoEvents repaints the status text between the blocking
        ' attempts.
        cpt = 0
        While cpt < combo_port.Items.Count And Not connected

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            combo_port.SelectedIndex = cpt
            portname = combo_port.Items(cpt)
            label_statut.Text = INI.GetIni("LIS30", "connexion", cheminlangue) + " " + portname
            Application.DoEvents()

            If InitUSBcom(portname) Then
                'Le loggage est réussi
                connected = True
                label_statut.Text = INI.GetIni("LIS30", "appareiltrouv", cheminlangue) + " " + portname
                ' The working port is stored in data.ini, so later loads and port-list refreshes
                ' preselect it.
                EnregistrerPortCom(portname)
            Else
                'Le loggage est un échec
                If port_com.IsOpen() Then
                    ' The port must be closed after a failure, because InitUSBcom applies PortName
                    ' and the other settings only to a closed port; an open one would keep the
                    ' previous name.
                    port_com.Close()
                End If

                connected = False
                label_statut.Text = INI.GetIni("LIS30", "connexionfausse", cheminlangue) + "."

            End If

            cpt = cpt + 1
        End While

        If connected Then
            'On lit la date depuis l'appareil :
            LireHeureLIS()
            port_com.DiscardInBuffer()
            port_com.DiscardOutBuffer()
            ' tab_fichier_ouvert gets one slot per stored campaign; a count of 0 gives an empty
            ' array.
            ReDim tab_fichier_ouvert(CInt(label_nb_camp_res.Text) - 1)
        End If

        Me.Cursor = Cursors.Arrow

        MiseAJourAffichage()

        If Not connected Then
            MessageBox.Show(INI.GetIni("LIS30", "aucunappareil", cheminlangue) + ".", INI.GetIni("LIS30", "attention", cheminlangue) + ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

    End Sub

    Private Sub Fenetre_Communication_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If connected Then
                If port_com.IsOpen Then
                    port_com.Close()
                End If
            End If

            connected = False
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs before FormClosed; together they release the port however the form is closed.
    ''' </summary>
    Private Sub Fenetre_Communication_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If connected Then
                If port_com.IsOpen Then
                    port_com.Close()
                End If
            End If

            connected = False
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub boutonReglageHorloge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonReglageHorloge.Click

        ' After a successful set, the clock is read back so the label shows what the device now
        ' reports.
        If connected Then
            Me.Cursor = Cursors.WaitCursor

            If EcrireHeureLIS() Then
                MessageBox.Show(INI.GetIni("LIS30", "miseheureok", cheminlangue) + ".")
                LireHeureLIS()
                Me.Refresh()
            Else
                MessageBox.Show(INI.GetIni("LIS30", "miseheurefausse", cheminlangue) + ".")
            End If
        End If

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub boutonConnexPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonConnexPort.Click

        ' Single-port version of boutonConnexAuto_Click that uses whichever port is selected in
        ' the combo box, with the same close-on-failure step and the same follow-up on success.
        Try
            Dim portname As String

            portname = combo_port.SelectedItem

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            If InitUSBcom(portname) Then
                'Le loggage est réussi
                connected = True
                label_statut.Text = INI.GetIni("LIS30", "appareiltrouv", cheminlangue) + " " + portname
                EnregistrerPortCom(portname)
            Else
                'Le loggage est un échec
                If port_com.IsOpen() Then
                    port_com.Close()
                End If

                connected = False
                label_statut.Text = INI.GetIni("LIS30", "connexionfausse", cheminlangue) + "."
            End If

            If connected Then
                'On lit la date depuis l'appareil :
                LireHeureLIS()
                port_com.DiscardInBuffer()
                port_com.DiscardOutBuffer()
                ReDim tab_fichier_ouvert(CInt(label_nb_camp_res.Text) - 1)
            End If

            Me.Cursor = Cursors.Arrow


            MiseAJourAffichage()

            If Not connected Then
                MessageBox.Show(INI.GetIni("LIS30", "aucunappareil", cheminlangue) + ".", INI.GetIni("LIS30", "attention", cheminlangue) + ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub boutonViderMemoire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonViderMemoire.Click

        If connected Then

            ' A confirmed clear is followed by a half-second pause, a disconnect and a reconnect
            ' on the selected port, so the campaign count and the button states are read again
            ' from the device.
            If MessageBox.Show(INI.GetIni("LIS30", "videralerte", cheminlangue) + " ?", INI.GetIni("LIS30", "attention", cheminlangue) + ".", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If ViderMemoire() Then
                    MessageBox.Show(INI.GetIni("LIS30", "vidageok", cheminlangue) + ".")
                    Sleep(500)
                    boutonDeconnecter_Click(sender, e)
                    boutonConnexPort_Click(sender, e)
                    MiseAJourAffichage()
                Else
                    MessageBox.Show(INI.GetIni("LIS30", "vidagefaux", cheminlangue) + ".")
                End If

            End If

        End If

    End Sub

    Private Sub Fenetre_Communication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Colours the buttons, lists the serial ports, reads data.ini under dir, preselects the
        ' saved port and loads every caption from the language file at cheminlangue. With the
        ' empty Catch, a failure in any step silently skips every step after it.
        Try



            ChangerCouleurBouton(boutonConnexAuto)
            ChangerCouleurBouton(GlassButton1)
            ChangerCouleurBouton(boutonConnexPort)
            ChangerCouleurBouton(boutonDeconnecter)
            ChangerCouleurBouton(boutonEnregistrerCampagne)
            ChangerCouleurBouton(boutonFermer)
            ChangerCouleurBouton(boutonReglageHorloge)
            ChangerCouleurBouton(boutonViderMemoire)


            Me.Opacity = 100
            index = 0
            connected = False

            'On récupere les port com :
            Dim ports As String() = SerialPort.GetPortNames()

            'On efface les items :
            combo_port.Items.Clear()

            'On ajoute les items :
            combo_port.Items.AddRange(ports)

            '------------------------------------------------------------
            'Lecture du fichier de configuration :
            '------------------------------------------------------------

            If (File.Exists(dir + "\data.ini") = True) Then

                If INI.GetIni("data", "Transfert_Timeout", dir + "\data.ini") <> "" Then

                    Me.Transfert_Timeout = CShort(INI.GetIni("data", "Transfert_Timeout", dir + "\data.ini"))

                Else
                    Me.Transfert_Timeout = 350
                    INI.SetIni("data", "Transfert_Timeout", CStr(Transfert_Timeout), dir + "\data.ini")

                End If

                If INI.GetIni("data", "COM", dir + "\data.ini") <> "" Then

                    Me.ComPort = INI.GetIni("data", "COM", dir + "\data.ini")

                    ' The search keeps counting after a match, so index ends at Items.Count - 1
                    ' when the saved port is found and at Items.Count when it is not; the check
                    ' below turns the second case into selecting the first port. Example with
                    ' COM1, COM3, COM4 and COM3 saved: COM1 makes index 1, COM3 is selected at 1,
                    ' COM4 makes index 2, which equals Count - 1.
                    For Each obj As Object In Me.combo_port.Items

                        If (obj.ToString = (INI.GetIni("data", "COM", dir + "\data.ini"))) Then
                            combo_port.SelectedIndex = index
                            combo_port.SelectedItem = combo_port.Items.Item(index)
                        Else
                            index += 1
                        End If

                    Next

                End If

            Else
                Me.Transfert_Timeout = 350
            End If


            If index > combo_port.Items.Count - 1 Then
                combo_port.SelectedIndex = 0
            End If

            Me.Text = INI.GetIni("LIS30", "loggage", cheminlangue) + " :"
            boutonConnexAuto.Text = INI.GetIni("LIS30", "connexionauto", cheminlangue) + "."
            boutonConnexPort.Text = INI.GetIni("LIS30", "connexion", cheminlangue) + "."
            group_info.Text = INI.GetIni("LIS30", "info", cheminlangue) + " :"
            label_heure.Text = INI.GetIni("LIS30", "heurelocale", cheminlangue) + " :"
            label_heure_lis.Text = INI.GetIni("LIS30", "heurelis", cheminlangue) + " :"
            label_nb_camp.Text = INI.GetIni("LIS30", "nombre", cheminlangue) + " :"
            boutonEnregistrerCampagne.Text = INI.GetIni("LIS30", "enregistrer", cheminlangue) + "."
            GlassButton1.Text = INI.GetIni("LIS30", "afficher", cheminlangue) + "."
            boutonDeconnecter.Text = INI.GetIni("LIS30", "deco", cheminlangue) + "."
            boutonFermer.Text = INI.GetIni("LIS30", "fermer", cheminlangue) + "."
            boutonViderMemoire.Text = INI.GetIni("LIS30", "vider", cheminlangue) + "."
            label_statut.Text = INI.GetIni("LIS30", "choixmode", cheminlangue) + "."


            ' timer_seconde keeps the clock and the port list current; Timer1 is stopped here.
            timer_seconde.Start()
            Timer1.Stop()

            group_info.Enabled = False
            GlassButton1.Enabled = False
            boutonDeconnecter.Enabled = False
            boutonEnregistrerCampagne.Enabled = False
            boutonViderMemoire.Enabled = False
        Catch excptionLoad As System.Exception


        End Try

    End Sub

    Private Sub timer_seconde_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_seconde.Tick

        ' On each tick, shows the PC time and rebuilds the port list, but only when the number of
        ' ports changes; a port replaced by another keeps the count the same and is not picked up.
        Try

            label_heure_res.Text = Now

            Dim ports As String() = SerialPort.GetPortNames()

            'On efface les items :
            If (ports.Length <> combo_port.Items.Count) Then
                combo_port.Items.Clear()
                combo_port.Items.AddRange(ports)
                index = 0
                ' The first port is selected before the search, so if the saved port is absent the
                ' first entry stays chosen.
                combo_port.SelectedIndex = index
                For Each obj As Object In combo_port.Items
                    If (obj.ToString = (INI.GetIni("data", "COM", dir + "\data.ini"))) Then
                        combo_port.SelectedIndex = index
                        combo_port.SelectedItem = combo_port.Items.Item(index)
                    Else
                        index += 1
                    End If
                Next
            End If


        Catch execptionTimerTick As System.Exception

        End Try

    End Sub

    Private Sub Fenetre_Communication_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Selects the saved port again whenever the window is activated; data.ini is read once per
        ' list item.
        index = 0
        For Each obj As Object In combo_port.Items
            If (obj.ToString = (INI.GetIni("data", "COM", dir + "\data.ini"))) Then
                combo_port.SelectedIndex = index
                combo_port.SelectedItem = combo_port.Items.Item(index)
            Else
                index += 1
            End If
        Next

    End Sub

    Private Sub EnregistrerPortCom(ByVal portname As String)

        ' The port is written only when data.ini already exists and holds a different value;
        ' without the file, nothing is remembered.
        If (File.Exists(dir + "\data.ini") = True) Then

            If INI.GetIni("data", "COM", dir + "\data.ini") <> portname Then

                INI.SetIni("data", "COM", portname, dir + "\data.ini")


            End If

        End If

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Dim nbr_oct_att As Integer
        Dim index_boucle As Integer

        ' Each tick moves every byte waiting in the port's input buffer into tabReponse at lect,
        ' and keeps the controls locked while data keeps arriving. The first tick that finds no
        ' bytes stops the timer, unlocks the controls and parses the buffer with Enregistre, so a
        ' pause of one interval in the device's output counts as the end of the transfer.
        Try

            port_com.DiscardOutBuffer()
            nbr_oct_att = port_com.BytesToRead


            If nbr_oct_att > 0 Then

                Dim tab(nbr_oct_att - 1) As Byte

                'Récupération de la réponse :
                port_com.Read(tab, 0, nbr_oct_att)

                ' The copy is limited to the room left in tabReponse; bytes beyond it are read
                ' from the port and discarded. Example: with 10 bytes free and 64 waiting, 10 are
                ' kept and lect reaches the buffer length.
                Dim nbr_copie As Integer = Math.Min(nbr_oct_att, tabReponse.Length - lect)

                For index_boucle = 0 To nbr_copie - 1
                    tabReponse(lect + index_boucle) = tab(index_boucle)
                Next

                lect = lect + nbr_copie

                label_statut.Text = INI.GetIni("LIS30", "enregcamp", cheminlangue) + "."

                progress_statut.Visible = True
                progress_statut.Width = CInt(Me.Width - label_statut.Width - 10)
                boutonConnexAuto.Enabled = False
                boutonConnexPort.Enabled = False
                combo_port.Enabled = False
                boutonFermer.Enabled = False
                GlassButton1.Enabled = False
                boutonEnregistrerCampagne.Enabled = False
                group_info.Enabled = False
                boutonDeconnecter.Enabled = False
                boutonViderMemoire.Enabled = False

            Else
                Timer2.Stop()
                Timer2.Enabled = False

                progress_statut.Visible = False


                ' The connect controls stay disabled because the port is still connected; the
                ' other actions are enabled again whether or not any campaign was received.
                boutonConnexAuto.Enabled = False
                boutonConnexPort.Enabled = False
                combo_port.Enabled = False
                boutonFermer.Enabled = True
                GlassButton1.Enabled = True
                boutonEnregistrerCampagne.Enabled = True
                group_info.Enabled = True
                boutonDeconnecter.Enabled = True
                boutonViderMemoire.Enabled = True

                Me.Refresh()

                Enregistre()

            End If

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub Enregistre()

        Dim i As Integer = 0

        Dim longueur_camp2 As Integer

        Dim trame_commande() As Byte

        Dim index As Integer
        'Variable des boucles "for"
        Dim bcl3 As Integer
        Dim bcl5 As Integer

        Dim nbr_serie_x1, nbr_serie_x2 As Integer 'Nombre de série X dans la boucle s "x"

        nbr_octets_lus = 0

        Dim numero_boucle As Integer = 0

        ' Walks tabReponse from offset 0, skipping bytes until one of the three campaign markers
        ' appears. Each record is copied from its marker into trame_commande starting at index 2
        ' and passed to CreationFichier, until as many records as label_nb_camp_res announces have
        ' been written. If fewer markers than announced are found, the scan runs past the end of
        ' tabReponse, and the resulting exception shows the unloading error.
        Try

            ReDim numCampErreur(CInt(label_nb_camp_res.Text) - 1)

            While numero_boucle <= CInt(label_nb_camp_res.Text) - 1

                If tabReponse(nbr_octets_lus) = &HAA Then

                    ' Use-only records have a fixed size: 34 slots, filled with 32 bytes copied
                    ' from the marker onward.
                    ReDim trame_commande(33)
                    trame_commande(0) = CType(CInt(label_nb_camp_res.Text) \ 256, Byte)
                    trame_commande(1) = CType(CInt(label_nb_camp_res.Text) Mod 256, Byte)

                    For index = 2 To trame_commande.Length - 1
                        'Remplissage de la trame de création de fichier de mode utilisation
                        trame_commande(index) = tabReponse(nbr_octets_lus)
                        nbr_octets_lus = nbr_octets_lus + 1

                    Next

                    'Appel de la fonction de création de fichier
                    CreationFichier(trame_commande, 3, trame_commande.Length - 1, numero_boucle, True)
                    ' Stepping back one makes the next pass look at the last copied byte; if it is
                    ' not a marker, the Else branch moves on, so the net advance equals the record
                    ' length.
                    nbr_octets_lus = nbr_octets_lus - 1
                    numero_boucle = numero_boucle + 1

                ElseIf tabReponse(nbr_octets_lus) = &HBB Then
                    ' The series count sits 28 and 29 bytes after the marker, which land at trame
                    ' indices 30 and 31, where CreationFichier reads it. Counts above 16300 are
                    ' capped, and the excess is kept in longueur_camp2 so the cursor can jump over
                    ' it.
                    nbr_serie_x1 = tabReponse(nbr_octets_lus + 29) * 256 + tabReponse(nbr_octets_lus + 28)
                    longueur_camp2 = 0
                    If nbr_serie_x1 > 16300 Then
                        longueur_camp2 = nbr_serie_x1 - 16300
                        nbr_serie_x1 = 16300
                    End If
                    ' An array of 34 + 4*count slots, so the copy takes 32 + 4*count bytes from
                    ' the marker onward.
                    ReDim trame_commande(33 + (nbr_serie_x1 * 4))

                    trame_commande(0) = CInt(label_nb_camp_res.Text) \ 256
                    trame_commande(1) = CInt(label_nb_camp_res.Text) Mod 256

                    For bcl3 = 2 To trame_commande.Length - 1
                        trame_commande(bcl3) = tabReponse(nbr_octets_lus)
                        nbr_octets_lus = nbr_octets_lus + 1
                    Next

                    CreationFichier(trame_commande, 3, trame_commande.Length - 1, numero_boucle, True)
                    nbr_octets_lus = nbr_octets_lus - 1

                    ' A nonzero Integer converts to True. Example for a count of 16305: the excess
                    ' is 5 values, or 20 bytes. The cursor first sits on the last copied byte and
                    ' then moves 16 bytes on, four bytes before the end of those 20. From there
                    ' the byte-by-byte scan continues.
                    If longueur_camp2 Then
                        nbr_octets_lus = nbr_octets_lus + ((longueur_camp2 - 1) * 4)
                    End If
                    numero_boucle = numero_boucle + 1

                ElseIf tabReponse(nbr_octets_lus) = &HCC Then
                    ' Continuous records keep their count 10 and 11 bytes after the marker (trame
                    ' indices 12 and 13) and need 16 + 8*count slots, one 8-byte entry per series;
                    ' no cap applies here.
                    nbr_serie_x2 = tabReponse(nbr_octets_lus + 11) * 256 + tabReponse(nbr_octets_lus + 10)
                    ReDim trame_commande(15 + (nbr_serie_x2 * 8))
                    trame_commande(0) = CInt(label_nb_camp_res.Text) \ 256
                    trame_commande(1) = CInt(label_nb_camp_res.Text) Mod 256

                    For bcl5 = 2 To trame_commande.Length - 1
                        trame_commande(bcl5) = tabReponse(nbr_octets_lus)
                        nbr_octets_lus = nbr_octets_lus + 1
                    Next

                    CreationFichier(trame_commande, 3, trame_commande.Length - 1, numero_boucle, True)
                    nbr_octets_lus = nbr_octets_lus - 1
                    numero_boucle = numero_boucle + 1
                Else
                    ' Bytes between records that are not markers are skipped one at a time.
                    If nbr_octets_lus >= 0 Then
                        nbr_octets_lus = nbr_octets_lus + 1
                    End If
                End If

            End While

            ' The Text string is compared with an Integer, so VB converts the text to a number; a
            ' count of 1 selects the singular message.
            If (label_nb_camp_res.Text > 1) Then
                MessageBox.Show(String.Concat(INI.GetIni("LIS30", "enregcamp1", cheminlangue), " ", label_nb_camp_res.Text, " ", INI.GetIni("LIS30", "enregcamp2", cheminlangue), "."))
            Else
                MessageBox.Show(INI.GetIni("LIS30", "enregcamp4", cheminlangue) + ".")
            End If


            ' With rep True, the form's DialogResult becomes OK, which also closes the window when
            ' it was shown with ShowDialog.
            If (rep) Then
                DialogResult = Windows.Forms.DialogResult.OK
            End If


            Cursor = Cursors.Arrow
            label_statut.Text = INI.GetIni("LIS30", "appareiltrouv", cheminlangue) + " " + port_com.PortName


        Catch ex As System.Exception
            MessageBox.Show("Erreur lors du déchargement des campagnes")

        End Try

    End Sub

    ''' <summary>
    ''' Each button below switches between the hand and arrow cursors on enter and leave; a leave
    ''' also replaces any wait cursor that was showing.
    ''' </summary>
    Private Sub boutonConnexAuto_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonConnexAuto.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonConnexAuto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonConnexAuto.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonConnexPort_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonConnexPort.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonConnexPort_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonConnexPort.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonReglageHorloge_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonReglageHorloge.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonReglageHorloge_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonReglageHorloge.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonEnregistrerCampagne_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonEnregistrerCampagne.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonEnregistrerCampagne_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonEnregistrerCampagne.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub GlassButton1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GlassButton1.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub GlassButton1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GlassButton1.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonViderMemoire_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonViderMemoire.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonViderMemoire_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonViderMemoire.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonDeconnecter_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonDeconnecter.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonDeconnecter_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonDeconnecter.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub boutonFermer_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonFermer.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub boutonFermer_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonFermer.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub


End Class
