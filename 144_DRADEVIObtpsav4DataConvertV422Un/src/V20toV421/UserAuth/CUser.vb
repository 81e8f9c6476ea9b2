' Converts user records, their authentication settings and their counters from v2 data objects to
' v4.21 ones by passing them through the v2-to-v23, v23-to-v30 and v30-to-v421 converters in that
' order. The collection and counter methods only forward data through this chain. The item and
' authentication-setting conversions add one step after the chain: the single v2
' FunctionLimit.IsEnableOther flag is copied onto six separate v4.21 permission flags, so those
' six end up equal to the source's one flag. No state is shared between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Namespace V20toV421.UserAuth
Public Class CUser

    ''' <summary>
    ''' Returns a new v4.21 collection: the v2 list is first turned into a complete v30 collection,
    ''' and the final stage converts that collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection
        Dim ret_160 As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection
        Dim srcv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        ret_160 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.CreateCollection(srcv30)
        Return ret_160
    End Function

    ''' <summary>
    ''' Fills the caller's existing destList from intStartIndex using the fully converted v30 list.
    ''' The Integer result comes back unchanged from the final stage's MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim srcv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.MoveCollection(srcv30, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo
        ' The two early stages get Nothing as their destination, so dest reaches only the
        ' v30-to-v421 call below. src30 holds the intermediate v30 user.
        Dim src30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Dim dest422 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertItem(src30, dest)
        ' These overrides must run after the chain so that they replace whatever the chain set on
        ' these six flags. Each one reads the original v2 source, not src30. For example, if
        ' IsEnableOther is False on the v2 user, then address manual input, scan to USB, mobile
        ' print, web browser, USB read and auth device all become False. source, its
        ' AuthUserSetting.FunctionLimit and the result's matching objects must all be non-Nothing,
        ' or these lines throw NullReferenceException.
        dest422.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dest422.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dest422.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dest422.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dest422.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dest422.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
        Return dest422
    End Function

    ''' <summary>
    ''' Repeats the ConvertItem six-flag fan-out for a standalone authentication setting.
    ''' ConvertItem does not call this method, so any change to the flag mapping has to be made in
    ''' both places.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
        Dim src30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
        Dim dest422 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertAuthUserSetting(src30, dest)
        ' This is the same six-flag copy as in ConvertItem, but here it works on the setting
        ' itself rather than going through AuthUserSetting. It requires source.FunctionLimit and
        ' the result's FunctionLimit to be non-Nothing.
        dest422.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        dest422.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        dest422.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        dest422.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        dest422.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        dest422.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
        Return dest422
    End Function

    ''' <summary>
    ''' The counter conversions are pure chains with no flag adjustments, and dest is handed only to
    ''' the final stage.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertTypeCounter(
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(
               DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertSizeCounter(
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(
               DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
