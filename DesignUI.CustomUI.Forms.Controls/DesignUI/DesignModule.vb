' Builds the small rounded outline used by the progress bar. It returns a closed twelve-point
' polygon that cuts each corner of a rectangle with a one-pixel step, and the bar uses it both as
' a clip and as an outline.
Imports DesignUI.CustomUI.Forms.Controls
Imports System.Drawing
Imports System.Drawing.Drawing2D


Namespace Global.DesignUI
Public Module DesignModule
    Function GetRoundedRectangle(ByVal refRect As Rectangle) As GraphicsPath
        ' The points run clockwise with three per corner, starting one pixel right of the top-left
        ' corner. For Rectangle(0,0,10,5) the first four are (1,0), (8,0), (8,1) and (9,1).
        Dim corners(11) As Point
        corners(0) = New Point(refRect.X + 1, refRect.Y)
        corners(1) = New Point(refRect.X + refRect.Width - 2, refRect.Y)
        corners(2) = New Point(refRect.X + refRect.Width - 2, refRect.Y + 1)
        corners(3) = New Point(refRect.X + refRect.Width - 1, refRect.Y + 1)
        corners(4) = New Point(refRect.X + refRect.Width - 1, refRect.Y + refRect.Height - 2)
        corners(5) = New Point(refRect.X + refRect.Width - 2, refRect.Y + refRect.Height - 2)
        corners(6) = New Point(refRect.X + refRect.Width - 2, refRect.Y + refRect.Height - 1)
        corners(7) = New Point(refRect.X + 1, refRect.Y + refRect.Height - 1)
        corners(8) = New Point(refRect.X + 1, refRect.Y + refRect.Height - 2)
        corners(9) = New Point(refRect.X, refRect.Y + refRect.Height - 2)
        corners(10) = New Point(refRect.X, refRect.Y + 1)
        corners(11) = New Point(refRect.X + 1, refRect.Y + 1)
        Dim types(11) As Byte
        ' A type value of 1 marks a line point. The first entry is then overwritten as the figure
        ' start, and the last as a line that also closes the subpath back to the start.
        For i As Integer = 0 To types.Length - 1
            types(i) = 1
        Next
        types(0) = CByte(PathPointType.Start)
        types(11) = CByte(PathPointType.Line Or PathPointType.CloseSubpath)
        Return New GraphicsPath(corners, types)
    End Function
End Module
End Namespace
