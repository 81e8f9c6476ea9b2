' Converts user authentication data from the V20 device object model to the V53 model by chaining
' three stage converters: V20 to V23, then V23 to V30, then V30 to V53. Each method gives the
' source to the V20toV23 converter and hands that result to V23toV30. It then passes the V30
' result, with the caller's destination and any options, to V30toV53 and returns what that stage
' produces. Intermediate V23 and V30 objects live only in locals for one call, and no state is
' shared between methods or classes. Only CUser changes the final result, spreading the single V20
' "other" function permission across six V53 function permissions.
Imports EDS = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DEV = DRADEVIO.bt.psa.v2.DataObject.Device
Imports PLG = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V20toV53.UserAuth
    ''' <summary>
    ''' Wraps the stage converters for the authentication setting and its Active Directory domain
    ''' information.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Only the last stage receives dest and IsMonochrome. The first two stages each get a
        ''' local Nothing as their destination, so the caller's object is passed only to the
        ''' V30toV53 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DEV.UserAuth.CAuthSetting, ByRef dest As EDS.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As EDS.UserAuth.CAuthSetting
            ' Declared Nothing so that each intermediate stage starts without a prior destination
            ' object; these locals are not used again after the chained call.
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, _V23), _V30), dest, IsMonochrome)
        End Function

        ''' <summary>
        ''' Uses the same three-stage chain as ConvertItem, but for the domain information object,
        ''' and passes no option argument to any stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DEV.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As EDS.UserAuth.Parameter.CActiveDirectoryDomainInfo) As EDS.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, _V23), _V30), dest)
        End Function
    End Class

    ''' <summary>
    ''' Groups the track conversions: the track collection, single track entries, the track setting,
    ''' and its type and size counters.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Builds the whole V23 collection, then the whole V30 collection, before the V30toV53 step
        ''' creates the V53 collection that is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DEV.UserAuth.CTrackInfoCollection) As EDS.UserAuth.CTrackInfoCollection
            Dim lclist As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Dim _trackInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(lclist)
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(_trackInfo)
        End Function

        ''' <summary>
        ''' intStartIndex and destList reach only the final stage, while the first two stages always
        ''' convert the full source list. The Integer returned by the V30toV53 MoveCollection is
        ''' passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DEV.UserAuth.CTrackInfoCollection,ByRef destList As EDS.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim lclist As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Dim _trackInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(lclist)
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(_trackInfo,destList,intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike its neighbours, this method takes dest ByVal, so a caller whose variable is
        ''' Nothing gets the converted object only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DEV.UserAuth.CTrackInfo, ByVal dest As EDS.UserAuth.CTrackInfo) As EDS.UserAuth.CTrackInfo
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, _V23), _V30), dest)
        End Function

        ''' <summary>
        ''' Chains the track setting through all three stages; dest is forwarded ByRef to the last
        ''' stage only.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DEV.UserAuth.Parameter.CTrackSetting, ByRef dest As EDS.UserAuth.Parameter.CTrackSetting) As EDS.UserAuth.Parameter.CTrackSetting
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, _V23), _V30), dest)
        End Function

        ''' <summary>
        ''' Converts the type counter through the CTrack stage converters. CUser.ConvertTypeCounter
        ''' takes the same parameter type but routes it through the CUser converters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DEV.UserAuth.Parameter.CTypeCounter, ByRef dest As EDS.UserAuth.Parameter.CTypeCounter) As EDS.UserAuth.Parameter.CTypeCounter
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, _V23), _V30), dest)
        End Function

        ''' <summary>
        ''' The size-counter counterpart of ConvertTypeCounter, following the same V20, V23, V30,
        ''' V53 chain.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DEV.UserAuth.Parameter.CSizeCounter, ByRef dest As EDS.UserAuth.Parameter.CSizeCounter) As EDS.UserAuth.Parameter.CSizeCounter
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, _V23), _V30), dest)
        End Function

    End Class

    ''' <summary>
    ''' Converts user entries and their authentication settings. oAppOption is forwarded to the
    ''' final stage only, and two methods rewrite function permissions after the chain.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' The first two stages take only the list; oAppOption is used only when the V30 collection
        ''' is turned into the V53 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DEV.UserAuth.CUserInfoCollection, ByVal oAppOption As PLG.AppOption.CAppOption) As EDS.UserAuth.CUserInfoCollection
            Dim lclist As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Dim _stuserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(lclist)
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(_stuserInfo,oAppOption)
        End Function

        ''' <summary>
        ''' Runs the same first two stages as CreateCollection. It then hands the V30 list,
        ''' destList, intStartIndex and oAppOption to the V53 MoveCollection and returns its Integer
        ''' untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DEV.UserAuth.CUserInfoCollection, ByRef destList As EDS.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As PLG.AppOption.CAppOption) As Integer
            Dim lclist As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Dim _stuserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(lclist)
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(_stuserInfo, destList, intStartIndex,oAppOption)
        End Function

        ''' <summary>
        ''' Does not call ConvertAuthUserSetting below; instead it repeats the same six-flag
        ''' override on the nested AuthUserSetting.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DEV.UserAuth.CUserInfo, ByVal dest As EDS.UserAuth.CUserInfo, ByVal oAppOption As PLG.AppOption.CAppOption) As EDS.UserAuth.CUserInfo
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            ' The chained result and source.AuthUserSetting.FunctionLimit must both be set, or the
            ' assignments below throw NullReferenceException.
            Dim _dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem( _
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, _V23), _V30), dest, oAppOption)
            ' V20 has one IsEnableOther permission, and these six assignments copy it into each
            ' finer-grained V53 permission, replacing whatever the V30toV53 step set. For example,
            ' IsEnableOther = False leaves manual address input, scan to USB, mobile print, web
            ' browser, USB read and auth device all False.
            _dest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = _
            source.AuthUserSetting.FunctionLimit.IsEnableOther
            _dest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = _
            source.AuthUserSetting.FunctionLimit.IsEnableOther
            _dest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = _
            source.AuthUserSetting.FunctionLimit.IsEnableOther
            _dest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = _
                                source.AuthUserSetting.FunctionLimit.IsEnableOther
            _dest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = _
                                source.AuthUserSetting.FunctionLimit.IsEnableOther
            _dest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = _
                                source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' Returns the same object the chain produced, now carrying the overridden permissions.
            Return _dest
        End Function

        ''' <summary>
        ''' Standalone form of the permission fan-out, for callers that convert only the
        ''' authentication setting rather than a whole user entry.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DEV.UserAuth.Parameter.CAuthUserSetting, ByRef dest As EDS.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As PLG.AppOption.CAppOption) As EDS.UserAuth.Parameter.CAuthUserSetting
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Unlike ConvertItem, the override below reads source.FunctionLimit directly, because
            ' source here is already the setting object.
            Dim _dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, _V23), _V30), dest, oAppOption)
            ' Each of the six flags takes the V20 IsEnableOther value, so a True source enables
            ' all six and a False source disables all six, whatever the last stage mapped.
            _dest.FunctionLimit.IsEnableAddressManualInput = _
            source.FunctionLimit.IsEnableOther
            _dest.FunctionLimit.IsEnableScanToUsb = _
            source.FunctionLimit.IsEnableOther
            _dest.FunctionLimit.IsEnableMobilePrint = _
            source.FunctionLimit.IsEnableOther
            _dest.FunctionLimit.IsEnableWebBrowser = _
                                source.FunctionLimit.IsEnableOther
            _dest.FunctionLimit.IsEnableUsbRead = _
                                source.FunctionLimit.IsEnableOther
            _dest.FunctionLimit.IsEnableAuthDevice = _
                                source.FunctionLimit.IsEnableOther

            Return _dest
        End Function

        ''' <summary>
        ''' Converts the per-user type counter through the CUser stage converters, with no options.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DEV.UserAuth.Parameter.CTypeCounter, ByRef dest As EDS.UserAuth.Parameter.CTypeCounter) As EDS.UserAuth.Parameter.CTypeCounter
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, _V23), _V30), dest)
        End Function

        ''' <summary>
        ''' Converts the per-user size counter the same way; dest reaches only the V30toV53 step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DEV.UserAuth.Parameter.CSizeCounter, ByRef dest As EDS.UserAuth.Parameter.CSizeCounter) As EDS.UserAuth.Parameter.CSizeCounter
            Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, _V23), _V30), dest)
        End Function

    End Class
End Namespace
