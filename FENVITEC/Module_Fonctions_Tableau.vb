Public Class Module_Fonctions_Tableau
    'Cette fonction permet de TRIER UN TABLEAU DES POINTS
    'en ordre croissant ou décroissant (axe X ou Y)
    Public Shared Sub TriTableau(ByRef tab() As System.Drawing.PointF, ByVal ordre As String, ByVal axe As String)
        Dim i As Integer, j As Integer, x As Integer, y As Integer, w As Integer, z As Integer, a As Integer, b As Integer
        Dim p_tmp As System.Drawing.PointF
        ' Only "sup" gives descending order, and any other value gives ascending. Any axe other
        ' than lowercase "y" sorts on X.
        If ordre = "sup" Then
            If axe = "y" Then
                ' After the inner loop, tab(x) holds the extreme of the remaining range. Equal
                ' keys are swapped as well, so points with the same coordinate do not keep their
                ' order.
                For x = 0 To tab.Length - 1
                    p_tmp = tab(x)
                    For y = x To tab.Length - 1
                        If tab(y).Y >= p_tmp.Y Then
                            p_tmp = tab(y)
                            tab(y) = tab(x)
                            tab(x) = p_tmp
                        End If
                    Next
                Next
            Else
                For w = 0 To tab.Length - 1
                    p_tmp = tab(w)
                    For z = w To tab.Length - 1
                        If tab(z).X >= p_tmp.X Then
                            p_tmp = tab(z)
                            tab(z) = tab(w)
                            tab(w) = p_tmp
                        End If
                    Next
                Next
            End If
        Else
            If axe = "y" Then
                For i = 0 To tab.Length - 1
                    p_tmp = tab(i)
                    For j = i To tab.Length - 1
                        If tab(j).Y <= p_tmp.Y Then
                            p_tmp = tab(j)
                            tab(j) = tab(i)
                            tab(i) = p_tmp
                        End If
                    Next
                Next
            Else
                For a = 0 To tab.Length - 1
                    p_tmp = tab(a)
                    For b = a To tab.Length - 1
                        If tab(b).X <= p_tmp.X Then
                            p_tmp = tab(b)
                            tab(b) = tab(a)
                            tab(a) = p_tmp
                        End If
                    Next
                Next
            End If
        End If
    End Sub
    'Cette sub permet de NETTOYER UN TABLEAU DE POINTS :
    'si un des échantillons a une valeur nulle(0),
    'ce pt ne sera pas mis dans le chemin
    Public Shared Sub NettoieTableau(ByRef tableau() As System.Drawing.PointF, ByVal valeur() As Double)
        Dim i As Integer
        Dim index As Integer = 0
        For i = 0 To valeur.Length - 1
            If valeur(i) <> 0 Then
                index = index + 1
            End If
        Next
        ' The array is never shrunk below one slot, even when every sample is 0. The leading
        ' entries are kept as they were, and the entries past the count of non-zero samples are
        ' dropped.
        If index = 0 Then
            index = 1
        End If
        ReDim Preserve tableau(index - 1)
    End Sub
    'Cette sub permet de CREER LE CHEMIN que l'application va
    'tracer en ne mettant pas les pts dont la valeur est
    'nulle(0)
    Public Shared Sub CreerChemin(ByRef tableau_partie() As System.Drawing.PointF, ByVal tableau() As System.Drawing.PointF, ByVal valeur() As Double, ByRef q As Integer)
        ' q is the running write position and is passed back to the caller, so several calls can
        ' append to the same path. tableau_partie needs room for q plus the non-zero count, and
        ' valeur needs at least tableau.Length entries.
        For i As Integer = 0 To tableau.Length - 1
            If valeur(i) <> 0 Then
                tableau_partie(q) = tableau(i)
                q = q + 1
            End If
        Next
    End Sub
    'Cette sub permet d'Ordonner les valeurs, les commentaires et
    'les non valeurs selon le sens voulu.
    Public Overloads Shared Sub OrdonnerTableau(ByRef tabOrd() As Double, ByRef tabComOrd() As String, ByRef tabNonValOrd() As Double, ByVal sens As Integer, ByVal nbligne As Integer, ByVal nbcolonne As Integer, ByVal origine As Integer)
        Dim i, j, k As Integer
        k = 0
        ' The data is read column by column, each column holding nbligne+1 entries, with
        ' nbcolonne+1 columns. All three arrays need at least tabOrd.Length entries, because the
        ' copy loop indexes them all by that length.
        Dim tabOrdoTempo(tabOrd.Length - 1) As Double
        Dim tabComOrdoTempo(tabComOrd.Length - 1) As String
        Dim tabNonValOrdoTempo(tabNonValOrd.Length - 1) As Double
        For i = 0 To tabOrd.Length - 1
            tabOrdoTempo(i) = tabOrd(i)
            tabComOrdoTempo(i) = tabComOrd(i)
            tabNonValOrdoTempo(i) = tabNonValOrd(i)
        Next
        Select Case sens
            'sens = 1 de bas en haut puis droite
            Case 1
                ' Each column is read backwards. Example: with nbligne 2, the order is 2,1,0 then
                ' 5,4,3.
                k = 0
                For i = 1 To nbcolonne + 1
                    For j = 1 To nbligne + 1
                        tabOrd(k) = tabOrdoTempo(i * (nbligne + 1) - j)
                        tabComOrd(k) = tabComOrdoTempo(i * (nbligne + 1) - j)
                        tabNonValOrd(k) = tabNonValOrdoTempo(i * (nbligne + 1) - j)
                        k = k + 1
                    Next
                Next
                'sens=2 de haut en bas puis droite
            Case 2
                k = 0
                For j = 1 To nbcolonne + 1
                    For i = 0 To nbligne
                        tabOrd(k) = tabOrdoTempo((j - 1) * (nbligne + 1) + i)
                        tabComOrd(k) = tabComOrdoTempo((j - 1) * (nbligne + 1) + i)
                        tabNonValOrd(k) = tabNonValOrdoTempo((j - 1) * (nbligne + 1) + i)
                        k = k + 1
                    Next
                Next
                'sens=3 de gauche à droite puis vers le bas
            Case 3
                ' This transposes the data, reading one row across all columns. Example: with
                ' nbligne 1 and nbcolonne 2, the order is 0,2,4,1,3,5.
                k = 0
                For j = 0 To nbligne
                    For i = 0 To nbcolonne
                        tabOrd(k) = tabOrdoTempo(j + i * (nbligne + 1))
                        tabComOrd(k) = tabComOrdoTempo(j + i * (nbligne + 1))
                        tabNonValOrd(k) = tabNonValOrdoTempo(j + i * (nbligne + 1))
                        k = k + 1
                    Next
                Next
                'sens = 4 de droite à gauche puis en bas
            Case 4
                k = 0
                For j = 0 To nbligne
                    For i = nbcolonne To 0 Step -1
                        tabOrd(k) = tabOrdoTempo(j + i * (nbligne + 1))
                        tabComOrd(k) = tabComOrdoTempo(j + i * (nbligne + 1))
                        tabNonValOrd(k) = tabNonValOrdoTempo(j + i * (nbligne + 1))
                        k = k + 1
                    Next
                Next
                'sens=5 => ordre inverse!
            Case 5
                For i = tabOrdoTempo.Length - 1 To 0 Step -1
                    tabOrd(k) = tabOrdoTempo(i)
                    tabComOrd(k) = tabComOrdoTempo(i)
                    tabNonValOrd(k) = tabNonValOrdoTempo(i)
                    k = k + 1
                Next
                'sens=6 de bas en haut puis de droite à gauche
            Case 6
                ' The columns run from last to first, and each column is read backwards.
                k = 0
                For i = nbcolonne To 0 Step -1
                    For j = 0 To nbligne
                        tabOrd(k) = tabOrdoTempo(i * (nbligne + 1) + (nbligne - j))
                        tabComOrd(k) = tabComOrdoTempo(i * (nbligne + 1) + (nbligne - j))
                        tabNonValOrd(k) = tabNonValOrdoTempo(i * (nbligne + 1) + (nbligne - j))
                        k = k + 1
                    Next
                Next
                'Sens = 7 de gauche à droite puis de haut en bas 
            Case 7

                'Sens = 8 de droite à gauche puis de haut en bas
            Case 8

        End Select
    End Sub
    'Cette sub permet d'Ordonner les valeurs, sans ordonner
    'les commentiares et les non valeurs.
    Public Overloads Shared Sub OrdonnerTableau(ByRef tabOrd() As Double, ByVal sens As Integer, ByVal nbligne As Integer, ByVal nbcolonne As Integer)
        Dim i, j, k As Integer
        k = 0
        Dim tabOrdoTempo(tabOrd.Length - 1) As Double
        For i = 0 To tabOrd.Length - 1
            tabOrdoTempo(i) = tabOrd(i)
        Next
        Select Case sens
            'sens = 1 de bas en haut puis droite
            Case 1
                k = 0
                For i = 1 To nbcolonne + 1
                    For j = 1 To nbligne + 1
                        tabOrd(k) = tabOrdoTempo(i * (nbligne + 1) - j)
                        k = k + 1
                    Next
                Next
                'sens=2 de haut en bas puis droite
            Case 2
                k = 0
                For j = 1 To nbcolonne + 1
                    For i = 0 To nbligne
                        tabOrd(k) = tabOrdoTempo(nbligne * j + j - 1 - i)
                        k = k + 1
                    Next
                Next
                'sens=3 de gauche à droite puis vers le bas
            Case 3
                k = 0
                For j = 0 To nbligne
                    For i = 0 To nbcolonne
                        tabOrd(k) = tabOrdoTempo(j + i * (nbligne + 1))
                        k = k + 1
                    Next
                Next
                'sens = 4 de droite à gauche puis en bas
            Case 4
                k = 0
                For j = 0 To nbligne
                    For i = 0 To nbcolonne
                        tabOrd(k) = tabOrdoTempo(j + i * (nbligne + 1))
                        k = k + 1
                    Next
                Next
                'sens=5 => ordre inverse!
            Case 5
                For i = tabOrdoTempo.Length - 1 To 0 Step -1
                    tabOrd(k) = tabOrdoTempo(i)
                    k = k + 1
                Next
                'sens=6 de bas en haut puis de droite à gauche
            Case 6
                k = 0
                ' As in the overload with comments, each column here is read backwards. Example:
                ' with nbligne 1 and nbcolonne 2, the order is 5,4,3,2,1,0.
                For i = nbcolonne To 0 Step -1
                    For j = 0 To nbligne
                        tabOrd(k) = tabOrdoTempo(i * (nbligne + 1) + (nbligne - j))
                        k = k + 1
                    Next
                Next
                'Sens = 7 de gauche à droite puis de haut en bas 
            Case 7

                'Sens = 8 de droite à gauche puis de haut en bas
            Case 8

        End Select
    End Sub
    'Cette sub permet d'Ordonner les valeurs, sans ordonner
    'les commentiares et les non valeurs.
    Public Overloads Shared Sub OrdonnerTableau(ByRef tabOrd As List(Of Single), ByVal sens As Integer, ByVal nbligne As Integer, ByVal nbcolonne As Integer)
        Dim i, j, k As Integer
        k = 0
        ' The Singles are copied into Doubles and written back. That round trip keeps each value
        ' exact.
        Dim tabOrdoTempo(tabOrd.Count - 1) As Double
        Dim j_ As Integer
        For i = 0 To tabOrd.Count - 1
            tabOrdoTempo(i) = tabOrd(i)
        Next
        Select Case sens
            'sens = 1 de bas en haut puis droite
            Case 1
                k = 0
                ' The read position starts at the end of the first column and steps back one slot.
                ' When it passes the start of a column, it jumps to the end of the next one. Example: with
                ' 6 entries and nbligne 1, the order is 1,0,3,2,5,4.
                j_ = nbligne
                For i = 0 To nbligne
                    For j = 0 To nbcolonne
                        tabOrd(k) = tabOrdoTempo(j_)
                        k = k + 1
                        j_ = j_ - 1
                        If (j_ + 1) Mod (nbligne + 1) = 0 Then
                            j_ = j_ + 2 * (nbligne + 1)
                        End If
                    Next
                Next
                'sens=2 de haut en bas puis droite
            Case 2
                k = 0
                For j = 1 To nbcolonne + 1
                    For i = 0 To nbligne
                        tabOrd(k) = tabOrdoTempo(nbligne * j + j - 1 - i)
                        k = k + 1
                    Next
                Next
                'sens=3 de gauche à droite puis vers le bas
            Case 3
                k = 0
                For j = 0 To nbligne
                    For i = 0 To nbcolonne
                        tabOrd(k) = tabOrdoTempo(j + i * (nbligne + 1))
                        k = k + 1
                    Next
                Next
                'sens = 4 de droite à gauche puis en bas
            Case 4
                k = 0
                For j = 0 To nbligne
                    For i = 0 To nbcolonne
                        tabOrd(k) = tabOrdoTempo(j + i * (nbligne + 1))
                        k = k + 1
                    Next
                Next
                'sens=5 => ordre inverse!
            Case 5
                For i = tabOrdoTempo.Length - 1 To 0 Step -1
                    tabOrd(k) = tabOrdoTempo(i)
                    k = k + 1
                Next
                'sens=6 de bas en haut puis de droite à gauche
            Case 6
                k = 0
                For i = nbcolonne To 0 Step -1
                    For j = 0 To nbligne
                        tabOrd(k) = tabOrdoTempo(i * (nbligne + 1) + j)
                        k = k + 1
                    Next
                Next
                'Sens = 7 de gauche à droite puis de haut en bas 
            Case 7

                'Sens = 8 de droite à gauche puis de haut en bas
            Case 8

        End Select
    End Sub
    Private Shared Sub RetournerTableau(ByRef tab() As Double)
        Dim i, j As Integer
        Dim tabTemp(tab.Length - 1) As Double
        Dim temp As Double = 0
        ' The reversal goes through a copy and is written back into the same array, so the caller
        ' keeps its reference.
        For i = 0 To tab.Length - 1
            tabTemp(i) = tab(tab.Length - 1 - i)
        Next
        For j = 0 To tab.Length - 1
            tab(j) = tabTemp(j)
        Next
    End Sub
    Public Shared Sub RetournerTableau(ByRef tab As List(Of Single))
        Dim i, j As Integer
        Dim tabTemp(tab.Count - 1) As Double
        Dim temp As Double = 0
        ' The list is reversed in place, so its count is unchanged.
        For i = 0 To tab.Count - 1
            tabTemp(i) = tab(tab.Count - 1 - i)
        Next
        For j = 0 To tab.Count - 1
            tab(j) = tabTemp(j)
        Next
    End Sub
    Private Shared Sub RetournerTableau(ByRef tab() As String)
        Dim i, j As Integer
        Dim tabTemp(tab.Length - 1) As String
        Dim temp As String = 0
        For i = 0 To tab.Length - 1
            tabTemp(i) = tab(tab.Length - 1 - i)
        Next
        For j = 0 To tab.Length - 1
            tab(j) = tabTemp(j)
        Next
    End Sub
    'Cette sub permet de mettre une valeur "" aux commentaires null.
    'Au cours de la reconstruction du tableau des commentaires, il 
    'se peut que cela arrive quand on taille les tailles de boites
    'trop grandes.
    Public Shared Sub NettoisTableauComm(ByRef tabC() As String)
        Dim i As Integer
        For i = 0 To tabC.Length - 1
            ' Only Nothing entries are replaced. Existing empty strings are left as they are.
            If tabC(i) Is Nothing Then
                tabC(i) = ""
            End If
        Next
    End Sub
    'Cette sub permet de préparer les tableaux pour etre
    'transformés en matrice 2D.
    Public Shared Sub ChercherZero(ByVal tabCoor() As Integer, ByRef tabVal() As Double, ByRef tabCom() As String, ByRef tabNonVal() As Double, ByVal nbligne As Integer, ByVal nbcolonne As Integer)
        ' Entries of tabCoor are expected to count 1, 2, 3 within each column. a holds the next
        ' expected number, and evol is the position in the value arrays that matches entry j.
        Dim a As Integer = 1
        Dim i, evol, j As Integer
        evol = 0
        For j = 0 To tabCoor.Length - 1
            If tabCoor(j) <> a Then
                ' On a mismatch, placeholder slots are inserted at position evol and j is
                ' stepped back, so the same entry is read again. A higher number fills the
                ' missing rows of the column; a lower one completes it and resets a to 1.
                If tabCoor(j) > a Then
                    Decale(tabVal, tabCom, tabNonVal, evol + 1, tabCoor(j) - a, evol)
                    a = tabCoor(j) - 1
                Else
                    Decale(tabVal, tabCom, tabNonVal, evol + 1, nbligne - a + 1, evol)
                    a = 0
                End If
                j = j - 1
            End If
            a = a + 1
            evol = evol + 1
        Next
    End Sub
    'Cette sub permet de bien placer les 0 dans les tableaux de manière
    'à transformer les tableaux (TabVal, TabCom, TabNonVal) en matrices de
    'nbLignes colonnes et nbColonnes lignes.
    Private Shared Sub Decale(ByRef tab() As Double, ByRef tabC() As String, ByRef tabN() As Double, ByVal index As Integer, ByVal nbFois As Integer, ByRef evol As Integer)
        Dim i, j As Integer
        Dim x As Double = tab(tab.Length - 1)
        Dim xC As String = tabC(tabC.Length - 1)
        Dim xN As Double = tabN(tabN.Length - 1)
        ' Each pass rotates the last entry of all three arrays down into position index-1+i,
        ' pushing the rest one slot right. The tails must therefore hold the placeholder entries
        ' to insert, and whatever else sits at the tail is dropped off the end.
        For i = 0 To nbFois - 1
            For j = tab.Length - 1 To index + i Step -1
                x = tab(j - 1)
                tab(j - 1) = tab(j)
                tab(j) = x
                xC = tabC(j - 1)
                tabC(j - 1) = tabC(j)
                tabC(j) = xC
                xN = tabN(j - 1)
                tabN(j - 1) = tabN(j)
                tabN(j) = xN
            Next
        Next
        ' With the caller's own increment, this moves evol past the slots just inserted. When
        ' nbFois is 0, evol drops by one so the caller's +1 leaves it where it was. Example:
        ' tabCoor 1,2,1 with nbligne 2 gives nbFois 0 at the third entry, and nothing moves.
        evol = evol + (nbFois - 1)
    End Sub
End Class
