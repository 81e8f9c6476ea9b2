Namespace V20toV30.Admin
	''' <summary>
	''' DATAOBJECT V20. => DATAOBJECT V30. クラス：IPフィルタリング
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   IPフィルタリングの設定を変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V2.1のIPフィルタリングオブジェクト</param>
		''' <param name="dest">DATAOBJECT V30.のIPフィルタリングオブジェクト</param>
		''' <returns>DATAOBJECT V30.のIPフィルタリングオブジェクト</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' Works in two steps. First V20 becomes V23 as a new object, since Nothing is passed
			' as the destination. Then V23 becomes V30, written into dest.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   MFP上でIP Filtering設定を修正し、それをホストコンピューター上にある管理データに変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V2.1のCFilteringAddressRangeオブジェクト</param>
		''' <returns>DATAOBJECT V30.のCFilteringAddressRangeオブジェクト</returns>
		Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' A single address range goes through the same V23 intermediate step before it becomes
			' V30.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
		End Function

	End Class
End Namespace
