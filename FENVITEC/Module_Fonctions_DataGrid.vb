''' <summary>
''' Fills and reorders DataGridView tables of values laid out in groups of nbligne+1 rows, each
''' group being one numbered column of the layout. RemplirDatagrid builds the primary grid, whose
''' columns 0 to 4 hold group number, row number, formatted value, comment and a copy of the value
''' when its non-value flag is nonzero, and it can also build a second grid in another order,
''' recording each source row index in column 5. InverserDataGrid later mirrors the rows inside each
''' group using that column 5. The remaining routines rewrite single columns of rows that must
''' already exist.
''' </summary>
Public Class Module_Fonctions_DataGrid

    ''' <summary>
    ''' Expects tabComm and tabNonVal to be at least as long as tabvaleurs; a row is added per value
    ''' and ordre selects how the optional second grid is ordered.
    ''' </summary>
    Public Shared Sub RemplirDatagrid(ByVal tabvaleurs() As Double, ByVal tabComm() As String, ByVal tabNonVal() As Double, ByRef datagrid As DataGridView, ByVal nbligne As Integer, ByVal nbcolonne As Integer, ByVal ordre As Integer, Optional ByRef dataGrid2 As DataGridView = Nothing)

        Try
            Dim ligne As Integer = 0
            Dim icol As Integer = 1
            Dim colonne As Integer = 0
            Dim lignetemp As Integer = 0

            ' Clearing first makes row index i equal array index i, which the index formulas in
            ' the second pass rely on.
            datagrid.Rows.Clear()
            If dataGrid2 IsNot Nothing Then dataGrid2.Rows.Clear()

            'Sauvegarde dans datagrid hors nouvel ordre
            For i As Integer = 0 To tabvaleurs.Length - 1
                datagrid.Rows.Add()
                ' A new group starts after nbligne+1 rows, so with nbligne=2 rows 0-2 get group 1
                ' and row 3 starts group 2.
                If colonne = nbligne + 1 Then
                    icol = icol + 1
                    colonne = 0
                End If
                datagrid(0, i).Value = icol
                ' Row numbers count down within a group: with nbligne=2 the three rows get 3, 2,
                ' 1.
                datagrid(1, i).Value = nbligne - colonne + 1
                datagrid(2, i).Value = Module_Fonction_Calcul.FormatValeurSanstexte(tabvaleurs(i))
                datagrid(3, i).Value = tabComm(i)
                If tabNonVal(i) <> 0 Then
                    datagrid(4, i).Value = datagrid(2, i).Value
                End If
                ' The Tag keeps the original array position of the row.
                datagrid.Rows(i).Tag = i
                colonne = colonne + 1
            Next

            'remise à 1 des variables de compteur
            icol = 1
            colonne = 0

            ' Recomputes icol and colonne with the same grouping as the first pass, so they locate
            ' the row of the second grid inside its group.
            For i As Integer = 0 To tabvaleurs.Length - 1
                If ordre <> 3 And ordre <> 4 Then
                    If colonne = nbligne + 1 Then
                        icol = icol + 1
                        colonne = 0
                    End If
                Else
                    If colonne = nbligne + 1 Then
                        icol = icol + 1
                        colonne = 0
                    End If
                End If

                If dataGrid2 IsNot Nothing Then
                    dataGrid2.Rows.Add()
                    dataGrid2.Rows(i).Tag = i

                    ' Orders 3 and 4 renumber the second grid in ascending order; the other orders
                    ' copy the primary grid's descending numbers.
                    If ordre = 3 Or ordre = 4 Then

                        dataGrid2(0, i).Value = icol
                        dataGrid2(1, i).Value = colonne + 1
                    Else
                        dataGrid2(0, i).Value = datagrid(0, i).Value
                        dataGrid2(1, i).Value = datagrid(1, i).Value
                    End If

                    If ordre <> 4 And ordre <> 2 Then

                        If ordre = 3 Then
                            If nbligne > 1 Then
                                ' Order 3 reverses rows inside each group: the index equals
                                ' (nbligne+1)*icol-1-colonne, so with nbligne=2 group 1 reads rows
                                ' 2, 1, 0 and group 2 starts at row 5.
                                dataGrid2(2, i).Value = datagrid(2, (nbligne * icol) - colonne + (icol - 1)).Value
                                dataGrid2(5, i).Value = (nbligne * icol) - colonne + (icol - 1)
                                If tabNonVal((nbligne * icol) - colonne + (icol - 1)) <> 0 Then
                                    dataGrid2(4, i).Value = datagrid(4, (nbligne * icol) - colonne + (icol - 1)).Value
                                End If
                                dataGrid2(3, i).Value = datagrid(3, (nbligne * icol) - colonne + (icol - 1)).Value
                            Else
                                dataGrid2(2, i).Value = datagrid(2, (nbligne * icol) - colonne + (icol - 1)).Value
                                dataGrid2(5, i).Value = (nbligne * icol) - colonne + (icol - 1)
                                If tabNonVal((nbligne * icol) - colonne + (icol - 1)) <> 0 Then
                                    dataGrid2(4, i).Value = datagrid(4, (nbligne * icol) - colonne + (icol - 1)).Value
                                End If
                                dataGrid2(3, i).Value = datagrid(3, (nbligne * icol) - colonne + (icol - 1)).Value
                            End If
                        Else

                            ' Default order copies the row unchanged.
                            dataGrid2(2, i).Value = datagrid(2, i).Value
                            dataGrid2(5, i).Value = i 'Stocke la position de la ligne d'origine
                            If tabNonVal(i) <> 0 Then
                                dataGrid2(4, i).Value = datagrid(4, i).Value
                            End If
                            dataGrid2(3, i).Value = datagrid(3, i).Value

                        End If

                    Else
                        If ordre = 4 Then

                            If nbligne > 1 Then
                                ' Order 4 reverses the whole grid, so the first row of the second
                                ' grid takes the last row of the primary grid.
                                dataGrid2(2, i).Value = datagrid(2, datagrid.RowCount - 1 - i).Value
                                dataGrid2(5, i).Value = datagrid.RowCount - 1 - i
                                If tabNonVal(datagrid.RowCount - 1 - i) <> 0 Then
                                    dataGrid2(4, i).Value = datagrid(4, datagrid.RowCount - 1 - i).Value
                                End If
                                dataGrid2(3, i).Value = datagrid(3, datagrid.RowCount - 1 - i).Value
                            Else
                                dataGrid2(2, i).Value = datagrid(2, datagrid.RowCount - 1 - i).Value
                                dataGrid2(5, i).Value = datagrid.RowCount - 1 - i
                                If tabNonVal(datagrid.RowCount - 1 - i) <> 0 Then
                                    dataGrid2(4, i).Value = datagrid(4, datagrid.RowCount - 1 - i).Value
                                End If
                                dataGrid2(3, i).Value = datagrid(3, datagrid.RowCount - 1 - i).Value
                            End If

                        Else
                            ' Order 2 reverses the group order but keeps rows inside each group:
                            ' with nbligne=2 and nbcolonne=1, group 1 reads rows 3-5 and group 2
                            ' reads rows 0-2.
                            dataGrid2(2, i).Value = datagrid(2, ((nbligne + 1) * (nbcolonne - (icol - 1))) + (colonne)).Value
                            dataGrid2(5, i).Value = ((nbligne + 1) * (nbcolonne - (icol - 1))) + (colonne)
                            If tabNonVal(((nbligne + 1) * (nbcolonne - (icol - 1))) + (colonne)) <> 0 Then
                                dataGrid2(4, i).Value = datagrid(4, ((nbligne + 1) * (nbcolonne - (icol - 1))) + (colonne)).Value
                            End If
                            dataGrid2(3, i).Value = datagrid(3, ((nbligne + 1) * (nbcolonne - (icol - 1))) + (colonne)).Value
                        End If
                    End If

                End If

                colonne = colonne + 1
            Next i

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Needs at least (nbcolonne+1)*(nbligne+1) rows, and column 5 filled, as RemplirDatagrid does
    ''' for the second grid.
    ''' </summary>
    Public Shared Sub InverserDataGrid(ByRef DataGrid As DataGridView, ByVal nbligne As Integer, ByVal nbcolonne As Integer, ByVal ordre As Integer)
        Dim temper As Double = 0
        Dim tempc As String = ""
        Dim tempNV As Double = 0
        ' Column 5 is overwritten during the loop, so the original values are saved first and each
        ' row reads its mirror's value from this snapshot.
        Dim tabTagPrimaireInit As New List(Of Single)

        'Stockage du tag primaire
        If DataGrid.RowCount > 0 Then
            For i As Integer = 0 To DataGrid.RowCount - 1
                tabTagPrimaireInit.Add(DataGrid(5, i).Value)
            Next
        End If

        For iColonne As Integer = 0 To nbcolonne
            For iligne As Integer = 0 To nbligne
                If ordre <> 3 And ordre <> 4 Then
                    ' Row numbers become ascending, and column 5 takes the source index of the
                    ' mirrored row in the same group.
                    DataGrid(1, (iColonne * (nbligne + 1)) + iligne).Value = (iligne + 1)
                    DataGrid(5, (iColonne * (nbligne + 1)) + iligne).Value = tabTagPrimaireInit(((iColonne) * (nbligne + 1)) + (nbligne - iligne))

                    ' Only the first half of each group swaps with its mirror: with nbligne=3 rows
                    ' 0-3 and 1-2 swap, and row 2 (2 > 1.5) is skipped since it was already
                    ' swapped.
                    If iligne <= nbligne / 2 Then
                        temper = DataGrid(2, ((iColonne) * (nbligne + 1)) + iligne).Value
                        DataGrid(2, ((iColonne) * (nbligne + 1)) + iligne).Value = DataGrid(2, ((iColonne) * (nbligne + 1)) + (nbligne - iligne)).Value
                        DataGrid(2, ((iColonne) * (nbligne + 1)) + (nbligne - iligne)).Value = temper

                        tempNV = DataGrid(4, ((iColonne) * (nbligne + 1)) + iligne).Value
                        ' A zero non-value becomes Nothing after the swap, so the cell shows empty
                        ' instead of 0.
                        DataGrid(4, ((iColonne) * (nbligne + 1)) + iligne).Value = IIf(DataGrid(4, ((iColonne) * (nbligne + 1)) + ((nbligne) - iligne)).Value <> 0, DataGrid(4, ((iColonne) * (nbligne + 1)) + ((nbligne) - iligne)).Value, Nothing)
                        DataGrid(4, ((iColonne) * (nbligne + 1)) + (nbligne - iligne)).Value = IIf(tempNV <> 0, tempNV, Nothing)

                        tempc = DataGrid(3, ((iColonne) * (nbligne + 1)) + iligne).Value
                        DataGrid(3, ((iColonne) * (nbligne + 1)) + iligne).Value = DataGrid(3, ((iColonne) * (nbligne + 1)) + (nbligne - iligne)).Value
                        DataGrid(3, ((iColonne) * (nbligne + 1)) + (nbligne - iligne)).Value = tempc
                    End If
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Writes each comment into column 3 of the row with the same index.
    ''' </summary>
    Public Shared Sub RemplirDatagridCommentaire(ByVal tabvaleurs() As String, ByVal datagrid As DataGridView, ByVal nbligne As Integer, ByVal nbcolonne As Integer)
        Dim ligne As Integer = 0
        Dim icol As Integer = 1
        Dim colonne As Integer = 0

        For i As Integer = 0 To tabvaleurs.Length - 1
            If colonne = nbligne + 1 Then
                icol = icol + 1
                colonne = 0
            End If
            datagrid(3, i).Value = tabvaleurs(i)
            colonne = colonne + 1
        Next
    End Sub

    ''' <summary>
    ''' Unlike the other routines this one is not Shared and numbers rows upward from 1 inside each
    ''' group.
    ''' </summary>
    Public Sub RemplirDatagridTempo(ByVal tabvaleurs() As String, ByVal datagrid As DataGridView, ByVal nbligne As Integer, ByVal nbcolonne As Integer)
        Dim ligne As Integer = 0
        Dim icol As Integer = 1
        Dim colonne As Integer = 0

        For i As Integer = 0 To tabvaleurs.Length - 1
            If colonne = nbligne + 1 Then
                icol = icol + 1
                colonne = 0
            End If
            datagrid(0, i).Value = icol
            datagrid(1, i).Value = colonne + 1

            colonne = colonne + 1
        Next
    End Sub

    ''' <summary>
    ''' Brings columns 0 and 1 in line with tabX and tabY, zeroing the value column of each row
    ''' whose position changes.
    ''' </summary>
    Public Shared Sub RemplirDatagridPosition(ByVal tabX() As Integer, ByVal tabY() As Integer, ByVal datagrid As DataGridView, ByVal nbligne As Integer, ByVal nbcolonne As Integer)


        For i As Integer = 0 To tabX.Length - 1
            If datagrid(0, i).Value <> tabX(i) Then
                datagrid(0, i).Value = tabX(i)
                datagrid(2, i).Value = 0
                ' Stepping i back makes the loop check the same row again, so after column 0 is
                ' fixed, column 1 is compared on the next pass before moving on.
                i = i - 1
            ElseIf datagrid(1, i).Value <> tabY(i) Then
                datagrid(1, i).Value = tabY(i)
                datagrid(2, i).Value = 0
                i = i - 1
            End If
        Next
    End Sub

    Public Shared Sub RemplirDatagridNonValeur(ByVal tabvaleurs() As Double, ByVal datagrid As DataGridView, ByVal nbligne As Integer, ByVal nbcolonne As Integer)
        Dim ligne As Integer = 0
        Dim icol As Integer = 1
        Dim colonne As Integer = 0

        For i As Integer = 0 To tabvaleurs.Length - 1
            If colonne = nbligne + 1 Then
                icol = icol + 1
                colonne = 0
            End If
            ' A zero entry leaves the cell as it was; nonzero entries are written with the decimal
            ' count held in Module_Variables_Globales.decim.
            If tabvaleurs(i) <> 0 Then
                datagrid(4, i).Value = FormatNumber(tabvaleurs(i), Module_Variables_Globales.decim)
            End If

            colonne = colonne + 1
        Next
    End Sub

End Class
