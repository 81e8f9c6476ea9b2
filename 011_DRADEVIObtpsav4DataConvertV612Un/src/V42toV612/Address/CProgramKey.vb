' Converts V42 program keys into V612 ones. The collection overload converts every entry in order.
' The single-item overload sets defaults, copies properties by reflection through
' CTransferByReflection, and then maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V42toV612.Common

Namespace V42toV612.Address
Public Class CProgramKey

    Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection) As _
        DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(item))
        Next

        Return destList
    End Function

    Public Shared Function Convert(
        source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As _
        DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey
        dest.SetDefault(True)
        ' The transfer runs before EditFlag is set, so the mapped flag is the value that remains.
        CTransferByReflection.Transfer(source, CObj(dest))

        '* Programkey用にEditflagを設定するための変換を追加
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
