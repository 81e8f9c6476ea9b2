' Converts program-key entries from V53 to V422 objects, with the collection overload converting
' every source entry in order. Each entry gets V422 defaults, then matching members copied by
' reflection through CTransferByReflection, then EditFlag mapped through CCommon.GetEditFlag; that
' mapping runs last, so its value is the one kept.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV422.Common

Namespace V53toV422.Address
Public Class CProgramKey

	''' <summary>
	''' 一括変換用にVerUpデータを使う
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks>  </remarks>
	Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV422.Device.Address.CProgramKeyCollection

		' Collection作成 
		Dim destList As New DataObjectV422.Device.Address.CProgramKeyCollection

		For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList

			destList.Add(Convert(source))

		Next

		Return destList

	End Function

	Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV422.Device.Address.CProgramKey

		Dim destObject As Object
		Dim dest As New DataObjectV422.Device.Address.CProgramKey

		' Defaults go in before the transfer, so members the transfer does not set keep them.
		dest.SetDefault(True)

		destObject = dest
		CTransferByReflection.Transfer(source, destObject)

		'個別
		dest.EditFlag = V53toV422.Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function

End Class
End Namespace
