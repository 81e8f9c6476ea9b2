' Converts V40 program keys to V53, and the collection overload calls the single-item overload for
' each entry in order. A single item starts from V53 defaults, is handed with the source to
' CTransferByReflection.Transfer, and then gets its edit flag from CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV53.Common

Namespace V40toV53.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV53.Device.Address.CProgramKeyCollection
        For Each parentItem As DataObjectV40.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(parentItem))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
        Dim destTemp As Object
        Dim dest As New DataObjectV53.Device.Address.CProgramKey
        dest.SetDefault(True)
        ' Transfer receives the object through an Object variable, and the method returns dest,
        ' not destTemp.
        destTemp = dest
        CTransferByReflection.Transfer(source, destTemp)
        ' The edit flag is set after the transfer, so the converted flag replaces whatever the
        ' transfer left there.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
