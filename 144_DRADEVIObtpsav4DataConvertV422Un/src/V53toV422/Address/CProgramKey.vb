' Converts program-key entries from V53 to V422 data objects, singly or as a list in source order.
' Each entry is given defaults with SetDefault(True), filled by CTransferByReflection.Transfer,
' and then has its edit flag mapped by Common.CCommon.GetEditFlag.
Namespace V53toV422.Address
Public Class CProgramKey
    Public Shared Function Convert([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection
        Dim item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

        For Each item In [sourceList]
            destList.Add(Convert(item))
        Next

        Return destList
    End Function

    Public Shared Function Convert([source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey

        dest.SetDefault(True)

        'Use Reflection
        CTransferByReflection.Transfer([source], CType(dest, Object))

        ' Assigned after the reflection transfer, so this mapped value replaces anything the
        ' transfer set.
        dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

        Return dest
    End Function

End Class
End Namespace
