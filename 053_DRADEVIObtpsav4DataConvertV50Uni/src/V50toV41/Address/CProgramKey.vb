' Converts V50 program key entries to V41. Each new object gets V41 defaults, is handed with its
' source to CTransferByReflection.Transfer, and then gets its edit flag through GetEditFlag. The
' list overload does this for every entry in order.
Imports V50Common = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV41.Common

Namespace V50toV41.Address
	Public Class CProgramKey
		Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection
			Dim destList As New DataObjectV41.Device.Address.CProgramKeyCollection
			For Each source As DataObjectV50.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next
			Return destList
		End Function
		Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV41.Device.Address.CProgramKey
			Dim destObj As Object
			Dim dest As New DataObjectV41.Device.Address.CProgramKey
			dest.SetDefault(True)
			destObj = dest
			' The edit flag is mapped after Transfer, so the mapped value replaces anything
			' Transfer wrote there.
			CTransferByReflection.Transfer(source, destObj)
			'編集フラグ移送
			dest.EditFlag = V50Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
