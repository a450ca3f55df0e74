Public Class TreeListViewTests
    ' Lets a test press the mouse on the list as a click would.
    Private Class Liste
        Inherits HybridTools.Forms.TreeListView
        Public Sub Cliquer(ByVal x As Integer, ByVal y As Integer)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    ' One column, no header nor border, rows of 20 px: a root "Eclairage" with the child "L1".
    Private Shared Function Remplir() As Liste
        Dim l As New Liste With {.Size = New Size(200, 200), .HeaderStyle = ColumnHeaderStyle.None, .BorderStyle = BorderStyle.None, .ItemHeight = 20, .ShowRootLines = True}
        l.Columns.Add(New HybridTools.Forms.ToggleColumnHeader)
        Dim racine As New HybridTools.Forms.TreeListNode With {.Text = "Eclairage"}
        racine.Nodes.Add(New HybridTools.Forms.TreeListNode With {.Text = "L1"})
        l.Nodes.Add(racine)
        l.ExpandAll()
        Return l
    End Function

    <Fact>
    Public Sub Clic_Sur_Une_Ligne_La_Selectionne_Et_Leve_AfterSelect()
        Dim l = Remplir()
        Dim choisi As HybridTools.Forms.TreeListNode = Nothing
        AddHandler l.AfterSelect, Sub(s, e) choisi = e.Node
        Assert.Equal(2, l.Items.Count)
        l.Cliquer(100, 30)
        Assert.Equal("L1", choisi.Text)
        Assert.Same(choisi, l.SelectedNode)
    End Sub

    <Fact>
    Public Sub Clic_Sur_La_Boite_Replie_Le_Noeud_Sans_Le_Selectionner()
        Dim l = Remplir()
        l.Cliquer(5, 10)
        Assert.Equal(1, l.Items.Count)
        Assert.Null(l.SelectedNode)
    End Sub
End Class
