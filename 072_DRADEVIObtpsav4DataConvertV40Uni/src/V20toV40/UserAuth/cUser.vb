' Converts V20 user information to V40 through the V20-to-V23, V23-to-V30 and V30-to-V40
' converters, in that order. This covers user collections, single users, authenticated-user
' settings, and type and size counters. After the chain, the collection, single-user and
' user-setting conversions overwrite the V40 manual address input and USB scan permissions with
' the V20 IsEnableOther value. The move and counter conversions return the chain's result
' untouched. Only the last stage sees the caller's destination.
Namespace V20toV40.UserAuth

''' <summary>
''' ユーザー情報データの変換クラス
''' </summary>
Public Class CUser

    ''' <summary>
    ''' ユーザー情報コレクション(V20)をV40のコレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ(V20)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' Uses the V20-to-V23-to-V30-to-V40 chain. The IsEnableOther carry-over that ConvertItem
        ' does is applied to each item afterwards.
        Dim ret As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(retV30)
        ' The carry-over is skipped, not failed, when either collection is Nothing; the converted
        ' collection is then returned as the chain left it.
        If ret IsNot Nothing AndAlso sourceList IsNot Nothing Then
            ' 手動宛先入力とUSB保存はV20の「その他」の許可設定を引き継ぐ
            For i As Integer = 0 To Math.Min(ret.Count, sourceList.Count) - 1
                ' AuthUserSetting and FunctionLimit must not be Nothing on either the converted
                ' item or the matching source item, or this line throws NullReferenceException.
                ret(i).AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                ' Both V40 flags take the same single V20 value, so they always end up equal for
                ' every item the loop reaches.
                ret(i).AuthUserSetting.FunctionLimit.IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' ユーザー情報コレクション(V20)をV40のコレクションへ移す
    ''' </summary>
    ''' <param name="sourceList">変換元データ(V20)</param>
    ''' <param name="destList">変換先データ(V40)</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim ret As Integer
        ' As in the track converter, the intermediate stages rebuild the whole V20 list with
        ' CreateCollection; intStartIndex matters only to the final stage.
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        ' The moved items get no IsEnableOther carry-over here, so their manual-input and USB
        ' flags are whatever the V30-to-V40 MoveCollection sets; its integer result is returned
        ' unchanged.
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(retV30, destList, intStartIndex)
        Return ret
    End Function

    ''' <summary>
    ''' ユーザー情報(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) As v4.DataObjectV40.Device.UserAuth.CUserInfo
        Dim ret As v4.DataObjectV40.Device.UserAuth.CUserInfo
        ' The intermediate stages get Nothing as destination; the caller's dest is used only by
        ' the next call.
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        ' dest is ByVal, so only retV40 reflects any object the final stage returns; callers must
        ' use the return value.
        Dim retV40 As v4.DataObjectV40.Device.UserAuth.CUserInfo = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(retV30, dest)
        ' 手動宛先入力とUSB保存はV20の「その他」の許可設定を引き継ぐ
        retV40.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        retV40.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ret = retV40
        Return ret
    End Function

    ''' <summary>
    ''' 認証ユーザー設定(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim retV40 As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
        ' retV40 must not be Nothing for the overrides that follow; the caller's dest is handed
        ' only to this stage.
        retV40 = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(retV30, dest)
        ' 手動宛先入力とUSB保存はV20の「その他」の許可設定を引き継ぐ
        retV40.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        retV40.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        ret = retV40
        Return ret
    End Function

    ''' <summary>
    ''' 種別カウンタ(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters get the plain three-stage chain with no flag overrides.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(retV30, dest)
        Return ret
    End Function

    ''' <summary>
    ''' サイズカウンタ(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters likewise get the plain chain; the result of the V30-to-V40 stage is
        ' returned as is.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(retV30, dest)
        Return ret
    End Function
End Class
End Namespace
