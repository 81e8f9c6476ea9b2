Namespace UserAuth.Parameter

    ''' <summary>
    ''' Custom pattern of a track (its CopyCustomPattern or ScanCustomPattern, a
    ''' CAuthCustomPattern), as the converters see it to switch it off.
    ''' </summary>
    Public Interface CCustumSendPattern

        ''' <summary>Whether the custom pattern is enabled.</summary>
        Property IsEnable() As Boolean

    End Interface
End Namespace
