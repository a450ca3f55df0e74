''' <summary>
''' Drives two controls with synthetic left clicks through tiny subclasses that expose the protected
''' OnMouseClick. One test closes one of three MDI children, then clicks near the tab strip's left
''' edge and expects the surviving first child to become active. The other stacks two panels in a
''' bar and checks positions and the state-change count.
''' </summary>
Public Class StubsTests

    Private Class Onglets
        Inherits MdiTabStrip.MdiTabStrip
        Public Sub Cliquer(ByVal x As Integer)
            ' Y stays at 15, inside the 33 px strip, so only x picks the tab.
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, x, 15, 0))
        End Sub
    End Class

    Private Class Volet
        Inherits Salamander.Windows.Forms.CollapsiblePanel
        Public Sub Cliquer(ByVal y As Integer)
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, 10, y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub MdiTabStrip_Clic_Sur_Un_Onglet_Active_Sa_Fenetre()
        Using parent As New Form With {.IsMdiContainer = True}
            Dim strip As New Onglets With {.Dock = DockStyle.Bottom, .Height = 33, .Padding = New Padding(5, 3, 20, 5)}
            parent.Controls.Add(strip)
            parent.Show()
            Dim fermee As New Form With {.MdiParent = parent, .Text = "a.ldu"}
            fermee.Show()
            Dim premiere As New Form With {.MdiParent = parent, .Text = "b.ldt"}
            premiere.Show()
            fermee.Close()
            Dim seconde As New Form With {.MdiParent = parent, .Text = "c.ldc"}
            seconde.Show()
            ' Lets pending messages from showing and closing the children run before the click.
            Application.DoEvents()
            ' The closed window's tab is gone, so the first tab is now b.ldt's.
            strip.Cliquer(10)
            Application.DoEvents()
            Assert.Same(premiere, parent.ActiveMdiChild)
        End Using
    End Sub

    <Fact>
    Public Sub CollapsiblePanel_Clic_Sur_Le_Titre_Replie_Et_Restaque_La_Barre()
        Dim barre As New Salamander.Windows.Forms.CollapsiblePanelBar With {.Size = New Size(398, 434), .Border = 8, .Spacing = 8}
        Dim haut As New Volet With {.Height = 120}, bas As New Volet With {.Height = 120}
        barre.Controls.Add(bas)
        barre.Controls.Add(haut)
        Dim changements = 0
        AddHandler haut.PanelStateChanged, Sub(s, e) changements += 1
        haut.Cliquer(60)
        ' 8 border + 120 height + 8 spacing = 136; a click at y 60 leaves the layout unchanged.
        Assert.Equal(136, bas.Top)
        haut.Cliquer(10)
        Assert.Equal(Salamander.Windows.Forms.PanelState.Collapsed, haut.PanelState)
        ' When collapsed, only a 24 px title remains, so the lower panel moves up to 40.
        Assert.Equal(8 + 24 + 8, bas.Top)
        haut.Cliquer(10)
        Assert.Equal(120, haut.Height)
        Assert.Equal(136, bas.Top)
        ' The click at y 60 counted nothing; the two title clicks count one each.
        Assert.Equal(2, changements)
    End Sub
End Class
