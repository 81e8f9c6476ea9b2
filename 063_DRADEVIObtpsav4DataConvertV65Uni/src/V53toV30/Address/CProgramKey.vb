' Converts V53 program keys, singly or as a collection, to V30 in two steps: first to V31 with the
' V53toV31 converter, then from V31 to V30.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Namespace V53toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
        Dim list As New DataObjectV31.Device.Address.CProgramKeyCollection
        list = V53toV31.Address.CProgramKey.Convert(sourceList)
        Return V31toV30.Address.CProgramKey.Convert(list)
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
        ' The V31 intermediate object exists only for this call and is passed straight to the
        ' V31toV30 converter.
        Dim dest As DataObjectV31.Device.Address.CProgramKey = V53toV31.Address.CProgramKey.Convert(source)
        Return V31toV30.Address.CProgramKey.Convert(dest)
    End Function

End Class
End Namespace
