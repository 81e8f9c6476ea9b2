' Converts IP filtering settings and single address ranges from the 2020 model to the 6.11 model.
' Each one runs through the 2020→2.3, 2.3→3.0 and 3.0→6.11 converters in turn. The two methods are
' independent, and no state is kept between calls.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV611.Admin
	''' <summary>
	''' IPフィルタリング
	''' </summary>
	''' <remarks>V20toV611</remarks>
	Public Class CIPFiltering
		''' <summary>
		''' IPフィルタリング
		''' </summary>
		''' <param name="source">変換前オブジェクト</param>
		''' <param name="dest">変換後オブジェクト</param>
		''' <remarks>既存のオブジェクトを使用する場合以外に初期化可能な細かい指定項目がある場合は編集して対応してください</remarks>
		Public Shared Shadows Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate stages get Nothing as their destination. Only the 3.0→6.11 stage
            ' sees the caller's dest.
            Return V30toV611.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' IPフィルタリング⇒IPフィルタリング情報クラス
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト(UnityV6用)</returns>
        ''' <remarks>既存のオブジェクトを使用する場合以外に初期化可能な細かい指定項目がある場合は編集して対応してください</remarks>
        Public Shared Shadows Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Unlike ConvertItem, this method takes no destination. Each stage takes only the
            ' previous stage's range and returns a new one.
            Return V30toV611.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source)))
		End Function
	End Class
End Namespace
