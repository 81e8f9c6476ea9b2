' Converts program key entries from the DataObjectV66s model to the DataObjectV66 model. Each
' destination object gets defaults, then a reflection-based property copy from the source, then
' the mapped edit flag. The collection overload repeats this for every entry, in order.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66stoV66.Common

Namespace V66stoV66.Address
Public Class CProgramKey


    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection
        Dim destcollection As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection()

        For Each sourceitem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey In sourceList
            destcollection.Add(Convert(sourceitem))
        Next
        Return destcollection
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
        Dim objData As Object
        Dim data As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
        data.SetDefault(True)
        objData = data
        CTransferByReflection.Transfer(source, objData)
        ' This runs after the transfer, so the mapped flag replaces anything copied or defaulted.
        data.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return data

    End Function
End Class
End Namespace
