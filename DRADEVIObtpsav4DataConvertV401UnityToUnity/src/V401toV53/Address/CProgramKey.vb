' Turns V401 program key records into V53 ones, singly or as a collection in source order.
' SetDefault(True) fills defaults, CTransferByReflection.Transfer copies matching data over them,
' and then the edit flag is set from Common.CCommon.GetEditFlag, so it is not left to the
' transfer.
Namespace V401toV53.Address
Public Class CProgramKey

	Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKeyCollection _
								) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection

		Dim returnList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection

		For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey In sourceList
			returnList.Add(Convert(sourceItem))
		Next

		Return returnList

	End Function

	Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey _
								) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

		Dim objDst As Object
		Dim dst = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

		dst.SetDefault(True)

		objDst = dst
		CTransferByReflection.Transfer(source, objDst)

		dst.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dst

	End Function

End Class
End Namespace
