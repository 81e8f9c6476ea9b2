' Converts V2 user-authentication data to the V53 object model by chaining three converters in
' order: V20toV23, then V23toV30, then the V30toV53 stage of DataConvertV67. CAuthSetting covers
' the common-area setting and Active Directory domain info, CTrack covers track collections,
' items, track settings and counters, and CUser covers user collections, items, user settings and
' counters. Item and setting methods pass Nothing as the destination of the two intermediate steps
' and give the caller's dest only to the final step. The CUser create, item and user-setting
' methods then overwrite six V53 FunctionLimit flags with the V2 IsEnableOther value.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V20toV53.UserAuth
    ''' <summary>
    ''' Both methods run the same three-step chain, innermost call first, so the V2 object is turned
    ''' into a V23 object, then a V30 object, and only then into V53.
    ''' </summary>
    Public Class CAuthSetting
#Region " ConverterItem "
        ''' <summary>
        ''' Convert DataObject item for Common Area
        ''' </summary>
        ''' <param name="source">Setting Data</param>
        ''' <param name="dest">Device Object</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
            Dim converted As DataObjectV30.Device.UserAuth.CAuthSetting
            ' The inner call yields a V23 object that feeds straight into the V23toV30 call;
            ' passing Nothing as dest in both means the caller's object is not touched until the
            ' final step.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)

            Dim dobj As DataObjectV53.Device.UserAuth.CAuthSetting
            ' IsMonochrome is forwarded only to this last step, since the earlier steps are called
            ' without it; the object returned here, whether or not it is dest itself, is what the
            ' method returns.
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem( _
                            converted, dest, IsMonochrome)
            Return dobj
        End Function

#End Region

#Region "ConvertList"

        ''' <summary>
        ''' Convert DataObject list for Common Area
        ''' </summary>
        ''' <param name="source">Setting Data</param>
        ''' <param name="dest">Device Object</param>
        Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                           As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Although named ConvertList, the method converts one CActiveDirectoryDomainInfo
            ' object through the same three stages as ConvertItem.
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
            ' Only this step receives dest, and dest is declared ByRef in this method.
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(converted, dest)
            Return dobj
        End Function
#End Region
    End Class

    'COPY4.9、変更無し
    Public Class CTrack
#Region "CreateCollection"

        ''' <summary>
        ''' Builds a V53 track collection from a V2 one with no destination parameter, so the
        ''' collection returned is whatever the V30toV53 CreateCollection produces.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection) _
                        As DataObjectV53.Device.UserAuth.CTrackInfoCollection

            Dim converted As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim dobj As DataObjectV53.Device.UserAuth.CTrackInfoCollection

            ''Unit to Unit
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(converted)

            Return dobj

        End Function
#End Region

#Region "MoveCollection"

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim converted As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The whole source list is first made into a fresh V30 collection; destList is only
            ' involved in the final call.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' destList and intStartIndex are passed on as given, and the Integer from the V30toV53
            ' MoveCollection is returned unchanged.
            Return DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(converted, _
                                                                           destList, _
                                                                           intStartIndex)

        End Function
#End Region

#Region "ConvertItem"

        ''' <summary>
        ''' dest is ByVal here, so this method can never reassign the caller's variable; callers
        ''' should use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CTrackInfo, _
                                   ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) _
                                   As DataObjectV53.Device.UserAuth.CTrackInfo

            Dim converted As DataObjectV30.Device.UserAuth.CTrackInfo
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(converted, dest)

        End Function
#End Region

#Region "ConvertList"

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings go through the CTrack converters of each stage, with Nothing as dest
            ' in both intermediate calls.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(converted, dest)
            Return dobj

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters use the CTrack branch of each stage; CUser has its own
            ' ConvertTypeCounter that goes through the CUser branch instead.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(converted, dest)
            Return dobj

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same pattern, again through the CTrack branch of each
            ' stage.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(converted, dest)
            Return dobj

        End Function
#End Region

    End Class


    ''' <summary>
    ''' User conversion takes a CAppOption that is handed only to the V30toV53 step; the V20toV23
    ''' and V23toV30 steps are called without it.
    ''' </summary>
    Public Class CUser
        'COPY4.9、引数変更対応
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) _
                        As DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim converted As DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim dobj As DataObjectV53.Device.UserAuth.CUserInfoCollection

            ''Unit to Unit
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                       DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' The converted collection is returned only after the flag loop below has rewritten
            ' each user's FunctionLimit.
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(converted, oAppOption)
            ' As in ConvertItem, the six flags of each user copy the V20 IsEnableOther value.
            For i As Integer = 0 To sourceList.Count - 1
                With dobj(i).AuthUserSetting.FunctionLimit
                    ' For a V2 user whose IsEnableOther is True, all six flags below end True
                    ' whatever the V30toV53 step set; with False, all six end False.
                    .IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableMobilePrint = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableWebBrowser = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableUsbRead = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableAuthDevice = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                End With
            Next

            Return dobj

        End Function

        'COPY4.9、引数変更対応
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim converted As DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' As in CreateCollection, the whole V2 list is first converted to a V30 collection
            ' before destList is involved.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' destList, intStartIndex and oAppOption go only to the final MoveCollection, and its
            ' Integer result is returned as is.
            Return DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(converted, destList, intStartIndex, oAppOption)
        End Function

        'COPY4.9、引数変更対応
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo

            ' dest is ByVal, so the caller's variable is not reassigned; the returned object
            ' carries the converted user.
            Dim converted As DataObjectV30.Device.UserAuth.CUserInfo
            Dim dobj As DataObjectV53.Device.UserAuth.CUserInfo

            ''Unit to Unit
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            'COPY4.9、引数変更対応
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(converted, dest, oAppOption)
            ' These assignments run after the final step so they override what it set, and they
            ' read the original V2 source, not the converted object.
            dobj.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dobj.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dobj.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dobj.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dobj.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dobj.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return dobj
        End Function

#Region "ConvertList"
        'COPY4.9、引数変更対応
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' The user setting passes through the CUser converters of the V23 and V30 stages, with
            ' Nothing as dest in both.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            'COPY4.9、引数変更対応
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(converted, dest, oAppOption)
            ' The same six-flag override as in ConvertItem is applied at setting level, so
            ' converting a setting alone gives the same flags as converting the whole user.
            dobj.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            dobj.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            dobj.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            dobj.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            dobj.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            dobj.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return dobj
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' No CAppOption is involved in counter conversion; only the final step receives dest.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(converted, dest)
            Return dobj
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim converted As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim dobj As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same three-stage pattern through the CUser branch of each
            ' stage.
            converted = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            dobj = DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(converted, dest)

            Return dobj
        End Function

#End Region

    End Class
End Namespace
