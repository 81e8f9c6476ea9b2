' Converts V53 program key data to V30 by passing it through the V53-to-V31 converter and then the
' V31-to-V30 converter, for either a collection or a single key.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address


Namespace V53toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection

        Return V31toV30.Address.CProgramKey.Convert(V53toV31.Address.CProgramKey.Convert(sourceList))

    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
        Return V31toV30.Address.CProgramKey.Convert(V53toV31.Address.CProgramKey.Convert(source))
    End Function

End Class
End Namespace
