' Converts V74 program keys to V66 ones, item by item in source order: each gets a new defaulted
' object, its members are copied through CTransferByReflection, and then the converted edit flag
' is set.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Namespace V74toV66.Address
Public Class CProgramKey
	Public Shared Function Convert(ByVal sourceList As DV74.CProgramKeyCollection) As CProgramKeyCollection
		Dim ret As New CProgramKeyCollection

		For Each source As DV74.CProgramKey In sourceList
			ret.Add(Convert(source))
		Next

		Return ret
	End Function

	Public Shared Function Convert(ByVal source As DV74.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
		Dim ret As New DataObjectV66.Device.Address.CProgramKey
		ret.SetDefault(True)
		CTransferByReflection.Transfer(source, ret)
		' Set after the transfer so the mapped edit flag replaces any value left there by the
		' defaults or the transfer.
		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return ret
	End Function
End Class
End Namespace
