' Stand-in for the light meter's campaign memory (stubs/Instrument): the campaigns the instrument
' holds, read from a plain-text data file (campagnes.txt), and the records that the &HD3 download
' sends for each, as Fenetre_Communication's Enregistre and CreationFichier parse them.
'
' Data file: one item per line, blanks and lines starting with # skipped, numbers with a point.
'   decalage <secondes>                                   offset of the instrument clock from the PC clock
'   uniformite <unite> <jj/mm/aaaa> <hh:mm:ss> <duree>     then lines of readings (lux)
'   temporelle <unite> <jj/mm/aaaa> <hh:mm:ss> <pas>       then lines of readings, one each step
'   cartographie <unite> <ecart1> <ecart2>                 then one line of readings per row
' A reading of -1 is a point without value: the statistics leave it out.

Public Class Campagne

    ''' <summary>&amp;HAA uniformité, &amp;HBB temporelle, &amp;HCC cartographie.</summary>
    Public Marqueur As Byte
    Public Unite As Byte
    Public Debut As Date
    ''' <summary>Durée (&amp;HAA) or pas (&amp;HBB).</summary>
    Public Parametre As Integer
    Public Ecart1, Ecart2 As Single
    ''' <summary>The readings as their lines give them; for &amp;HCC each line is a row.</summary>
    Public Lignes As New List(Of Single())

    ''' <summary>
    ''' The record as the instrument sends it, numbers low byte first:
    ''' &amp;HAA (31 bytes): marker, unit, date u32, time u32, duration u32, min, max, mean, uniformity
    ''' (float32), end byte.
    ''' &amp;HBB (31 + 4·S): marker, unit, step u16, date, time, min, max, mean, uniformity, S u16,
    ''' S readings float32, end byte.
    ''' &amp;HCC (13 + 8·S): marker, unit, two spacings float32, S u16, then per point row u16, column
    ''' u16 (from 1) and reading float32, column by column, end byte.
    ''' Date is day * 1000000 + month * 10000 + year, time hour * 10000 + minute * 100 + second.
    ''' The end byte is the XOR of the record's other bytes.
    ''' </summary>
    Public Function Enregistrement() As Byte()
        Dim flux As New IO.MemoryStream
        Dim ecrivain As New IO.BinaryWriter(flux)
        Dim releves As New List(Of Single)
        For Each ligne In Lignes
            releves.AddRange(ligne)
        Next

        ecrivain.Write(Marqueur)
        ecrivain.Write(Unite)
        If Marqueur = &HCC Then
            ecrivain.Write(Ecart1)
            ecrivain.Write(Ecart2)
            ecrivain.Write(CUShort(releves.Count))
            For colonne = 0 To Lignes(0).Length - 1
                For rang = 0 To Lignes.Count - 1
                    ecrivain.Write(CUShort(rang + 1))
                    ecrivain.Write(CUShort(colonne + 1))
                    ecrivain.Write(Lignes(rang)(colonne))
                Next
            Next
        Else
            If Marqueur = &HBB Then ecrivain.Write(CUShort(Parametre))
            ecrivain.Write(CUInt(Debut.Day * 1000000 + Debut.Month * 10000 + Debut.Year))
            ecrivain.Write(CUInt(Debut.Hour * 10000 + Debut.Minute * 100 + Debut.Second))
            If Marqueur = &HAA Then ecrivain.Write(CUInt(Parametre))

            Dim min = Single.MaxValue, max = Single.MinValue, somme = 0.0, nombre = 0
            For Each valeur In releves
                If valeur <> -1 Then
                    min = Math.Min(min, valeur)
                    max = Math.Max(max, valeur)
                    somme += valeur
                    nombre += 1
                End If
            Next
            ecrivain.Write(min)
            ecrivain.Write(max)
            ecrivain.Write(CSng(somme / nombre))
            ecrivain.Write(CSng(min / (somme / nombre)))

            If Marqueur = &HBB Then
                ecrivain.Write(CUShort(releves.Count))
                For Each valeur In releves
                    ecrivain.Write(valeur)
                Next
            End If
        End If

        Dim fin As Byte = 0
        For Each octet In flux.ToArray()
            fin = fin Xor octet
        Next
        ecrivain.Write(fin)
        Return flux.ToArray()
    End Function

    ''' <summary>Reads the data file described at the top of this file.</summary>
    Public Shared Function Lire(ByVal chemin As String, ByRef decalage As TimeSpan) As List(Of Campagne)
        Dim campagnes As New List(Of Campagne)
        Dim invariant = Globalization.CultureInfo.InvariantCulture
        For Each texte In IO.File.ReadAllLines(chemin)
            Dim mots = texte.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If mots.Length = 0 OrElse mots(0).StartsWith("#") Then Continue For
            Select Case mots(0)
                Case "decalage"
                    decalage = TimeSpan.FromSeconds(Double.Parse(mots(1), invariant))
                Case "uniformite", "temporelle"
                    campagnes.Add(New Campagne With {
                        .Marqueur = If(mots(0) = "uniformite", &HAA, &HBB),
                        .Unite = Byte.Parse(mots(1)),
                        .Debut = Date.ParseExact(mots(2) & " " & mots(3), "dd/MM/yyyy HH:mm:ss", invariant),
                        .Parametre = Integer.Parse(mots(4))})
                Case "cartographie"
                    campagnes.Add(New Campagne With {
                        .Marqueur = &HCC,
                        .Unite = Byte.Parse(mots(1)),
                        .Ecart1 = Single.Parse(mots(2), invariant),
                        .Ecart2 = Single.Parse(mots(3), invariant)})
                Case Else
                    campagnes(campagnes.Count - 1).Lignes.Add(Array.ConvertAll(mots, Function(m) Single.Parse(m, invariant)))
            End Select
        Next
        Return campagnes
    End Function

End Class
