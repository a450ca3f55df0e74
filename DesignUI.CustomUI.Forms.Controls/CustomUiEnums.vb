Public Class CustomUiEnums

    ''' <summary>
    ''' Text rendering modes: system default, antialiased, ClearType, WithoutBorder (one bit per
    ''' pixel, no smoothed glyph edges) or GMP (antialiased and fitted to the pixel grid).
    ''' </summary>
    Enum TextRendering
        SystemDefault
        Antialias
        ClearType
        WithoutBorder
        GMP
    End Enum

End Class
