' Converts authenticated-user data from the v2 data objects to the v5.0 data objects through the
' v2.0→v2.3, v2.3→v3.0 and v3.0→v5.0 converters. The application option object reaches only the
' final v5.0 stage. ConvertItem and ConvertAuthUserSetting also patch the converted result
' afterwards: six function-limit flags are set from the original v2 source's IsEnableOther flag.
' The collection methods and the counter converters delegate without any such patch.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV50.UserAuth
    Public Class CUser

#Region "CreateCollection"

        ''' <summary>
        ''' データオブジェクト新規作成
        ''' </summary>
        ''' <param name="sourceList">v4.1.X CUserInfoCollection</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>v5.0 CUserInfoCollection</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
            , _
            ByVal oAppOption As CAppOption _
        ) As CUserInfoCollection

            Dim destList As CUserInfoCollection
            ' The two earlier stages build whole intermediate collections without oAppOption. Only
            ' the v5.0 stage gets it.
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                V23toV30.UserAuth.CUser.CreateCollection( _
                V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' The six-flag IsEnableOther copy done in ConvertItem is not applied on this path.
            ' Flags on users created here are whatever the v5.0 stage sets.
            destList = V30toV50.UserAuth.CUser.CreateCollection(mObj3, oAppOption)
            Return destList
        End Function

        ''' <summary>
        ''' データオブジェクトマージ
        ''' </summary>
        ''' <param name="sourceList">v4.1.X CUserInfoCollection</param>
        ''' <param name="destList">v5.0 CUserInfoCollection[in,out]</param>
        ''' <param name="intStartIndex">書き込み開始位置</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>書込位置</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
            , _
            ByRef destList As CUserInfoCollection _
            , _
            ByVal intStartIndex As Integer _
            , _
            ByVal oAppOption As CAppOption _
        ) As Integer
            Dim i As Integer
            ' This builds a full v3.0 collection first, so the only write into the caller's
            ' destList happens in the v5.0 merge.
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                V23toV30.UserAuth.CUser.CreateCollection( _
                V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' The write position comes back from the v5.0 stage unchanged. As with
            ' CreateCollection, no IsEnableOther patch is applied to the merged users here.
            i = V30toV50.UserAuth.CUser.MoveCollection(mObj3, destList, intStartIndex, oAppOption)
            Return i
        End Function

#End Region

#Region "ConvertItem"

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CUserInfo</param>
        ''' <param name="dest">v5.0 CUserInfo</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>v5.0 CUserInfo</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
            , _
            ByVal dest As CUserInfo _
            , _
            ByVal oAppOption As CAppOption _
        ) As CUserInfo
            Dim result As CUserInfo
            ' dest is ByVal here, so the caller's variable is not rebound. Callers must take the
            ' returned CUserInfo.
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = _
                    V23toV30.UserAuth.CUser.ConvertItem( _
                    V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The flag copies below must come after this call, so they take precedence over
            ' whatever the v5.0 stage put into those six flags. If AuthUserSetting or
            ' FunctionLimit is Nothing on either source or result, they throw a
            ' NullReferenceException.
            Dim mObj4 As CUserInfo = V30toV50.UserAuth.CUser.ConvertItem(mObj3, dest, oAppOption)

            ' 追加された機能制限は「その他」の設定を引き継ぐ
            mObj4.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Every flag reads the original v2 source, not mObj3. For example, a source with
            ' IsEnableOther = False yields all six flags False, regardless of the other v2 limits.
            mObj4.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            mObj4.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            mObj4.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            mObj4.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            mObj4.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            result = mObj4
            Return result
        End Function

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CAuthUserSetting</param>
        ''' <param name="dest">v5.0 CAuthUserSetting[out]</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>v5.0 CAuthUserSetting</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
            , _
            ByRef dest As CAuthUserSetting _
            , _
            ByVal oAppOption As CAppOption _
        ) As CAuthUserSetting
            Dim result As CAuthUserSetting
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim mObj4 As CAuthUserSetting
            ' The earlier stages see only the setting object, and oAppOption is again passed only
            ' to the v5.0 stage.
            mObj3 = V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                    V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            ' The flag overrides that follow rely on this call returning a non-null object whose
            ' FunctionLimit is set.
            mObj4 = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(mObj3, dest, oAppOption)

            ' 追加された機能制限は「その他」の設定を引き継ぐ
            mObj4.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' These are the same six flags and the same source as in ConvertItem. If a v5.0 flag
            ' is added or removed, both lists need to stay in step.
            mObj4.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            mObj4.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            mObj4.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            mObj4.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            mObj4.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            result = mObj4
            Return result
        End Function

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CTypeCounter</param>
        ''' <param name="dest">v5.0 CTypeCounter[out]</param>
        ''' <returns>v5.0 CTypeCounter</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
            , _
            ByRef dest As CTypeCounter _
        ) As CTypeCounter
            Dim mObj4 As CTypeCounter
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters use the CUser converters of each version, not the CTrack ones. No flag
            ' patching applies.
            mObj3 = V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                    V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CUser.ConvertTypeCounter(mObj3, dest)
            Return mObj4
        End Function

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CSizeCounter</param>
        ''' <param name="dest">v5.0 CSizeCounter[out]</param>
        ''' <returns>v5.0 CSizeCounter</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
            , _
            ByRef dest As CSizeCounter _
        ) As CSizeCounter
            Dim mObj4 As CSizeCounter
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same pure three-stage chain through the CUser converters.
            mObj3 = V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                    V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CUser.ConvertSizeCounter(mObj3, dest)
            Return mObj4
        End Function

#End Region

    End Class
End Namespace
