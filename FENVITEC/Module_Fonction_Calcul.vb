' Static helpers for file comparison, array statistics, grid-neighbour arithmetic,
' point-to-segment distance and value formatting; the class holds no state of its own and only
' reads uniteRel to pick the unit text. File checks chain from CompareDansDossier to CompareFiles,
' which rejects on length before hashing both files with ComputeFileHashUsingHMACSHA1. The min and
' mean helpers treat -1 as an absent value. The neighbour helpers read one flat array as
' consecutive groups of nbligne + 1 values, so ±1 moves within a group and ±(nbligne + 1) moves to
' the same position in the adjacent group.
Imports System
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports System.Math
Imports System.Text
Imports System.Globalization


Public Class Module_Fonction_Calcul

    '*******************************************************************************************
    '*
    '* Récupération du repertoire ( appelé par Fonction_public ) à partir du nom d'un fichier
    '*
    '*******************************************************************************************
    Public Shared Function RecupereRepertoire(ByVal dossier As String) As String
        Dim nomrepertoire As String = ""
        ' Mid is 1-based and LastIndexOf is 0-based, so this takes the five characters just before
        ' the last backslash or slash: "C:\Data\12345\f.ldu" gives "12345". With fewer than five characters
        ' before it, or no separator at all, the start falls below 1 and Mid throws.
        nomrepertoire = Mid(dossier, dossier.LastIndexOfAny("\/".ToCharArray) - 4, 4 + 1)
        Return nomrepertoire

    End Function

    '*******************************************************************************************
    '*
    '* Pour savoir si un fichier identique existe déjà dans le répertoire
    '*
    '*******************************************************************************************
    Public Shared Function CompareDansDossier(ByVal fichier As String, ByVal dossier As String) As Boolean
        CompareDansDossier = False

        Dim fichier2 As String
        Dim fichiers As String()

        ' Only files directly inside dossier are listed, not those in subfolders; a folder that
        ' does not exist makes GetFiles throw.
        fichiers = System.IO.Directory.GetFiles(dossier)

        ' The loop does not stop at the first match, so every file is opened and compared; an
        ' exception from CompareFiles, such as a file that cannot be opened, ends the scan and
        ' propagates to the caller.
        For Each fichier2 In fichiers
            If (CompareFiles(fichier, fichier2)) Then
                CompareDansDossier = True
            Else
            End If
        Next

    End Function
    '*******************************************************************************************
    '*
    '* Pour savoir si deux fichiers sont identiques
    '*
    '*******************************************************************************************
    Private Shared Function CompareFiles(ByVal filePathOne As String, ByVal filePathTwo As String) As Boolean
        ' Paths with equal text count as identical files without touching the disk, so fichier
        ' matches itself when its path text equals the listed entry.
        If (filePathOne = filePathTwo) Then Return True

        ' The first stream is opened before the second so that, if the second open fails, the
        ' Catch can close the first one before rethrowing.
        Dim fichierUn As New IO.FileStream(filePathOne, IO.FileMode.Open)
        Dim fichierDeux As IO.FileStream
        Try
            fichierDeux = New IO.FileStream(filePathTwo, IO.FileMode.Open)
        Catch
            fichierUn.Close()
            Throw
        End Try

        'Fichier de même longueur sinon différent, inutile de poursuivre
        If fichierUn.Length <> fichierDeux.Length Then
            fichierUn.Close()
            fichierDeux.Close()
            Return False
        End If

        ' Both streams are closed before hashing because ComputeFileHashUsingHMACSHA1 reopens each
        ' file by its path.
        fichierUn.Close()
        fichierDeux.Close()

        'On récupère la clé de hashage
        Dim fichierUnHash() As Byte = ComputeFileHashUsingHMACSHA1(filePathOne)
        Dim fichierDeuxHash() As Byte = ComputeFileHashUsingHMACSHA1(filePathTwo)

        'Manifestement les fichiers sont identique, mais dans le doute on compare individuellement tous les bytes
        Dim estIdentique As Boolean = True
        ' HMACSHA1 always returns 20 bytes, so both arrays share the bounds 0 to 19 and the index
        ' never runs past the second array.
        For i As Integer = 0 To UBound(fichierUnHash)
            If fichierUnHash(i) <> fichierDeuxHash(i) Then
                estIdentique = False
                Exit For
            End If
        Next

        Return estIdentique
    End Function
    '*******************************************************************************************
    '*
    '* Hashage d'un fichier
    '*
    '*******************************************************************************************
    Public Shared Function ComputeFileHashUsingHMACSHA1(ByVal filePath As String) As Byte()
        ' A fixed key makes the hash depend only on file content, so two calls on equal files
        ' yield equal hashes and CompareFiles can compare them.
        Dim ByteHolder() As Byte = New System.Text.UnicodeEncoding().GetBytes("HashingKey")
        Dim hmac As New System.Security.Cryptography.HMACSHA1(ByteHolder, True)
        ' Opened for reading only; ComputeHash reads the stream to its end, and it is closed
        ' before the hash is returned.
        Dim stream As System.IO.Stream = New System.IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim hash() As Byte = hmac.ComputeHash(stream)
        stream.Close()
        Return hash
    End Function
    '*******************************************************************************************
    '*
    '* Cherche dans le tableau passé à l'argument la valeur minimum
    '*
    '*******************************************************************************************
    Public Shared Function ChercherMin(ByVal tableau() As Double) As Double
        Dim i As Integer
        Dim min As Double


        ' 200000 is the starting bound, so it is returned for an empty array, an array holding
        ' only -1, or one whose values are all at least 200000. Example: {5, -1, 3} gives 3.
        min = 200000

        For i = 0 To tableau.Length - 1
            ' -1 marks an absent value and is skipped.
            If tableau(i) <> -1 Then
                If tableau(i) < min Then
                    min = tableau(i)
                End If
            Else

            End If

        Next
        ChercherMin = min

    End Function
    '*******************************************************************************************
    '*
    '* Cherche dans le tableau passé à l'argument la valeur maximum
    '*
    '*******************************************************************************************
    Public Shared Function ChercherMax(ByVal tableau() As Double) As Double

        Dim i As Integer
        Dim max As Double
        ' Starting at 0 means negative values, including -1, never win; an empty or all-negative
        ' array returns 0. Example: {5, -1, 3} gives 5.
        max = 0

        For i = 0 To tableau.Length - 1
            If tableau(i) > max Then
                max = tableau(i)
            End If

        Next
        ChercherMax = max
    End Function
    '*******************************************************************************************
    '*
    '* Calcule la moyenne des valeurs du tableau passé à l'argument
    '*
    '*******************************************************************************************
    Public Shared Function CalculMoy(ByVal tab() As Double) As Double
        Dim i As Integer
        Dim nb As Integer
        nb = 0
        Dim moyenne As Double
        moyenne = 0

        For i = 0 To tab.Length - 1
            ' -1 values are left out of both the sum and the count: {4, -1, 8} gives 12 / 2 = 6.
            If (tab(i) <> -1) Then
                moyenne = moyenne + tab(i)
                nb = nb + 1
            End If
        Next
        ' With no value other than -1, nb is 0 and the Double division yields NaN rather than an
        ' error.
        moyenne = moyenne / nb

        Return moyenne
    End Function
    '*******************************************************************************************
    '*
    '* Calcul de la ligne la plus proche par rapport à un point
    '*
    '*******************************************************************************************
    Public Shared Function DistToSegment( _
                    ByVal px As Double, ByVal py As Double, _
                    ByVal X1 As Double, ByVal Y1 As Double, _
                    ByVal X2 As Double, ByVal Y2 As Double) _
                    As Double

        Dim dx As Double = X2 - X1
        Dim dy As Double = Y2 - Y1
        If (dx = 0) And (dy = 0) Then
            ' It's a point not a line segment.
            dx = px - X1
            dy = py - Y1
            Return Math.Sqrt(dx * dx + dy * dy)
        End If

        ' Calculate the t that minimizes the distance.
        Dim t As Double = ((px - X1) * dx + (py - Y1) * dy) / _
            (dx * dx + dy * dy)

        ' See if this represents one of the segment's
        ' end points or a point in the middle.
        Dim closestX As Double
        Dim closestY As Double
        ' t is the position of the perpendicular foot along the segment, 0 at (X1, Y1) and 1 at
        ' (X2, Y2); outside that range the nearer endpoint is used. Example: point (3, 1) with
        ' segment (0, 0)-(2, 0) gives t = 6 / 4 = 1.5, so the distance is to (2, 0), √2 ≈ 1.414.
        If t < 0 Then
            dx = px - X1
            dy = py - Y1
            closestX = X1
            closestY = Y1
        ElseIf t > 1 Then
            dx = px - X2
            dy = py - Y2
            closestX = X2
            closestY = Y2
        Else
            ' Inside the segment the foot is interpolated: point (1, 1) on the same segment gives
            ' t = 0.5, foot (1, 0), distance 1.
            closestX = X1 + t * dx
            closestY = Y1 + t * dy
            dx = px - closestX
            dy = py - closestY
        End If

        Return Math.Sqrt(dx * dx + dy * dy)
    End Function
    '*******************************************************************************************
    '*
    '* Calcul du point intermédiaire entre deux points qui ne sont pas des valeurs réelles (interpolation)
    '*
    '*******************************************************************************************
    Public Shared Function CalculNonValeur(ByVal tableau() As Double, ByVal indice As Integer, ByVal nbligne As Integer, ByVal _
    nbcolonne As Integer) As Double
        Dim i As Integer
        Dim Nvtableau(3) As Double
        Dim y As Double
        i = 0

        ' With nbcolonne 0 no neighbours are searched; the second-to-last element is returned, or
        ' 0 when the array has fewer than two elements.
        If nbcolonne = 0 Then
            If tableau.Length > 1 Then
                CalculNonValeur = tableau(tableau.Length - 2)
            End If
            Exit Function
        End If
        ' Previous value in the same group, taken only when indice is not first in its group; here
        ' and in the three tests below, a zero is treated as absent and skipped.
        If ((indice) Mod (nbligne + 1) <> 0) Then
            If (tableau(indice - 1) <> 0) Then
                Nvtableau(i) = tableau(indice - 1)
                i = i + 1
            End If

        End If
        ' Next value in the same group, taken only when indice is not last in its group.
        If ((indice + 1) Mod (nbligne + 1) <> 0) Then
            If (tableau(indice + 1) <> 0) Then
                Nvtableau(i) = tableau(indice + 1)
                i = i + 1
            End If

        End If
        ' Same position in the previous group, when one exists.
        If (indice >= (nbligne + 1)) Then
            If (tableau(indice - (nbligne + 1)) <> 0) Then
                Nvtableau(i) = tableau(indice - (nbligne + 1))
                i = i + 1

            End If

        End If
        ' Same position in the next group, when one exists.
        If (indice < (tableau.Length - (nbligne + 1))) Then
            If (tableau(indice + (nbligne + 1)) <> 0) Then
                Nvtableau(i) = tableau(indice + (nbligne + 1))
                i = i + 1
            End If


        End If
        ' Averages the non-zero neighbours found, at most four. Example: nbligne 2 with nine
        ' values and indice 4 reads indices 3, 5, 1 and 7; with values 10, 0, 20 and 30 the zero
        ' is dropped and the result is 60 / 3 = 20. With no non-zero neighbour the result is 0.
        For j As Integer = 0 To i - 1
            y = y + Nvtableau(j)
        Next
        If i > 0 Then
            y = y / i
        End If
        CalculNonValeur = y
    End Function
    '*******************************************************************************************
    '*
    '* 	Calcule de la moyenne pour le histogramme
    '*
    '*******************************************************************************************
    Public Shared Function AfficheMoyenne(ByVal tableau() As Double, ByVal indice As Integer, ByVal nbligne As Integer, ByVal _
    nbcolonne As Integer) As String
        Dim i As Integer
        Dim Nvtableau(3) As Double
        Dim y As String
        i = 0
        y = ""
        ' Same four neighbours as CalculNonValeur and in the same order, but zeros are kept and
        ' nothing is averaged.
        If ((indice) Mod (nbligne + 1) <> 0) Then

            Nvtableau(i) = tableau(indice - 1)
            i = i + 1

        End If
        If ((indice + 1) Mod (nbligne + 1) <> 0) Then

            Nvtableau(i) = tableau(indice + 1)
            i = i + 1

        End If
        If (indice >= (nbligne + 1)) Then

            Nvtableau(i) = tableau(indice - (nbligne + 1))
            i = i + 1

        End If
        If (indice < (tableau.Length - (nbligne + 1))) Then

            Nvtableau(i) = tableau(indice + (nbligne + 1))
            i = i + 1

        End If
        For j As Integer = 0 To i - 1
            ' Each neighbour is appended after " : " as text in the current culture, so neighbours
            ' 10 and 20 give " : 10 : 20"; with no neighbour the result is an empty string.
            y = y & " : " & Nvtableau(j)
        Next
        AfficheMoyenne = y
    End Function
    '*******************************************************************************************
    '*
    '* Recherche la premiere valeur en dehors du tableau (bords des données)
    '*
    '*******************************************************************************************
    Public Shared Function CalculValeurBord(ByVal tableau() As Double, ByVal indice As Integer, ByVal nbligne As Integer, ByVal _
    nbcolonne As Integer) As Double
        Dim i As Integer
        i = 0
        Dim y As Double

        ' The four tests are alternatives: indice first or last in its group, or in the first or
        ' last group. On any edge the element itself is returned, while an interior indice leaves
        ' y at 0. Example: nbligne 2 with nine values, indice 3 returns tableau(3) and indice 4
        ' returns 0.
        If ((indice) Mod (nbligne + 1) = 0) Then

            y = tableau(indice)

        End If
        If ((indice + 1) Mod (nbligne + 1) = 0) Then

            y = tableau(indice)

        End If
        If (indice < (nbligne + 1)) Then

            y = tableau(indice)

        End If
        If (indice >= (tableau.Length - (nbligne + 1))) Then

            y = tableau(indice)

        End If

        CalculValeurBord = y
    End Function
    Public Shared Function NombreNouvelValeurs(ByVal nbligne As Integer, ByVal nbcolonne As Integer) As Integer
        ' Equals the number of cells in a one-cell frame around a grid of nbligne + 1 by nbcolonne
        ' + 1: nbligne 2 and nbcolonne 2 give 6 + 6 + 4 = 16, which is 5 × 5 minus 3 × 3.
        NombreNouvelValeurs = 2 * (nbligne + 1) + 2 * (nbcolonne + 1) + 4
    End Function

    '*******************************************************************************************
    '*
    '* Mets en forme l'affichage des valeurs (passage de Lx à Klx )
    '*
    '*******************************************************************************************
    Public Shared Function FormatValeur(ByVal val As Double) As String
        Dim chaine2 As String

        chaine2 = ""

        ' uniteRel 0 selects the lx suffix and any other value selects fc. Below 100, lx keeps one
        ' decimal while fc keeps two, and negative values also land here.
        If (val < 100) Then
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 1) + " lx"
            Else
                chaine2 = FormatNumber(val, 2) + " fc"
            End If

        ElseIf (val >= 100 And val < 1000) Then
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 1) + " lx"
            Else
                chaine2 = FormatNumber(val, 1) + " fc"
            End If
        ElseIf (val >= 1000 And val < 10000) Then
            ' From 1000 upward the value is shown in thousands, with fewer decimals as it grows:
            ' 2500 gives 2.500 Klx, 25000 gives 25.00 Klx and 150000 gives 150.0 Klx, with
            ' separators taken from the current culture.
            val = val / 1000
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 3) + " Klx"
            Else
                chaine2 = FormatNumber(val, 3) + " Kfc"
            End If
        ElseIf (val >= 10000 And val < 100000) Then
            val = val / 1000
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 2) + " Klx"
            Else
                chaine2 = FormatNumber(val, 2) + " Kfc"
            End If
        Else
            val = val / 1000
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 1) + " Klx"
            Else
                chaine2 = FormatNumber(val, 1) + " Kfc"
            End If

        End If
        Return chaine2
    End Function

    '*******************************************************************************************
    '*
    '* Mets en forme l'affichage des valeurs sans unité
    '*
    '*******************************************************************************************
    Public Shared Function FormatValeurSanstexte(ByVal val As Double) As String
        Dim chaine2 As String
        Dim ci As CultureInfo = New CultureInfo("en-US", False)
        Dim nf As NumberFormatInfo = ci.NumberFormat
        nf.CurrencyGroupSeparator = ","
        chaine2 = ""

        ' Decimals fall from 2 below 100, to 1 below 1000, to 0 from 1000 up, and the unit setting
        ' does not change the result. Example: 12.345 gives 12.35 and 1234.5 gives 1,235 in an
        ' English culture.
        If (val < 100) Then
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 2)
            Else
                chaine2 = FormatNumber(val, 2)
            End If

        ElseIf (val >= 100 And val < 1000) Then
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 1)
            Else
                chaine2 = FormatNumber(val, 1)
            End If
        ElseIf (val >= 1000 And val < 10000) Then
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 0)
            Else
                chaine2 = FormatNumber(val, 0)
            End If
        ElseIf (val >= 10000 And val < 100000) Then
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 0)
            Else
                chaine2 = FormatNumber(val, 0)
            End If
        Else
            If uniteRel = 0 Then
                chaine2 = FormatNumber(val, 0)
            Else
                chaine2 = FormatNumber(val, 0)
            End If

        End If
        nf.CurrencyGroupSeparator = " "
        Return chaine2
    End Function


End Class
