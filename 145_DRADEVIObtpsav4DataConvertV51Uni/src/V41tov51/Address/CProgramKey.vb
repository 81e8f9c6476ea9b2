' Converts a whole CProgramKeyCollection to 5.1 in one stateless call.
Namespace V41tov51.Address
    ''' <summary>
    ''' Goes from 4.1 to 5.1 through 5.0: DataConvertV50's V41toV50, then V50tov51.
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection
            ' The inner call runs first, and its 5.0 result feeds the outer step unchecked;
            ' exceptions from either step reach the caller.
            Return V50tov51.Address.CProgramKey.Convert(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V41toV50.Address.CProgramKey.Convert(sourceList))
        End Function

    End Class
End Namespace
