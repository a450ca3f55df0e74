''' <summary>
''' Place d'une poignée de redimensionnement autour de l'élément (coins et milieux des bords).
''' </summary>
Public Enum boutonRedimPosition
    TopLeft
    TopCenter
    TopRight
    MiddleLeft
    MiddleRight
    BottomLeft
    BottomCenter
    BottomRight
End Enum
