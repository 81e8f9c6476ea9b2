' Converts version 2.0 user-authentication data into the V521 model in three hops: V20 to V23,
' then V23 to V30, then V30 to V521. Each method first builds a local V30 intermediate by feeding
' the output of the V20 to V23 converter straight into the V23 to V30 converter. Only the last hop
' receives the caller's destination and oAppOption. The V23 to V30 hop calls the v3 library
' converter directly rather than the local V23toV30 wrappers. After the chain, ConvertItem and
' ConvertAuthUserSetting copy the source's IsEnableOther flag into six FunctionLimit flags of the
' V521 result, so those flags always end up matching the V20 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports v4 = DRADEVIO.bt.psa.v4
Imports v3 = DRADEVIO.bt.psa.v3
Imports v2 = DRADEVIO.bt.psa.v2
Imports v421 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V20toV521.UserAuth
#Region " CUser "

    ''' <summary>
    ''' CUerクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' 指定されたCUserInfoCollectionオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection _
                                (ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                 ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                 ) As v421.Device.UserAuth.CUserInfoCollection

            ' Local V30 copy of the whole list; it exists only to feed the final hop and goes out
            ' of scope when the function returns.
            Dim destCUserInfoCollectionV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The inner call runs first, so the V20 list is turned into V23 before the V23 to V30
            ' converter sees it; the two stages cannot be swapped because each accepts only its
            ' own version's types.
            destCUserInfoCollectionV30 = _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            '-------->[V30->V521]
            CreateCollection = _
                v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.CreateCollection(destCUserInfoCollectionV30, oAppOption)
            '<--------

        End Function

        ''' <summary>
        ''' 指定されたCUserInfoCollectionを別のオブジェクトに移動する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection _
                                (ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                 ByRef destList As v421.Device.UserAuth.CUserInfoCollection,
                                 ByVal intStartIndex As Integer,
                                 ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                 ) As Integer

            ' The entire source list is converted to V30 before anything is moved, so a failure in
            ' either early hop happens before destList is touched.
            Dim destListTempV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Same two-stage build as CreateCollection; only the V30 result is handed to the V521
            ' MoveCollection, whose integer result is returned unchanged.
            destListTempV30 = _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            '-------->[V30->V521]
            MoveCollection = _
                v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.MoveCollection(destListTempV30, destList, intStartIndex, oAppOption)
            '<--------


        End Function

        ''' <summary>
        ''' 指定されたCUserInfoオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObject.Device.UserAuth.CUserInfo,
                             ByVal dest As v421.Device.UserAuth.CUserInfo,
                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                             ) As v421.Device.UserAuth.CUserInfo

            ' Holds the single user in V30 form between the early hops and the V521 hop.
            Dim destCUserInfoV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Both intermediate hops get Nothing as their destination; only the final hop receives
            ' the caller's dest.
            destCUserInfoV30 = _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            '-------->[V30->V521]
            ConvertItem = _
                v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.ConvertItem(destCUserInfoV30, dest, oAppOption)

            '改良No.400・403 FunctionLimit移行
            ConvertItem.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' These assignments come after the chained conversion, so they override whatever the
            ' V30 to V521 step set for these six flags. They read the original V20 source, not the
            ' intermediate. For example, with source IsEnableOther = False, all six flags are
            ' False in the returned user. The chained result and
            ' source.AuthUserSetting.FunctionLimit must both be non-null here.
            ConvertItem.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ConvertItem.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ConvertItem.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ConvertItem.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The same six flags are set in ConvertAuthUserSetting, so a flag added to or removed
            ' from this list must be changed there too to keep both paths consistent.
            ConvertItem.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther


            '<--------

        End Function

        ''' <summary>
        ''' 指定されたCAuthUserSettingオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting _
                            (ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                             ByRef dest As v421.Device.UserAuth.Parameter.CAuthUserSetting,
                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                             ) As v421.Device.UserAuth.Parameter.CAuthUserSetting

            ' Local V30 form of the authentication setting, used only as input to the final hop.
            Dim destV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Nothing is passed as the destination of both inner conversions; the caller's dest
            ' reaches only the V521 step below.
            destV30 = _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
           '-------->[V30->V521]
            ConvertAuthUserSetting = _
                v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.ConvertAuthUserSetting(destV30, dest, oAppOption)

            '改良No.400・403 FunctionLimit移行
            ConvertAuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' As in ConvertItem, the V20 IsEnableOther value overrides these flags after
            ' conversion. Here the path starts at source.FunctionLimit because the source is the
            ' setting itself rather than a user. Keep this list identical to the one in
            ' ConvertItem.
            ConvertAuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            ConvertAuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            ConvertAuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            ConvertAuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            ConvertAuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            '<--------

        End Function

        ''' <summary>
        ''' 指定されたCTypeCounterオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter _
            (ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
             ByRef dest As v421.Device.UserAuth.Parameter.CTypeCounter _
             ) As v421.Device.UserAuth.Parameter.CTypeCounter

            ' Counter conversion takes no oAppOption at any hop; the chain is otherwise the same
            ' as for the other members.
            Dim destV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The V20 counter is converted to V23 and then to V30, with Nothing as the destination
            ' at both stages.
            destV30 = _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
           '-------->[V30->V521]
            ConvertTypeCounter = _
                v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.ConvertTypeCounter(destV30, dest)
            '<--------

        End Function

        ''' <summary>
        ''' 指定されたCSizeCounterオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter _
            (ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
             ByRef dest As v421.Device.UserAuth.Parameter.CSizeCounter _
             ) As v421.Device.UserAuth.Parameter.CSizeCounter

            ' Local V30 copy of the size counter, discarded after the final hop.
            Dim destV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same V20 to V23 to V30 chain as ConvertTypeCounter; the result goes to the V30 to
            ' V521 converter with the caller's dest.
            destV30 = _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            '-------->[V30->V521]
            ConvertSizeCounter = _
                v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CUser.ConvertSizeCounter(destV30, dest)
            '<--------

        End Function

    End Class

#End Region

End Namespace
