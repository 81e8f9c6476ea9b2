Namespace V23toV40.Admin
	''' <summary>
	''' ＩＰフィルタリングクラス       </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering

		''' <summary>
		''' 単一変換         </summary>
		''' <param name="source">変換元ＩＰフィルタリング       </param>
		''' <param name="dest">変換先ＩＰフィルタリング       </param>
		''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' The V3.0 filtering object is built without a destination, and only the second step
            ' sees the caller's dest.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' The V30-to-V40 step produces the returned V4.0 filtering setting.
            Dim dest30 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(sourceV30, dest)
            Return dest30
        End Function

        ''' <summary>
        ''' List項目変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Unlike ConvertItem, these two calls use names not prefixed with UnityToUnity. Visual
            ' Basic resolves such names against the enclosing and project namespaces.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)
            ' The V3.0 address range is upgraded to V4.0, and that result is returned unchanged.
            Dim esultV40 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV40.Admin.CIPFiltering.ConvertList(sourceV30)
            Return esultV40
        End Function

	End Class
End Namespace
