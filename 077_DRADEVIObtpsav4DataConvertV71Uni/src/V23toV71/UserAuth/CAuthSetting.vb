Namespace V23toV71.UserAuth
''' <summary>
''' 認証設定クラス の概要の説明です
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' 認証設定クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                             ByVal IsMonochrom As Boolean) As DataObjectV71.Device.UserAuth.CAuthSetting
        ' The 3.0 intermediate is built with a Nothing destination and without IsMonochrom. Both
        ' the caller's ByRef dest and the flag reach only the 3.0-to-7.1 ConvertItem, whose result
        ' is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfoクラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>CActiveDirectoryDomainInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info follows the same chain. The first stage gets a Nothing destination, and
        ' the caller's dest is handed only to the 3.0-to-7.1 ConvertList.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
    End Function
End Class
End Namespace
