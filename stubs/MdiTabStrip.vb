' Stands in for the third-party MDI tab strip (class MdiTabStrip.MdiTabStrip) of the main window,
' which no package registry serves: a strip on an MDI parent form with one tab per open child
' window, titled with the child's Text, added when the child is first activated and removed when it
' is closed or disposed; clicking a tab activates that child. The tabs scroll when AutoScroll is set
' and they overflow. MdiNewTabImage and NewTabToolTipText are held only: the callers set no image, so no
' new-tab button is drawn.

Namespace MdiTabStrip

    Public Class MdiTabStrip
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private ReadOnly onglets As New List(Of Form)
        Private formeParent As Form
        Private survol As Integer = -1
        Private ReadOnly bulle As New ToolTip()

        Public Property ActiveTabColor As Color = Color.White
        Public Property MouseOverTabColor As Color = Color.LightGray
        Public Property ActiveTabFont As Font = Control.DefaultFont
        Public Property InactiveTabFont As Font = Control.DefaultFont
        Public Property MouseOverTabFont As Font = Control.DefaultFont
        Public Property MdiNewTabImage As Image
        Public Property NewTabToolTipText As String = ""
        ''' <summary>Shows the child's title in a tooltip over its tab.</summary>
        Public Property ShowTabToolTip As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            formeParent = TryCast(Parent, Form)
            If formeParent IsNot Nothing Then AddHandler formeParent.MdiChildActivate, AddressOf EnfantActive
        End Sub

        Private Sub EnfantActive(ByVal sender As Object, ByVal e As EventArgs)
            Dim f = formeParent.ActiveMdiChild
            If f IsNot Nothing AndAlso Not onglets.Contains(f) Then
                onglets.Add(f)
                AddHandler f.TextChanged, Sub(s, a) Actualiser()
                AddHandler f.Disposed, Sub(s, a)
                                           onglets.Remove(f)
                                           Actualiser()
                                       End Sub
            End If
            Actualiser()
        End Sub

        Private Sub Actualiser()
            Dim cadres = CadresOnglets()
            AutoScrollMinSize = New Size(If(cadres.Count = 0, 0, cadres(cadres.Count - 1).Right - AutoScrollPosition.X + Padding.Right), 0)
            Invalidate()
        End Sub

        ''' <summary>Tabs side by side from Padding.Left, as wide as their title, shifted by the scroll.</summary>
        Private Function CadresOnglets() As List(Of Rectangle)
            Dim cadres As New List(Of Rectangle)
            Dim x = Padding.Left + AutoScrollPosition.X
            For Each f In onglets
                Dim largeur = TextRenderer.MeasureText(f.Text, ActiveTabFont).Width + 16
                cadres.Add(New Rectangle(x, Padding.Top, largeur, ClientSize.Height - Padding.Vertical))
                x += largeur + 2
            Next
            Return cadres
        End Function

        Private Function OngletSous(ByVal p As Point) As Integer
            Return CadresOnglets().FindIndex(Function(r) r.Contains(p))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim cadres = CadresOnglets()
            For i = 0 To onglets.Count - 1
                Dim actif = onglets(i) Is formeParent.ActiveMdiChild
                Dim couleur = If(actif, ActiveTabColor, If(i = survol, MouseOverTabColor, ControlPaint.Light(BackColor)))
                Dim police = If(actif, ActiveTabFont, If(i = survol, MouseOverTabFont, InactiveTabFont))
                Using pinceau As New SolidBrush(couleur)
                    e.Graphics.FillRectangle(pinceau, cadres(i))
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, cadres(i))
                TextRenderer.DrawText(e.Graphics, onglets(i).Text, police, cadres(i), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            Dim i = OngletSous(e.Location)
            If i <> survol Then
                survol = i
                bulle.SetToolTip(Me, If(ShowTabToolTip AndAlso i >= 0, onglets(i).Text, Nothing))
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            survol = -1
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            Dim i = OngletSous(e.Location)
            If i >= 0 Then onglets(i).Activate()
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        ' The designer brackets its settings with these; there is nothing to hold back.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
