' Converts user information (collections, single users, per-user auth settings, and per-type and
' size counters) from the V2.0 model to V5.3 through the V2.0→V2.3, V2.3→V3.0 and V3.0→V5.3 stage
' converters. The CAppOption argument is handed only to the last stage. After that stage,
' ConvertItem and ConvertAuthUserSetting overwrite six V5.3 function-limit flags with the original
' V2.0 object's single IsEnableOther value. That post-step works on the final result, so it has to
' follow the last conversion.
Imports System.Runtime.InteropServices.Marshal
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV53.UserAuth
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報の変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' The first two stages take no oAppOption; it is passed only to the V3.0→V5.3
            ' CreateCollection.
            Return (V30toV53.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption))

        End Function

        ''' <summary>
        ''' ユーザー情報の変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The V2.0 list is first converted to a full V3.0 collection. Only then does the final
            ' stage move it into destList from intStartIndex.
            Dim oPreList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' Returns the final stage's Integer result unchanged.
            Return (V30toV53.UserAuth.CUser.MoveCollection(oPreList, destList, intStartIndex, oAppOption))

        End Function

        ''' <summary>
        ''' ユーザー情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

            ' Both intermediate destinations are Nothing, so each stage's returned object is what
            ' carries the data forward.
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal, so if the final stage returns a different object than dest, the
            ' caller sees it only through the return value. V5Dest is that returned object, and it
            ' is the one patched below.
            Dim V5Dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo = V30toV53.UserAuth.CUser.ConvertItem(oPreDest, dest, oAppOption)

            ' for V2.0 
            V5Dest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The V2.0 object's single IsEnableOther value is fanned out to six V5.3 flags,
            ' overriding whatever the stage converters set for them. For example, IsEnableOther =
            ' False leaves manual address input, scan to USB, mobile print, web browser, USB read
            ' and auth device all False. The value is read from the original V2.0 source, not from
            ' an intermediate object.
            V5Dest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            V5Dest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            V5Dest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            V5Dest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            V5Dest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return (V5Dest)

        End Function

        ''' <summary>
        ''' ユーザー設定情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' These intermediate V2.3 and V3.0 slots are left as Nothing; the chain relies on
            ' return values.
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Holds the final stage's result so the function-limit flags can be patched before
            ' returning.
            Dim V53Dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            oPreDest = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(oPreSource, oPreSourceV23), oDest)
            ' Unlike in ConvertItem, the caller's dest is ByRef here. The patch below still
            ' targets the returned V53Dest.
            V53Dest = V30toV53.UserAuth.CUser.ConvertAuthUserSetting(oPreDest, dest, oAppOption)

            ' for V2.0 
            V53Dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' This is the same fan-out as in ConvertItem: the V2.0 IsEnableOther value overrides
            ' six V5.3 function-limit flags. For example, True on the source makes all six True
            ' regardless of the stage output.
            V53Dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            V53Dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            V53Dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            V53Dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            V53Dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return (V53Dest)

        End Function

        ''' <summary>
        ''' 種別別枚数情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' This is a plain three-stage chain; unlike the user conversions, counters take no
            ' CAppOption and get no post-step.
            oPreDest = V23toV30.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(oPreSource, oPreSourceV23), oDest)

            Return (V30toV53.UserAuth.CUser.ConvertTypeCounter(oPreDest, dest))

        End Function

        ''' <summary>
        ''' カウンタ情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' This is the same chain for size counters; only the caller's dest reaches the final
            ' stage.
            oPreDest = V23toV30.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(oPreSource, oPreSourceV23), oDest)

            Return (V30toV53.UserAuth.CUser.ConvertSizeCounter(oPreDest, dest))

        End Function


    End Class
End Namespace
