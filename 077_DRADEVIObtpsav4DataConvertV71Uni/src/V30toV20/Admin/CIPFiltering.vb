' Converts IP filtering settings and their filtering address range from V30 down to the
' unversioned DataObject model in two steps, V30 to V23 and then V23 to V20. Each method returns
' whatever the second step yields, and the class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20.Admin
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
		 ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
			' The inner call builds the V23 intermediate without a caller-supplied destination.
			' Only the outer V23-to-V20 call sees the ByRef dest.
			Return (DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
			  DataConvertV71.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換(List)
		''' </summary>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertList( _
		 ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
		 As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' The address range is passed as one object: the V23 range returned by the inner call
			' goes straight to the V23-to-V20 ConvertList.
			Return (DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
			  DataConvertV71.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)))
		End Function
	End Class
End Namespace
