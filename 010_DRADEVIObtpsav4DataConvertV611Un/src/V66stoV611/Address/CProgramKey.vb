' Converts program-key entries from V66s to V611. Each entry runs through SetDefault(True), then a
' reflection-based copy of properties, then an EditFlag mapped through CCommon.GetEditFlag. The
' collection overload keeps source order and converts every entry.
Namespace V66stoV611.Address
	Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection

            For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey In sourceList
                retList.Add(Convert(targetItem))
            Next

            Return retList
        End Function


		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey()

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' This is set after the transfer, so the mapped flag wins over any value the
            ' reflection copy wrote.
            dest.EditFlag = V66stoV611.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
