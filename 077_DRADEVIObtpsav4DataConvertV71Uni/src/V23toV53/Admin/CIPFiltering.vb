' Converts IP filtering settings and filtering address ranges from v2.3 to v5.3. It chains the v3
' library's v2.3-to-v3.0 converter into the local V30toV53 converter, and no intermediate v3.0
' object is exposed to the caller.
Namespace V23toV53.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFilteringの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver5.3)</param>
        ''' <returns>変換後アイテム(Ver5.3)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                    ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing as its destination. The v3.0 object it returns is fed
            ' straight into the second stage together with the caller's dest.
            Return V30toV53.Admin.CIPFiltering.ConvertItem( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Listの変換
        ''' </summary>
        ''' <param name="source">変換元リスト(Ver2.3)</param>
        ''' <returns>変換後リスト(Ver5.3)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                    As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Neither stage is given a destination here.
            Return V30toV53.Admin.CIPFiltering.ConvertList( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
