' Converts V42 program keys into V521 ones, singly or for a whole list in source order with no
' filtering. Each result is defaulted with SetDefault(True) and filled by
' CTransferByReflection.Transfer. It then gets an edit flag mapped through CCommon.GetEditFlag,
' which replaces anything the transfer wrote there.
Namespace V42toV521.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
        Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
        For Each abbr In sourceList
            destList.Add(Convert(abbr))
        Next
        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey

        Dim obj As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
        dest.SetDefault(True)

        obj = dest
        CTransferByReflection.Transfer(source, obj)

        ' Runs after the transfer so the mapped flag is the one kept.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V42toV521.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
