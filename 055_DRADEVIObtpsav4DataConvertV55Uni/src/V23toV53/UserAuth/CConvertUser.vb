Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' Both stages call the converter class named CTrack in the older namespaces, so the track
    ''' field mapping itself lives in those two stages; this class only chooses which pair to chain.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' The first stage builds a whole new v3.0 list from sourceList; there is no v3.0
            ' destination to merge into.
            Dim intermediateList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(intermediateList)
        End Function

        ''' <summary>
        ''' Although a start index is supplied, the first stage still converts all of sourceList
        ''' with CreateCollection. Only the V30toV53 MoveCollection uses intStartIndex and destList,
        ''' and its Integer result is returned unchanged. Because destList is ByRef, a list the
        ''' second stage replaces reaches the caller's variable only if that stage also takes it by
        ''' reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intermediateList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(intermediateList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is the first stage's destination, so the intermediate is whatever that stage
        ''' returns for a fresh target. Here dest is ByVal, unlike in the parameter converters
        ''' below, so reassigning it inside the second stage cannot change the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(intermediateItem, dest)
        End Function

        ''' <summary>
        ''' Same two-stage chain for a single track setting; dest is ByRef and is passed straight to
        ''' the V30toV53 stage.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                        v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(intermediateItem, dest)
        End Function

        ''' <summary>
        ''' Track counters go through CTrack's own ConvertTypeCounter in both stages, not CUser's,
        ''' even though CUser below has a method with the same parameter types.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                        v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(intermediateItem, dest)
        End Function

        ''' <summary>
        ''' Size counters of a track likewise use the CTrack converters at both stages, separate
        ''' from the CUser ones.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                        v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(intermediateItem, dest)
        End Function

    End Class


    ''' <summary>
    ''' Mirrors CTrack for user records, but collections, items and auth user settings also take a
    ''' CAppOption. That option reaches only the V30toV53 stage, because the V23toV30 converter is
    ''' called without it.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim intermediateList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(intermediateList, oAppOption)
        End Function

        ''' <summary>
        ''' As in CTrack.MoveCollection, the full source list is converted first, and only the
        ''' second stage applies intStartIndex, destList and oAppOption; its Integer result is
        ''' returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim intermediateList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(intermediateList, destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' The v3.0 user is built with a Nothing destination, so no part of dest influences the
            ' first stage.
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(intermediateItem, dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(intermediateItem, dest, oAppOption)
        End Function

        ''' <summary>
        ''' Counters on user records use CUser's own converters in both stages, not the CTrack ones,
        ''' even though the parameter types are identical.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(intermediateItem, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(intermediateItem, dest)
        End Function
    End Class
End Namespace
