' Converts v2 user-auth user data (user info collections, single users, the auth user setting, and
' the type and size counters) into V50 objects through V20toV23, then V23toV30, then the V30toV50
' CUser converter in DataConvertV611. The app option object goes only to the final step, because
' the intermediate calls take none. ConvertItem and ConvertAuthUserSetting then rework the V50
' result: six separate function-limit permissions are each set from the single IsEnableOther flag
' of the original v2 source. All members are shared and stateless.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports PluginV2 = DRADEVIO.bt.psa.v2.Plugin
Namespace V20toV50.UserAuth

    ''' <summary>
    ''' Holds only Shared Overloads functions and no fields, so conversions never affect each other.
    ''' </summary>
    Public Class CUser

#Region "Collection"

        ''' <summary>
        ''' creates the collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <param name="oAppOption">The o app option.</param>
        ''' <returns>List of user.</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                                          ByVal oAppOption As PluginV2.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection

            ' The V30 collection is a bridge built fresh from sourceList on each call.
            Dim V30CUserInfoCollection As DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Runs V20toV23 first and feeds its v2.3 collection to V23toV30; neither step receives
            ' oAppOption.
            V30CUserInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                      DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' oAppOption is first used here, at the V30 to V50 step, together with the bridge
            ' collection.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(V30CUserInfoCollection, oAppOption)
        End Function

        ''' <summary>
        ''' moves the collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <param name="destList">The dest list.</param>
        ''' <param name="intStartIndex">Start index.</param>
        ''' <param name="oAppOption">The o app option.</param>
        ''' <returns>Result</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                     ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                     ByVal intStartIndex As Integer, _
                                     ByVal oAppOption As PluginV2.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The intermediate collections are created rather than moved, so destList is touched
            ' only by the final step.
            Dim V30CUserInfoCollection As DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Same v2 to v2.3 to V30 chain as CreateCollection.
            V30CUserInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                      DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' destList, intStartIndex and oAppOption are passed through unchanged, and the Integer
            ' that V30toV50 MoveCollection returns goes straight back to the caller.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(V30CUserInfoCollection, destList, intStartIndex, oAppOption)
        End Function

#End Region

#Region "Item"

        ''' <summary>
        ''' Converts the item.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <param name="oAppOption">The o app option.</param>
        ''' <returns>Result</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                                     ByVal oAppOption As PluginV2.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo
            ' The intermediate item is built with Nothing as destination at both the v2.3 and the
            ' V30 level.
            Dim V30CUserInfo As DataObjectV30.Device.UserAuth.CUserInfo
            V30CUserInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            ' Method of transition is not defined in this data level. 
            Dim obj As DataObjectV50.Device.UserAuth.CUserInfo = DataConvertV611.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(V30CUserInfo, dest, oAppOption)

            ' This must run after the conversion above so the chain cannot overwrite it. It reads
            ' the original v2 source, not the V30 bridge, and copies its one IsEnableOther value
            ' into six V50 permissions. Example: IsEnableOther True makes all six True, and False
            ' makes all six False, whatever the chain set. source.AuthUserSetting.FunctionLimit
            ' and obj.AuthUserSetting.FunctionLimit must both be non-Nothing, or a
            ' NullReferenceException is thrown.
            obj.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            obj.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            obj.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            obj.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            obj.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            obj.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' obj is the object the final converter returned, now carrying the six copied flags;
            ' whether it is the same instance as dest depends on that converter.
            Return obj
        End Function

#End Region

#Region "Parameter"

#Region "AuthUserSetting"

        ''' <summary>
        ''' Converts the authentication user setting.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <param name="oAppOption">The o app option.</param>
        ''' <returns>Result</returns>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByVal oAppOption As PluginV2.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            ' The auth user setting takes the same three-step chain, with Nothing as destination
            ' at the middle levels and oAppOption only at the last.
            Dim V30CAuthUserSetting As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            V30CAuthUserSetting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            ' Method of transition is not defined in this data level. 
            Dim obj As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV611.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(V30CAuthUserSetting, dest, oAppOption)
            ' The same six-way copy as in ConvertItem, one level lower: each permission gets
            ' source.FunctionLimit.IsEnableOther. It runs after the chain, so these values win,
            ' and both FunctionLimit objects must be non-Nothing.
            obj.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            obj.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            obj.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            obj.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            obj.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            obj.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' Returns the converter's object with the copied flags; dest is ByRef and was passed
            ' on, so the caller's variable may also have been reassigned by the final converter.
            Return obj
        End Function

#End Region

#Region "TypeCounter"

        ''' <summary>
        ''' Converts the type counter.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Result</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' Type counter: plain three-step chain with no post-processing.
            Dim V30CTypeCounter As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            V30CTypeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            ' The V30toV50 result is returned unchanged.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(V30CTypeCounter, dest)
        End Function

#End Region

#Region "SizeCounter"

        ''' <summary>
        ''' Converts the size counter.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Result</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' Size counter: plain three-step chain with no post-processing.
            Dim V30CSizeCounter As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            V30CSizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            ' The V30toV50 result is returned unchanged.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(V30CSizeCounter, dest)
        End Function

#End Region

#End Region

    End Class
End Namespace
