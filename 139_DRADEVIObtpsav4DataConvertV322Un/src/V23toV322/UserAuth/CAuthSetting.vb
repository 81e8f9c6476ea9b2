' Converts authentication settings from the V23 object model to the V322 model through the V40
' model. Each method converts the V23 input to V40, then passes that to the matching V40-to-V322
' method together with the caller's dest and returns its result.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V23toV322.UserAuth

''' <summary>
''' 認証機能設定
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 認証機能設定（アイテム）
    ''' </summary>
    ''' <param name="source">commonAPIオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting) As DataObjectV322.Device.UserAuth.CAuthSetting
        ' The first stage gets Nothing as its destination, so dest is passed only to the V322
        ' step.
        Dim _AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
        ' V23オブジェクト → V40オブジェクト
        _AuthSetting = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        ' V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CAuthSetting.ConvertItem(_AuthSetting, dest)
    End Function

    ''' <summary>
    ''' 認証機能設定（リスト）
    ''' </summary>
    ''' <param name="source">commonAPIオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

        ' Active Directory domain info follows the same order: V40 first without a destination,
        ' then V322 with dest.
        Dim _ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' V23オブジェクト → V40オブジェクト
        _ActiveDirectoryDomainInfo = v4.DataConvertV322.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing)

        'V40オブジェクト → V322オブジェクト
        Return V40toV322.UserAuth.CAuthSetting.ConvertList(_ActiveDirectoryDomainInfo, dest)
    End Function

End Class
End Namespace
