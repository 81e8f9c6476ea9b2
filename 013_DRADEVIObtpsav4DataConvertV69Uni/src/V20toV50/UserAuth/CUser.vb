' Converts user records from the v2 user-authentication model into the V50 model by chaining the
' V20toV23, V23toV30 and V30toV50 converters, with oAppOption passed only to the last stage.
' Collection methods build a full V30 collection before the last stage creates or fills the V50
' collection. ConvertItem and ConvertAuthUserSetting add a step of their own: after the chain has
' run, they overwrite six FunctionLimit flags of the V50 result with the IsEnableOther value read
' from the original v2 source. Those flags therefore never keep what the stages set. The two
' counter converters are plain three-stage chains.
Namespace V20toV50.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            Dim destListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The V20toV23 and V23toV30 stages take no oAppOption, so within this chain any
            ' option-dependent behaviour can only come from the final stage.
            destListV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(destListV30, oAppOption)

        End Function

        ''' <summary>
        ''' The caller's destList and intStartIndex go only to the final stage, and the Integer that
        ''' stage returns is handed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
    ByVal intStartIndex As Integer, _
    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim destListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            destListV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(destListV30, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function ConvertItem( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
    ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            Dim itemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' The intermediate stages receive Nothing as their destination. The caller's dest is
            ' given only to the final stage, together with oAppOption.
            itemV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The lines after this call dereference item.AuthUserSetting.FunctionLimit, so the
            ' final stage must return an object with that path set. They also read the v2 source,
            ' which along with its AuthUserSetting and FunctionLimit must be non-Nothing, or a
            ' NullReferenceException is thrown after the conversion has already run.
            item = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(itemV30, dest, oAppOption)

            'FunctionLimitを初期化する
            item.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Together with the line above, IsEnableAddressManualInput through IsEnableAuthDevice
            ' all take the single v2 IsEnableOther value. For example, a source with IsEnableOther
            ' = False yields False in all six flags, whatever the final stage wrote, because these
            ' assignments run after it.
            item.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            item.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            item.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            item.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            item.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return item
        End Function

        Public Shared Function ConvertAuthUserSetting( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' This works the same as ConvertItem but on an AuthUserSetting alone, so the override
            ' below reads source.FunctionLimit directly and writes item.FunctionLimit.
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            Dim itemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            itemV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            item = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(itemV30, dest, oAppOption)

            'FunctionLimitを初期化する
            item.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' These are the same six overrides from IsEnableOther as in ConvertItem, applied after
            ' the final stage. A Nothing source, source.FunctionLimit or returned item makes these
            ' lines throw.
            item.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            item.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            item.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            item.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            item.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return item

        End Function

        ''' <summary>
        ''' This is a plain three-stage chain with no oAppOption and no flag overrides.
        ''' ConvertSizeCounter below works the same way.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function
    End Class

End Namespace
