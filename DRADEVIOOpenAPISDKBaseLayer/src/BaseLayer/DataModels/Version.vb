Namespace BaseLayer.DataModels

    ''' <summary>
    ''' An OpenAPI protocol version, such as 3.2 (Major 3, Minor 2).
    ''' </summary>
    Public Class Version
        Public Major As Short
        Public Minor As Short
    End Class

    ''' <summary>
    ''' The version the SdkLibs hand to AppRequest.
    ''' </summary>
    Public Class ExVersion
        Inherits Version
    End Class

End Namespace
