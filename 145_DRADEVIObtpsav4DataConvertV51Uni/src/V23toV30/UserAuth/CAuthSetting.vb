' Converts v2.3 authentication settings and Active Directory domain information to v3.0. Each
' method forwards its arguments unchanged to the same-named method of the v3.0 conversion library,
' and nothing here changes the result.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V23toV30.UserAuth
    ''' <summary>
    '''CAuthSettingクラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingInfoデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is ByRef, so if the callee replaces it, the caller's variable is updated.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CAuthSettingInfoデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
      ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Unlike most list conversions here, this one also takes a ByRef dest and forwards it
            ' with the source. The caller can therefore supply an existing target object.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class

End Namespace
