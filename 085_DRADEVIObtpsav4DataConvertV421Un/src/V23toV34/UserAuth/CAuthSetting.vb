' Converts V23 user-authentication settings and Active Directory domain info to V34 through two
' chained converters, V23toV30 then V30toV34, with a V30 object as the intermediate. Both methods
' follow the same steps and keep no state. The mapping rules live in the stage converters.
Namespace V23toV34.UserAuth
  Public Class CAuthSetting

    ''' <summary>
    ''' [ConvertItemメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <param name="dest">[OUT] 移送先オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                ByRef dest As V4.DataObjectV34.Device.UserAuth.CAuthSetting) _
                                                        As V4.DataObjectV34.Device.UserAuth.CAuthSetting
      Dim lv_src As V2.DataObjectV23.Device.UserAuth.CAuthSetting = CType(source, V2.DataObjectV23.Device.UserAuth.CAuthSetting)
      ' Left as Nothing, so the first stage has no existing V30 target; the returned V30 settings
      ' object is what the second stage converts into dest.
      Dim lv_dest30 As V3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(lv_src, lv_dest30)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(lv_dest30, dest)

    End Function

    ''' <summary>
    ''' [ConvertListメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                 ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' This ConvertList handles one CActiveDirectoryDomainInfo object. Unlike the other
      ' ConvertList methods shown, it takes a dest, which it passes through to the V30toV34 stage.
      Dim lv_src As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)
      Dim lv_dest30 As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(lv_src, lv_dest30)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(lv_dest30, dest)

    End Function

  End Class
End Namespace
