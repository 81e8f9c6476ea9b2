' Converts program-key entries from V422 to V53, singly or as a collection in the same order. Each
' entry gets defaults, is then filled by a reflection copy, and finally receives its edit flag
' mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Common

Namespace V422toV53.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey In sourceList
            dest.Add(Convert(item))
        Next
        Return dest
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey
        Dim dest As New DataObjectV53.Device.Address.CProgramKey()
        ' Defaults are set before the reflection copy, so only members without a counterpart keep
        ' them.
        dest.SetDefault(True)
        '同じ名称は、同じ型かつABBR_～の数字以外全て同じだと考えられます
        CTransferByReflection.Transfer(source, CObj(dest))
        ' The edit flag is set after the transfer, so the mapped value wins over the copied one.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
