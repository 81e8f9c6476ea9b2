' Converts user records from v20 to v50 through the v23 and v30 stages, passing oAppOption only to
' the final v30 to v50 stage because the earlier ones take no option. ConvertItem and
' ConvertAuthUserSetting add a step after the chain: they copy the v20 IsEnableOther flag into six
' v50 function-limit flags, replacing whatever the chain set there. CreateCollection and
' MoveCollection call the chained collection converters directly and do not run this file's
' ConvertItem, so that extra copy is not applied by them here.
Namespace V20toV50.UserAuth
    ''' <summary>
    ''' Holds only Shared functions; no state is kept between calls.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' create V50 list from V20 list
        ''' </summary>
        ''' <param name="sourceList">source list</param>
        ''' <returns>destination list</returns>
        Public Shared Function CreateCollection( _
           ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
           As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
            ' Result
            Return V30toV50.UserAuth.CUser.CreateCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        ''' <summary>
        ''' Move from v20 to v50
        ''' </summary>
        ''' <param name="sourceList">V20 source list</param>
        ''' <param name="destList">V50 dest list</param>
        ''' <param name="intStartIndex">Start index for assign</param>
        ''' <returns>Next empty index for insert new item</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
           ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
           ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
           ) As Integer
            ' Both early stages build whole collections; only the last stage writes into destList
            ' from intStartIndex and returns the next free index.
            Return V30toV50.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' Convert source type to destination type
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                          ByVal dest As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfo
            ' Holds the object returned by the final stage; the flags below are set on that object
            ' in place.
            Dim results As v4.DataObjectV50.Device.UserAuth.CUserInfo
            ' The caller's dest and oAppOption go only to the final stage. It must return an
            ' object whose AuthUserSetting.FunctionLimit is set, and
            ' source.AuthUserSetting.FunctionLimit must be set too, or the assignments below throw
            ' a NullReferenceException.
            results = V30toV50.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' ADD AuthUserSetting
            results.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Six separate v50 flags all take the one v20 value. For example, IsEnableOther =
            ' False turns all six off, whatever the chain produced for them.
            results.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            results.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            results.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            results.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            results.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The result carries both the chained conversion and the six copied flags.
            Return results
        End Function

        ''' <summary>
        ''' Convert Authusersetting
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
          ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            ' Same steps as ConvertItem, but at the setting level, so the flags are read from
            ' source.FunctionLimit directly.
            Dim resultsTemp As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef here and handed to the final stage with oAppOption. The returned
            ' object, not dest, is the one modified below.
            resultsTemp = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' ADD AuthUserSetting
            resultsTemp.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' Like ConvertItem, every flag from here to IsEnableAuthDevice copies IsEnableOther,
            ' so each call overwrites them.
            resultsTemp.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            resultsTemp.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            resultsTemp.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            resultsTemp.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            resultsTemp.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            ' Returned after the overwrite, so a caller reading dest instead sees the flags only
            ' if the final stage returned that same object.
            Return resultsTemp

        End Function
        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
         As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' Pure pass-through of the three stages with no extra step and no app option.
            Return V30toV50.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' Same pass-through as ConvertTypeCounter, with only the last stage writing to the
            ' ByRef dest.
            Return V30toV50.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
