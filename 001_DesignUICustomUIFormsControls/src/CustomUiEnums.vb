Public Class CustomUiEnums

    ''' <summary>
    ''' Text rendering modes: system default, antialiased, or ClearType.
    ''' </summary>
    Enum TextRendering
        SystemDefault
        Antialias
        ClearType
    End Enum

End Class
