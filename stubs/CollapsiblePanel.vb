' Stands in for the third-party collapsible panels (namespace Salamander.Windows.Forms) of the
' campaign list, which no package registry serves: a CollapsiblePanel has a gradient title bar and
' folds to that bar, or opens again, when the title is clicked, raising PanelStateChanged; a
' CollapsiblePanelBar stacks its CollapsiblePanels top to bottom, Border from its edges and
' Spacing apart, and stacks them again when one folds or opens.

Namespace Salamander.Windows.Forms

    Public Enum PanelState
        Open
        Collapsed
    End Enum

    ''' <summary>Argument of PanelStateChanged; the handlers read the panels themselves.</summary>
    Public Class PanelEventArgs
        Inherits EventArgs
    End Class

    Public Class CollapsiblePanel
        Inherits Panel

        Private Const HauteurTitre As Integer = 24
        Private etat As PanelState = PanelState.Open
        Private hauteurOuverte As Integer

        Public Event PanelStateChanged(ByVal sender As Object, ByVal e As PanelEventArgs)

        Public Property StartColour As Color = Color.White
        Public Property EndColour As Color = Color.SteelBlue
        Public Property TitleFontColour As Color = Color.Black
        Public Property TitleFont As Font = Control.DefaultFont
        Public Property TitleText As String = ""
        Public Property Image As Image

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>Folding keeps the open height, to give it back when the panel opens.</summary>
        Public Property PanelState As PanelState
            Get
                Return etat
            End Get
            Set(ByVal value As PanelState)
                If value = etat Then Return
                etat = value
                If value = PanelState.Collapsed Then
                    hauteurOuverte = Height
                    Height = HauteurTitre
                Else
                    Height = hauteurOuverte
                End If
                RaiseEvent PanelStateChanged(Me, New PanelEventArgs())
            End Set
        End Property

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            If e.Y < HauteurTitre Then PanelState = If(etat = PanelState.Open, PanelState.Collapsed, PanelState.Open)
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            Dim titre As New Rectangle(0, 0, Width, HauteurTitre)
            Using fond As New Drawing2D.LinearGradientBrush(titre, StartColour, EndColour, Drawing2D.LinearGradientMode.Horizontal)
                g.FillRectangle(fond, titre)
            End Using
            Dim x = 4
            If Image IsNot Nothing Then
                g.DrawImage(Image, x, (HauteurTitre - Image.Height) \ 2)
                x += Image.Width + 4
            End If
            TextRenderer.DrawText(g, TitleText, TitleFont, New Rectangle(x, 0, Width - x - HauteurTitre, HauteurTitre), TitleFontColour, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            ' Chevron: points up while open (a click folds), down while folded.
            Dim cx = Width - HauteurTitre \ 2, cy = HauteurTitre \ 2, d = If(etat = PanelState.Open, 2, -2)
            Using trait As New Pen(TitleFontColour, 2)
                g.DrawLines(trait, {New Point(cx - 4, cy + d), New Point(cx, cy - d), New Point(cx + 4, cy + d)})
            End Using
            MyBase.OnPaint(e)
        End Sub
    End Class

    Public Class CollapsiblePanelBar
        Inherits Panel
        Implements ISupportInitialize

        Public Property Border As Integer = 8
        Public Property Spacing As Integer = 8

        ''' <summary>
        ''' The last added panel goes on top, as with controls docked to the top. A panel that folds
        ''' or opens changes its height, which lays the bar out again.
        ''' </summary>
        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim y = Border
            For i = Controls.Count - 1 To 0 Step -1
                Dim p = TryCast(Controls(i), CollapsiblePanel)
                If p IsNot Nothing Then
                    p.SetBounds(Border, y, ClientSize.Width - 2 * Border, p.Height)
                    y += p.Height + Spacing
                End If
            Next
        End Sub

        ' The designer brackets its settings with these while the layout is suspended, so there is
        ' nothing more to hold back.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
