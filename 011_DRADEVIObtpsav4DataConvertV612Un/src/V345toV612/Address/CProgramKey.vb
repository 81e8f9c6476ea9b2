' Converts program key entries from V345 to V612. The collection overload converts each entry in
' order, with no filtering. Each entry gets SetDefault(True), is passed through
' CTransferByReflection.Transfer, and then has its edit flag mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address

Namespace V345toV612.Address
	Public Class CProgramKey

		Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection

			Dim destList As New DataObjectV612.Device.Address.CProgramKeyCollection

			For Each source As DataObjectV345.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey

			Dim objDest As Object
			Dim dest As New DataObjectV612.Device.Address.CProgramKey

			dest.SetDefault(True)

			' objDest refers to the same object as dest, so whatever Transfer sets on it can be
			' read through dest.
			objDest = dest
			CTransferByReflection.Transfer(source, objDest)

			' The mapped edit flag is set after the transfer so that it takes precedence.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function

	End Class

End Namespace
