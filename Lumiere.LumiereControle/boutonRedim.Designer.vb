Partial Class boutonRedim
    Inherits System.Windows.Forms.Label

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
        Me.BackColor = Color.White
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Size = New Size(8, 8)
        Me.Visible = False

        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
