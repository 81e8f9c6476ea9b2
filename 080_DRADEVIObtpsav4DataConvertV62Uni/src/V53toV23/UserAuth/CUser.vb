' Converts user information, authentication-user settings and type and size counters from the V53
' (Unity) model to the V23 model by going through V30. Each method calls the V53toV30 CUser
' converter first, feeds its V30 result to the V30toV23 CUser converter of DataConvertV30 and
' returns that result. The collection, move, item and auth-user-setting methods accept a
' CAppOption, which is passed only to the first step because the V30-to-V23 calls take no option
' argument. No state is kept between calls, so each method can be called on its own.
Imports VerV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports VerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports VerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports VerV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports VerV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports VerV53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV23.UserAuth
Public Class CUser


#Region "<< コレクション作成/コレクション統合/アイテム間変換 >>"

    '//*************************************************************************************
    '//  機能      : コレクションから新しいコレクションを作成する
    '//  返り値    : CUserInfoCollection コレクション
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As VerV53.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As VerV23.CUserInfoCollection

        ' oAppOption shapes only the V53-to-V30 collection; the V30-to-V23 CreateCollection
        ' receives just the V30 list.
        Dim destList As VerV30.CUserInfoCollection '  ( V30 ) ユーザー情報コレクション

        destList = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(destList)
    End Function

    '//*************************************************************************************
    '//  機能      : コレクションから１つのコレクションに値を設定する
    '//  返り値    : Integer   オブジェクト数
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As VerV53.CUserInfoCollection, _
                                          ByRef destList As VerV23.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer

        ' As in CTrack, the V30 list is always built new with CreateCollection and oAppOption. The
        ' merge into the caller's destList at intStartIndex, and the returned count, come only
        ' from the second step's MoveCollection.
        Dim verV30List As VerV30.CUserInfoCollection        '  ( V30 ) ユーザー情報コレクション

        verV30List = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(verV30List, destList, intStartIndex)

    End Function

    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23.CUserInfo 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertItem(ByVal source As VerV53.CUserInfo, _
                                       ByVal dest As VerV23.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As VerV23.CUserInfo

        ' The first step gets Nothing for dest plus the app option. dest is ByVal, so a
        ' replacement object made by the second step reaches the caller only through the return
        ' value.
        Dim verV30Source As VerV30.CUserInfo   ' ( V30 ) ユーザー情報

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(verV30Source, dest)

    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23Param.CAuthUserSetting 作成オブジェクト
    '//  機能説明  : 認証ユーザー条件の変換を行う
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertAuthUserSetting(ByVal source As VerV53Param.CAuthUserSetting, _
                                                  ByRef dest As VerV23Param.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As VerV23Param.CAuthUserSetting

        ' Auth-user settings use the same order. dest is ByRef and goes only to the second step,
        ' while oAppOption goes only to the first.
        Dim verV30Source As VerV30Param.CAuthUserSetting   ' ( V30 ) 認証ユーザー条件

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(verV30Source, dest)

    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23Param.CTypeCounter 作成オブジェクト
    '//  機能説明  : タイプカウンター情報の変換を行う
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As VerV53Param.CTypeCounter, _
                                              ByRef dest As VerV23Param.CTypeCounter) As VerV23Param.CTypeCounter

        ' Type counters need no app option at either step. The first step receives Nothing as
        ' dest, and its returned V30 counter is the only input to the second.
        Dim verV30Source As VerV30Param.CTypeCounter    ' ( V30 ) タイプカウンター情報

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(verV30Source, dest)

    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23Param.CSizeCounter 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As VerV53Param.CSizeCounter, _
                                              ByRef dest As VerV23Param.CSizeCounter) As VerV23Param.CSizeCounter

        ' Size counters follow the same path as type counters, ending in the caller's ByRef dest,
        ' which is passed to the V30-to-V23 step.
        Dim verV30Source As VerV30Param.CSizeCounter    ' ( V30 ) サイズカウンター情報

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(verV30Source, dest)

    End Function

#End Region

End Class
End Namespace
