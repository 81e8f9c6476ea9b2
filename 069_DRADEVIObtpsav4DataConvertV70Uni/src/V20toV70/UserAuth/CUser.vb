' Converts user-authentication user records, their per-user settings and their counters from V20
' to V70. Each method runs its input through the V20toV23, V23toV30 and V30toV70 converters in
' that order. The two earlier stages get Nothing as destination, and the caller's dest, destList
' and oAppOption go only to the V30toV70 stage. ConvertItem and ConvertAuthUserSetting then take
' one more step on the V70 result: they copy the V20 IsEnableOther flag over six finer-grained V70
' function limits. The collection methods call the V30toV70 collection converters directly rather
' than this class's ConvertItem.
Namespace V20toV70.UserAuth
    ''' <summary>
    ''' Userオブジェクト(認証機能用)の 単項目変換、一覧変換、列変換 を行うクラスです
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Userオブジェクト一覧を列変換します
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト一覧</param>
        ''' <param name="oAppOption">AppOption項目の取得元オブジェクト </param>
        ''' <returns>変換後オブジェクト一覧</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV70.Device.UserAuth.CUserInfoCollection
            ' oAppOption is a V20 plug-in object but is passed only to the V30toV70
            ' CreateCollection, after the list is already in V30 form.
            Return V30toV70.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                                                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)

        End Function

        ''' <summary>
        ''' Userオブジェクト一覧を範囲列挙し列変換します
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト一覧</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">AppOption項目の取得元オブジェクト </param>
        ''' <returns>変換後オブジェクト一覧</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As v4.DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The whole sourceList is converted by the first two stages, so their cost grows with
            ' the full list length. intStartIndex and destList matter only to the V30toV70
            ' MoveCollection, whose Integer result is returned as is.
            Return V30toV70.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                                                     v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                                                                     destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' Userオブジェクト単項目変換を行います
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">AppOption項目の取得元オブジェクト </param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As v4.DataObjectV70.Device.UserAuth.CUserInfo, _
                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV70.Device.UserAuth.CUserInfo
            ' The chain must finish before the lines below run, because they overwrite flags on
            ' the V70 object it returns; if the V30toV70 stage set any of these six from
            ' oAppOption, that value is replaced here. retVal, retVal.AuthUserSetting and
            ' source.AuthUserSetting must all be non-null, or the assignments below throw a
            ' NullReferenceException.
            Dim retVal As v4.DataObjectV70.Device.UserAuth.CUserInfo = v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                                                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            'Other機能利用制限の反映
            retVal.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' Example: with source IsEnableOther = False, manual address input, scan to USB,
            ' mobile print, web browser, USB read and auth device are all False in the result,
            ' whatever the chain set them to; with True, all six are True.
            Return retVal
        End Function

        ''' <summary>
        ''' 認証時ユーザ設定変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">AppOption項目の取得元オブジェクト </param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption
                                                                ) As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting

            ' Same pattern as ConvertItem, one level down: the three-stage chain builds the V70
            ' settings, with dest and oAppOption reaching only the V30toV70
            ' ConvertAuthUserSetting, and the lines after it then adjust the result.
            Dim retVal As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CUser.ConvertAuthUserSetting( _
                                                            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)

            'Other機能利用制限の反映
            retVal.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' One V20 IsEnableOther value now decides six V70 flags, so they always leave this
            ' method equal to each other; source.FunctionLimit and retVal.FunctionLimit must be
            ' non-null for the copies above.
            Return retVal
        End Function

        ''' <summary>
        ''' ユーザカウンタ－計数(用紙種類)変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
                                                            ) As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            ' Paper-type counters need no oAppOption and get no extra step; the value returned is
            ' the V30toV70 ConvertTypeCounter result.
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ユーザカウンタ－計数(用紙サイズ)変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
                                                            ) As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            ' Paper-size counters follow the same plain chain, with dest passed only to the
            ' V30toV70 ConvertSizeCounter.
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
