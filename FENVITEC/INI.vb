''' <summary>
''' Reads, writes and clears INI-file entries through the Windows private-profile functions, where
''' the first argument names the section and the second names the key within it.
''' </summary>
Module INI

    Function GetIni(ByRef Appli1 As String, ByRef Section1 As String, ByRef Fichier1 As String) As String
        Dim xNetos As Short
        Dim xChaine As String
        xChaine = Space(500)
        ' "Null" is returned when the key is missing, and the call returns how many characters it
        ' copied into the 500-space buffer.
        xNetos = GetPrivateProfileString(Appli1, Section1, "Null", xChaine, Len(xChaine), Fichier1)
        If xNetos <> 0 And Left(xChaine, xNetos) <> "Null" Then GetIni = Left(xChaine, xNetos) Else GetIni = ""
    End Function

    'Fonction permettant d'effacer le contenu d'une section complète
    Function ResetIni(ByRef Appli1 As String, ByRef Section1 As String, ByRef Fichier1 As String) As Short
        ' A null key deletes the whole section. A null value deletes only that key.
        If Section1 = "" Then ResetIni = CShort(WritePrivateProfileString(Appli1, Nothing, Nothing, Fichier1)) Else ResetIni = CShort(WritePrivateProfileString(Appli1, Section1, Nothing, Fichier1))
    End Function

    'Fonction permettant d'écrire des informations dans les fichiers de langue
    Function SetIni(ByRef Appli As String, ByRef section As String, ByRef valeur As String, ByRef fichier As String) As Short
        SetIni = CShort(WritePrivateProfileString(Appli, section, valeur, fichier))
    End Function
End Module
