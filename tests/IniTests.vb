' The profile functions of stubs/Kernel32.vb, called the way FENVITEC/INI.vb calls them.
Public Class IniTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own random file in the
    ''' temp folder.
    ''' </summary>
    Private ReadOnly fichier As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".ini")

    ' Same call as INI.GetIni: a 500-character buffer and "Null" as the default.
    Private Function Lire(ByVal section As String, ByVal cle As String) As String
        Dim xChaine As String = Space(500)
        ' The call returns the number of characters copied, without the terminating null, and
        ' writes them at the start of the space-filled buffer.
        Dim xNetos = GetPrivateProfileString(section, cle, "Null", xChaine, Len(xChaine), fichier)
        ' Keeping only the returned count drops the trailing spaces of the 500-character buffer.
        Return Left(xChaine, xNetos)
    End Function

    <Fact>
    Public Sub Lit_Un_Fichier_De_Langue_Windows()
        ' The file is encoded in Windows-1252 and has a comment line, a capitalised section and
        ' spaces around the key and value. The reads expect case-insensitive section and key names
        ' and a trimmed value.
        IO.File.WriteAllBytes(fichier, Text.Encoding.GetEncoding(1252).GetBytes("; langue" & vbCrLf & "[Commun]" & vbCrLf & "valider   =  Réglé " & vbCrLf & "[menu]" & vbCrLf & "valider=Autre" & vbCrLf))
        Assert.Equal("Réglé", Lire("commun", "VALIDER"))
        Assert.Equal("Null", Lire("commun", "absent"))
        Assert.Equal("Null", Lire("absente", "valider"))
        IO.File.Delete(fichier)
        ' Once the file is deleted, the read falls back to the "Null" default, like a missing key.
        Assert.Equal("Null", Lire("commun", "valider"))
    End Sub

    <Fact>
    Public Sub Ecrit_Remplace_Et_Efface()
        Assert.True(WritePrivateProfileString("data", "langue", "Français", fichier))
        Assert.True(WritePrivateProfileString("fond", "type", "1", fichier))
        Assert.True(WritePrivateProfileString("DATA", "couleur1", "été", fichier))
        Assert.True(WritePrivateProfileString("data", "langue", "English", fichier))
        ' "DATA" lands in the existing "data" section, which keeps its first spelling. The
        ' replaced key keeps its place, and the new key goes at the end of its section.
        Assert.Equal({"[data]", "langue=English", "couleur1=été", "[fond]", "type=1"}, IO.File.ReadAllLines(fichier, Text.Encoding.GetEncoding(1252)))

        ' A Nothing value removes that key only, and the other keys of the section stay.
        Assert.True(WritePrivateProfileString("data", "langue", Nothing, fichier))
        Assert.Equal("Null", Lire("data", "langue"))
        Assert.Equal("été", Lire("data", "couleur1"))

        ' A Nothing key removes the whole section.
        Assert.True(WritePrivateProfileString("data", Nothing, Nothing, fichier))
        Assert.Equal({"[fond]", "type=1"}, IO.File.ReadAllLines(fichier))
        ' The path treats an existing file as a folder, so the write fails and returns False.
        Assert.False(WritePrivateProfileString("fond", "type", "2", IO.Path.Combine(fichier, "absent", "f.ini")))
        IO.File.Delete(fichier)
    End Sub

    <Fact>
    Public Sub Coupe_La_Valeur_A_499_Caracteres()
        WritePrivateProfileString("commun", "long", New String("x"c, 600), fichier)
        ' The 500-character buffer holds at most 499 characters plus the terminating null, so the
        ' 600-character value comes back cut to 499.
        Assert.Equal(New String("x"c, 499), Lire("commun", "long"))
        IO.File.Delete(fichier)
    End Sub
End Class
