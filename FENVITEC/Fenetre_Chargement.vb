''' <summary>
''' Avancement du remplissage de la grille d'un fichier temporel : l'appelant règle ProgressBar1 et
''' écrit l'avancement dans Label2.
''' </summary>
Public Class Fenetre_Chargement
End Class
