' Converts user-authentication data from v2.0 to v3.4. This covers the auth setting and its domain
' info, track records with their collections and counters, and user records with their
' collections, settings and counters. Every method chains three converters in a fixed order: the
' DataConvertV23 library's V20toV23 step, then V23toV30, then V30toV34, because each step accepts
' only the type the previous one returns. No fields are mapped in this file. Only the final step
' receives the caller's destination object or start index; the earlier steps get Nothing as their
' dest, and their return values are threaded forward. The three classes share no state.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV34.UserAuth

#Region "CAuthSetting"

    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
        ByVal source As DataObjectV2.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) _
        As DataObjectV34.Device.UserAuth.CAuthSetting
            ' Receives the v3.0 result of the middle step; it is never pre-filled from dest.
            Dim objItemOld As DataObjectV30.Device.UserAuth.CAuthSetting
            ' The v3.4 result returned to the caller, which is whatever the last step returns and
            ' may or may not be the dest instance passed in.
            Dim objItemNew As DataObjectV34.Device.UserAuth.CAuthSetting

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' Left Nothing so the middle step is given no existing v3.0 object; the step's return
            ' value, not this variable, is used afterwards.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' The v2.0 to v2.3 hop comes from the DataConvertV23 library, so the data passes
            ' through v2.3 before v3.0 despite the strategy comment.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objItemV23)

            ' This call and the next use converters under DataConvertV42. The v2.3 input is
            ' accepted here because the previous line produced exactly that type.
            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objItemV23, objItemV30)
            ' The caller's dest is first touched here, after both intermediate conversions have
            ' returned. An exception in an earlier hop leaves it as it was.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(objItemOld, dest)
            '-----------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Although the method is named ConvertList, source and dest are single
            ' CActiveDirectoryDomainInfo objects. They go through the same chain as ConvertItem
            ' via the ConvertList entry points of the CAuthSetting converters.
            Dim objListOld As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objListNew As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objListV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' Nothing, as in ConvertItem, so the middle hop receives no existing object.
            Dim objListV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' v2.0 domain info to v2.3, with the result assigned back to the same variable that
            ' served as its Nothing dest.
            objListV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objListV23)

            ' v2.3 to v3.0 under DataConvertV42, feeding the last hop.
            objListOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objListV23, objListV30)
            ' Final hop with the caller's dest; the return value, not the ByRef argument, is what
            ' this method hands back.
            objListNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(objListOld, dest)
            '-----------------------------------------------------------------------------------------------------------------------

            Return objListNew
        End Function

	End Class

#End Region

#Region "CTrack"

    ''' <summary>
    ''' CTrack
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection) _
        As DataObjectV34.Device.UserAuth.CTrackInfoCollection
            ' v3.0 track collection built from the nested v2.0 to v2.3 conversion on the line
            ' below.
            Dim objListOld As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim objListNew As DataObjectV34.Device.UserAuth.CTrackInfoCollection

            'strategy = {v2.00 -> v3.0 -> v3.4}
            objListOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' Each stage converts the whole list, so the v2.3 and v3.0 collections exist in full
            ' before this last step builds the v3.4 one.
            objListNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(objListOld)
            '----------------------------------------------------------------------------------------------------

            Return objListNew
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' The source is first turned into a complete v3.0 collection with the same two calls
            ' CreateCollection uses; only the v3.0 to v3.4 step differs.
            Dim objListOld As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Despite its name, this holds the Integer returned by the final MoveCollection, which
            ' is passed back unchanged; the method does no arithmetic on it.
            Dim objListNew As Integer

            'strategy = {v2.00 -> v3.0 -> v3.4}
            objListOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex go unmodified, and only to this step. With intStartIndex
            ' 3, the V30toV34 MoveCollection receives 3; no offset is added for the earlier
            ' stages.
            objListNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(objListOld, destList, intStartIndex)
            '----------------------------------------------------------------------------------------------------

            Return objListNew
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) _
                                                     As DataObjectV34.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike in the setting and counter converters. If the final step
            ' replaced the object through a ByRef parameter, the caller would not see that, so the
            ' caller should use the return value.
            Dim objItemOld As DataObjectV30.Device.UserAuth.CTrackInfo
            ' The v3.4 track record returned from the final hop.
            Dim objItemNew As DataObjectV34.Device.UserAuth.CTrackInfo

            'strategy = {v2.00 -> v3.0 -> v3.4}
            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' The first two hops are nested in one expression with Nothing as their dest, so no
            ' v2.3 local exists; only this last call receives the caller's object.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(objItemOld, dest)
            '----------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertTrackSetting
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) _
                                                             As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            ' Same three-hop chain for the track-setting parameter, routed at every stage through
            ' the ConvertTrackSetting entry points of the CTrack converters.
            Dim objItemOld As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim objItemNew As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' Starts as Nothing so the middle hop has no existing object to fill.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' v2.0 track setting to v2.3 via the DataConvertV23 library.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objItemV23, objItemV30)
            ' Final hop; dest is forwarded from the caller's ByRef argument.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(objItemOld, dest)
            '-----------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
                                                            As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            ' Type counter on the track side. CUser.ConvertTypeCounter has the same parameter
            ' types but routes through the CUser converters; this one uses the CTrack converters
            ' at every stage.
            Dim objItemOld As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objItemNew As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Nothing for the middle hop.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' v2.0 to v2.3 through the CTrack converter of the DataConvertV23 library.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objItemV23, objItemV30)
            ' Only this hop sees the caller's dest.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(objItemOld, dest)
            '------------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
                                                            As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            ' Size counter through the CTrack converters. CUser.ConvertSizeCounter has the same
            ' signature but uses the CUser converters.
            Dim objItemOld As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objItemNew As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Nothing, so the middle hop has no existing v3.0 counter.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' v2.0 size counter to v2.3.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objItemV23, objItemV30)
            ' Final hop with the caller's dest; its return value is returned here.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(objItemOld, dest)
            '-------------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

    End Class

#End Region

#Region "CUser"

    ''' <summary>
    ''' CUser
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection) _
        As DataObjectV34.Device.UserAuth.CUserInfoCollection
            ' Same shape as CTrack.CreateCollection, but for user records through the CUser
            ' converters.
            Dim objListOld As DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim objListNew As DataObjectV34.Device.UserAuth.CUserInfoCollection

            'strategy = {v2.00 -> v3.0 -> v3.4}
            objListOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' As with tracks, every stage handles the full user list before the next one starts.
            objListNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(objListOld)
            '----------------------------------------------------------------------------------------------------

            Return objListNew
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' Converts the entire user list to v3.0 first; the move itself happens only in the
            ' V30toV34 step.
            Dim objListOld As DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Integer result of the final MoveCollection, returned as is.
            Dim objListNew As Integer

            'strategy = {v2.00 -> v3.0 -> v3.4}
            objListOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' destList comes ByRef from the caller and intStartIndex passes through unchanged; for
            ' example, 0 stays 0.
            objListNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(objListOld, destList, intStartIndex)
            '----------------------------------------------------------------------------------------------------

            Return objListNew
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo) _
                                                     As DataObjectV34.Device.UserAuth.CUserInfo
            ' dest is ByVal, so the caller should take the converted user from the return value.
            Dim objItemOld As DataObjectV30.Device.UserAuth.CUserInfo
            Dim objItemNew As DataObjectV34.Device.UserAuth.CUserInfo

            'strategy = {v2.00 -> v3.0 -> v3.4}
            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The nested first two hops receive Nothing as dest, so only this call sees the
            ' caller's object.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(objItemOld, dest)
            '----------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertAuthUserSetting
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            ' Auth-user setting converted through the ConvertAuthUserSetting entry points of the
            ' CUser converters at each stage.
            Dim objItemOld As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objItemNew As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Nothing, so the middle hop fills no existing object.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' v2.0 to v2.3 via the DataConvertV23 library.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objItemV23, objItemV30)
            ' The caller's dest takes part only in this final hop.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objItemOld, dest)
            '------------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
                                                            As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            ' Type counter for users; mirrors CTrack.ConvertTypeCounter but goes through the CUser
            ' converters.
            Dim objItemOld As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objItemNew As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Nothing for the middle hop.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' v2.0 to v2.3 through the CUser converter of the DataConvertV23 library.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objItemV23, objItemV30)
            ' Final hop with the caller's dest.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objItemOld, dest)
            '------------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
                                                            As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            ' Size counter for users, again through the CUser converters at every stage.
            Dim objItemOld As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objItemNew As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            'strategy = {v2.00 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Nothing for the middle hop.
            Dim objItemV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' v2.0 to v2.3.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objItemV23, objItemV30)
            ' Final hop; its result is returned unchanged.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objItemOld, dest)
            '--------------------------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

	End Class

#End Region

End Namespace
