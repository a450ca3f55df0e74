Partial Class boutonRotation
    Inherits Control

    Private components As System.ComponentModel.IContainer = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If CBool(disposing And (Not (components) Is Nothing)) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Code généré par le Concepteur de composants "
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.BackgroundImage = Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Lumiere.rotate.png"))
        Me.Cursor = Cursors.SizeAll
        Me.ResumeLayout(False)
    End Sub
#End Region

End Class
