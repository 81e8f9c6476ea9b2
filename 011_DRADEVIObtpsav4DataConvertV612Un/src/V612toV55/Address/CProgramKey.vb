' Converts V612 program-key entries to V55 by defaulting a new object, copying through
' CTransferByReflection and then translating EditFlag. EditFlag is set last so the translated
' value stands. The collection overload converts every entry in source order.
Namespace V612toV55.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection
            Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection
            For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey In sourceList
                destCollection.Add(Convert(itemSource))
            Next
            Return destCollection
        End Function
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
