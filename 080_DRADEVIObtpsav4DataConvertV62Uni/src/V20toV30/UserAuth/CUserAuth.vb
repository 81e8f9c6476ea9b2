' Upgrades user-authentication data from the v2 object model to the v3 V30 model by chaining two
' existing converters. This covers track and user records, their collections and parameter
' objects, and the authentication setting. Each method first hands its v2 input to the matching
' V20toV23 converter. It then feeds that V23 result to the same-named V23toV30 converter from the
' v4 DataConvertV62 library and returns whatever that second stage returns. The classes hold no
' state, so calls need no particular order, and only the second stage ever sees the caller's
' destination object or start index.
Namespace V20toV30.UserAuth

    ''' <summary>
    ''' Track conversions pair the CTrack converters of both stages, so the counter converters here
    ''' never route through the CUser versions, even though those have identical parameter types.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The v2 list is first turned into a V23 collection by CreateCollection, so the second
            ' stage only ever reads V23 data and never the v2 source.
            Dim _sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(_sourceList)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' MoveCollection still uses CreateCollection for the first hop, and only the second
            ' hop moves items into destList from intStartIndex. Its integer result is passed back
            ' unchanged. Because destList is ByRef all the way down, the caller sees whatever list
            ' the second stage leaves there, even if it is a different object.
            Dim _sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(_sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                                ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Nothing goes in as the V23 destination, so the intermediate object comes from the
            ' first stage alone, and the caller's dest reaches only the second stage.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal here, so any reassignment the second stage makes to it reaches only
            ' this local copy; callers should use the returned object.
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(_source, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' Parameter converters follow the same two hops. Here dest is ByRef, so a destination
            ' the second stage reassigns flows back to the caller.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(_source, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Both hops use the CTrack versions of the counter converters; keep that class pairing
            ' when editing, since CUser has look-alike methods.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(_source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(_source, dest)

        End Function

    End Class

    ''' <summary>
    ''' User conversions mirror CTrack method for method, with every hop going to the CUser
    ''' converter of its stage.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            Dim _sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(_sourceList)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' As in CTrack, the first hop is a whole-list CreateCollection. Only the V23toV30
            ' stage uses destList and intStartIndex, and its returned integer is the result.
            Dim _sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(_sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' ConvertItem takes dest ByVal, unlike the parameter converters below, so a reference
            ' replaced by the second stage is seen only through the return value.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(_source, dest)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' The auth-user setting is converted with Nothing as its V23 destination, then passed
            ' with the caller's ByRef dest to the second stage.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(_source, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' These counter converters route to the CUser stages, not the CTrack ones, although
            ' the parameter types are the same.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(_source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(_source, dest)

        End Function

    End Class

    ''' <summary>
    ''' Authentication-setting conversion. ConvertList takes and returns a single Active Directory
    ''' domain-info object rather than a collection.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' Both stages come from CAuthSetting classes. Nothing is the intermediate destination,
            ' and dest goes ByRef only to the V23toV30 stage.
            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(_source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim _source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(_source, dest)

        End Function

    End Class

End Namespace
