' Converts IP filtering settings and the filtering address range from V30 to V23 by forwarding
' each call directly to the V30-to-V23 converter of the V30 conversion library. No intermediate
' objects are made and no state is kept. Results are returned exactly as the forwarded calls give
' them.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV23.Admin

	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     IPフィルタリング変換処理クラス
	''' </summary>
	''' <remarks>
	'''     DataSpec No.64-12
	''' </remarks>
	''' -------------------------------------------------------------------------------
	Public Class CIPFiltering

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertItem( _
		 ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
		 ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
			' The caller's ByRef dest goes straight to the forwarded conversion. The V30-to-V20
			' wrapper, by contrast, converts into an intermediate first.
			Return (DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換(List)
		''' </summary>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertList( _
		 ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
		 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' The address range is forwarded as one object, and the V23 range is returned without
			' change.
			Return (DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
		End Function
	End Class
End Namespace
