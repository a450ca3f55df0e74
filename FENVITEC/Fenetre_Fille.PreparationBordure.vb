' Paints pieces along the edges of a cartography map drawn in a PictureBox. The values come from
' tableau, read column by column with nbligne+1 points per column. One loop walks every index
' while the counter ligne tracks the row inside the current column. Independent tests on each
' index decide which pieces it completes: the four corners, the left and right strips, and the top
' and bottom strips. Each piece is handed to DessinBordure with four values, a size, a vertical
' offset and a horizontal offset, and any -1 value is first replaced by what
' Module_Fonction_Calcul.CalculNonValeur returns for that index.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' picture supplies only the width and height that every size and offset is derived from, so
    ''' the pieces scale with the control; e is passed through unchanged to each DessinBordure call.
    ''' </summary>
    Public Sub DessinBrodurePreparation(ByVal picture As PictureBox, ByVal e As Graphics)
        ' For any other file type the method draws nothing.
        If typeFich = typeFichier.Cartographie Or typeFich = typeFichier.CartographieNonValeur Then
            Dim demiPasX, demiPasY As Object
            Dim indice, ligne As Integer
            ' The four slots are refilled from slot 0 before every DessinBordure call, so no value
            ' carries over from one piece to the next.
            Dim valeurs(3) As Double
            indice = 0
            ligne = 0
            ' pasX and pasY are the size of one grid step: the picture size divided by
            ' ecartColonne or ecartLigne. They are typed Object, so the arithmetic on them is
            ' late-bound and is converted with CSng or CDbl where a size or offset is built.
            ' Example: a 400x300 picture with ecartColonne 4 and ecartLigne 3 gives steps of 100
            ' and half steps of 50.
            Dim pasX As Object = (picture.Width - 0) / ecartColonne
            Dim pasY As Object = (picture.Height - 0) / ecartLigne
            ' The half steps set the border thickness. Left and right pieces are demiPasX wide and
            ' top and bottom pieces are demiPasY high. The inner area, picture.Width - 2*demiPasX
            ' by picture.Height - 2*demiPasY, is split into nbcolonne by nbligne cells.
            demiPasX = pasX / 2
            demiPasY = pasY / 2

            ' Example used below: nbligne 2 and tableau.Length 9 give columns that start at
            ' indices 0, 3 and 6.
            For i As Integer = 0 To tableau.Length - 1
                ' Top-left corner: four copies of the first value, half a step square, at vertical
                ' -25 and horizontal 0. Every vertical offset in this method carries the same -25
                ' shift.
                If i = 0 Then
                    indice = 0
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng(demiPasY) * 1), -25, 0)
                End If

                ' Left strip for the first column: it spans from point i-1 to point i and receives
                ' i-1 twice, then i twice. Here ligne equals i, so the top is (ligne-1)*cellHeight
                ' + demiPasY - 25. Example: height 300, demiPasY 50 and nbligne 2 give cellHeight
                ' 100, so i=1 sits at 25 and i=2 at 125, each 100 high.
                If i > 0 And i <= nbligne Then
                    indice = 0
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng((picture.Height - demiPasY * 2 - 0) / nbligne) * 1), CDbl(((ligne - 1) * (picture.Height - demiPasY * 2 - 0) / nbligne + demiPasY - 25) * 1), 0)
                End If

                ' Index nbligne+1 opens the second column, so i-1 is the last point of the first
                ' column. That point fills the bottom-left corner at nbligne*cellHeight + demiPasY
                ' - 25, which works out to picture.Height - demiPasY - 25 (225 in the example).
                If i = nbligne + 1 Then
                    indice = 0
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng(demiPasY) * 1), CDbl((nbligne * (picture.Height - demiPasY * 2 - 0) / nbligne + demiPasY - 25) * 1), 0)
                End If

                ' Last index: the bottom-right corner takes four copies of the last value. The
                ' horizontal offset nbcolonne*cellWidth + demiPasX equals picture.Width - demiPasX
                ' (350 for a 400-wide picture).
                If i = tableau.Length - 1 Then
                    indice = 0
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng(demiPasY) * 1), CDbl((nbligne * (picture.Height - demiPasY * 2 - 0) / nbligne + demiPasY - 25) * 1), CDbl(nbcolonne * (picture.Width - demiPasX * 2 - 0) / nbcolonne + demiPasX))
                    ' A second piece follows for the same index: a right-edge strip between the
                    ' last two points, placed in row nbligne-1.
                    indice = 0
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng((picture.Height - demiPasY * 2 - 0) / nbligne) * 1), CDbl(((nbligne - 1) * (picture.Height - demiPasY * 2 - 0) / nbligne + demiPasY - 25) * 1), CDbl(nbcolonne * (picture.Width - demiPasX * 2 - 0) / nbcolonne + demiPasX))
                End If

                ' The first index of the last column fills the top-right corner at vertical -25
                ' and horizontal picture.Width - demiPasX. In the example this is i=6.
                If i = tableau.Length - nbligne - 1 Then
                    indice = 0
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng(demiPasY) * 1), -25, CDbl(nbcolonne * (picture.Width - demiPasX * 2 - 0) / nbcolonne + demiPasX))
                End If

                ' Right strips for the rest of the last column mirror the left strips. They use
                ' ligne for the vertical offset and the right-edge horizontal offset, and receive
                ' i-1 twice, then i twice. In the example this covers i=7 and i=8.
                If i > tableau.Length - nbligne - 1 And i < tableau.Length Then
                    indice = 0
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i - 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i - 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i - 1)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng(demiPasX), CSng((picture.Height - demiPasY * 2 - 0) / nbligne) * 1), CDbl(((ligne - 1) * (picture.Height - demiPasY * 2 - 0) / nbligne + demiPasY - 25) * 1), CDbl(nbcolonne * (picture.Width - demiPasX * 2 - 0) / nbcolonne + demiPasX))
                End If

                ' Top strips: each column start except the last one is paired with the same row of
                ' the next column, i+nbligne+1. The bound on i keeps that index inside tableau.
                ' The values are ordered i, next, next, i, and the strip is one cell wide and
                ' demiPasY high.
                If ligne = 0 And i < tableau.Length - nbligne - 1 Then
                    indice = 0
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    ' The neighbour in the next column is tested for -1 on its own, so
                    ' CalculNonValeur is called with that neighbour's index.
                    If tableau(i + nbligne + 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i + nbligne + 1)
                    End If
                    indice += 1
                    If tableau(i + nbligne + 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i + nbligne + 1)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    ' Because ligne is 0, i is a multiple of nbligne+1, and i/(nbligne+1) is the
                    ' column number. Example: with cellWidth 150 and demiPasX 50, i=0 starts at 50
                    ' and i=3 at 200.
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng((picture.Width - demiPasX * 2 - 0) / nbcolonne), CSng(demiPasY) * 1), -25, CDbl(i / (nbligne + 1) * (picture.Width - demiPasX * 2 - 0) / nbcolonne + demiPasX))
                End If

                ' Bottom strips: the last point of each column except the last one is paired with
                ' the last point of the next column, using the same value order as the top strips.
                If ligne = nbligne And i < tableau.Length - nbligne - 1 Then
                    indice = 0
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    If tableau(i + nbligne + 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i + nbligne + 1)
                    End If
                    indice += 1
                    If tableau(i + nbligne + 1) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i + nbligne + 1, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i + nbligne + 1)
                    End If
                    indice += 1
                    If tableau(i) = -1 Then
                        valeurs(indice) = Module_Fonction_Calcul.CalculNonValeur(tableau, i, nbligne, nbcolonne)
                    Else
                        valeurs(indice) = tableau(i)
                    End If
                    indice += 1
                    ' i-nbligne is the start of the current column, so each bottom strip lines up
                    ' under the top strip of that column. Its vertical offset is picture.Height -
                    ' demiPasY - 25. In the example this covers i=2 and i=5.
                    Me.DessinBordure(picture, e, valeurs, New SizeF(CSng((picture.Width - demiPasX * 2 - 0) / nbcolonne), CSng(demiPasY) * 1), CDbl((-25 + (picture.Height - demiPasY * 2 - 0) + demiPasY) * 1), CDbl((i - nbligne) / (nbligne + 1) * (picture.Width - demiPasX * 2 - 0) / nbcolonne + demiPasX))
                End If

                ' ligne wraps to 0 after nbligne, so it always equals i Mod (nbligne+1). Every row
                ' test and vertical offset above depends on this.
                ligne += 1
                If ligne = nbligne + 1 Then
                    ligne = 0
                End If
            Next
        End If
    End Sub

End Class
