' Converts user-authentication settings from the V53 (Unity) model down to the V23 model by
' chaining two existing converters, with V30 as the intermediate form. Each method first calls the
' V53toV30 converter in this library. It then hands that V30 result to the V30toV23 converter of
' DataConvertV30 and returns whatever that second stage returns. No state is kept between calls,
' and the stages must run in this order because the second one accepts only V30 types.
Imports VerV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports VerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports VerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Imports VerV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports VerV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports VerV53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV23.UserAuth
Public Class CAuthSetting

#Region "<< CUser/CTrack 共通 >>"

    '//*************************************************************************************
    '//  機能      : 認証機能情報の変換を行う
    '//              ※ただし、認証機能情報( Unity ) -> 認証機能情報( V23 ) 用の特殊処理
    '//  返り値    : VerV23.CAuthSetting    作成オブジェクト
    '//  機能説明  :
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertItem(ByVal source As VerV53.CAuthSetting, _
                                       ByRef dest As VerV23.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As VerV23.CAuthSetting

        ' Holds the V30 intermediate. The first stage gets Nothing as its dest, so only its return
        ' value is used, and the caller's dest is passed only to the second stage. IsNeedTrack is
        ' likewise consumed only by the first stage.
        Dim verV53Dest As VerV30.CAuthSetting   ' ( V30 ) 認証機能情報

        '-----------------------------------------------------------------------------------
        '  認証機能情報( Unity ) -> 認証機能情報( V30 )
        '-----------------------------------------------------------------------------------
        verV53Dest = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

        '-----------------------------------------------------------------------------------
        '  認証機能情報( V30 ) -> 認証機能情報( V23 )
        '-----------------------------------------------------------------------------------
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(verV53Dest, dest)
    End Function

    '//*************************************************************************************
    '//  機能      : コレクションから１つの dest オブジェクトに値を設定する
    '//  返り値    : VerV23Param.CActiveDirectoryDomainInfo
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function ConvertList(ByVal source As VerV53Param.CActiveDirectoryDomainInfo) As VerV23Param.CActiveDirectoryDomainInfo

        Dim verV30Item As VerV30Param.CActiveDirectoryDomainInfo

        ' A single Active Directory domain entry follows the same two-stage path, with no dest
        ' argument at either stage.
        verV30Item = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)

        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(verV30Item)

    End Function

#End Region

End Class
End Namespace
