' Converts V23 IP-filtering settings and their address-range parameter to V34 by chaining two
' converters, V23toV30 first and then V30toV34, with a V30 object as the only link between them.
' Neither method copies fields or keeps state, so any change to the mapping belongs in those two
' stages. The order is fixed because the V30toV34 stage accepts only V30 types.
Namespace V23toV34.Admin

  Public Class CIPFiltering

    ''' <summary>
    ''' [ConvertItemメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <param name="dest">[OUT] 移送先オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As V4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) _
                                                        As V4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
      Dim lv_src As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = CType(source, V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering)
      ' Starts as Nothing, so the first stage gets no V30 target; the value it returns is what the
      ' second stage reads.
      Dim lv_dest30 As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(lv_src, lv_dest30)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(lv_dest30, dest)

    End Function

    ''' <summary>
    ''' [ConvertListメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                        As V4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' ConvertList takes no destination, so the V34 range comes only from the second stage's
      ' return value.
      Dim lv_dest30 As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(lv_dest30)
    End Function

  End Class
End Namespace
