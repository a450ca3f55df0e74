'C'est ici que nous déclarons les types des lampes, etc...

Option Explicit On
Option Strict On
Public Module optionsLampes

#Region " Declarations "
    ''' <summary>
    ''' Explicit values 0 to 2 give these lamp types stable numbers.
    ''' </summary>
    Public Enum typeLampes
        encastree = 0
        murale = 1
        suspendue = 2
    End Enum

    Public Enum typePorte
        porte
        fenetre
        mur
    End Enum
    Public Enum stylesLampes
        ampoule
        neon
        porte
    End Enum

#End Region

#Region " Functions "
    ''' <summary>
    ''' Returns the French type label; the feminine form is used only with ampoule and the masculine
    ''' one for neon or porte. A type outside the enum falls through to "Encastrée".
    ''' </summary>
    Public Function ObtenirNomType(ByVal type As typeLampes, ByVal style As stylesLampes) As String
        Select Case type
            Case typeLampes.encastree
                If style = stylesLampes.ampoule Then
                    Return "Encastrée"
                Else
                    Return "Encastré"
                End If
            Case typeLampes.murale
                If style = stylesLampes.ampoule Then
                    Return "Murale"
                Else
                    Return "Mural"
                End If
            Case typeLampes.suspendue
                If style = stylesLampes.ampoule Then
                    Return "Suspendue"
                Else
                    Return "Suspendu"
                End If


        End Select
        Return "Encastrée"
    End Function
    ''' <summary>
    ''' Any style without a case, porte included, returns the default "Ampoule".
    ''' </summary>
    Public Function ObtenirNomStyle(ByVal style As stylesLampes) As String
        Select Case style
            Case stylesLampes.ampoule
                Return "Ampoule"
            Case stylesLampes.neon
                Return "Néon"
        End Select
        Return "Ampoule"
    End Function
#End Region
End Module
