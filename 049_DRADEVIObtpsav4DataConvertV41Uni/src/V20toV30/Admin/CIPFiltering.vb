' Converts v2 IP filtering settings to v3 by passing them through a v2-to-v2.3 converter and then
' a v2.3-to-v3 converter, returning the second stage's result unchanged.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter


Namespace V20toV30.Admin
	Public Class CIPFiltering

		''' <summary>
		''' v2のCIPFilteringをv3のCIPFilteringに変換する(単一項目のみ)
		''' </summary>
		''' <param name="source">v2のCIPFiltering</param>
		''' <param name="dest">コピー先CIPFiltering</param>
		''' <returns>v3のCIPFiltering</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' The first stage gets Nothing as its destination, so only the caller's dest reaches
			' the second stage.
			ConvertItem = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' v2のCAddressRangeStatus(CFilteringAddressRangeコレクション)をv3のCFilteringAddressRangeコレクションに変換する
		''' </summary>
		''' <param name="source">v2のCAddressRangeStatus</param>
		''' <returns>v3のCFilteringAddressRangeコレクション</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
			' Neither stage receives a destination here, so the returned address range object is
			' the method's only output.
			ConvertList = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
		End Function
	End Class
End Namespace
