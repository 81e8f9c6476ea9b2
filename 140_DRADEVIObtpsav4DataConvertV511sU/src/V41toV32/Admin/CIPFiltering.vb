' Converts IP filtering settings from the V41 network admin objects to their V32 forms. Both
' methods are stateless pass-throughs to ConvertAdmin.CIPFiltering. One handles the whole
' CIPFiltering object and the other handles a CFilteringAddressRange parameter object.
Imports V32Network = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports V32NetworkParameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports V41Network = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports V41NetworkParameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports ConvertAdmin = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.Admin

Namespace V41toV32.Admin

Public Class CIPFiltering

#Region " Public Methods "
	' ********************************************************************************
	' 2011.05.13 33736のため追跡　IPフィルタリング（IPv6）内に、IPv4フィルタリング　V41toV32
	'！ <メソッド> 
	'！ 機能    : IPフィルタリング情報のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用のIPフィルタリング情報 
	'！ 引数    : source As CIPFiltering       変換元(Enterprise 用)のIPフィルタリング情報 
	'　　　　　　ByRef dest As CIPFiltering 変換先(Unity 用)のIPフィルタリング情報 
	' ********************************************************************************
	Public Shared Function ConvertItem(ByVal source As V41Network.CIPFiltering, ByRef dest As V32Network.CIPFiltering) As V32Network.CIPFiltering
		' dest is forwarded along with source. The returned V32 object is whatever the delegate
		' returns.
		ConvertItem = ConvertAdmin.CIPFiltering.ConvertItem(source, dest)
	End Function

	' -------------------------

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : enterprise用のIPフィルタリング範囲をUnity用変換
	'！ 返り値  : Unity用のIPフィルタリング範囲　 
	'！ 引数    : sourceList　IPフィルタリング範囲
	' ********************************************************************************
	Public Shared Function ConvertList(ByVal sourceList As V41NetworkParameter.CFilteringAddressRange) As V32NetworkParameter.CFilteringAddressRange

		' This takes the address range on its own, so a range can be converted without its
		' enclosing CIPFiltering. The result is the delegate's V32 range.
		ConvertList = ConvertAdmin.CIPFiltering.ConvertList(sourceList)

	End Function

#End Region


End Class
End Namespace
