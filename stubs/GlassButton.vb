' Stands in for the third-party glass button (namespace Glass) of the OK/Cancel buttons, which no
' package registry serves: a Button drawn as a rounded glossy body in BackColor, a ShineColor
' highlight on its upper half, and a GlowColor glow at its foot while the mouse is over it (or
' while it has the focus, when FadeOnFocus is set).

Namespace Glass

    Public Class GlassButton
        Inherits Button

        Private survol As Boolean
        Private appui As Boolean

        Public Property GlowColor As Color = Color.FromArgb(141, 189, 255)
        Public Property ShineColor As Color = Color.White
        Public Property FadeOnFocus As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            ' The rounded corners show the first opaque background behind the button.
            Dim fond As Control = Parent
            Do While fond IsNot Nothing AndAlso fond.BackColor.A < 255
                fond = fond.Parent
            Loop
            g.Clear(If(fond Is Nothing, SystemColors.Control, fond.BackColor))
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            Dim cadre As New RectangleF(0, 0, Width - 1, Height - 1)
            Using corps = CheminArrondi(cadre, 4)
                Using pinceau As New SolidBrush(If(appui, ControlPaint.Dark(BackColor), BackColor))
                    g.FillPath(pinceau, corps)
                End Using
                g.SetClip(corps)
                If survol OrElse (FadeOnFocus AndAlso Focused) Then
                    Using tache As New Drawing2D.GraphicsPath()
                        tache.AddEllipse(-Width \ 4, Height \ 3, Width * 3 \ 2, Height)
                        Using lueur As New Drawing2D.PathGradientBrush(tache)
                            lueur.CenterColor = Color.FromArgb(200, GlowColor)
                            lueur.SurroundColors = {Color.FromArgb(0, GlowColor)}
                            g.FillPath(lueur, tache)
                        End Using
                    End Using
                End If
                Dim haut As New RectangleF(0, 0, Width, Height / 2)
                Using eclat As New Drawing2D.LinearGradientBrush(haut, Color.FromArgb(150, ShineColor), Color.FromArgb(30, ShineColor), Drawing2D.LinearGradientMode.Vertical)
                    g.FillRectangle(eclat, haut)
                End Using
                g.ResetClip()
                Using bord As New Pen(ControlPaint.Dark(BackColor))
                    g.DrawPath(bord, corps)
                End Using
            End Using
            TextRenderer.DrawText(g, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            survol = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            survol = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            appui = e.Button = MouseButtons.Left
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            appui = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            Invalidate()
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            Invalidate()
            MyBase.OnLostFocus(e)
        End Sub
    End Class

    Friend Module Formes
        ''' <summary>Rectangle aux coins arrondis de rayon donné (GlassButton et UI.Glass.Panel).</summary>
        Friend Function CheminArrondi(ByVal r As RectangleF, ByVal rayon As Single) As Drawing2D.GraphicsPath
            Dim chemin As New Drawing2D.GraphicsPath()
            Dim d = Math.Max(1.0F, 2 * rayon)
            chemin.AddArc(r.X, r.Y, d, d, 180, 90)
            chemin.AddArc(r.Right - d, r.Y, d, d, 270, 90)
            chemin.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
            chemin.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
            chemin.CloseFigure()
            Return chemin
        End Function
    End Module

End Namespace
