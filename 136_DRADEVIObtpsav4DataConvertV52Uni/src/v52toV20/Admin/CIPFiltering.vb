' Converts IP filtering settings and their address range lists from V52 to V20 by passing them
' through V30 and V23 forms with the existing step converters. ConvertItem and ConvertList follow
' the same chain: V52 to V30 and V30 to V23 in this library, then V23 to V20 in the V23 conversion
' library.
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace v52toV20.Admin

	''' <summary>
	''' 変換クラス
	'''	※V52→V20
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering

		''' <summary>
		''' 項目単位の処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, _
										   ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

			Dim destV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

			' The V30 and V23 objects are created fresh, so the caller's dest, passed on in the
			' last step, is the only object that may be reused.
			Dim sourceV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.v52toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
			destV23 = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(sourceV30, Nothing)
			ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(destV23, dest)
		End Function

		''' <summary>
		''' List項目の処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' The address range goes through the same three steps as ConvertItem, but no
			' destination can be supplied, so the returned V20 object is whatever the final
			' converter produces.
			Dim destV20 As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim destV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim sourceV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = UnityToUnity.v52toV30.Admin.CIPFiltering.ConvertList(sourceList)

			destV23 = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceV30)
			destV20 = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(destV23)

			Return destV20
		End Function

	End Class
End Namespace
