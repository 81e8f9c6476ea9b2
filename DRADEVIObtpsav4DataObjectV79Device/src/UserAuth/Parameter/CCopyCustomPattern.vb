Namespace UserAuth.Parameter

    ''' <summary>
    ''' Custom copy pattern of a user or track (its CopyCustomPattern, a CAuthCustomPattern),
    ''' as the converters see it to switch it off.
    ''' </summary>
    Public Interface CCopyCustomPattern

        ''' <summary>Whether the custom pattern is enabled.</summary>
        Property IsEnable() As Boolean

    End Interface
End Namespace
