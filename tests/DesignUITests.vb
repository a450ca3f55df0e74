''' <summary>
''' Checks how the custom DesignUI controls draw by rendering each one into a bitmap and testing a
''' few pixels. The controls covered are a progress bar, four filled combo lists, a checked menu
''' item, two DataGrid column styles and a rounded picture box. Nested subclasses reach protected
''' members such as RemplitCombobox and OnDrawItem from inside a derived class. DessineDuNoir calls
''' ComboBox.OnDrawItem by reflection. Grille binds a shown DataGrid through one table style so that
''' the column style under test paints the cells. A red channel below a threshold (100 or 60) is
''' treated as black ink.
''' </summary>
Public Class DesignUITests

    ' RemplitCombobox n'est appelable que d'une classe dérivée, comme dans l'exemple.
    Private Class ListePoints : Inherits DesignUI.CustomUI.Forms.Controls.ComboxBoxPoints
        ''' <summary>
        ''' Filling the list in the constructor means every instance already holds its items before
        ''' the test reads Items.Count or draws them.
        ''' </summary>
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class ListeStyles : Inherits DesignUI.CustomUI.Forms.Controls.ComboxBoxLineStyle
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class ListeEpaisseurs : Inherits DesignUI.CustomUI.Forms.Controls.ComboxBoxLineWidth
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class ListeHachures : Inherits DesignUI.CustomUI.Forms.Controls.ComboxBoxHachures
        Sub New()
            RemplitCombobox()
        End Sub
    End Class

    Private Class Entree : Inherits DesignUI.CustomUI.Forms.Controls.CustomMenuItem
        Sub New(ByVal texte As String)
            MyBase.New(texte)
        End Sub
        ''' <summary>
        ''' Renders item index 0 into a 120 by 24 bitmap in the requested state, so a caller can
        ''' pass Checked and then inspect the left margin.
        ''' </summary>
        Function Dessin(ByVal etat As DrawItemState) As Bitmap
            Dim bmp As New Bitmap(120, 24)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' OnDrawItem is protected, which is why this call sits inside the subclass and not
                ' in the test.
                OnDrawItem(New DrawItemEventArgs(g, Font, New Rectangle(0, 0, 120, 24), 0, etat))
            End Using
            Return bmp
        End Function
    End Class

    ''' <summary>
    ''' Vrai si l'élément i de la liste dessine du noir sur sa ligne médiane.
    ''' </summary>
    Private Function DessineDuNoir(ByVal liste As ComboBox, ByVal i As Integer) As Boolean
        ' The bitmap is 18 px high, so row 9 is the middle line that the check samples.
        Dim bmp As New Bitmap(60, 18)
        Using g As Graphics = Graphics.FromImage(bmp)
            ' The method is looked up on ComboBox, but reflection still dispatches virtually, so
            ' the derived control's own drawing override is the one that runs.
            GetType(ComboBox).GetMethod("OnDrawItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(liste,
                {New DrawItemEventArgs(g, liste.Font, New Rectangle(0, 0, 60, 18), i, DrawItemState.None)})
        End Using
        ' Only row 9 is scanned, so a mark drawn wholly above or below the middle would count as
        ' drawing nothing.
        Return Enumerable.Range(0, 60).Any(Function(x) bmp.GetPixel(x, 9).R < 100)
    End Function

    Private Function Grille(ByVal f As Form, ByVal table As Data.DataTable, ByVal colonne As DataGridColumnStyle) As DataGrid
        ' The style's MappingName must equal the table name and the column's must equal the first
        ' column name; otherwise the grid ignores the style and falls back to its default columns.
        Dim style As New DataGridTableStyle With {.MappingName = table.TableName}
        colonne.MappingName = table.Columns(0).ColumnName
        colonne.Width = 150
        style.GridColumnStyles.Add(colonne)
        Dim g As New DataGrid With {.Size = New Size(250, 400)}
        g.TableStyles.Add(style)
        g.DataSource = table
        f.Controls.Add(g)
        f.Show()
        ' One draw into a throwaway bitmap happens before callers read cell bounds or draw again
        ' for sampling.
        g.DrawToBitmap(New Bitmap(250, 400), New Rectangle(0, 0, 250, 400))
        Return g
    End Function

    <Fact>
    Public Sub PerformStep_Avance_Le_Remplissage_D_Un_Pas()
        Dim barre As New DesignUI.CustomUI.Forms.Controls.CrystalProgressBar With {.Size = New Size(200, 20)}
        barre.PerformStep()
        barre.PerformStep()
        barre.PerformStep()
        ' Three steps give 30, so each PerformStep adds 10 from a start of 0.
        Assert.Equal(30, barre.CurrentValue)
        ' 0 à 100, valeur 30 sur 200 px : le vert s'arrête à 60 px.
        Dim bmp As New Bitmap(200, 20)
        barre.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 20))
        ' At 55 px, inside the filled 60 px, green must clearly outweigh red.
        Assert.True(bmp.GetPixel(55, 5).G > bmp.GetPixel(55, 5).R + 30)
        ' At 65 px, past the fill, red and green are equal, so there is no green cast.
        Assert.Equal(bmp.GetPixel(65, 5).R, bmp.GetPixel(65, 5).G)
    End Sub

    <Fact>
    Public Sub Listes_Remplies_Dessinent_Chaque_Element()
        Dim listes As ComboBox() = {New ListePoints, New ListeStyles, New ListeEpaisseurs, New ListeHachures}
        ' Expected item counts in order: 9 marker styles, 5 line styles, 6 widths and 33 hatch
        ' patterns.
        Assert.Equal(New Integer() {9, 5, 6, 33}, listes.Select(Function(l) l.Items.Count).ToArray())
        For Each liste In listes
            For i As Integer = 0 To liste.Items.Count - 1
                ' "Null" (pas de marqueur) et l'épaisseur 0 ne dessinent rien.
                Dim vide As Boolean = {"Null", "0"}.Contains(liste.Items(i).ToString)
                ' The assertion passes only when empty entries draw nothing and every other entry
                ' draws dark ink; the item text serves as the failure message.
                Assert.True(vide <> DessineDuNoir(liste, i), liste.Items(i).ToString)
            Next
        Next
    End Sub

    <Fact>
    Public Sub Element_Coche_Dessine_Sa_Marque()
        ' Both the tick style and the radio style of check mark are drawn.
        For Each radio In {False, True}
            Dim bmp = New Entree("Grille") With {.RadioCheck = radio}.Dessin(DrawItemState.Checked)
            ' Dans la marge de 24 px, seule la marque est noire.
            Assert.True(Enumerable.Range(0, 24).Any(Function(x) Enumerable.Range(0, 24).Any(Function(y) bmp.GetPixel(x, y).R < 60)))
        Next
    End Sub

    <Fact>
    Public Sub Colonne_Coloree_Par_Ses_Limites()
        Dim table As New Data.DataTable("Mesures")
        table.Columns.Add("Valeur", GetType(Object))
        For Each v In {50, 10, 30}
            table.Rows.Add(New DesignUI.CustomUI.Forms.Controls.TaggedDatagridItem With {.itemObject = v, .itemTag = "note"})
        Next
        Using f As New Form
            Dim g = Grille(f, table, New DesignUI.CustomUI.Forms.Controls.DataGridColoredTextBoxColumn(10, 50))
            Dim bmp As New Bitmap(250, 400)
            g.DrawToBitmap(bmp, New Rectangle(0, 0, 250, 400))
            ' Le triangle du coin prend la couleur du texte : rouge à 50 et plus, bleu à 10 et
            ' moins, celle de la grille entre les deux.
            Dim coin = Function(r As Integer) bmp.GetPixel(g.GetCellBounds(r, 0).Right - 2, g.GetCellBounds(r, 0).Top + 1).ToArgb()
            Assert.Equal(Color.Red.ToArgb(), coin(0))
            Assert.Equal(Color.Blue.ToArgb(), coin(1))
            Assert.Equal(g.ForeColor.ToArgb(), coin(2))
        End Using
    End Sub

    <Fact>
    Public Sub Long_Texte_Agrandit_Sa_Ligne()
        Dim table As New Data.DataTable("Notes")
        table.Columns.Add("Commentaire", GetType(String))
        For i As Integer = 0 To 6
            ' Rows 0 to 4 hold the short text and rows 5 and 6 hold the long text.
            table.Rows.Add(If(i < 5, "court", "un commentaire assez long pour tenir sur plusieurs lignes"))
        Next
        Using f As New Form
            Dim g = Grille(f, table, New DesignUI.CustomUI.Forms.Controls.DataGridMultilineTextBoxColumn)
            Dim normale As Integer = g.GetCellBounds(0, 0).Height
            Assert.Equal(normale, g.GetCellBounds(4, 0).Height)
            Assert.True(g.GetCellBounds(5, 0).Height > normale)
            Assert.True(g.GetCellBounds(6, 0).Height > normale)
        End Using
    End Sub

    <Fact>
    Public Sub Image_Arrondie_Laisse_Les_Coins_Et_L_Ombre()
        Dim photo As New DesignUI.CustomUI.Forms.Controls.RoundedPictureBox With {.Size = New Size(100, 80), .Border = False}
        Dim taille = photo.GetDrawableSize()
        ' With the shadow on, the drawable area is 10 px smaller in each direction than the 100 by
        ' 80 control.
        Assert.Equal(New Size(90, 70), taille)
        Dim image As New Bitmap(100, 80)
        Graphics.FromImage(image).Clear(Color.Red)
        photo.Image = image
        Dim bmp As New Bitmap(100, 80)
        photo.DrawToBitmap(bmp, New Rectangle(0, 0, 100, 80))
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(45, 35).ToArgb())
        ' The corner at (1,1) is cut by the rounding, so the image is not drawn there.
        Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(1, 1).ToArgb())
        ' x = 95 lies beyond the 90 px drawable width, in the shadow strip.
        Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(95, 40).ToArgb())
        photo.Shadow = False
        ' With the shadow off, the whole control becomes drawable.
        Assert.Equal(photo.Size, photo.GetDrawableSize())
    End Sub

End Class
