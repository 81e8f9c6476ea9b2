' Converts program key entries from V511s to V50. Each entry gets SetDefault(True) values, then a
' reflection-based transfer from the source, then an EditFlag mapped through
' Common.CCommon.GetEditFlag.
Namespace V511stoV50.Address
''' <remarks>GBL : G2000</remarks>
Public Class CProgramKey
    ''' <summary>
    ''' Converts every entry in source order with no filter; an empty source gives an empty list.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        ' Set after the transfer, so the mapped flag is the value kept.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
