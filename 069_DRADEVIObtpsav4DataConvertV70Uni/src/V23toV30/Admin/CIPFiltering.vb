' Converts IP-filtering network settings from V23 to V30 objects by forwarding each call unchanged
' to the matching method of v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.
Namespace V23toV30.Admin
    ''' <summary>
    ''' IPFiltering変換クラス
    ''' </summary>
    Public Class CIPFiltering


        ''' <summary>
        ''' IPFiltering変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' dest goes through ByRef, and the returned object comes straight from the v3
            ' ConvertItem.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' フィルタリングアドレス単項目変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes and returns a single filtering address range, not a list, and has no
            ' destination parameter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
