' Lumiere is an on-screen element that the user selects, moves and resizes inside its parent
' control, using a move handle and up to eight resize handles kept as sibling controls in that
' parent. The public selection flag is shared state that every instance reads on its siblings:
' clicks and focus changes set or clear it. The move and resize methods repeat their change on
' every other selected Lumiere, found by walking the parent's controls. Resizing changes Size at
' once, while moving only draws an XOR frame on screen until ValidateLocation commits it. Each
' change also records position, size and parent size in the posX, posY, tailleX, tailleY, EcranW
' and EcranH properties.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports System.Resources
Imports System.Windows.Forms

Public Class Lumiere


    ''' <summary>
    ''' When False, SelectControl does not show the move handle; the constructor sets it to True.
    ''' </summary>
    Protected bougeable As Boolean
    Protected redimensionnableLargeur As Boolean
    Protected redimensionnableHauteur As Boolean
    ''' <summary>
    ''' Read and written by sibling Lumiere instances to find the group that a move, resize or click
    ''' applies to.
    ''' </summary>
    Public selection As Boolean
    ''' <summary>
    ''' Size bounds applied by both resize methods; tailleMini wins over the parent-edge clip in
    ''' MiseAjourtaille because it is applied afterwards.
    ''' </summary>
    Protected tailleMini As Drawing.Size
    Protected tailleMaxi As Drawing.Size
    Protected tailleparent As Drawing.Size
    ''' <summary>
    ''' One slot per boutonRedimPosition value, indexed by that value's number; slots not filled by
    ''' the constructor stay Nothing, which is why every loop over this array checks for Nothing.
    ''' </summary>
    Private boutonRedimension() As boutonRedim
    Private boutonMouvement As boutonDeplac
    ''' <summary>
    ''' Screen rectangle of the last reversible frame drawn for this control; it is kept so that the
    ''' next XOR draw at the same place erases it.
    ''' </summary>
    Public frameRedimension As Rectangle

#Region " : Constructeur "
    ''' <summary>
    ''' The handles are built here, hidden; InitInteractiveControl puts them in the parent.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        boutonMouvement = New boutonDeplac(Me)
        ' ReDim with upper bound 7 gives eight slots, indices 0 to 7.
        ReDim boutonRedimension(7)
        For Each position As boutonRedimPosition In [Enum].GetValues(GetType(boutonRedimPosition))
            boutonRedimension(position) = New boutonRedim(position, Me)
        Next
        bougeable = True
        tailleMini = New Size(10, 10)
        ' The upper bound is the virtual screen, which covers all monitors together.
        tailleMaxi = SystemInformation.VirtualScreen.Size
        AddHandler Me.Disposed, AddressOf InteractiveControl_Disposed
    End Sub
#End Region


    Public Property positionZ() As Integer
        Get
            Return Me.posZ
        End Get
        Set(ByVal Value As Integer)
            Me.posZ = Value
        End Set
    End Property
    Private posZ As Integer

    Public Property isVisible() As Boolean
        Get
            Return Me.p_isVisible
        End Get
        Set(ByVal Value As Boolean)
            p_isVisible = Value
        End Set
    End Property
    Private p_isVisible As Boolean

    Public Property dimenFixe() As Boolean
        Get
            Return p_DimenFixe
        End Get
        Set(ByVal Value As Boolean)
            p_DimenFixe = Value
        End Set
    End Property
    Private p_DimenFixe As Boolean

    ''' <summary>
    ''' The move and resize methods write these in parent client coordinates; during a drag,
    ''' UpdateLocation stores the pending frame position, not the committed Location.
    ''' </summary>
    Public Property posX() As Single
        Get
            Return Me.pos_x
        End Get
        Set(ByVal Value As Single)
            pos_x = Value
        End Set
    End Property
    Private pos_x As Single


    Public Property posY() As Single
        Get
            Return pos_y
        End Get
        Set(ByVal Value As Single)
            pos_y = Value
        End Set
    End Property
    Private pos_y As Single

    Public Property tailleX() As Integer
        Get
            Return taille_X
        End Get
        Set(ByVal Value As Integer)
            taille_X = Value
        End Set
    End Property
    Private taille_X As Integer


    Public Property tailleY() As Integer
        Get
            Return taille_Y
        End Get
        Set(ByVal Value As Integer)
            taille_Y = Value
        End Set
    End Property
    Private taille_Y As Integer

    Public Property EcranW() As Integer
        Get
            Return tailleEcranW
        End Get
        Set(ByVal Value As Integer)
            tailleEcranW = Value
        End Set
    End Property
    Private tailleEcranW As Integer


    Public Property EcranH() As Integer
        Get
            'Me.Taille_Y si je l'avais mis en public Shared...
            Return tailleEcranH

        End Get
        Set(ByVal Value As Integer)
            tailleEcranH = Value
        End Set
    End Property
    Private tailleEcranH As Integer


#Region " :: private functions "
    ''' <summary>
    ''' Must run after the control has a parent, since the handles become siblings in
    ''' Parent.Controls; with no parent it does nothing. BringToFront keeps the handles drawn above
    ''' this control and the other siblings.
    ''' </summary>
    Public Sub InitInteractiveControl()
        If Me.Parent Is Nothing Then
        Else
            Me.tailleparent = Me.Parent.Size
            Me.Parent.Controls.Add(boutonMouvement)

            For Each bouton As boutonRedim In boutonRedimension
                If bouton Is Nothing Then
                Else
                    Me.Parent.Controls.Add(bouton)
                    bouton.BringToFront()
                End If
            Next
            Me.boutonMouvement.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Moves the top-left corner by mouseMove while the right and bottom edges stay put, as when
    ''' the top-left handle is dragged; with applyToAll the clamped delta is repeated on every other
    ''' selected Lumiere.
    ''' </summary>
    Public Sub MiseAJourPosEtTaille(ByVal mouseMove As Point, ByVal applyToAll As Boolean)
        'Vérification des valeurs de redimension

        If (Me.Width - mouseMove.X) > (tailleMaxi.Width) Then
            mouseMove.X = -(tailleMaxi.Width - Me.Width)
        ElseIf (Me.Width - mouseMove.X) < (tailleMini.Width) Then
            mouseMove.X = -(tailleMini.Width - Me.Width)
        End If
        If (Me.Height - mouseMove.Y) > (tailleMaxi.Height) Then
            mouseMove.Y = -(tailleMaxi.Height - Me.Height)
        ElseIf (Me.Height - mouseMove.Y) < (tailleMini.Height) Then
            mouseMove.Y = -(tailleMini.Height - Me.Height)
        End If

        'mise a jour de la taille et de la position de marque
        Dim newLocation As New PointF(Me.Left + mouseMove.X, Me.Top + mouseMove.Y)
        If newLocation.X < 0 Then newLocation.X = 0
        If newLocation.Y < 0 Then newLocation.Y = 0
        ' The size comes from the fixed right and bottom edges, so when the location is clamped to
        ' 0 the control grows instead: Left 5, X -20 gives newX 0 and width Width + 5.
        Dim newsize As New Size(Me.Left + Me.Width - newLocation.X, Me.Top + Me.Height - newLocation.Y)
        Me.Size = newsize
        Me.Location = New Point(newLocation.X, newLocation.Y)

        'Rectangle => pos, taille et taille parente (valeurs propres)

        Me.posX = newLocation.X
        Me.posY = newLocation.Y
        Me.tailleX = newsize.Width
        Me.tailleY = newsize.Height
        ' The parent size is stored with the rectangle so the recorded position and size can be
        ' read relative to it.
        Me.EcranH = Me.Parent.Height
        Me.EcranW = Me.Parent.Width

        Me.Invalidate()
        'applique les mm copies a tous les objets selectionnes
        If applyToAll Then
            ' This instance is created only to compare types; the walk up BaseType matches Lumiere
            ' and any class derived from it.
            Dim lamp As New LumiereControle.Lumiere
            For Each ctrl As Control In Me.Parent.Controls
                Dim controlType As Type = ctrl.GetType()
                Do

                    If controlType Is lamp.GetType() Then
                        Dim uneLumiere As Lumiere = DirectCast(ctrl, Lumiere)
                        If uneLumiere IsNot Me And uneLumiere.selection Then
                            ' The target is called with applyToAll False, so the change does not
                            ' cascade back through the group.
                            uneLumiere.ApplySameSizeAndPosition(mouseMove)
                            Exit Do
                        End If
                    End If

                    controlType = controlType.BaseType
                Loop Until controlType Is Nothing
            Next
        End If
    End Sub

    Public Sub ApplySameSizeAndPosition(ByVal mousePos As System.Drawing.Point)
        MiseAJourPosEtTaille(mousePos, False)
    End Sub

    ''' <summary>
    ''' Grows or shrinks from the bottom-right corner by mouseMove. The size is first clipped to the
    ''' parent client area and then held within tailleMini and tailleMaxi. Example: client width
    ''' 200, Left 180, Width 15, X 10 gives 205 &gt; 200, so the width becomes 20.
    ''' </summary>
    Public Sub MiseAjourtaille(ByVal mouseMove As Point, ByVal applyToAll As Boolean)
        'idem que pour la mise a jour position et taille mais + simple (mmmmmh)

        Dim newsize As New Size(Me.Width + mouseMove.X, Me.Height + mouseMove.Y)

        If newsize.Width + Me.Left > Me.Parent.ClientRectangle.Width Then newsize.Width = Me.Parent.ClientRectangle.Width - Me.Left
        If newsize.Height + Me.Top > Me.Parent.ClientRectangle.Height Then newsize.Height = Me.Parent.ClientRectangle.Height - Me.Top
        If newsize.Width < tailleMini.Width Then
            newsize.Width = tailleMini.Width
        ElseIf newsize.Width > tailleMaxi.Width Then
            newsize.Width = tailleMaxi.Width
        End If
        If newsize.Height < tailleMini.Height Then
            newsize.Height = tailleMini.Height
        ElseIf newsize.Height > tailleMaxi.Height Then
            newsize.Height = tailleMaxi.Height
        End If
        Me.Size = newsize

        'mise a jour des coordonnées (des valeurs propres...)
        Me.posX = Me.Location.X
        Me.posY = Me.Location.Y
        Me.tailleX = newsize.Width
        Me.tailleY = newsize.Height
        Me.EcranH = Me.Parent.Height
        Me.EcranW = Me.Parent.Width

        Me.Invalidate()

        If applyToAll Then
            Dim lampVirtuelle As New LumiereControle.Lumiere

            For Each ctrl As Control In Me.Parent.Controls
                Dim controlType As Type = ctrl.GetType()
                Do
                    If controlType Is lampVirtuelle.GetType() Then

                        Dim uneLumiere As Lumiere = CType(ctrl, Lumiere)

                        If uneLumiere IsNot Me And uneLumiere.selection Then
                            uneLumiere.ApplySameModifications(mouseMove)

                        End If
                    End If
                    controlType = controlType.BaseType
                Loop Until controlType Is Nothing
            Next
        End If
    End Sub

    Public Sub ApplySameModifications(ByVal mousePos As System.Drawing.Point)
        MiseAjourtaille(mousePos, False)
    End Sub


    ''' <summary>
    ''' Starts a move: it draws the first reversible frame around each selected Lumiere, this one
    ''' included, and stores it in frameRedimension so that UpdateLocation can erase it.
    ''' </summary>
    Public Sub DessineCadre()
        Dim lampVirtuelle As New LumiereControle.Lumiere

        For Each ctrl As Control In Me.Parent.Controls
            Dim controlType As Type = ctrl.GetType()
            Do
                If controlType Is lampVirtuelle.GetType() Then

                    Dim uneLumiere As Lumiere = CType(ctrl, Lumiere)

                    If uneLumiere.selection Then
                        ' Converted to screen coordinates because DrawReversibleFrame draws on the
                        ' screen, not in the parent.
                        uneLumiere.frameRedimension = Me.Parent.RectangleToScreen(New Rectangle(uneLumiere.Location, uneLumiere.Size))
                        ControlPaint.DrawReversibleFrame(uneLumiere.frameRedimension, Color.Gray, FrameStyle.Thick)
                        Exit Do
                    End If
                End If
                controlType = controlType.BaseType
            Loop Until controlType Is Nothing
        Next

    End Sub

    ''' <summary>
    ''' Keeps the whole control inside the parent client area; the right and bottom checks run after
    ''' the zero checks, so a control wider than the parent ends up at a negative position.
    ''' </summary>
    Public Sub UpdateLocation(ByVal newLocation As Point, ByVal applyToAll As Boolean)
        'Vérification des valeurs de translation
        If newLocation.X < 0 Then newLocation.X = 0
        If newLocation.Y < 0 Then newLocation.Y = 0

        If newLocation.X + Me.Width > Me.Parent.ClientRectangle.Width Then newLocation.X = Me.Parent.ClientRectangle.Width - Me.Width
        If (newLocation.Y + Me.Height > Me.Parent.ClientRectangle.Height) Then
            newLocation.Y = Me.Parent.ClientRectangle.Height - Me.Height
        End If
        Dim deltaX, deltaY As Integer
        ' Location is not changed during the drag, so this delta is always measured from the drag
        ' start, and siblings, whose Location is also unchanged, receive the full offset.
        deltaX = newLocation.X - Me.Location.X
        deltaY = newLocation.Y - Me.Location.Y

        'on astuce à nouveau:

        System.Windows.Forms.ControlPaint.DrawReversibleFrame(frameRedimension, Color.Gray, FrameStyle.Thick)
        frameRedimension = Parent.RectangleToScreen(New Rectangle(newLocation.X, newLocation.Y, Me.Width, Me.Height))
        System.Windows.Forms.ControlPaint.DrawReversibleFrame(frameRedimension, Color.Gray, FrameStyle.Thick)
        'CAR c'est au déplacement final que l'on valide les valeurs.

        'Mise a jour des coordonnées (des valeurs propres...) (détail => cf ApplySameTranslation(...))
        Me.posX = newLocation.X
        Me.posY = newLocation.Y
        Me.tailleX = Me.Size.Width
        Me.tailleY = Me.Size.Height
        Me.EcranH = Me.Parent.Height
        Me.EcranW = Me.Parent.Width


        If applyToAll Then
            'recherche de tous les objets selectionnés
            'appliquer le même deplcmnt qu'à l'objet master

            Dim lampVirtuelle As New LumiereControle.Lumiere

            For Each ctrl As Control In Me.Parent.Controls
                Dim controlType As Type = ctrl.GetType()
                Do
                    If controlType Is lampVirtuelle.GetType() Then
                        Dim uneLumiere As Lumiere = CType(ctrl, Lumiere)
                        If uneLumiere IsNot Me And uneLumiere.selection Then
                            ' Each sibling receives its own start position plus the same delta and
                            ' clamps it against the parent independently.
                            uneLumiere.ApplySameTranslation(New Point(uneLumiere.Location.X + deltaX, uneLumiere.Location.Y + deltaY))
                            Exit Do
                        End If
                    End If
                    controlType = controlType.BaseType
                Loop Until controlType Is Nothing
            Next
        End If

    End Sub

    Public Sub ApplySameTranslation(ByVal newPosition As Point)
        'mouvement d'un objet
        UpdateLocation(newPosition, False)
        'Idem UpdateLocation mais déplacement d'un seul objet (evt d'un groupe..)
    End Sub


    ''' <summary>
    ''' Ends a move: it erases each selected frame with a final XOR draw and commits the frame's
    ''' screen position as Location, which fires OnLocationChanged and moves the handles.
    ''' </summary>
    Public Sub ValidateLocation()

        'applique les déplacements à tous les objets selectionnes

        Dim lampVirtuelle As New LumiereControle.Lumiere

        For Each ctrl As Control In Me.Parent.Controls
            Dim controlType As Type = ctrl.GetType()
            Do
                If controlType Is lampVirtuelle.GetType() Then

                    Dim uneLumiere As Lumiere = CType(ctrl, Lumiere)

                    If uneLumiere.selection Then
                        ControlPaint.DrawReversibleFrame(uneLumiere.frameRedimension, Color.Gray, FrameStyle.Thick)
                        uneLumiere.Location = Me.Parent.PointToClient(uneLumiere.frameRedimension.Location)
                    End If
                End If
                controlType = controlType.BaseType
            Loop Until controlType Is Nothing
        Next

    End Sub

    ''' <summary>
    ''' Called on every location or size change so the handles follow the control's current bounds.
    ''' </summary>
    Private Sub UpdateSelectionLocation()
        'Mise à jour de la localisation et de la position des boutons de la selection
        For Each bouton As boutonRedim In boutonRedimension
            If bouton Is Nothing Then Else bouton.UpdateLocation()
        Next
        boutonMouvement.UpdateLocation()
        Me.Refresh()
    End Sub

    Public Sub UpdateSelection_Front()
        'met les boutons redimensionnables au dessus de la pile!
        For Each bouton As boutonRedim In boutonRedimension
            If bouton Is Nothing Then Else bouton.BringToFront()
        Next
        boutonMouvement.BringToFront()
    End Sub

    Public Sub UpdateSelection_Back()
        'met les boutons redimensionnables en dessous de la pile! (now!)
        For Each bouton As boutonRedim In boutonRedimension
            If bouton Is Nothing Then Else bouton.SendToBack()
        Next
        boutonMouvement.SendToBack()
    End Sub

#End Region

    ''' <summary>
    ''' Dashed gray outline marks a selected control; width and height minus 1 keep the one-pixel
    ''' pen inside the client area, since DrawRectangle covers width + 1 pixels.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If selection Then
            Dim mypen As Pen = New Pen(Color.Gray, 1)
            mypen.DashStyle = Drawing2D.DashStyle.Dash
            e.Graphics.DrawRectangle(mypen, New Rectangle(Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1))
            mypen.Dispose()
        End If
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Losing focus clears the selection and hides every handle, but for a Ctrl+click that adds
    ''' another element to the selection.
    ''' </summary>
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        ' With Ctrl held, focus moves to another element without clearing this one, which is how
        ' multiple selection accumulates.
        If CheckCTRLKeyPressed() Then Return
        boutonMouvement.ShowControl(False)
        For Each bouton As boutonRedim In boutonRedimension
            If bouton Is Nothing Then Else bouton.ShowControl(False)
        Next

        selection = False
        Me.Invalidate()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' SelectControl runs first, so this control is selected and focused even when Ctrl is held;
    ''' without Ctrl, every other selected sibling is then cleared.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)


        'En prime, sélection unique si CTRL non touché:
        SelectControl()

        If CheckCTRLKeyPressed() = False Then
            Dim lampVirtuelle As New LumiereControle.Lumiere

            For Each ctrl As Control In Me.Parent.Controls
                Dim controlType As Type = ctrl.GetType()
                Do
                    If controlType Is lampVirtuelle.GetType() Then
                        Dim uneLumiere As Lumiere = CType(ctrl, Lumiere)
                        If uneLumiere IsNot Me And uneLumiere.selection Then
                            uneLumiere.UnSelectControl()
                            Exit Do
                        End If
                    End If
                    controlType = controlType.BaseType
                Loop Until controlType Is Nothing
            Next
        End If

        MyBase.OnClick(e)
    End Sub


    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        MyBase.OnResize(eventargs)
        Me.Refresh()
    End Sub 'OnResize


    Protected Overrides Sub OnLocationChanged(ByVal e As System.EventArgs)
        ' Only the handles are repositioned; the base class handler is not called.
        UpdateSelectionLocation()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        'Lègue de l'info à la selection pour qu'elle se redimensionne.
        UpdateSelectionLocation()
    End Sub

    Public Sub SelectControl()
        If Me.bougeable Then
            Me.boutonMouvement.ShowControl(True)
            Me.boutonMouvement.BringToFront()
        End If

        For Each bouton As boutonRedim In boutonRedimension
            If bouton Is Nothing Then Else bouton.ShowControl(True)
            If bouton Is Nothing Then Else bouton.BringToFront()
        Next

        selection = True
        Me.Invalidate()
        Me.Refresh()

        ' Focus comes last; a previously focused Lumiere then gets OnLostFocus and, without Ctrl,
        ' clears its own selection.
        Me.Focus()
    End Sub

    ''' <summary>
    ''' This reads the keyboard state at the time of the call rather than from event arguments.
    ''' </summary>
    Public Function CheckCTRLKeyPressed() As Boolean

        'Is Control pressed
        If (ModifierKeys And Keys.Control) = Keys.Control Then
            ' The mask tests only the Control bit, so Ctrl combined with Shift or Alt also counts
            ' as pressed.
            Return True
        Else
            Return False
        End If

    End Function


    Public Sub UnSelectControl()
        boutonMouvement.ShowControl(False)
        For Each bouton As boutonRedim In boutonRedimension
            If bouton Is Nothing Then Else bouton.ShowControl(False)
        Next
        selection = False
        Me.Invalidate()
        Me.Refresh()
    End Sub

    Public Sub InteractiveControl_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An exception from any handle, such as an unfilled array slot, ends the loop and is
        ' swallowed, so the handles after it are not disposed.
        Try
            boutonMouvement.ShowControl(False)
            boutonMouvement.Dispose()
            For i As Integer = 0 To boutonRedimension.Length - 1
                boutonRedimension(i).ShowControl(False)
                boutonRedimension(i).Dispose()
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Lumiere_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub
End Class
