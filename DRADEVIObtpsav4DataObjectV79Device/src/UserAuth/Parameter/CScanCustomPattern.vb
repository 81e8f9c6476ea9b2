Namespace UserAuth.Parameter

    ''' <summary>
    ''' Custom scan pattern of a user or track (its ScanCustomPattern, a CAuthCustomPattern),
    ''' as the converters see it to switch it off.
    ''' </summary>
    Public Interface CScanCustomPattern

        ''' <summary>Whether the custom pattern is enabled.</summary>
        Property IsEnable() As Boolean

    End Interface
End Namespace
