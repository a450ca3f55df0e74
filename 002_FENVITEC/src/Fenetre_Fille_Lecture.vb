Partial Public Class Fenetre_Fille
    Public Function LectureDepuisFichier(ByVal chemin As String) As Boolean
        Return False
    End Function
End Class
