' Converts V50 program-key entries to V53. The list overload creates a new collection and converts
' each item in source order. Each item is set to defaults, filled by a reflection-based transfer
' from the V50 object, and then given the edit flag mapped through GetEditFlag. The flag is
' assigned last so the mapped value overrides whatever the transfer copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V50toV53.Common.CCommon

Namespace V50toV53.Address

Public Class CProgramKey

    '----------------------------------------------
    '   List、Itemの変換メソッド
    '----------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection

        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function


    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

        ' Defaults come first so that members the transfer leaves unset are still initialised.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
