''' <summary>
''' Provides one of the resize handles around a Lumiere element, and the enum value it gets sets
''' both its placement and its cursor. A left press stores the grab point. While the button is held,
''' each move splits the cursor's offset from that point between the element's MiseAJourPosEtTaille
''' and MiseAjourtaille according to the handle's side. UpdateLocation centres the handle on the
''' matching corner or edge midpoint of the element. ShowControl shows the handle only after that
''' placement succeeds. Release only clears the pressed flag, so the element gets no separate notice
''' when a resize ends.
''' </summary>
Public Class boutonRedim

#Region "Variables"

    Private positionBoutonRedim As boutonRedimPosition
    Private controle As Lumiere = Nothing
    ''' <summary>
    ''' Held as a PointF, but only whole mouse coordinates are ever stored in it.
    ''' </summary>
    Private positionClic As New PointF
    Private appuye As Boolean = False

#End Region

    Public Sub New(ByVal resizeButtonPosition As boutonRedimPosition, ByVal interactiveControl As Lumiere)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call
        positionBoutonRedim = resizeButtonPosition
        controle = interactiveControl

        'Définir le curseur de la souris à utiliser
        SetCursor()
    End Sub

#Region "Evènements souris"

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            positionClic.X = e.X
            positionClic.Y = e.Y
            appuye = True
        End If
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Clears the pressed flag so later moves stop resizing; unlike the move handle, no validation
    ''' call follows.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            appuye = False
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        If appuye Then
            ' Offset in handle coordinates since the press; e.g. pressed at (4,4), cursor now at
            ' (10,1) gives (6,-3).
            Dim newPoint As New Point(e.X - positionClic.X, e.Y - positionClic.Y)
            Select Case positionBoutonRedim
                Case boutonRedimPosition.TopLeft
                    controle.MiseAJourPosEtTaille(newPoint, True)
                Case boutonRedimPosition.TopCenter
                    ' Zeroing X keeps an edge handle to one axis, so sideways drift of the cursor
                    ' is ignored.
                    newPoint.X = 0
                    controle.MiseAJourPosEtTaille(newPoint, True)
                Case boutonRedimPosition.TopRight
                    ' Splits the corner offset: X goes to MiseAjourtaille with Y zeroed, then Y
                    ' goes to MiseAJourPosEtTaille with X zeroed; e.g. (6,-3) gives (6,0) then
                    ' (0,-3).
                    Dim autre As Integer = newPoint.Y
                    newPoint.Y = 0
                    controle.MiseAjourtaille(newPoint, True)
                    newPoint.X = 0
                    newPoint.Y = autre
                    controle.MiseAJourPosEtTaille(newPoint, True)
                Case boutonRedimPosition.MiddleLeft
                    newPoint.Y = 0
                    controle.MiseAJourPosEtTaille(newPoint, True)
                Case boutonRedimPosition.MiddleRight
                    newPoint.Y = 0
                    controle.MiseAjourtaille(newPoint, True)
                Case boutonRedimPosition.BottomLeft
                    ' Mirror of TopRight: Y goes to MiseAjourtaille first, then X goes to
                    ' MiseAJourPosEtTaille with Y zeroed; e.g. (-5,4) gives (0,4) then (-5,0).
                    Dim autre As Integer = newPoint.X
                    newPoint.X = 0
                    controle.MiseAjourtaille(newPoint, True)
                    newPoint.X = autre
                    newPoint.Y = 0
                    controle.MiseAJourPosEtTaille(newPoint, True)
                Case boutonRedimPosition.BottomCenter
                    newPoint.X = 0
                    controle.MiseAjourtaille(newPoint, True)
                Case boutonRedimPosition.BottomRight
                    controle.MiseAjourtaille(newPoint, True)
            End Select
        End If
        MyBase.OnMouseMove(e)
    End Sub

#End Region

#Region "Méthodes publiques"

    Public Function UpdateLocation() As Boolean
        If controle Is Nothing Then
            Return False
        End If
        Select Case positionBoutonRedim
            Case boutonRedimPosition.TopLeft
                ' Subtracts half the handle's size to centre it on the point; e.g. element Left
                ' 100 and width 7 gives 96.5, which CInt rounds to 96 (to even).
                Me.Left = CInt(controle.Left - (Me.Width / 2))
                Me.Top = CInt(controle.Top - (Me.Height / 2))
            Case boutonRedimPosition.TopCenter
                ' Edge midpoint: element Left 100, Width 60, handle width 8 gives 30 - 4 + 100 =
                ' 126.
                Me.Left = CInt((controle.Width / 2) - (Me.Width / 2) + controle.Left)
                Me.Top = CInt(controle.Top - (Me.Height / 2))
            Case boutonRedimPosition.TopRight
                Me.Left = CInt(controle.Width - (Me.Width / 2) + controle.Left)
                Me.Top = CInt(controle.Top - (Me.Height / 2))
            Case boutonRedimPosition.MiddleLeft
                Me.Left = CInt(controle.Left - (Me.Width / 2))
                Me.Top = CInt((controle.Height / 2) - (Me.Height / 2) + controle.Top)
            Case boutonRedimPosition.MiddleRight
                Me.Left = CInt(controle.Width - (Me.Width / 2) + controle.Left)
                Me.Top = CInt((controle.Height / 2) - (Me.Height / 2) + controle.Top)
            Case boutonRedimPosition.BottomLeft
                Me.Left = CInt(controle.Left - (Me.Width / 2))
                Me.Top = CInt(controle.Height - (Me.Height / 2) + controle.Top)
            Case boutonRedimPosition.BottomCenter
                Me.Left = CInt((controle.Width / 2) - (Me.Width / 2) + controle.Left)
                Me.Top = CInt(controle.Height - (Me.Height / 2) + controle.Top)
            Case boutonRedimPosition.BottomRight
                Me.Left = CInt(controle.Width - (Me.Width / 2) + controle.Left)
                Me.Top = CInt(controle.Height - (Me.Height / 2) + controle.Top)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Always returns True; opposite handles share a cursor, and the arrows match the axes that
    ''' OnMouseMove passes on.
    ''' </summary>
    Public Function SetCursor() As Boolean
        Select Case positionBoutonRedim
            Case boutonRedimPosition.TopLeft
                Me.Cursor = Cursors.SizeNWSE
            Case boutonRedimPosition.BottomRight
                Me.Cursor = Cursors.SizeNWSE
            Case boutonRedimPosition.TopCenter
                Me.Cursor = Cursors.SizeNS
            Case boutonRedimPosition.BottomCenter
                Me.Cursor = Cursors.SizeNS
            Case boutonRedimPosition.TopRight
                Me.Cursor = Cursors.SizeNESW
            Case boutonRedimPosition.BottomLeft
                Me.Cursor = Cursors.SizeNESW
            Case boutonRedimPosition.MiddleLeft
                Me.Cursor = Cursors.SizeWE
            Case boutonRedimPosition.MiddleRight
                Me.Cursor = Cursors.SizeWE
        End Select
        Return True
    End Function

#End Region

#Region "Méthodes de contrôle"

    Public Sub ShowControl(ByVal show As Boolean)
        If show = False Then
            Me.Visible = False
        Else
            ' Shows the handle only once it has been positioned, so a handle with no element never
            ' appears.
            If Me.UpdateLocation Then
                Me.Visible = True
            End If
        End If
    End Sub
#End Region

End Class
