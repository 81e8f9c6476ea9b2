' Converts program key entries, singly or as a collection, from V53 to V30 through an intermediate
' V31 conversion.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV30.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CProgramKeyCollection) As V3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destList As New V3.DataObjectV31.Device.Address.CProgramKeyCollection
        destList = V53toV31.Address.CProgramKey.Convert(sourceList)
        Return V31toV30.Address.CProgramKey.Convert(destList)
    End Function

    ''' <summary>
    ''' A single key takes the same two steps as the collection overload, with the V31 object used
    ''' only in between.
    ''' </summary>
    Public Shared Function Convert(ByVal source As V53.Device.Address.CProgramKey) As V3.DataObjectV30.Device.Address.CProgramKey
        Dim dest As V3.DataObjectV31.Device.Address.CProgramKey = V53toV31.Address.CProgramKey.Convert(source)
        Return V31toV30.Address.CProgramKey.Convert(dest)
    End Function

End Class
End Namespace
