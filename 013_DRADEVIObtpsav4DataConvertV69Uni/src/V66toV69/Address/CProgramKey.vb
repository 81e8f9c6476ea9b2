' Converts V66 program key entries into V69 ones. The list overload converts each entry in order
' through the single-entry overload, which fills defaults, applies CTransferByReflection.Transfer
' from the source, and then maps the edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V66toV69.Common

Namespace V66toV69.Address
Public Class CProgramKey


    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection) As DataObjectV69.Device.Address.CProgramKeyCollection
        Dim programKeyList As New DataObjectV69.Device.Address.CProgramKeyCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey In sourceList
            programKeyList.Add(Convert(item))
        Next
        Return programKeyList
    End Function


    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey) As DataObjectV69.Device.Address.CProgramKey
        Dim obj As Object
        Dim dest As New DataObjectV69.Device.Address.CProgramKey()
        ' Defaults are set before the transfer, so members it does not write keep their default
        ' values.
        dest.SetDefault(True)
        'Reflection
        obj = dest
        CTransferByReflection.Transfer(source, obj)
        ' Assigned after the transfer, so the mapped flag replaces any value the transfer wrote.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


        Return dest

    End Function

End Class
End Namespace
