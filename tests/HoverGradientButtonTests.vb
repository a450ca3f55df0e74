''' <summary>
''' Checks two behaviours of HoverGradientButton. Clicking a toggle or radio button changes Selected
''' before the Click handlers run, and a radio click clears the other buttons in the same form.
''' Selected switches the painted colours from the BackColor pair to the SelectedColor pair.
''' </summary>
Public Class HoverGradientButtonTests

    <Fact>
    Public Sub Clic_Bascule_Et_Radio_Changent_Selected_Avant_Click()
        Using f As New Form
            Dim bascule As New DesignUI.CustomUI.Forms.Controls.HoverGradientButton With {.ButtonType = 1}
            Dim radio1 As New DesignUI.CustomUI.Forms.Controls.HoverGradientButton With {.ButtonType = 2, .Selected = True}
            Dim radio2 As New DesignUI.CustomUI.Forms.Controls.HoverGradientButton With {.ButtonType = 2}
            f.Controls.AddRange(New Control() {bascule, radio1, radio2})
            f.Show()
            Dim vu As New List(Of Boolean)
            ' The handler records Selected as Click sees it, so the expected {True, False} proves
            ' the state flips before Click is raised on each of the two clicks.
            AddHandler bascule.Click, Sub() vu.Add(bascule.Selected)
            bascule.PerformClick()
            bascule.PerformClick()
            Assert.Equal(New Boolean() {True, False}, vu.ToArray())

            ' The expected results show that a radio click clears radio1 and also the toggle
            ' button sharing the form.
            radio2.PerformClick()
            Assert.True(radio2.Selected)
            Assert.False(radio1.Selected)
            Assert.False(bascule.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub Selected_Dessine_Les_Couleurs_De_Selection()
        ' Both top colours of each pair are equal, so the sampled pixel gets one solid colour
        ' whatever the gradient's direction.
        Dim b As New DesignUI.CustomUI.Forms.Controls.HoverGradientButton With {.Size = New Size(40, 20),
            .BackColorTop1 = Color.Blue, .BackColorTop2 = Color.Blue, .SelectedColorTop1 = Color.Red, .SelectedColorTop2 = Color.Red}
        Dim bmp As New Bitmap(40, 20)
        ' DrawToBitmap paints the control without it being shown or placed in a form.
        b.DrawToBitmap(bmp, New Rectangle(0, 0, 40, 20))
        ' Pixel (20, 5) is a quarter of the way down the 20-pixel height, where the test expects
        ' the top colours.
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(20, 5).ToArgb())
        b.Selected = True
        b.DrawToBitmap(bmp, New Rectangle(0, 0, 40, 20))
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(20, 5).ToArgb())
    End Sub

End Class
