Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV40.Common

Namespace V53toV40.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV40.Device.Address.CProgramKeyCollection
        For Each parentItem As DataObjectV53.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(parentItem))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
        ' Converts V53 program keys into V40 ones, with a collection overload that calls the item
        ' overload for each entry. Most fields are left to CTransferByReflection.Transfer; only
        ' the edit flag is mapped explicitly.
        Dim destTemp As Object
        Dim dest As New DataObjectV40.Device.Address.CProgramKey
        dest.SetDefault(True)
        ' destTemp holds the same instance as dest, so whatever Transfer writes into that object
        ' shows up in the returned dest.
        destTemp = dest
        CTransferByReflection.Transfer(source, destTemp)
        ' Set after Transfer, so this mapped flag wins over whatever Transfer left in EditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
