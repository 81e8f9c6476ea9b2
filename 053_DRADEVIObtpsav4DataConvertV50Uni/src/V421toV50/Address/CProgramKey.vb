' Converts V4.21 program key entries to V5.0 ones, item by item and in order. Each result starts
' from SetDefault(True), receives the source values through CTransferByReflection, then has its
' edit flag mapped through Common.CCommon.GetEditFlag, so that value replaces whatever the
' transfer wrote.
Namespace V421toV50.Address
Public Class CProgramKey
	Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CProgramKeyCollection) _
												   As DataObjectV50.Device.Address.CProgramKeyCollection

		Dim destList As New DataObjectV50.Device.Address.CProgramKeyCollection
		For Each item As DataObjectV421.Device.Address.CProgramKey In sourceList
			destList.Add(Convert(item))
		Next
		Return destList
	End Function

	Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CProgramKey) _
												   As DataObjectV50.Device.Address.CProgramKey

		Dim dest As New DataObjectV50.Device.Address.CProgramKey
		Dim outDest As Object
		dest.SetDefault(True)

		outDest = dest
		CTransferByReflection.Transfer(source, outDest)

		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest

	End Function


End Class
End Namespace
