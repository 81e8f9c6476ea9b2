' Converts user records, their login-time settings and their counters from v2 to V61. It passes
' them through the v2-to-V23, V23-to-V30 and V30-to-V61 converters, innermost call first, with
' Nothing as the destination for the intermediate stages. The app option object is passed only to
' the final stage. ConvertItem and ConvertAuthUserSetting then patch the V61 result: six
' function-limit flags are all set from the single v2 IsEnableOther flag, read from the original
' source rather than an intermediate object. No state is shared between calls.
Option Strict On

Namespace V20toV61.UserAuth

    Public Class CUser

        ''' <summary>
        ''' ユーザー情報リストを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">アプリ情報</param>
        ''' <returns>変換されたコレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV61.Device.UserAuth.CUserInfoCollection
            ' The app options go only to the V61 stage, and the first two stages convert the list
            ' without them.
            Return V30toV61.UserAuth.CUser.CreateCollection( _
                    psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function


        ''' <summary>
        ''' ユーザー情報リストを引数で渡されたリストに追加する
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">追加変換先リスト（Nothing不可）</param>
        ''' <param name="intStartIndex">開始index</param>
        ''' <param name="oAppOption">アプリ情報</param>
        ''' <returns>end index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV61.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The intermediate stages build complete new V23 and V30 collections with
            ' CreateCollection. Only the final stage appends into destList from intStartIndex,
            ' using the app options, and its end index is returned as is.
            Return V30toV61.UserAuth.CUser.MoveCollection( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                    destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' ユーザー情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <param name="oAppOption">アプリ情報</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV61.Device.UserAuth.CUserInfo, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV61.Device.UserAuth.CUserInfo

            ' Because dest is ByVal, the caller's variable is never replaced, so callers must use
            ' the returned object.
            Dim oUserInfo As DataObjectV61.Device.UserAuth.CUserInfo

            ' The result must be non-Nothing, with non-Nothing AuthUserSetting and FunctionLimit,
            ' and the v2 source's AuthUserSetting must be set too, or the assignments below throw
            ' a NullReferenceException.
            oUserInfo = V30toV61.UserAuth.CUser.ConvertItem( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            ' One v2 flag fans out to six V61 flags and overwrites whatever the chain set for
            ' them. For example, a source IsEnableOther of False makes all six False, even if an
            ' earlier stage produced True for any of them.
            oUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            oUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return oUserInfo

        End Function


        ''' <summary>
        ''' ログイン時ユーザー反映設定を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <param name="oAppOption">アプリ情報</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oAuthUserSetting As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

            ' This is the same chain as in ConvertItem, but for the settings object alone; here
            ' dest is ByRef and reaches only the final stage.
            oAuthUserSetting = V30toV61.UserAuth.CUser.ConvertAuthUserSetting( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)

            ' This is the same fan-out as in ConvertItem, applied directly to the settings: the v2
            ' IsEnableOther flag sets all six flags, keeping the two methods consistent for these
            ' six.
            oAuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            oAuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            oAuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            oAuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            oAuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            oAuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return oAuthUserSetting

        End Function


        ''' <summary>
        ''' 機能（タイプ）別カウンタ情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            ' Per-type counters pass through the three stages with no extra handling in this
            ' class, and only the last stage sees dest.
            Return V30toV61.UserAuth.CUser.ConvertTypeCounter( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function


        ''' <summary>
        ''' 機能（サイズ）別カウンタ情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter

            ' Per-size counters follow the same chain, and the two intermediate objects are
            ' created by their stages and not kept.
            Return V30toV61.UserAuth.CUser.ConvertSizeCounter( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function
    End Class
End Namespace
