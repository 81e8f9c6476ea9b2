' Converts V322 program keys, as a whole collection or a single key, to V30 in two steps: first to
' V40 with V322toV40 CProgramKey, then to V30 with V40toV30 CProgramKey.
Namespace V322toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim putDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection()
        putDest = V322toV40.Address.CProgramKey.Convert(sourceList)

        Convert = V40toV30.Address.CProgramKey.Convert(putDest)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
        Dim putDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey
        ' The V40 key returned here is held only for the second step and is not kept afterwards.
        putDest = V322toV40.Address.CProgramKey.Convert(source)

        Convert = V40toV30.Address.CProgramKey.Convert(putDest)
    End Function
End Class
End Namespace
