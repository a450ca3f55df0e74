' Stands in for the Windows kernel32 profile (INI) functions GetPrivateProfileStringA and
' WritePrivateProfileStringA, and for kernel32's Sleep, which this host does not have.
' The files are read and written in the Windows ANSI code page (1252). As on Windows, section and
' key names compare case-insensitively, and names and values are trimmed around '='.
Public Module Kernel32
    Private ReadOnly Ansi As Text.Encoding = Text.Encoding.GetEncoding(1252)

    ''' <summary>
    ''' Puts the key's value, or lpDefault when the file, section or key is missing, in
    ''' lpReturnedString, cut to nSize - 1 characters, and returns the number of characters given.
    ''' lpReturnedString is ByRef, where the Windows function fills the caller's buffer.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim valeur As String = If(lpDefault, "")
        If IO.File.Exists(lpFileName) Then
            Dim lignes As New List(Of String)(IO.File.ReadAllLines(lpFileName, Ansi))
            Dim fin As Integer
            Dim debut = ChercherSection(lignes, lpApplicationName, fin)
            Dim i = If(debut >= 0, ChercherCle(lignes, debut, fin, lpKeyName), -1)
            If i >= 0 Then valeur = lignes(i).Substring(lignes(i).IndexOf("="c) + 1).Trim()
        End If
        If valeur.Length > nSize - 1 Then valeur = valeur.Substring(0, nSize - 1)
        lpReturnedString = valeur
        Return valeur.Length
    End Function

    ''' <summary>
    ''' Writes lpKeyName=lpString in the section, creating the file, section or key as needed.
    ''' lpString Nothing deletes the key; lpKeyName Nothing deletes the whole section. Returns False
    ''' when the file cannot be read or written.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Boolean
        Try
            Dim lignes As New List(Of String)
            If IO.File.Exists(lpFileName) Then lignes.AddRange(IO.File.ReadAllLines(lpFileName, Ansi))
            Dim fin As Integer
            Dim debut = ChercherSection(lignes, lpApplicationName, fin)
            If lpKeyName Is Nothing Then
                If debut >= 0 Then lignes.RemoveRange(debut, fin - debut)
            Else
                Dim i = If(debut >= 0, ChercherCle(lignes, debut, fin, lpKeyName), -1)
                If lpString Is Nothing Then
                    If i >= 0 Then lignes.RemoveAt(i)
                ElseIf i >= 0 Then
                    lignes(i) = lpKeyName.Trim() & "=" & lpString
                Else
                    If debut < 0 Then
                        lignes.Add("[" & lpApplicationName.Trim() & "]")
                        debut = lignes.Count - 1
                        fin = lignes.Count
                    End If
                    ' A new key goes after the section's last line that is not blank.
                    While fin > debut + 1 AndAlso lignes(fin - 1).Trim() = ""
                        fin -= 1
                    End While
                    lignes.Insert(fin, lpKeyName.Trim() & "=" & lpString)
                End If
            End If
            IO.File.WriteAllLines(lpFileName, lignes, Ansi)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    ' Returns the index of the section's "[name]" line, or -1; fin gets the index of the next
    ' section's line, or the line count.
    Private Function ChercherSection(ByVal lignes As List(Of String), ByVal section As String, ByRef fin As Integer) As Integer
        Dim debut = -1
        For i = 0 To lignes.Count - 1
            Dim ligne = lignes(i).Trim()
            If ligne.StartsWith("[") AndAlso ligne.IndexOf("]"c) > 0 Then
                If debut >= 0 Then
                    fin = i
                    Return debut
                End If
                If String.Equals(ligne.Substring(1, ligne.IndexOf("]"c) - 1).Trim(), section.Trim(), StringComparison.OrdinalIgnoreCase) Then debut = i
            End If
        Next
        fin = lignes.Count
        Return debut
    End Function

    ' Returns the index of the "key=value" line between debut and fin, or -1.
    Private Function ChercherCle(ByVal lignes As List(Of String), ByVal debut As Integer, ByVal fin As Integer, ByVal cle As String) As Integer
        For i = debut + 1 To fin - 1
            Dim egal = lignes(i).IndexOf("="c)
            If egal >= 0 AndAlso String.Equals(lignes(i).Substring(0, egal).Trim(), cle.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Module
