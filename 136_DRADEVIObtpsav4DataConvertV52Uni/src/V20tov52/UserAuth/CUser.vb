' Converts V2 user-authentication data into V52 form in three chained stages: the V23 library
' turns V2 into V23, the V30 library turns V23 into V30, and the V30-to-V52 CUser converter
' produces the V52 result. Every public method here runs the same chain for one kind of object
' (user collection, single user, auth setting, type counter, size counter), so a method's output
' is whatever the last stage returns. The first two stages receive Nothing as their destination;
' only the final stage receives the caller's destination and, where needed, the application
' option. ConvertItem and ConvertAuthUserSetting then overwrite six V52 function-limit flags
' straight from the original V2 source.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DataObjectV52Param = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObjectV2Param = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V20tov52.UserAuth
    Public Class CUser

        ''' <summary>
        ''' CUserインスタンスコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">CUserインスタンスオブジェクト(V2)</param>
        ''' <param name="oAppOption">アプリケーション判別オブジェクト(V2)</param>
        ''' <returns>CUserインスタンスオブジェクト(V52)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV52.Device.UserAuth.CUserInfoCollection
            ' First stage: the V2 collection is converted to V23 without any application option.
            Dim cnvInstV23 As DataObjectV23.CUserInfoCollection
            cnvInstV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            Dim cnvInstV30 As DataObjectV30.CUserInfoCollection
            ' Second stage: the V23 result is the only input to the V30 conversion, so anything
            ' dropped in the first stage cannot be restored here.
            cnvInstV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(cnvInstV23)

            Dim destList As DataObjectV52.Device.UserAuth.CUserInfoCollection
            ' Final stage: oAppOption, typed as the V2 application option, is used only here and
            ' goes to the V30-to-V52 converter with the V30 collection.
            destList = UnityToUnity.V30tov52.UserAuth.CUser.CreateCollection(cnvInstV30, oAppOption)

            Return destList
        End Function

        ''' <summary>
        ''' CUserインスタンスコレクションの追加
        ''' </summary>
        ''' <param name="sourceList">CUserインスタンスオブジェクト(V2)</param>
        ''' <param name="destList">返還先CUserインスタンスオブジェクト(V52)</param>
        ''' <param name="intStartIndex">返還先開始インデックス</param>
        ''' <param name="oAppOption">アプリケーション判別オブジェクト(V2)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.CUserInfoCollection, _
                                             ByRef destList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Same two intermediate stages as CreateCollection; the caller's destList is not
            ' touched until the final call.
            Dim cnvInstV23 As DataObjectV23.CUserInfoCollection
            cnvInstV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            Dim cnvInstV30 As DataObjectV30.CUserInfoCollection
            cnvInstV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(cnvInstV23)

            ' The return value and the insertion from intStartIndex come entirely from the
            ' V30-to-V52 MoveCollection. destList is passed on as received, and because this
            ' parameter is ByRef, a reassignment made through a ByRef parameter of the final
            ' converter reaches the caller.
            MoveCollection = UnityToUnity.V30tov52.UserAuth.CUser.MoveCollection(cnvInstV30, destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' CUserInfoインスタンスの変換
        ''' </summary>
        ''' <param name="source">モデルCUserInfoオブジェクト(V2)</param>
        ''' <param name="oAppOption">アプリケーション判別オブジェクト(V2)</param>
        ''' <returns>モデルCUserInfoオブジェクト(V52)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.CUserInfo, _
                                          ByVal dest As DataObjectV52.Device.UserAuth.CUserInfo, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV52.Device.UserAuth.CUserInfo
            ' Both intermediate conversions get Nothing as destination, so the caller's dest is
            ' only handed to the final stage.
            Dim cnvInstV23 As DataObjectV23.CUserInfo
            cnvInstV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Dim cnvInstV30 As DataObjectV30.CUserInfo
            cnvInstV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(cnvInstV23, Nothing)

            ' dest is ByVal here and is reassigned to the final result, so the flag writes below
            ' act on the returned object, which need not be the one the caller passed in.
            dest = UnityToUnity.V30tov52.UserAuth.CUser.ConvertItem(cnvInstV30, dest, oAppOption)
            ' These six assignments must follow the final conversion, or its result would replace
            ' them. They read the original V2 source, not the intermediates, so all six V52 flags
            ' equal IsEnableOther: IsEnableOther = False turns off address manual input, scan to
            ' USB, mobile print, web browser, USB read and auth device alike.
            dest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSettingインスタンスのコンバート
        ''' </summary>
        ''' <param name="source">モデルCAuthUserSettingオブジェクト(V2)</param>
        ''' <param name="dest">モデルCAuthUserSettingオブジェクト(V52)</param>
        ''' <returns>モデルCAuthUserSettingオブジェクト(V52)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2Param.CAuthUserSetting, _
                                             ByRef dest As DataObjectV52Param.CAuthUserSetting, _
                                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV52Param.CAuthUserSetting


            ' Same chain as ConvertItem but for the auth-setting part alone; the intermediate
            ' stages again receive Nothing.
            Dim cnvInstV23 As DataObjectV23Param.CAuthUserSetting
            cnvInstV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            Dim cnvInstV30 As DataObjectV30Param.CAuthUserSetting
            cnvInstV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(cnvInstV23, Nothing)

            Dim cnvInstV52 As DataObjectV52Param.CAuthUserSetting
            ' dest is passed ByRef to the final converter, and the flags below are written to the
            ' object it returns rather than to dest directly.
            cnvInstV52 = UnityToUnity.V30tov52.UserAuth.CUser.ConvertAuthUserSetting(cnvInstV30, dest, oAppOption)
            ' As in ConvertItem, all six V52 limits take the V2 IsEnableOther value and override
            ' whatever the V30-to-V52 step set for them.
            cnvInstV52.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            cnvInstV52.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            cnvInstV52.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            cnvInstV52.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            cnvInstV52.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            cnvInstV52.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return cnvInstV52
        End Function

        ''' <summary>
        ''' CTypeCounterインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CTypeCounterインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CTypeCounterインスタンスオブジェクト(V52)</param>
        ''' <returns>変換後CTypeCounterインスタンスオブジェクト(V52)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2Param.CTypeCounter, _
                                                         ByRef dest As DataObjectV52Param.CTypeCounter) As DataObjectV52Param.CTypeCounter

            ' Type counters need no application option and get no post-processing; the result is
            ' exactly what the V30-to-V52 step returns for the caller's dest.
            Dim cnvInstV23 As DataObjectV23Param.CTypeCounter
            cnvInstV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Dim cnvInstV30 As DataObjectV30Param.CTypeCounter
            cnvInstV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(cnvInstV23, Nothing)

            ConvertTypeCounter = UnityToUnity.V30tov52.UserAuth.CUser.ConvertTypeCounter(cnvInstV30, dest)
        End Function


        ''' <summary>
        ''' CSizeCounterインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CSizeCounterインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CSizeCounterインスタンスオブジェクト(V52)</param>
        ''' <returns>変換後CSizeCounterインスタンスオブジェクト(V52)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2Param.CSizeCounter, _
                                                         ByRef dest As DataObjectV52Param.CSizeCounter) As DataObjectV52Param.CSizeCounter
            ' Same chain as ConvertTypeCounter, applied to the size counter, with no flags
            ' adjusted afterwards.
            Dim cnvInstV23 As DataObjectV23Param.CSizeCounter
            cnvInstV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Dim cnvInstV30 As DataObjectV30Param.CSizeCounter
            cnvInstV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(cnvInstV23, Nothing)

            ConvertSizeCounter = UnityToUnity.V30tov52.UserAuth.CUser.ConvertSizeCounter(cnvInstV30, dest)
        End Function
    End Class
End Namespace
