' Converts IP address filtering settings and filtering address ranges from the V23 model to V322
' by routing each value through the V40 model. The V23toV40 converter runs first, and its output
' is fed to the V40toV322 converter. Both methods are stateless and return whatever the second
' stage returns.
Namespace V23toV322.Admin
	Public Class CIPFiltering

		''' ******************************************************************
		''' <summary>
		'''  IPアドレスフィルタリング設定を変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		''' ******************************************************************
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
			Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is passed as the first stage's destination, so that stage supplies the V40
            ' intermediate. dest is forwarded only to the V40toV322 stage.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem( _
        DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
			Return rsust
		End Function

		''' ******************************************************************
		''' <summary>
		'''  IPアドレスフィルタリングを変換する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		''' ******************************************************************
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Unlike ConvertItem, neither stage takes a destination here. The V322 address range
            ' comes solely from the second stage's return value, given the first stage's V40
            ' output.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList( _
        DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(source))
			Return rsust
		End Function

	End Class
End Namespace
