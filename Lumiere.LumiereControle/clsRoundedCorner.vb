Imports System.Drawing.Drawing2D

''' <summary>
''' Rectangle aux coins arrondis, rendu en GraphicsPath (elementMeuble.DessineChaise).
''' </summary>
Public Class clsRoundedCorner

    <Flags()> Public Enum RoundedCorner
        None = 0
        TopLeft = 1
        TopRight = 2
        BottomRight = 4
        BottomLeft = 8
        All = TopLeft Or TopRight Or BottomRight Or BottomLeft
    End Enum

    Public Class RoundedRectangle
        Private rect As Rectangle
        Private coins As RoundedCorner
        Private rayon As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal corners As RoundedCorner, ByVal radius As Integer)
            rect = New Rectangle(x, y, width, height)
            coins = corners
            ' Le rayon ne dépasse pas la moitié du plus petit côté, sinon les arcs se chevauchent.
            rayon = Math.Min(radius, Math.Min(width, height) \ 2)
        End Sub

        ''' <summary>
        ''' Contour fermé dans le sens horaire depuis le coin haut gauche : un quart de cercle de
        ''' rayon rayon pour chaque coin arrondi, un angle droit pour les autres.
        ''' </summary>
        Public Function ToGraphicsPath() As GraphicsPath
            Dim path As New GraphicsPath
            Dim d As Integer = 2 * rayon
            If rayon <= 0 Then
                path.AddRectangle(rect)
                Return path
            End If
            If (coins And RoundedCorner.TopLeft) <> 0 Then path.AddArc(rect.Left, rect.Top, d, d, 180, 90) Else path.AddLine(rect.Left, rect.Top, rect.Left, rect.Top)
            If (coins And RoundedCorner.TopRight) <> 0 Then path.AddArc(rect.Right - d, rect.Top, d, d, 270, 90) Else path.AddLine(rect.Right, rect.Top, rect.Right, rect.Top)
            If (coins And RoundedCorner.BottomRight) <> 0 Then path.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90) Else path.AddLine(rect.Right, rect.Bottom, rect.Right, rect.Bottom)
            If (coins And RoundedCorner.BottomLeft) <> 0 Then path.AddArc(rect.Left, rect.Bottom - d, d, d, 90, 90) Else path.AddLine(rect.Left, rect.Bottom, rect.Left, rect.Bottom)
            path.CloseFigure()
            Return path
        End Function
    End Class

End Class
