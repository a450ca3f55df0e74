' Stands in for the third-party glass panel (class UI.Glass.Panel), which no package registry serves:
' a Panel drawn as a rounded translucent pane of GlassColor (Opacity in percent, corners of Radius),
' lit on its upper half, with a soft reflection following the mouse when MouseReflection is set.

Namespace UI.Glass

    Public Class Panel
        Inherits System.Windows.Forms.Panel

        Private souris As Point? = Nothing

        Public Property GlassColor As Color = Color.Sienna
        Public Property Opacity As Integer = 25
        Public Property Radius As Single = 5
        Public Property MouseReflection As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim alpha = CInt(Math.Max(0, Math.Min(100, Opacity)) * 255 / 100)
            Using vitre = Global.Glass.CheminArrondi(New RectangleF(0, 0, Width - 1, Height - 1), Radius)
                Using pinceau As New SolidBrush(Color.FromArgb(alpha, GlassColor))
                    g.FillPath(pinceau, vitre)
                End Using
                g.SetClip(vitre)
                Dim haut As New RectangleF(0, 0, Width, Height / 2)
                Using eclat As New Drawing2D.LinearGradientBrush(haut, Color.FromArgb(90, Color.White), Color.FromArgb(0, Color.White), Drawing2D.LinearGradientMode.Vertical)
                    g.FillRectangle(eclat, haut)
                End Using
                If MouseReflection AndAlso souris.HasValue Then
                    Using tache As New Drawing2D.GraphicsPath()
                        tache.AddEllipse(souris.Value.X - 40, souris.Value.Y - 40, 80, 80)
                        Using reflet As New Drawing2D.PathGradientBrush(tache)
                            reflet.CenterColor = Color.FromArgb(100, Color.White)
                            reflet.SurroundColors = {Color.FromArgb(0, Color.White)}
                            g.FillPath(reflet, tache)
                        End Using
                    End Using
                End If
                g.ResetClip()
                Using bord As New Pen(Color.FromArgb(Math.Min(255, 2 * alpha), GlassColor))
                    g.DrawPath(bord, vitre)
                End Using
            End Using
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If MouseReflection Then
                souris = e.Location
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            souris = Nothing
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub
    End Class

End Namespace
