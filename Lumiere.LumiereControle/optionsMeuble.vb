'C'est ici que nous déclarons les styles et types des meubles.

Public Module optionsMeuble

#Region " Declarations "
    ''' <summary>
    ''' chaise : rectangle aux coins arrondis (angle), bureau : forme en L orientée (rotate).
    ''' Les valeurs sont enregistrées comme entiers dans les fichiers de plan.
    ''' </summary>
    Public Enum styleMeuble
        chaise = 0
        bureau = 1
    End Enum

    Public Enum typeMeuble
        droit = 0
    End Enum

#End Region
End Module
