Imports System.Drawing.Printing
Imports FENVITEC

Public Class RapportsTests

    <Fact>
    Public Sub Explorer()
        Dim prev As New PrintPreviewDialog
        For Each c As Control In prev.Controls
            Console.WriteLine(c.GetType().FullName & " " & c.Name)
        Next
        Dim barre = prev.Controls.OfType(Of ToolBar)().First()
        For Each b As ToolBarButton In barre.Buttons
            Console.WriteLine("bouton " & If(b.Tag, "rien").ToString() & " " & b.ToolTipText)
        Next
        Dim vu As Boolean
        AddHandler barre.ButtonClick, Sub(s, a) If Equals(a.Button.Tag, 0) Then vu = True
        Dim m = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(barre, {New ToolBarButtonClickEventArgs(barre.Buttons(0))})
        Assert.True(vu)
    End Sub
End Class
