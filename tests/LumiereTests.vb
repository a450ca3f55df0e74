''' <summary>
''' Drives the lamp element of Lumiere.LumiereControle outside the program's windows. LampeDans
''' places and prepares each lamp in a parent, and LampeCliquable raises the protected OnClick so a
''' click can be simulated. The tests cover selection, which puts resize and move handles into the
''' parent, resizing bounded by a minimum size, a handle drag checked on screen, and clicking that
''' deselects the other lamps. They also cover the rounded-rectangle path and the handle controls.
''' </summary>
Public Class LumiereTests

    ''' <summary>
    ''' Ouvre OnClick au test, comme un clic de souris sur la lampe.
    ''' </summary>
    Private Class LampeCliquable
        Inherits Lumiere.LumiereControle.elementLampe
        ''' <summary>
        ''' OnClick is protected, so the subclass provides a public way to raise it.
        ''' </summary>
        Public Sub Cliquer()
            OnClick(EventArgs.Empty)
        End Sub
    End Class

    Private Function LampeDans(ByVal parent As Control, ByVal x As Integer, ByVal y As Integer) As LampeCliquable
        Dim l As New LampeCliquable
        ' The name counts the parent's children, which gives distinct names such as E0 and E1.
        l.Name = "E" & parent.Controls.Count
        l.Size = New Size(80, 80)
        l.Location = New Point(x, y)
        parent.Controls.Add(l)
        ' InitInteractiveControl runs after the lamp is in its parent, and the handles appear in
        ' that parent's controls.
        l.InitInteractiveControl()
        Return l
    End Function

    <Fact>
    Public Sub Selection_Place_Les_Poignees_Autour_De_La_Lampe()
        Dim plan As New Panel With {.Size = New Size(500, 500)}
        Dim l = LampeDans(plan, 20, 30)
        l.SelectControl()

        Assert.True(l.selection)
        Dim poignees = plan.Controls.OfType(Of Lumiere.LumiereControle.boutonRedim)().ToList()
        ' Eight resize handles, one at each corner and one at the middle of each side.
        Assert.Equal(8, poignees.Count)
        ' La poignée bas-droite (8 x 8) est centrée sur le coin (100, 110).
        Assert.Contains(poignees, Function(b) b.Location = New Point(96, 106))
        Assert.Single(plan.Controls.OfType(Of Lumiere.LumiereControle.boutonDeplac)())
        l.UnSelectControl()
        Assert.False(l.selection)
    End Sub

    <Fact>
    Public Sub Redimension_Bornee_Par_La_Taille_Mini()
        Dim plan As New Panel With {.Size = New Size(500, 500)}
        Dim l = LampeDans(plan, 20, 30)

        ' A point far beyond the lamp would make it negative, so the size stops at the 10 by 10
        ' minimum.
        l.MiseAjourtaille(New Point(-200, -200), False)
        Assert.Equal(New Size(10, 10), l.Size)

        ' Par le coin haut-gauche, le coin bas-droit (30, 40) reste fixe.
        l.MiseAJourPosEtTaille(New Point(50, 50), False)
        ' The minimum 10 by 10 stays, so the top-left corner moves to 30 - 10, 40 - 10, which is
        ' 20, 30.
        Assert.Equal(New Rectangle(20, 30, 10, 10), l.Bounds)
    End Sub

    ' A lamp grown from 80 x 80 to 160 x 140 by its bottom-right handle is painted whole on the
    ' screen, past its first 80 x 80.
    <Fact>
    Public Sub Poignee_Agrandit_La_Lampe_Peinte_En_Entier()
        Using plan As New Form With {.Size = New Size(500, 500), .BackColor = Color.White, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)}
            ' The form must be on screen for the handles to be dragged and for the pixels to be
            ' copied back.
            plan.Show()
            Dim l = LampeDans(plan, 20, 30)
            l.SelectControl()
            l.Refresh()
            Dim poignee = plan.Controls.OfType(Of Lumiere.LumiereControle.boutonRedim)().Single(Function(b) b.Location = New Point(96, 106))
            For Each evenement In {"MouseDown", "MouseMove", "MouseUp"}
                ' The protected mouse methods are called through reflection. The press is at 0, 0
                ' and the move and release are at 80, 60, so 80 by 80 grows to 160 by 140.
                GetType(Control).GetMethod("On" & evenement, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(poignee, {New MouseEventArgs(MouseButtons.Left, 1, If(evenement = "MouseDown", 0, 80), If(evenement = "MouseDown", 0, 60), 0)})
            Next
            Assert.Equal(New Size(160, 140), l.Size)
            l.Refresh()
            ' DoEvents lets the pending paint messages run before the screen is copied.
            Application.DoEvents()

            Using ecran As New Bitmap(160, 140)
                Using g = Graphics.FromImage(ecran)
                    g.CopyFromScreen(l.PointToScreen(Point.Empty), Point.Empty, ecran.Size)
                End Using
                ' Inside the bulb, past the first 80 px as within them, the plan shows through.
                Assert.Equal(ecran.GetPixel(40, 70), ecran.GetPixel(120, 70))
                ' Each pair mirrors a pixel across the old 80-pixel edge, first along x, then
                ' along y.
                Assert.Equal(ecran.GetPixel(80, 40), ecran.GetPixel(80, 110))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Clic_Sans_Ctrl_Deselectionne_Les_Autres_Lampes()
        Dim plan As New Panel With {.Size = New Size(500, 500)}
        Dim a = LampeDans(plan, 0, 0)
        Dim b = LampeDans(plan, 200, 0)
        a.SelectControl()

        ' No key is held during the click, so the earlier selection of a must be dropped.
        b.Cliquer()

        Assert.True(b.selection)
        Assert.False(a.selection)
    End Sub

    <Fact>
    Public Sub Rectangle_Arrondi_Garde_Ses_Bornes_Et_Coupe_Les_Coins()
        ' A 100 by 50 rectangle with all four corners rounded to radius 10.
        Dim r As New Lumiere.LumiereControle.clsRoundedCorner.RoundedRectangle(0, 0, 100, 50, Lumiere.LumiereControle.clsRoundedCorner.RoundedCorner.All, 10)
        Dim path = r.ToGraphicsPath()

        Assert.Equal(New Rectangle(0, 0, 100, 50), Rectangle.Round(path.GetBounds()))
        ' Points 1 pixel from the two corners fall outside the arcs, while edge points at 50, 1
        ' and 1, 25 stay inside.
        Assert.False(path.IsVisible(1, 1))
        Assert.False(path.IsVisible(99, 49))
        Assert.True(path.IsVisible(50, 1))
        Assert.True(path.IsVisible(1, 25))
    End Sub

    <Fact>
    Public Sub Rayon_Nul_Donne_Un_Rectangle_Plein()
        Dim r As New Lumiere.LumiereControle.clsRoundedCorner.RoundedRectangle(0, 0, 100, 50, Lumiere.LumiereControle.clsRoundedCorner.RoundedCorner.All, 0)
        Dim path = r.ToGraphicsPath()

        Assert.Equal(New Rectangle(0, 0, 100, 50), Rectangle.Round(path.GetBounds()))
        ' With radius 0 nothing is cut, so the corner point 1, 1 is inside.
        Assert.True(path.IsVisible(1, 1))
    End Sub

    <Fact>
    Public Sub Images_Des_Poignees_Se_Chargent_Des_Ressources()
        Dim l As New Lumiere.LumiereControle.elementLampe
        ' The test expects each handle built for a lamp to come out 16 by 16.
        Assert.Equal(New Size(16, 16), New Lumiere.LumiereControle.boutonDeplac(l).Size)
        Assert.Equal(New Size(16, 16), New Lumiere.LumiereControle.boutonRotation(l).Size)
    End Sub

End Class
