' Converts CProgramKey entries from DataObjectV5211 objects to DataObjectV511s objects, one per
' source item and in source order. Each item gets its defaults set, is copied through
' CTransferByReflection.Transfer and then has EditFlag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common

Namespace v5211tov511s.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey

        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, dest)

        ' Set after SetDefault, so the default does not overwrite it, and after the transfer, so
        ' the mapped flag is the value that remains.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function

End Class
End Namespace
