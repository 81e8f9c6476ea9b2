' Converts V32 IP filtering settings and their address ranges to V20 by passing them through the
' V32 to V30, V30 to V23 and V23 to V20 converters in turn. Only the last step writes into the
' caller's dest.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V32toV20.Admin
	Public Class CIPFiltering
		'=========================================================
		'機能：Convert文を判定して実行する
		'引数：source	変換元オブジェクト
		'		 dest	変換先オブジェクト
		'戻値：変換先オブジェクト 
		'=========================================================
		Public Shared Function ConvertItem( _
			source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
			ByRef dest As DataObjectV2.Device.AdminSetting.Network.CIPFiltering) _
			As DataObjectV2.Device.AdminSetting.Network.CIPFiltering

			' Each intermediate object is new because Nothing is passed as its destination.
			Return ConvertV23.V23toV20.Admin.CIPFiltering.ConvertItem( _
					  V30toV23.Admin.CIPFiltering.ConvertItem( _
							V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), _
							Nothing), _
					  dest)

		End Function
		Public Shared Function ConvertList( _
			  sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
			As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim destList As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim listV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' The address range is converted to V30 and then to V23, and the V23 to V20 step
			' produces the returned V20 range.
			listV23 = V30toV23.Admin.CIPFiltering.ConvertList( _
						 V32toV30.Admin.CIPFiltering.ConvertList(sourceList))

			destList = ConvertV23.V23toV20.Admin.CIPFiltering.ConvertList(listV23)
			Return destList
		End Function
	End Class
End Namespace
