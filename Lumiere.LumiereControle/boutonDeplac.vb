''' <summary>
''' Provides a drag handle that moves a Lumiere element. It is created hidden and sized to its
''' background image, and it appears only when ShowControl(True) can place it through
''' UpdateLocation. A left press records where the handle was grabbed and calls the element's
''' DessineCadre. While the button is held, each mouse move turns the cursor's offset from that grab
''' point into a new element location. Release clears the flag and calls ValidateLocation.
''' </summary>
Public Class boutonDeplac

#Region "Variables"

    Private controle As Lumiere = Nothing
    Private appuye As Boolean = False
    Private clickPoint As New Point

#End Region

    Public Sub New(ByVal interactiveControl As Lumiere)
        InitializeComponent()
        Me.Size = Me.BackgroundImage.Size
        Me.Visible = False
        controle = interactiveControl
        ' Pressing the handle must not take the focus from the element, whose OnLostFocus would
        ' clear the selection the move applies to.
        SetStyle(ControlStyles.Selectable, False)
    End Sub

#Region "Méthodes publiques"
    Public Function UpdateLocation() As Boolean
        If controle Is Nothing Then
            Return False
        Else
            ' Places the handle 9 pixels in from the element's left edge, with the handle's bottom
            ' level with the element's bottom.
            Me.Location = New Point(controle.Left + 9, controle.Bottom - Me.Height)
            Return True
        End If
    End Function

#End Region

#Region "Méthodes de contrôle"

    Public Sub ShowControl(ByVal show As Boolean)
        If show = False Then
            Me.Visible = False
        Else
            If Me.UpdateLocation Then
                Me.Visible = True
            End If
        End If
    End Sub

#End Region

#Region "Evènements souris"

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            clickPoint.X = e.X
            clickPoint.Y = e.Y
            appuye = True
            controle.DessineCadre()
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            appuye = False
            controle.ValidateLocation()
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        If appuye Then
            ' Mouse coordinates are relative to the handle, so this adds the offset since the
            ' press to the element's location; e.g. grabbed at (5,5), now at (12,3), element at
            ' (100,50) gives (107,48).
            Dim newPoint As New Point((e.X - clickPoint.X) + controle.Location.X, (e.Y - clickPoint.Y) + controle.Location.Y)
            controle.UpdateLocation(newPoint, True)
        End If
        MyBase.OnMouseMove(e)
    End Sub

#End Region

End Class
