' Converts user-authentication user data from the v2 model to v4.2 by chaining the V20toV23,
' V23toV30 and V30toV42 converters, as the track converter does. ConvertItem and
' ConvertAuthUserSetting then overwrite six v4.2 function-limit flags after the chain has run.
' Each of those six flags is copied from the v2 source's IsEnableOther flag, so the order matters:
' the overrides must follow the final conversion or they would be replaced. The other methods pass
' the chain's result straight through. No state is shared between calls.
Namespace V20toV42.UserAuth
Public Class CUser

#Region "CreateHeadData"

    ''' <summary>
    ''' 変換元設定値から変換後のデータオブジェクトを生成
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

        ' Builds the v3.0 user collection from the v2 list in two steps before the final
        ' conversion.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        ' The v4.2 collection is created entirely by the V30toV42 converter. Per-item flag
        ' overrides like those in ConvertItem are applied here only if that converter applies them
        ' itself.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.CreateCollection(resultV30)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="sourceList">変換元設定情報</param>
    ''' <param name="destList">変換後設定情報</param>
    ''' <param name="intStartIndex">コピー先の開始位置</param>
    ''' <returns>0:正常終了 1:エラー</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer _
                            ) As Integer

        ' A fresh v3.0 intermediate collection is built, so the move affects only destList, not
        ' sourceList.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        ' Returns the 0/1 status from the final move unchanged. destList is ByRef, so a
        ' reassignment made there reaches the caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.MoveCollection(resultV30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

        ' Both intermediate steps get Nothing as their destination, and only the last step
        ' receives the caller's dest.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        ' Keeps the v4.2 result in a local so its function-limit flags can be adjusted before
        ' returning.
        Dim resultV42 As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertItem(resultV30, dest)

        'V4restAPI向け項目 Add「認証対象外機能」「Address list」「モバイル印刷」「WebBrowser」「USB印刷」「認証デバイス」変換追加
        resultV42.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' These flags are read from the original v2 source, not from an intermediate object.
        ' source, its AuthUserSetting and FunctionLimit, and resultV42 must all be non-Nothing, or
        ' a NullReferenceException is thrown.
        resultV42.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' For example, if IsEnableOther is True, all six flags become True; if it is False, all
        ' six become False, whatever the chain set.
        resultV42.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        resultV42.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        resultV42.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' This is the last of the six overrides taken from IsEnableOther.
        resultV42.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        ' The returned object carries the chain's values plus the six overrides.
        Return resultV42
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

        ' Converts the auth-user setting through V20toV23 and V23toV30, with Nothing as each
        ' intermediate destination.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
        ' The final step maps the setting onto the caller's dest. The result is kept so that
        ' FunctionLimit can be overwritten.
        Dim resultV42 As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertAuthUserSetting(resultV30, dest)

        'V4restAPI向け項目 Add「認証対象外機能」「Address list」「モバイル印刷」「WebBrowser」「USB印刷」「認証デバイス」変換追加
        resultV42.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        ' Repeats ConvertItem's override at the setting level, reading
        ' source.FunctionLimit.IsEnableOther. source.FunctionLimit and resultV42.FunctionLimit
        ' must be non-Nothing.
        resultV42.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        resultV42.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        resultV42.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        resultV42.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        ' After these lines, all six flags equal the single v2 IsEnableOther value.
        resultV42.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther


        ' Returns the adjusted object. Because dest is ByRef, the caller's variable may also have
        ' been replaced by the final converter.
        Return resultV42
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ' User type counters take the same three-step path, with new intermediate objects built at
        ' each step.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        ' The result comes straight from the V30toV42 converter, with no flag overrides.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertTypeCounter(resultV30, dest)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ' User size counters follow the identical chain, with Nothing as the intermediate
        ' destinations.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        ' The final step maps onto dest and returns the v4.2 size counter unchanged.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertSizeCounter(resultV30, dest)
    End Function

#End Region
End Class
End Namespace
