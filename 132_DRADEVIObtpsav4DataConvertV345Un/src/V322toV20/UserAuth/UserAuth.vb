' Converts user-authentication objects from the V322 data model to the v2 DataObject model in
' three stages. The first stage is the DataConvertV345 V322toV40 converter, the second is its
' V40toV23 converter, and the third is the DataConvertV23 V23toV20 converter. Each method only
' chains these stages, feeding one stage's output into the next, so every field mapping rule lives
' in those converters. The intermediate stages always receive Nothing as their destination; only
' the last stage sees the caller's destination object or list. CAuthSetting, CTrack and CUser
' share this shape and keep no state between calls.
Imports DO322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DO40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports DO23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports [DO] = DRADEVIO.bt.psa.v2.DataObject

Imports CON40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V322toV40.UserAuth
Imports CON23 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV23.UserAuth
Imports CONV1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Namespace V322toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Chains the three stages for a single authentication setting. The caller's dest reaches
        ''' only the final stage, and the returned object is that stage's result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DO322.Device.UserAuth.CAuthSetting, ByRef dest As [DO].Device.UserAuth.CAuthSetting) As [DO].Device.UserAuth.CAuthSetting
            Dim ret As [DO].Device.UserAuth.CAuthSetting
            Dim inter As DO23.Device.UserAuth.CAuthSetting
            Dim internal As DO40.Device.UserAuth.CAuthSetting = Nothing

            ' internal is still Nothing at this point, so the first stage gets no existing V40
            ' object; its result then feeds the V23 stage.
            internal = CON40.CAuthSetting.ConvertItem(source, internal)
            inter = CON23.CAuthSetting.ConvertItem(internal, Nothing)
            ret = CONV1.CAuthSetting.ConvertItem(inter, dest)
            Return ret
        End Function

        ''' <summary>
        ''' Despite its name, this takes one domain-info object, not a collection. The inner V40
        ''' call runs first and its output goes straight into the V23 call, and no stage is given a
        ''' destination.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DO322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As [DO].Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ret As [DO].Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim inter As DO23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            inter = CON23.CAuthSetting.ConvertList(CON40.CAuthSetting.ConvertList(source))

            ret = CONV1.CAuthSetting.ConvertList(inter)
            Return ret
        End Function

    End Class

    Public Class CTrack
        ''' <summary>
        ''' Builds a new v2 track collection by converting the whole source list through V40 and V23
        ''' first; the innermost call runs first.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DO322.Device.UserAuth.CTrackInfoCollection) As [DO].Device.UserAuth.CTrackInfoCollection
            Dim ret As [DO].Device.UserAuth.CTrackInfoCollection
            Dim inter As DO23.Device.UserAuth.CTrackInfoCollection

            inter = CON23.CTrack.CreateCollection(CON40.CTrack.CreateCollection(sourceList))
            ret = CONV1.CTrack.CreateCollection(inter)
            Return ret
        End Function

        ''' <summary>
        ''' The whole source list is converted to V23 before the final stage moves it into destList
        ''' starting at intStartIndex. The Int32 returned is that stage's result, passed back
        ''' unchanged. destList is ByRef, so if the final stage replaces the list, the caller's
        ''' variable follows.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DO322.Device.UserAuth.CTrackInfoCollection, ByRef destList As [DO].Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Int32) As Int32
            Dim ret As Int32
            Dim inter As DO23.Device.UserAuth.CTrackInfoCollection = CON23.CTrack.CreateCollection(CON40.CTrack.CreateCollection(sourceList))

            ret = CONV1.CTrack.MoveCollection(inter, destList, intStartIndex)
            Return ret
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the parameter converters, so the caller's variable is
        ''' never replaced and the returned object must be used. Both intermediate stages get
        ''' Nothing as their destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DO322.Device.UserAuth.CTrackInfo, ByVal dest As [DO].Device.UserAuth.CTrackInfo) As [DO].Device.UserAuth.CTrackInfo
            Dim ret As [DO].Device.UserAuth.CTrackInfo
            Dim inter As DO23.Device.UserAuth.CTrackInfo

            inter = CON23.CTrack.ConvertItem(CON40.CTrack.ConvertItem(source, Nothing), Nothing)
            ret = CONV1.CTrack.ConvertItem(inter, dest)

            Return ret
        End Function


        ''' <summary>
        ''' Uses the same three-stage chain for the track setting parameter; dest is ByRef and is
        ''' passed only to the final stage.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DO322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As [DO].Device.UserAuth.Parameter.CTrackSetting) As [DO].Device.UserAuth.Parameter.CTrackSetting
            Dim ret As [DO].Device.UserAuth.Parameter.CTrackSetting
            Dim inter As DO23.Device.UserAuth.Parameter.CTrackSetting
            Dim internal As DO40.Device.UserAuth.Parameter.CTrackSetting = Nothing

            internal = CON40.CTrack.ConvertTrackSetting(source, internal)
            inter = CON23.CTrack.ConvertTrackSetting(internal, Nothing)
            ret = CONV1.CTrack.ConvertTrackSetting(inter, dest)
            Return ret
        End Function

        ''' <summary>
        ''' The type and size counters for tracking use CTrack's counter converters at every stage.
        ''' These are separate from the CUser methods below, which take the same parameter types.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DO322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As [DO].Device.UserAuth.Parameter.CTypeCounter) As [DO].Device.UserAuth.Parameter.CTypeCounter
            Dim ret As [DO].Device.UserAuth.Parameter.CTypeCounter
            Dim inter As DO23.Device.UserAuth.Parameter.CTypeCounter
            Dim internal As DO40.Device.UserAuth.Parameter.CTypeCounter = Nothing

            internal = CON40.CTrack.ConvertTypeCounter(source, internal)
            inter = CON23.CTrack.ConvertTypeCounter(internal, Nothing)
            ret = CONV1.CTrack.ConvertTypeCounter(inter, dest)
            Return ret
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DO322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As [DO].Device.UserAuth.Parameter.CSizeCounter) As [DO].Device.UserAuth.Parameter.CSizeCounter
            Dim ret As [DO].Device.UserAuth.Parameter.CSizeCounter
            Dim inter As DO23.Device.UserAuth.Parameter.CSizeCounter
            Dim internal As DO40.Device.UserAuth.Parameter.CSizeCounter = Nothing

            internal = CON40.CTrack.ConvertSizeCounter(source, internal)
            inter = CON23.CTrack.ConvertSizeCounter(internal, Nothing)
            ret = CONV1.CTrack.ConvertSizeCounter(inter, dest)
            Return ret
        End Function

    End Class

    ''' <summary>
    ''' Mirrors CTrack for user information, with the same three stages, the same ByRef/ByVal
    ''' destination handling and the same argument order.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DO322.Device.UserAuth.CUserInfoCollection) As [DO].Device.UserAuth.CUserInfoCollection
            Dim ret As [DO].Device.UserAuth.CUserInfoCollection
            Dim inter As DO23.Device.UserAuth.CUserInfoCollection

            inter = CON23.CUser.CreateCollection(CON40.CUser.CreateCollection(sourceList))
            ret = CONV1.CUser.CreateCollection(inter)
            Return ret
        End Function

        ''' <summary>
        ''' As in CTrack.MoveCollection, the complete list goes through V40 and V23 before anything
        ''' is moved into destList at intStartIndex.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DO322.Device.UserAuth.CUserInfoCollection, ByRef destList As [DO].Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Int32) As Int32
            Dim ret As Int32
            Dim inter As DO23.Device.UserAuth.CUserInfoCollection = CON23.CUser.CreateCollection(CON40.CUser.CreateCollection(sourceList))

            ret = CONV1.CUser.MoveCollection(inter, destList, intStartIndex)
            Return ret
        End Function

        Public Shared Function ConvertItem(ByVal source As DO322.Device.UserAuth.CUserInfo, ByVal dest As [DO].Device.UserAuth.CUserInfo) As [DO].Device.UserAuth.CUserInfo
            Dim ret As [DO].Device.UserAuth.CUserInfo
            Dim inter As DO23.Device.UserAuth.CUserInfo

            inter = CON23.CUser.ConvertItem(CON40.CUser.ConvertItem(source, Nothing), Nothing)
            ret = CONV1.CUser.ConvertItem(inter, dest)

            Return ret
        End Function

        ''' <summary>
        ''' Converts the user setting parameter through all three stages; only the final stage sees
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DO322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As [DO].Device.UserAuth.Parameter.CAuthUserSetting) As [DO].Device.UserAuth.Parameter.CAuthUserSetting
            Dim ret As [DO].Device.UserAuth.Parameter.CAuthUserSetting
            Dim inter As DO23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim internal As DO40.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            internal = CON40.CUser.ConvertAuthUserSetting(source, internal)
            inter = CON23.CUser.ConvertAuthUserSetting(internal, Nothing)
            ret = CONV1.CUser.ConvertAuthUserSetting(inter, dest)
            Return ret
        End Function

        ''' <summary>
        ''' These counters take the same DO322 parameter types as CTrack's but are routed through
        ''' CUser's stage converters, so changing one class's route leaves the other unaffected.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DO322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As [DO].Device.UserAuth.Parameter.CTypeCounter) As [DO].Device.UserAuth.Parameter.CTypeCounter
            Dim ret As [DO].Device.UserAuth.Parameter.CTypeCounter
            Dim inter As DO23.Device.UserAuth.Parameter.CTypeCounter
            Dim internal As DO40.Device.UserAuth.Parameter.CTypeCounter = Nothing

            internal = CON40.CUser.ConvertTypeCounter(source, internal)
            inter = CON23.CUser.ConvertTypeCounter(internal, Nothing)
            ret = CONV1.CUser.ConvertTypeCounter(inter, dest)
            Return ret
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DO322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As [DO].Device.UserAuth.Parameter.CSizeCounter) As [DO].Device.UserAuth.Parameter.CSizeCounter
            Dim ret As [DO].Device.UserAuth.Parameter.CSizeCounter
            Dim inter As DO23.Device.UserAuth.Parameter.CSizeCounter
            Dim internal As DO40.Device.UserAuth.Parameter.CSizeCounter = Nothing

            internal = CON40.CUser.ConvertSizeCounter(source, internal)
            inter = CON23.CUser.ConvertSizeCounter(internal, Nothing)
            ret = CONV1.CUser.ConvertSizeCounter(inter, dest)
            Return ret
        End Function
    End Class
End Namespace
