' Converts V23 IP-filtering settings and address ranges to V401 in a single step. Both calls are
' forwarded to the V23toV401 CIPFiltering converter in the DataConvertV401 namespace. Unlike the
' V23toV34 CIPFiltering class, no V30 object is built.
Namespace V23toV401.Admin

  ''' <summary>
  ''' Both methods pass straight through and keep no state. ConvertList takes no destination and
  ''' returns the forwarded converter's result, while ConvertItem hands dest on as received.
  ''' </summary>
  Public Class CIPFiltering

    ''' <summary>
    ''' [ConvertItemメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <param name="dest">[OUT] 移送先オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As V4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) _
                                                        As V4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering

      'V23 -> V401
      Return V4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' [ConvertListメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                        As V4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      'V23 -> V401
      Return V4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertList(source)
    End Function

  End Class
End Namespace
