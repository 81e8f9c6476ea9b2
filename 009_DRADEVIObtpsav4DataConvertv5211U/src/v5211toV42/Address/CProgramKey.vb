' Converts program key entries from v5211 to v42, one for one and in order. Each result starts
' from v42 defaults, is filled by CTransferByReflection.Transfer and then has its edit flag mapped
' through CCommon.GetEditFlag.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV42.Common


Namespace v5211toV42.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV42.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV42.Device.Address.CProgramKeyCollection()
        For Each item As DataObjectV5211.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(item))
        Next
        Return destList
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey
        Dim dest As New DataObjectV42.Device.Address.CProgramKey
        dest.SetDefault(True)

        ' The edit flag is assigned after the transfer, so its mapped value is what the result
        ' carries.
        Dim d As Object = dest
        Call CTransferByReflection.Transfer(source, d)

        '特に何もしなくても合わせるものはこれのみ
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
