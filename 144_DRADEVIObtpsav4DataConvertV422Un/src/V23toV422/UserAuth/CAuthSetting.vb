' Converts V2.3 authentication settings and their directory domain info to V4.2.2 objects in two
' hops. Input goes first through the V23toV30 CAuthSetting converter, and the resulting V3.0
' object then goes through the V30toV422 CAuthSetting converter, whose return value each method
' passes back. The class holds no state, and the caller's dest is given only to the second hop.
Imports DRADEVIO.bt.psa.v2
Namespace V23toV422.UserAuth
''' <summary>
''' UnityV2.3の認証設定クラスからUnityV4.2.2認証設定クラスへのデータ変換を管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' UnityV2.3の認証設定をUnityV4.2.2の認証設定クラスへコピー
    ''' </summary>
    ''' <param name="source">変換元のUnityV2.3の認証設定インターフェース</param>
    ''' <param name="dest">変換先のUnityV4.2.2の認証設定クラス</param>
    ''' <returns>変換先のUnityV4.2.2の認証設定クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV422.Device.UserAuth.CAuthSetting) As V4.DataObjectV422.Device.UserAuth.CAuthSetting

        ' Intermediate V3.0 authentication setting produced by stage one and consumed by stage
        ' two.
        Dim objCAuthSetting As V3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' Set to Nothing and passed as stage one's destination, so stage one receives no existing
        ' V3.0 object.
        Dim objDefault As V3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

        'V23toV30
        objCAuthSetting = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, objDefault)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertItem(objCAuthSetting, dest)
    End Function

    ''' <summary>
    ''' UnityV2.3のActiveDirectoryDomainInfoインターフェースをUnityV4.2.2.のCActiveDirectoryDomainInfoインターフェースへコピー
    ''' </summary>
    ''' <param name="source">変換元のUnityV2.3のCActiveDirectoryDomainInfoインターフェース</param>
    ''' <param name="dest">変換先のUnityV4.2.2のCActiveDirectoryDomainInfoインターフェース</param>
    ''' <returns>UnityV4.2.2のCActiveDirectoryDomainInfoインターフェース</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         , ByRef dest As V4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As V4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Intermediate V3.0 domain info returned by stage one from the V2.3 source.
        Dim objCActiveDirectoryDomainInfo As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Nothing-valued V3.0 domain info used as stage one's destination; the caller's dest
        ' reaches only the V30toV422 stage, whose return value is the result.
        Dim objDefault As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

        'V2.3toV3.0
        objCActiveDirectoryDomainInfo = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, objDefault)

        'V30toV4.2.2
        Return V4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList(objCActiveDirectoryDomainInfo, dest)

    End Function
End Class
End Namespace
