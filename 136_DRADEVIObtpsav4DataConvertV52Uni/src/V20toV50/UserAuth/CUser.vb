' Converts V20 user-authentication user data to the V50 model through the V20toV23, V23toV30 and
' V30toV50 converters, innermost first. The app option object goes only to the last stage; the
' earlier calls never receive it. ConvertItem and ConvertAuthUserSetting add a step after the
' chain: six function-limit flags are each set from the source's single IsEnableOther flag,
' overwriting whatever the last stage produced. The collection methods call the chained collection
' converters directly rather than ConvertItem, so this step does not run for them here.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50.UserAuth
    ''' <summary>
    '''   Userクラスの変換を行います
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' oAppOption is given only to the V30toV50 stage; the two inner CreateCollection calls
        ''' take the source list alone.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        ''' <summary>
        ''' The inner stages build new collections; only the last stage moves items into destList
        ''' from intStartIndex, and its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' source is read again after the chain. A Nothing source, or one whose AuthUserSetting or
        ''' FunctionLimit is Nothing, therefore raises a NullReferenceException at the latest when
        ''' the first flag is set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            ' The chain result is held in retVal, not returned at once, so that the flag
            ' assignments below run after the V30toV50 stage and take precedence over anything it
            ' set.
            Dim retVal As v4.DataObjectV50.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' B515の新規項目：オフィス基本機能制限
            retVal.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Every flag copies the same source value. For example, IsEnableOther = True makes all
            ' six True, and False makes all six False.
            retVal.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retVal.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The same object returned by the last stage goes back to the caller, now with the six
            ' flags set.
            Return retVal
        End Function

        ''' <summary>
        ''' Applies the same post-step as ConvertItem to a bare setting object, so
        ''' source.FunctionLimit must not be Nothing; dest is ByRef and is forwarded only to the
        ''' final stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            Dim retVal As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' B515の新規項目：オフィス基本機能制限
            retVal.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' These read source.FunctionLimit directly instead of going through AuthUserSetting,
            ' since source already is the setting object.
            retVal.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            retVal.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return retVal
        End Function

        ''' <summary>
        ''' The counter converters take no app option and have no post-step; they are a plain
        ''' three-stage chain, with dest passed only to the last stage.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
