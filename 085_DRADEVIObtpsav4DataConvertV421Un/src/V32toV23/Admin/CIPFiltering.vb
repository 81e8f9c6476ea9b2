' Converts V3.2 network IP filtering settings into V2.3 data objects by going through V3.0. Each
' value is first converted by V32toV30 with no destination, then by V30toV23, whose result is
' returned.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V32toV23.Admin
Public Class CIPFiltering
#Region "コンポーネントをコピーする(Object指定)"
	Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
		' Only this stage sees the caller's dest.
		Return V30toV23.Admin.CIPFiltering.ConvertItem(V23Value, dest)
	End Function
#End Region
#Region "新規追加項目(コレクション作成なし)"
	''' <summary>
	''' Despite the name, this takes and returns a single address range object rather than a
	''' collection. The region marks it as creating no collection.
	''' </summary>
	Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V32toV30.Admin.CIPFiltering.ConvertList(sourceList)
		Return V30toV23.Admin.CIPFiltering.ConvertList(V23Value)
	End Function
#End Region
End Class
End Namespace
