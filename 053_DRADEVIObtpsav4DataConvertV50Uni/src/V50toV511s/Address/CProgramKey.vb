' Converts V50 program key entries to V511s by starting each target from defaults and letting
' CTransferByReflection fill it. EditFlag is then set through Common.CCommon.GetEditFlag last, so
' that mapping overrides anything transferred. The collection overload adds one converted entry
' per source entry, in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V50toV511s.Address

    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection()

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey()

            dest.SetDefault(True)
            ' objDest refers to the same instance as dest, so what the transfer writes into that
            ' instance is read back through dest.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' for EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
