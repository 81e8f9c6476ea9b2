' Converts IP filtering settings and their address ranges from V20 to V30 by passing each value
' through the V20toV23 converter and then the V23toV30 converter; no field is mapped here.
Namespace V20toV30.Admin
    ''' <summary>
    ''' ##クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' ##クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換後インスタンス</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                , ByRef dest As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Nothing is passed as the intermediate destination, so the first converter produces
            ' the V23 object.
            Dim objSourceV23 As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
                    = V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' Only this second hop receives the caller's dest.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(objSourceV23, dest)

        End Function

        ''' <summary>
        ''' ##コレクションを変換する
        ''' </summary>
        ''' <param name="source">変換元コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The range list is converted as a whole to V23 before the V30 conversion starts.
            Dim objSourceV23 As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                    = V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            ' The V30 result is returned directly from the second converter.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(objSourceV23)

        End Function

    End Class
End Namespace
