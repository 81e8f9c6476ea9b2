' Converts user-authentication settings from V401 to V40 objects, covering the whole setting and
' its Active Directory domain information. Both calls go to the same-named methods in
' DataConvertV401.UnityToUnity.V401toV40.UserAuth.CAuthSetting, and no state is kept between them.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V401toV40.UserAuth
''' <summary>
''' Class Name : CAuthSetting
''' Class Outline : CAuthSetting情報変換クラス
''' Create Date : 20100405
''' Update Date :
''' </summary>
Public Class CAuthSetting

#Region "CAuthSetting Item"

    ''' <summary>
    ''' CAuthSettingの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting, _
                                      ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) _
                               As DataObjectV40.Device.UserAuth.CAuthSetting

        ' The delegate's result is returned unchanged. dest is received by reference and passed
        ' straight on.
        ConvertItem = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

#End Region

#Region "CActiveDirectoryDomainInfo Collection"

    ''' <summary>
    ''' CActiveDirectoryDomainInfo情報を変換する
    ''' </summary>
    ''' <param name="source">送信元のCActiveDirectoryDomainInfo情報</param>
    Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Takes one domain-info object and returns one converted object; no collection is walked
        ' here.
        ConvertList = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CAuthSetting.ConvertList(source)

    End Function

#End Region

End Class
End Namespace
