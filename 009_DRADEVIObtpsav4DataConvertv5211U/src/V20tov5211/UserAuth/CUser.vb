' Converts v2 user records, user collections and per-user authentication, type-counter and
' size-counter settings to v5211 by nesting the v2-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5211
' converters. The v2 application option object travels past the two inner stages and is handed
' only to the final one. The item and auth-setting conversions then post-process the chain's
' result, copying the v2 other-function permission into the v5211 scan-to-USB permission, so that
' assignment overrides whatever the chain set.
Namespace V20tov5211.UserAuth
    Public Class CUser
        ''' <summary>
        ''' oAppOption affects only the final v3.0-to-v5211 step; the inner CreateCollection calls
        ''' take just the list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        ''' <summary>
        ''' The source is converted whole into a v3.0 collection first; destList, intStartIndex and
        ''' oAppOption are then given to the final stage, whose Integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.MoveCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                        destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller should rely on the returned object rather than on its own
        ''' reference.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
            Dim userInfo As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo = _
           DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertItem( _
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' Reads the original v2 source, not an intermediate, after conversion: if the v2
            ' IsEnableOther is True, the result's IsEnableScanToUsb becomes True even when the
            ' chain left it False. Both source.AuthUserSetting.FunctionLimit and the returned
            ' object's FunctionLimit must be non-Nothing, or this line throws a
            ' NullReferenceException.
            userInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return userInfo
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            Dim AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting = _
                 DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertAuthUserSetting( _
                     DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' Same post-step as ConvertItem, applied one level down: the v2
            ' FunctionLimit.IsEnableOther value replaces the chain's IsEnableScanToUsb, and source
            ' must be non-Nothing for it to run.
            AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            Return AuthUserSetting
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
