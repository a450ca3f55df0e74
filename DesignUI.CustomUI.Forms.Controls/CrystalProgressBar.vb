' Draws a progress bar on a PictureBox. The Paint handler fills the background with a light grey
' gradient over a darker one. It then adds a two-tone green fill whose width matches the position
' of the current value between Minimum and Maximum. These fills are clipped to the notched rounded
' outline from DesignModule.GetRoundedRectangle, and a dark grey outline is drawn on top.
' CurrentValue and PerformStep invalidate the control so the new value shows, while Maximum,
' Minimum and Steps only store their values until the next repaint.
Imports System.Drawing.Drawing2D
Imports System.Drawing

Public Class CrystalProgressBar : Inherits PictureBox
    ''' <summary>
    ''' Defaults give a 0 to 100 range that starts empty, with each PerformStep adding 10.
    ''' </summary>
    Sub New()
        p_minimum = 0
        p_maximum = 100
        p_value = 0
        p_step = 10

    End Sub

    <ComponentModel.Category("Behavior")> _
    Public Property Maximum() As Integer
        Get
            Return p_maximum
        End Get
        Set(ByVal value As Integer)
            p_maximum = value
        End Set
    End Property

    <ComponentModel.Category("Behavior")> _
    Public Property Minimum() As Integer
        Get
            Return p_minimum
        End Get
        Set(ByVal value As Integer)
            p_minimum = value
        End Set
    End Property

    <ComponentModel.Category("Behavior")> _
    Public Property CurrentValue() As Integer
        Get
            Return p_value
        End Get
        Set(ByVal value As Integer)
            p_value = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.Category("Behavior")> _
    Public Property Steps() As Integer
        Get
            Return p_step
        End Get
        Set(ByVal value As Integer)
            p_step = value
        End Set
    End Property

    ''' <summary>
    ''' Adds Steps to the value as it stands. Invalidate marks the control dirty, and Refresh forces
    ''' the repaint at once rather than waiting for the message loop.
    ''' </summary>
    Public Sub PerformStep()
        p_value += p_step
        Me.Invalidate()
        Me.Refresh()
    End Sub

    Private Sub CrystalProgressBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics
        Dim viewRect As New Rectangle(0, 0, Width, Height)
        Dim grPth As GraphicsPath
        ' The rounded path becomes the clip region, so the square fills below cannot paint into
        ' the notched corners.
        grPth = DesignModule.GetRoundedRectangle(viewRect)
        Dim clipRgn As New Region(grPth)
        g.Clip = clipRgn

        Dim grBrush As LinearGradientBrush
        grBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height / 2), _
                                          Color.FromArgb(252, 252, 252), Color.FromArgb(220, 220, 220))
        ' The upper half gets a near-white to light grey gradient that is Height/2 pixels tall.
        g.FillRectangle(grBrush, 0, 0, Me.Width, Me.Height \ 2)
        grBrush.Dispose()
        grBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height / 2 - 1), _
                                          Color.FromArgb(200, 200, 200), Color.FromArgb(213, 213, 213))
        ' The lower half starts one row above the midpoint so no unpainted seam shows between the
        ' two bands. It is also drawn full height and left to the clip.
        g.FillRectangle(grBrush, 0, Me.Height \ 2 - 1, Me.Width, Me.Height)
        grBrush.Dispose()


        Try
            grBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height / 2), _
                                              Color.FromArgb(191, 255, 184), Color.FromArgb(161, 230, 169))
            ' The fill width is Width*(value-min)\(max-min) in integer arithmetic. For example,
            ' Width 200, range 0 to 100 and value 30 give 6000\100 = 60 pixels. When Maximum
            ' equals Minimum the division throws, and the empty Catch leaves the bar without its
            ' green part.
            g.FillRectangle(grBrush, 0, 0, (Width * (p_value - p_minimum)) \ (p_maximum - p_minimum), Me.Height \ 2)
            grBrush.Dispose()
            grBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height / 2 - 1), _
                                              Color.FromArgb(33, 192, 58), Color.FromArgb(60, 230, 79))
            g.FillRectangle(grBrush, 0, Me.Height \ 2 - 1, (Width * (p_value - p_minimum)) \ (p_maximum - p_minimum), Me.Height)
        Catch ex As Exception

        End Try
        ' Disposes the brush grBrush last referred to. This covers the path where a fill threw
        ' before that brush's own Dispose ran.
        grBrush.Dispose()


        ' The clip is cleared first so the outline pixels on the path's edge are not trimmed.
        g.ResetClip()
        clipRgn.Dispose()
        grPth.Dispose()
        Using outlinePth As GraphicsPath = DesignModule.GetRoundedRectangle(viewRect)
            g.DrawPath(Pens.DarkGray, outlinePth)
        End Using
    End Sub

    Private p_maximum As Integer
    Private p_minimum As Integer
    Private p_value As Integer
    Private p_step As Integer
End Class
