' Maps V34 program-key entries to V40 entries, either a whole collection, keeping its count and
' order, or a single entry. Each entry gets SetDefault(True), then CTransferByReflection.Transfer
' from the source, and finally its EditFlag mapped by CCommon.GetEditFlag, so the mapped flag is
' the one kept.
Namespace V34toV40.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
        Dim data As New DataObjectV40.Device.Address.CProgramKeyCollection

        For Each item As DataObjectV34.Device.Address.CProgramKey In sourceList
            ' Each item goes through the CProgramKey converter overload below.
            data.Add(DataConvertV69.UnityToUnity.V34toV40.Address.CProgramKey.Convert(item))
        Next item
        Return data
    End Function
    

    Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
        Dim data As New DataObjectV40.Device.Address.CProgramKey

        data.SetDefault(True)
        CTransferByReflection.Transfer(source, CType(data, Object))
        data.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return data
    End Function
End Class
End Namespace
