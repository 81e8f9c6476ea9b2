' Converts v3.1 IP filtering settings and their allowed or denied address ranges to v3.0. Both
' methods pass their arguments unchanged to the matching v3.1 converter and return its result, so
' the conversion rules live there.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network

Namespace V31toV30.Admin

	Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング設定情報
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' dest is forwarded exactly as received, so whether a new object is made depends on
            ' the called converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function


        ''' <summary>アクセス許否IPアドレス設定</summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range object is handed on unchanged; nothing is converted in this method.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

	End Class

End Namespace
