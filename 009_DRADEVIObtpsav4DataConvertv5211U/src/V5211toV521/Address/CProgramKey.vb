' Converts program keys from the DataObjectV5211 model to the DataObjectV521 model, one at a time
' in source order. Reflection copies matching properties onto a defaulted destination, and the
' edit flag is then mapped separately.
Namespace V5211toV521.Address
Public Class CProgramKey
    ''' <summary>変換処理</summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection

        Dim temp As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKey

        For Each temp In sourceList
            destList.Add(Convert(temp))
        Next

        Return destList
    End Function

    ''' <summary>変換処理</summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey

        dest.SetDefault(True)
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)      'リフレクションによる簡易転送

        ' Set after the transfer, so the mapped flag replaces any value Transfer wrote.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function


End Class
End Namespace
