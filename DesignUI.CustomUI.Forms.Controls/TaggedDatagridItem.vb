''' <summary>
''' Pairs any object with a string tag and displays as the object's text.
''' </summary>
Public Structure TaggedDatagridItem
    Public itemObject As Object
    Public itemTag As String
    Public Overrides Function ToString() As String
        Return itemObject.ToString
    End Function
End Structure
