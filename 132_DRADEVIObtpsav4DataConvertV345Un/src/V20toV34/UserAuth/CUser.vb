' Converts v2 user-authentication data (user collections, single users, auth-user settings, and
' type and size counters) to V34 data objects by passing each value through three converters in a
' fixed order: v2 to V23, V23 to V30, then V30 to V34. Each stage accepts only the type the
' previous stage returns, so the order can't be changed and no stage can be skipped. Only the last
' stage receives the caller's dest; the earlier stages are given Nothing. After the chain returns,
' single-user and auth-user-setting conversion copy the v2 IsEnableOther flag into two V34
' function-limit flags.
Namespace V20toV34.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts the whole collection at each of the three stages rather than item by item.
        ''' Nothing here calls this class's ConvertItem, so this method itself does not apply the
        ''' IsEnableOther copy that ConvertItem performs.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection = Nothing
            Dim v30Col As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
            Dim v23Col As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

            v23Col = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            v30Col = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v23Col)
            destItem = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(v30Col)

            Return destItem

        End Function
        ''' <summary>
        ''' Converts all of sourceList to a V30 collection first. The V30-to-V34 MoveCollection then
        ''' places the items into destList starting at intStartIndex, and its Integer result is
        ''' returned unchanged. destList is ByRef, so that converter may replace the caller's
        ''' reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intResult As Integer
            Dim v30Col As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            intResult = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(v30Col, destList, intStartIndex)

            Return intResult
        End Function
        ''' <summary>
        ''' Unlike the other converters in this class, dest is passed ByVal here. The final stage
        ''' can fill that object, but any new reference it assigns does not reach the caller's
        ''' variable, so callers must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo

            Dim dateMax As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo = Nothing
            Dim v23Info As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Dim v30Info As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v23Info, Nothing)
            dateMax = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(v30Info, dest)
            ' This runs after the V30-to-V34 stage, so it overrides whatever that stage set. Both
            ' V34 flags take the single v2 IsEnableOther value: for example, IsEnableOther True
            ' gives IsEnableAddressManualInput True and IsEnableScanToUsb True. Both sides are
            ' dereferenced, so source.AuthUserSetting.FunctionLimit and the returned object's
            ' AuthUserSetting.FunctionLimit must not be Nothing.
            dateMax.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dateMax.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return dateMax
        End Function

        ''' <summary>
        ''' Runs the same three-stage chain for the settings object alone, followed by the same
        ''' IsEnableOther copy as ConvertItem. A user converted through either method therefore ends
        ''' with both function-limit flags equal to IsEnableOther. ret.FunctionLimit and
        ''' source.FunctionLimit must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim v30Info As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim v23Info As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            v23Info = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            v30Info = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v23Info, Nothing)
            ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(v30Info, dest)
            ret.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ret.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            Return ret
        End Function

        ''' <summary>
        ''' Counters go through the chain with no extra adjustment; the V34 result is exactly what
        ''' the V30-to-V34 stage returns.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim v30Info As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim v23Info As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            v23Info = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            v30Info = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v23Info, Nothing)
            ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(v30Info, dest)

            Return ret
        End Function

        ''' <summary>
        ''' Same plain three-stage chain as ConvertTypeCounter, applied to size counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim v30Info As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim v23Info As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            v23Info = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            v30Info = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v23Info, Nothing)
            ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(v30Info, dest)

            Return ret
        End Function

    End Class
End Namespace
