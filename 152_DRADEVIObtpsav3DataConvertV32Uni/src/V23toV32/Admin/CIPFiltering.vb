' Converts V2.3 IP address filtering settings to V3.2 by chaining the V23toV30 converter and then
' the V30toV32 converter. This is done both for the whole filtering object and for a single
' filtering address range. No state is kept, and each method returns what the last hop returns.
Namespace V23toV32.Admin
	''' <summary>
	''' IPアドレスフィルタリング設定の設定値クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering
		''' <summary>
		''' IPアドレスフィルタリング設定の設定値クラスを設定する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

			'V2.3⇒V3.0⇒V3.2
            Dim _sourceV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim _destV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The V3.0 destination passed in is Nothing, so the intermediate result comes only
            ' from the return value, which the next line depends on.
            _destV30 = bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, _sourceV30)
            ' The caller's dest is used only here, in the V3.0-to-V3.2 hop.
            Dim _destV32 As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering = bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(_destV30, dest)

			Return _destV32
		End Function
		''' <summary>
		''' IPアドレスフィルタリング設定のアドレス範囲を設定する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            'V2.3⇒V3.0⇒V3.2
            Dim _sourceV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            _sourceV30 = bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Dim _destV32 As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Unlike ConvertItem, the range path passes no destination, so each hop works only
            ' from its input and its return value.
            _destV32 = bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(_sourceV30)


			Return _destV32
		End Function

    End Class
End Namespace
