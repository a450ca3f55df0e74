''' <summary>
''' Provides a rotation handle for a Lumiere element. It is created hidden and sized to its
''' background image, and UpdateLocation puts it 9 pixels right of the element and centred
''' vertically on the element's top edge.
''' </summary>
Public Class boutonRotation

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
    End Sub

#Region "Méthodes publiques"
    Public Function UpdateLocation() As Boolean
        If controle Is Nothing Then
            Return False
        Else
            Me.Location = New Point(controle.Right + 9, controle.Top - CInt(Me.Height / 2))
            Return True
        End If
    End Function
#End Region

End Class
