' Process-wide settings live in shared fields, so every form reads and changes a single copy. They
' cover folders and language files, owner identity, display and file modes, unit and colours. The
' nested enums give the values of these fields, although most mode fields are stored as Integer.
Imports System.IO.Ports


Public Class Module_Variables_Globales

    Public Const MANUFACTURER As String = "NORNEREN Instruments"
    Public Const APPNAME As String = "LLX200"

    ''' <summary>
    ''' Set once, the first time the class is used, from the executable's folder.
    ''' </summary>
    Public Shared dir As String = System.Windows.Forms.Application.StartupPath
    Public Shared dirReleve As String
    Public Shared languechoisi As String
    Public Shared cheminlangue As String
    Public Shared fichierlangini As String
    Public Shared fichierlang As String

    Public Const VALEUR_NULLE As Integer = -1

    Public Shared monLogo As String
    Public Shared monNom As String
    Public Shared monAdr1 As String
    Public Shared monAdr2 As String
    Public Shared monAdr3 As String
    Public Shared monCP As String
    Public Shared monVille As String
    Public Shared monObs As String

    Public Shared decim As Integer = 1
    Public Shared numVersion As Integer = 15
    Public Shared Version As Integer = 1

    ''' <summary>
    ''' Stored as Integer, so assignments and comparisons use the enum's numeric value, here 0.
    ''' </summary>
    Public Shared typeVisu As Integer = typeVisualisation.Creation
    Public Shared typeAct As Integer = typeVisualisation.Creation
    Public Shared typeActionDeplac As typeAction = typeAction.Neutre
    Public Shared typeActTempo As Integer = typeVisualisation.Creation

    Public Shared typeFich As Integer = typeFichier.Cartographie
    Public Shared uniteRel As Integer = unite.lux

    Public Shared typedegrade As Integer
    Public Shared couleur1 As Integer
    Public Shared couleur2 As Integer
    Public Shared couleur3 As Integer
    Public Shared couleur4 As Integer

    Enum unite
        lux = 0
        candel
    End Enum

    Enum typeVisualisation
        Creation = 0
        Visualisation
    End Enum

    Enum typeVersion
        Lorvifen = 0
        Norneren
        Neutre
    End Enum

    ''' <summary>
    ''' Numbered implicitly from Uniformite 0 to Charger 4, so Cartographie, the default for
    ''' typeFich, is 2.
    ''' </summary>
    Enum typeFichier
        Uniformite = 0
        Temporel
        Cartographie
        CartographieNonValeur
        Charger
    End Enum

    Enum typeAction
        Neutre = 0
        ZoomAvant
        Deplacement
        ZoomArriere
        Affichage
    End Enum

End Class
