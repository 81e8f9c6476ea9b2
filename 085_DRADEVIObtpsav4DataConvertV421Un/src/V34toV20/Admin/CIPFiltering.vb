' Converts V34 IP filtering settings and address-range data down to the V2 data objects through a
' fixed chain: V34 to V30, V30 to V23, then V23 to V20.
Namespace V34toV20.Admin
	''' <summary>
	''' CIPFilteringクラスの変換を行う
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' V34のCIPFilteringからV20のCIPFilteringに変換
		''' </summary>
		''' <param name="source">変換元のCIPFilteringを指定します。</param>
		''' <param name="dest">nothingを指定してください</param>
		''' <returns>変換後のCIPFilteringを返します。</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
			' Both intermediate stages get Nothing as dest and their returned objects are used, so
			' only the final call receives the caller's dest.
			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V34toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem(objV30, Nothing)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(objV23, dest)
		End Function

		''' <summary>
		'''V34のCFilteringAddressRangeからV2のCFilteringAddressRangeへのコレクション変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCFilteringAddressRangeコレクションを指定します。</param>
		''' <returns>変換後のCFilteringAddressRangeコレクションを返します。</returns>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' The address-range object goes from V34 to V30 to V23 in one nested expression,
			' innermost call first, and the V23 result feeds the final V20 conversion.
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(V34toV30.Admin.CIPFiltering.ConvertList(sourceList))
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(objV23)
		End Function


	End Class
End Namespace
