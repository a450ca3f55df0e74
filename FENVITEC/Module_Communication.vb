' Numeric codes for the serial exchange with the measuring device: command and response bytes, the
' device type, and codes for time and position steps.
Imports System.IO.Ports


Module Module_Communication

    Public Enum COMMANDE_COM
        initialisation_LIS = &HA1
        lecture_date_heure = &HB0
        ecriture_date_heure = &HB1
        suppression_campagne = &HD2
        lecture_campagne = &HD3
        reponse_uni = &HAA
        reponse_tempo = &HBB
        reponse_carto = &HCC
    End Enum

    Enum CodeAppareil
        luxmetre = 1
    End Enum

    ''' <summary>
    ''' The codes rise by ten per entry in declaration order, not in proportion to the step each one
    ''' names.
    ''' </summary>
    Enum PasTempo
        un = 11
        deux = 21
        trois = 31
        cinq = 41
        dix = 51
        trente = 61
        unemin = 71
        dixmin = 81
    End Enum

    ''' <summary>
    ''' The codes do not follow the step size, so map them only through these names.
    ''' </summary>
    Enum PasXY
        zero = 63
        un = 191
        uncinq = 192
        deux = 64
        deuxcinq = 128
        trois = 16
        troiscinq = 17
        quatre = 18
        quatrecinq = 19
        cinq = 20
        cinqcinq = 21
        six = 22
        sixcinq = 23
        sept = 24
        septcinq = 25
        huit = 26
        huitcinq = 27
        neuf = 28
        neufcinq = 29
        dix = 30
    End Enum

End Module
